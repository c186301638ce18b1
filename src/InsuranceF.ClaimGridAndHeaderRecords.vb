' Fills a DataGridView with prescription data held in the ReseB arrays, writes those arrays to
' debug output, and builds the comma-separated YK, RO and KO record lines. FG_RESE_GRIDSHOW reads
' SSH, where each column is one prescription. It ties SCZ and SDR columns to a prescription
' through the number in their field 0. It converts drug codes through InsuB.ConvDrugInsu over a
' connection that mainB opens and closes around the whole fill. In layout 2 it also writes each
' record's grid row number back into SSH(9), SCZ(20) or SDR(9). The Out_ functions join their
' fields with commas and pass each field to FU_Check_Field, appending whatever it returns to the
' shared serror string.
Option Strict Off
Option Explicit On

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Iflug picks the layout: 1 writes each prescription row with its SCZ rows and then its SDR
    ''' rows stacked below it, and 2 puts SCZ and SDR lines side by side and closes each group with
    ''' the SSH row. Any other value leaves the grid with no columns and one row. Rows are filled
    ''' only when Bsyohou is True and Irese_tairyou is not 2.
    ''' </summary>
    Private Sub FG_RESE_GRIDSHOW(ByRef ObjDGV As DataGridView, ByRef Iflug As Integer)
        Dim RS As DataGridView = ObjDGV
        With RS
            ' Row auto-sizing is turned off while cells are filled and set to AllCells at the end.
            ' This happens only when IniB.Bmain_winsize is False; otherwise the grid's existing
            ' mode is left as it was.
            If IniB.Bmain_winsize = False Then
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            End If
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 drops every earlier column along with its widths, headers
            ' and styles, so each call rebuilds the grid from nothing.
            .ColumnCount = 0
            .RowCount = 1
            '基本パラメーター
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            '列見出しのスタイルを変更する
            .EnableHeadersVisualStyles = False
            .RowHeadersVisible = False
            ' Iend_n is the next free grid row. Ipen, used only in layout 2, is the row where the
            ' next SDR line is written.
            Dim Ilist, Irows, Icolum, Ipen, Iend_n As Integer
            ' The connection is opened before either layout runs, and the Finally block closes it
            ' even when filling throws, for example on a row index of 150 or more.
            Dim COB As System.Data.OleDb.OleDbConnection = mainB.OpenNewDrugCON()
            Try
            If Iflug = 1 Then
                .ColumnCount = 11
                ' RowCount is fixed at 150, so every row index written below must stay under 150.
                .RowCount = 150
                For Icolum = 0 To .ColumnCount - 1
                    .Columns(Icolum).ReadOnly = True
                    .Columns(Icolum).SortMode = DataGridViewColumnSortMode.NotSortable
                Next Icolum
                ' Widths are percentages of the grid's own width, 95% in total. For a 1000-pixel
                ' grid, column 2 gets 200 pixels and column 0 gets 30; for 999 pixels, 29.97 is
                ' rounded to 30.
                .Columns(0).Width = .Width * 3 / 100  'No
                .Columns(1).Width = .Width * 6 / 100  '剤型
                .Columns(2).Width = .Width * 20 / 100 '用法
                .Columns(3).Width = .Width * 8 / 100  '単位
                .Columns(4).Width = .Width * 10 / 100  '保険
                .Columns(5).Width = .Width * 10 / 100  '自負1
                .Columns(6).Width = .Width * 10 / 100  '自負2
                .Columns(7).Width = .Width * 6 / 100 '公費1
                .Columns(8).Width = .Width * 10 / 100  '公費2
                .Columns(9).Width = .Width * 6 / 100  '分割
                .Columns(10).Width = .Width * 6 / 100  '投与済


                ' Each header names up to three meanings separated by slashes, in the order of the
                ' three kinds of row this layout writes: the SSH row, the SCZ row and the SDR row.
                .Columns(0).HeaderText = "No/"
                .Columns(1).HeaderText = "剤型/医No/"
                .Columns(2).HeaderText = "用法/処月日/医薬品名"
                .Columns(3).HeaderText = "単位薬剤料/調月日/用量"
                .Columns(4).HeaderText = "公費1/数量/薬区"
                .Columns(5).HeaderText = "公費2/調剤料区分/"
                .Columns(6).HeaderText = "公費3/調剤料/"
                .Columns(7).HeaderText = "公費4/薬剤料/"
                .Columns(8).HeaderText = "/加算料/"
                .Columns(9).HeaderText = "/分割/"
                .Columns(10).HeaderText = "/投与済数量/"


                ' Only columns 0 to 7 get an explicit alignment; columns 8 to 10 keep the grid
                ' default.
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Iend_n = 0
                If Bsyohou = True And Irese_tairyou <> 2 Then '処方の場合
                    ' For prescription Irows the code writes its own row, then every SCZ column
                    ' whose field 0 equals Irows, then every SDR column with the same field 0 and
                    ' an empty field 8. For example, two prescriptions, SCZ keys "0","0","1" and
                    ' SDR keys "0","1" give 7 rows: SSH0, SCZ, SCZ, SDR, SSH1, SCZ, SDR.
                    For Irows = 0 To UBound(ReseB.SSH, 2)
                        ' The number shown starts at 1, but matching against SCZ and SDR uses the
                        ' zero-based Irows.
                        ObjDGV(0, Iend_n).Value = Irows + 1 '----------No
                        ObjDGV(1, Iend_n).Value = ReseB.SSH(1, Irows) '-------剤形
                        ObjDGV(2, Iend_n).Value = Usefle.RightStrS(ReseB.SSH(2, Irows), ",")
                        ObjDGV(3, Iend_n).Value = ReseB.SSH(3, Irows) '単位
                        ObjDGV(4, Iend_n).Value = ReseB.SSH(4, Irows) '保険
                        ObjDGV(5, Iend_n).Value = ReseB.SSH(5, Irows) '自負1
                        ObjDGV(6, Iend_n).Value = ReseB.SSH(6, Irows) '自負2
                        ObjDGV(7, Iend_n).Value = ReseB.SSH(7, Irows) '公費1
                        ' The SSH row is tinted green across all 11 columns to set it apart from
                        ' the light cyan SCZ rows written below it.
                        If Iend_n >= 0 Then
                            For Icolum = 0 To .ColumnCount - 1
                                ObjDGV(Icolum, Iend_n).Style.BackColor = Color.FromArgb(255, 230, 255, 220)
                                ObjDGV(Icolum, Iend_n).Style.ForeColor = Color.FromArgb(255, 0, 100, 200)
                            Next Icolum
                        End If
                        Iend_n += 1

                        For Ilist = 0 To UBound(ReseB.SCZ, 2)
                            ' Val reads the leading number from the text, so " 1" also matches
                            ' prescription 1. Text that does not start with a number gives 0 and
                            ' attaches to the first prescription.
                            If Irows = Val(ReseB.SCZ(0, Ilist)) Then
                                ObjDGV(1, Iend_n).Value = ReseB.SCZ(2, Ilist) '剤形
                                ObjDGV(2, Iend_n).Value = ReseB.SCZ(3, Ilist)
                                ObjDGV(3, Iend_n).Value = ReseB.SCZ(4, Ilist) '単位
                                ObjDGV(4, Iend_n).Value = ReseB.SCZ(5, Ilist) '保険
                                ObjDGV(5, Iend_n).Value = ReseB.SCZ(7, Ilist) '自負1
                                ObjDGV(6, Iend_n).Value = ReseB.SCZ(8, Ilist) '自負2
                                ObjDGV(7, Iend_n).Value = ReseB.SCZ(9, Ilist) '公費1
                                ObjDGV(8, Iend_n).Value = ReseB.SCZ(10, Ilist) '公費2
                                ObjDGV(9, Iend_n).Value = ReseB.SCZ(12, Ilist) '分割
                                ObjDGV(10, Iend_n).Value = ReseB.SCZ(13, Ilist) '済
                                If Iend_n >= 0 Then
                                    For Icolum = 0 To .ColumnCount - 1
                                        ObjDGV(Icolum, Iend_n).Style.BackColor = Color.FromArgb(255, 230, 255, 255)
                                        ObjDGV(Icolum, Iend_n).Style.ForeColor = Color.FromArgb(255, 0, 100, 200)
                                    Next Icolum
                                End If
                                Iend_n += 1
                            End If
                        Next Ilist

                        For Ilist = 0 To UBound(ReseB.SDR, 2)
                            ' SDR columns with anything in field 8 are skipped. Matching rows are
                            ' prefixed with their source field numbers ("0- ", "1- ", "7- " and so
                            ' on) and get no colouring. Because field 8 is always empty here,
                            ' column 6 always shows just "8- ".
                            If Irows = Val(ReseB.SDR(0, Ilist)) And Len(ReseB.SDR(8, Ilist)) < 1 Then
                                ObjDGV(0, Iend_n).Value = "0- " & ReseB.SDR(0, Ilist) 'No
                                ObjDGV(1, Iend_n).Value = "1- " & ReseB.SDR(1, Ilist) '医No
                                ' The drug code in field 2 is shown through InsuB.ConvDrugInsu,
                                ' using the connection opened above.
                                ObjDGV(2, Iend_n).Value = InsuB.ConvDrugInsu(COB, ReseB.SDR(2, Ilist), 1, False) '医薬品コード
                                ObjDGV(3, Iend_n).Value = ReseB.SDR(3, Ilist) '用量
                                ObjDGV(4, Iend_n).Value = ReseB.SDR(6, Ilist) '薬区
                                ObjDGV(5, Iend_n).Value = "7- " & ReseB.SDR(7, Ilist) '調区
                                ObjDGV(6, Iend_n).Value = "8- " & ReseB.SDR(8, Ilist) '調剤主
                                ObjDGV(7, Iend_n).Value = "9- " & ReseB.SDR(9, Ilist) '調剤自
                                Iend_n += 1
                            End If
                        Next Ilist

                    Next Irows
                End If
            ElseIf (Iflug = 2) Then
                ' This layout uses 14 columns whose widths add up to 97% of the grid width;
                ' headers name one meaning per column.
                .ColumnCount = 14
                .RowCount = 150
                For Icolum = 0 To .ColumnCount - 1
                    .Columns(Icolum).ReadOnly = True
                    .Columns(Icolum).SortMode = DataGridViewColumnSortMode.NotSortable
                Next Icolum
                .Columns(0).Width = .Width * 3 / 100 'No
                .Columns(1).Width = .Width * 3 / 100
                .Columns(2).Width = .Width * 7 / 100
                .Columns(3).Width = .Width * 7 / 100
                .Columns(4).Width = .Width * 22 / 100
                .Columns(5).Width = .Width * 7 / 100
                .Columns(6).Width = .Width * 6 / 100
                .Columns(7).Width = .Width * 6 / 100
                .Columns(8).Width = .Width * 6 / 100
                .Columns(9).Width = .Width * 12 / 100
                .Columns(10).Width = .Width * 4 / 100  '医区分
                .Columns(11).Width = .Width * 4 / 100  '薬区分
                .Columns(12).Width = .Width * 5 / 100  '分割
                .Columns(13).Width = .Width * 5 / 100  '投与済

                .Columns(0).HeaderText = "No"
                .Columns(1).HeaderText = "医"
                .Columns(2).HeaderText = "処月日"
                .Columns(3).HeaderText = "調月日/型"
                .Columns(4).HeaderText = "医薬品名/用法"
                .Columns(5).HeaderText = "用量/単薬"
                .Columns(6).HeaderText = "数量"
                .Columns(7).HeaderText = "調剤料"
                .Columns(8).HeaderText = "薬剤料"
                .Columns(9).HeaderText = "加算料"
                .Columns(10).HeaderText = "調区"
                .Columns(11).HeaderText = "薬区"
                .Columns(12).HeaderText = "分割"
                .Columns(13).HeaderText = "投済"

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Iend_n = 0

                If Bsyohou = True And Irese_tairyou <> 2 Then '処方の場合
                    ' For each prescription Ilist, SCZ lines go downward from Iend_n and SDR lines
                    ' go downward from the same starting row, so the two lists share rows.
                    ' Whichever list is longer decides where the SSH summary row lands, after
                    ' both.
                    For Ilist = 0 To UBound(ReseB.SSH, 2)
                        ' Ipen keeps the group's first row so the first SDR line sits on the same
                        ' row as the first SCZ line.
                        Ipen = Iend_n
                        For Irows = 0 To UBound(ReseB.SCZ, 2)
                            If Ilist = Val(ReseB.SCZ(0, Irows)) Then
                                ObjDGV(1, Iend_n).Value = ReseB.SCZ(2, Irows) '医
                                ObjDGV(2, Iend_n).Value = ReseB.SCZ(3, Irows) '調月日/剤型
                                ObjDGV(3, Iend_n).Value = ReseB.SCZ(4, Irows) '処月日
                                ObjDGV(6, Iend_n).Value = ReseB.SCZ(5, Irows) '数量
                                ObjDGV(7, Iend_n).Value = ReseB.SCZ(8, Irows) '調剤料
                                ObjDGV(8, Iend_n).Value = ReseB.SCZ(9, Irows) '薬剤料
                                ObjDGV(9, Iend_n).Value = ReseB.SCZ(10, Irows) '加算料
                                ObjDGV(10, Iend_n).Value = ReseB.SCZ(7, Irows) '医区分
                                ObjDGV(12, Iend_n).Value = ReseB.SCZ(12, Irows) '分割
                                ObjDGV(13, Iend_n).Value = ReseB.SCZ(13, Irows) '済
                                ' The grid row number is stored as text in SCZ field 20, linking
                                ' the record to its row; SDR(9) and SSH(9) get the same treatment
                                ' below. Layout 1 writes none of these.
                                ReseB.SCZ(20, Irows) = Format(Iend_n)
                                If Iend_n >= 0 Then
                                    ' Only columns 1 to 3 and 6 to 9 are tinted; columns 4, 5 and
                                    ' 11 are left for the SDR lines on the same row.
                                    For Icolum = 1 To 3
                                        ObjDGV(Icolum, Iend_n).Style.BackColor = Color.FromArgb(255, 255, 255, 230)
                                        ObjDGV(Icolum, Iend_n).Style.ForeColor = Color.FromArgb(255, 0, 0, 150)
                                    Next Icolum
                                    For Icolum = 6 To 9
                                        ObjDGV(Icolum, Iend_n).Style.BackColor = Color.FromArgb(255, 255, 255, 230)
                                        ObjDGV(Icolum, Iend_n).Style.ForeColor = Color.FromArgb(255, 0, 0, 150)
                                    Next Icolum
                                End If
                                Iend_n = Iend_n + 1
                            End If
                        Next Irows

                        For Irows = 0 To UBound(ReseB.SDR, 2)
                            ' The same rule as in layout 1 applies: the SDR field 0 must match the
                            ' prescription and field 8 must be empty.
                            If Ilist = Val(ReseB.SDR(0, Irows)) And Len(ReseB.SDR(8, Irows)) < 1 Then
                                ObjDGV(4, Ipen).Value = InsuB.ConvDrugInsu(COB, ReseB.SDR(2, Irows), 1, False) '医薬品コード
                                ObjDGV(5, Ipen).Value = ReseB.SDR(3, Irows) '用量
                                ObjDGV(11, Ipen).Value = ReseB.SDR(6, Irows) '薬区
                                ' Field 9 of the SDR record is overwritten with the grid row it
                                ' was written to.
                                ReseB.SDR(9, Irows) = Format(Ipen)
                                If Ipen >= 0 Then
                                    For Icolum = 4 To 5
                                        ObjDGV(Icolum, Ipen).Style.BackColor = Color.FromArgb(255, 255, 250, 245)
                                        ObjDGV(Icolum, Ipen).Style.ForeColor = Color.FromArgb(255, 0, 100, 150)
                                    Next Icolum
                                End If
                                Ipen = Ipen + 1
                            End If
                        Next Irows

                        ' When SDR lines outnumber SCZ lines, the extra rows get the SCZ colouring
                        ' in columns 1 to 3 and 6 to 9, and Iend_n moves past them. For example, a
                        ' group starting at row 10 with 2 SCZ and 3 SDR lines gives Iend_n 12 and
                        ' Ipen 13; row 12 is tinted and the SSH row lands on 13. When SCZ is
                        ' longer or equal, nothing changes.
                        If Ipen > Iend_n Then
                            For Irows = Iend_n To Ipen - 1
                                For Icolum = 1 To 3
                                    ObjDGV(Icolum, Irows).Style.BackColor = Color.FromArgb(255, 255, 255, 230)
                                    ObjDGV(Icolum, Irows).Style.ForeColor = Color.FromArgb(255, 0, 0, 150)
                                Next Icolum
                                For Icolum = 6 To 9
                                    ObjDGV(Icolum, Irows).Style.BackColor = Color.FromArgb(255, 255, 255, 230)
                                    ObjDGV(Icolum, Irows).Style.ForeColor = Color.FromArgb(255, 0, 0, 150)
                                Next Icolum
                            Next Irows
                            Iend_n = Ipen
                        End If

                        ' In this layout the SSH row comes after its detail lines, the reverse of
                        ' layout 1, and it takes all 14 columns in its own colours.
                        ObjDGV(0, Iend_n).Value = Ilist + 1 '-No
                        ' Field 1 of SSH goes to column 3 here, while layout 1 put it in column 1.
                        ObjDGV(3, Iend_n).Value = ReseB.SSH(1, Ilist) '処日
                        ObjDGV(4, Iend_n).Value = Usefle.RightStrS(ReseB.SSH(2, Ilist), ",") '医薬品
                        ObjDGV(5, Iend_n).Value = ReseB.SSH(3, Ilist) '用量
                        ' SSH field 9 receives the summary row's index, so the SSH, SCZ and SDR
                        ' records of a group can all be traced to their rows.
                        ReseB.SSH(9, Ilist) = Format(Iend_n)
                        If Iend_n >= 0 Then
                            For Icolum = 0 To .ColumnCount - 1
                                ObjDGV(Icolum, Iend_n).Style.BackColor = Color.FromArgb(255, 230, 255, 240)
                                ObjDGV(Icolum, Iend_n).Style.ForeColor = Color.FromArgb(255, 150, 0, 100)
                            Next Icolum
                        End If
                        Iend_n = Iend_n + 1
                    Next Ilist
                End If
            End If

            Finally
                Call mainB.CloseNewDrugCON(COB)
            End Try
            ' This restores AllCells sizing only under the same condition that switched it off at
            ' the top.
            If IniB.Bmain_winsize = False Then
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes SSH fields 0 to 9, SCZ fields 0 to 20, SDR fields 0 to 9 and SKI fields 0 to 8, one
    ''' record per line with values separated by tabs. Values go through Debug.Write and line ends
    ''' through Trace.WriteLine, so what appears depends on whether the DEBUG and TRACE symbols are
    ''' defined.
    ''' </summary>
    Private Sub RESE_Debug()
        '--------------------------------------------- 
        'RESEデータのデバッグ
        '---------------------------------------------
        Dim Ilist, Irows, Icolum As Integer
        For Irows = 0 To UBound(ReseB.SSH, 2)
            For Icolum = 0 To 9
                Call Debug.Write(ReseB.SSH(Icolum, Irows) & vbTab)
            Next Icolum
            Call Trace.WriteLine("")
        Next Irows
        For Irows = 0 To UBound(ReseB.SCZ, 2)
            For Icolum = 0 To 20
                Debug.Write(ReseB.SCZ(Icolum, Irows) & vbTab)
            Next Icolum
            Call Trace.WriteLine("")
        Next Irows
        For Irows = 0 To UBound(ReseB.SDR, 2)
            For Icolum = 0 To 9
                Debug.Write(ReseB.SDR(Icolum, Irows) & vbTab)
            Next Icolum
            Call Trace.WriteLine("")
        Next Irows
        For Ilist = 0 To UBound(ReseB.SKI, 2)
            For Icolum = 0 To 8
                Debug.Write(ReseB.SKI(Icolum, Ilist) & vbTab)
            Next Icolum
            Call Trace.WriteLine("")
        Next Ilist
    End Sub
    ''' <summary>
    ''' Builds the YK line, the only one of the three that ends with vbNewLine. Each value is
    ''' checked by FU_Check_Field, and the check result is appended to serror; the line is returned
    ''' whatever the checks report.
    ''' </summary>
    Private Function Out_YK(ByRef Irece_suu As Integer, ByRef Steisitu_mou As String) As String
        '薬局情報
        Dim YKD As String
        ' YK holds 7 values, but the line has 8 fields because a literal "4" is inserted after the
        ' prefecture.
        Dim YK(6) As String
        YKD = "YK,"
        YK(0) = Format(Ipay_kikan)
        serror = serror & FU_Check_Field(YK(0), 2, 1, False, "YK", "審査支払機関")
        YKD = YKD & YK(0) & ","
        YK(1) = C_ken
        serror = serror & FU_Check_Field(YK(1), 2, 2, False, "YK", "都道府県")
        YKD = YKD & YK(1) & ","
        YKD = YKD & "4" & ","
        YK(2) = NumChoice(C_code)  '薬局コード
        serror = serror & FU_Check_Field(YK(2), 2, 7, False, "YK", "薬局コード")
        YKD = YKD & YK(2) & ","
        YK(3) = ChrWid(S_YakkyokuName)
        serror = serror & FU_Check_Field(YK(3), 3, 40, False, "YK", "薬局連絡先名称")
        YKD = YKD & YK(3) & ","
        YK(4) = ConvNengetuMG(True, Steisitu_mou, 1)    '請求年月
        serror = serror & FU_Check_Field(YK(4), 2, 5, False, "YK", "請求年月")
        YKD = YKD & YK(4) & ","
        ' The count is cut to its last two digits with zero padding: 3 becomes "03" and 123
        ' becomes "23".
        YK(5) = Microsoft.VisualBasic.Right("00" & Format(Irece_suu), 2)
        serror = serror & FU_Check_Field(YK(5), 2, 2, False, "YK", "マルチボリューム識別情報")
        YKD = YKD & YK(5) & ","
        YK(6) = StrPartCrea(NumChoice(ChrCndA(C_tel)), ".")
        serror = serror & FU_Check_Field(YK(6), 1, 15, False, "YK", "電話番号")
        YKD = YKD & YK(6)
        Return YKD & vbNewLine
    End Function
    ''' <summary>
    ''' Builds the RO line of 12 fields with no line break. RO(8) and RO(11) are filled only when
    ''' DBin_outB.SgenS_kubun is not empty, and RO(11) only when it is "1" or "5"; otherwise both
    ''' stay Nothing, which joins as an empty field.
    ''' </summary>
    Private Function Out_RO() As String
        '被保険者情報
        Dim ROD As String
        Dim RO(11) As String
        If Len(DBin_outB.SgenS_kubun) > 0 Then
            RO(8) = DBin_outB.SgenS_kubun
            If DBin_outB.SgenS_kubun = "1" Or DBin_outB.SgenS_kubun = "5" Then
                ' Ifutan_r(5) is used when Ir_hoken(0) is not 2 and both Ir_hoken(1) and
                ' IrCo_hoken(1) are above 1. For example, Ir_hoken(0) = 1, Ir_hoken(1) = 2 and
                ' IrCo_hoken(1) = 3 picks index 5; any other case uses Ifutan_r(0).
                If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                    RO(11) = Format(Ifutan_r(5))
                Else
                    RO(11) = Format(Ifutan_r(0))
                End If
            End If
        End If

        ROD = "RO,"
        RO(0) = FullStrLeft(DBin_outB.SinsuS_no, " ", 8)
        serror = serror & FU_Check_Field(RO(0), 1, 8, False, "RO", "保険者番号")
        ROD = ROD & RO(0) & ","
        RO(1) = ChrWid(DBin_outB.SinsuS_kigou)
        serror = serror & FU_Check_Field(RO(1), 3, 38, True, "RO", "被保険者証（手帳）等の記号")
        ROD = ROD & RO(1) & ","
        RO(2) = ChrWid(DBin_outB.SinsuS_bangou)
        serror = serror & FU_Check_Field(RO(2), 3, 38, False, "RO", "被保険者証（手帳）等の番号")
        ROD = ROD & RO(2) & ","
        RO(3) = Format(ReseB.Iacceptance_r(0))
        serror = serror & FU_Check_Field(RO(3), 2, 2, False, "RO", "処方せん受付回数")
        ROD = ROD & RO(3) & ","
        RO(4) = Format(ReseB.Ipoint_r(0))
        serror = serror & FU_Check_Field(RO(4), 2, 8, False, "RO", "合計点数")
        ROD = ROD & RO(4) & ","
        ' Fields 5, 9 and 10 are always empty and are not checked. Fields 6 and 7 are always empty
        ' but are still passed to FU_Check_Field.
        RO(5) = "" '市町村負担者番号
        ROD = ROD & RO(5) & ","
        RO(6) = "" '市町村番号
        serror = serror & FU_Check_Field(RO(6), 1, 8, False, "RO", "市町村番号")
        ROD = ROD & RO(6) & ","
        RO(7) = "" '老人受給者番号
        serror = serror & FU_Check_Field(RO(7), 1, 7, False, "RO", "老人医療受給者番号")
        ROD = ROD & RO(7) & ","
        ' The self-assignment keeps whatever the block at the top set, or Nothing, and places it
        ' as the ninth field.
        RO(8) = RO(8) '老人減免区分
        serror = serror & FU_Check_Field(RO(8), 2, 1, True, "RO", "老人減免区分")
        ROD = ROD & RO(8) & ","
        RO(9) = "" '減免額
        ROD = ROD & RO(9) & ","
        RO(10) = "" '減免額
        ROD = ROD & RO(10) & ","
        RO(11) = RO(11) '老人一部負担金
        serror = serror & FU_Check_Field(RO(11), 2, 6, True, "RO", "老人一部負担金")
        ROD = ROD & RO(11)
        Return ROD
    End Function
    ''' <summary>
    ''' Builds the KO line of 9 fields from strings the caller has already formatted, with no line
    ''' break. Only the recipient number is reshaped, through FullStrLeft with "0" and 7. Fields 5
    ''' and 7 are always empty and are not checked.
    ''' </summary>
    Private Function Out_KO(ByRef Shutan_ban As String, ByRef Szyukyu_ban As String, _
        ByRef Skyuhu_ku As String, ByRef Ssyohou_suu As String,
        ByRef Sgou_tensuu As String, ByRef Sitibufutan As String, ByRef Szikogenfutan As String) As String
        '公費情報
        Dim KOD As String
        Dim KO(8) As String
        KOD = "KO,"
        KO(0) = Shutan_ban '負担者番号
        serror = serror & FU_Check_Field(KO(0), 1, 8, False, "KO", "負担者番号")
        KOD = KOD & KO(0) & ","
        ' The first argument to FU_Check_Field is the value after reshaping, so the check sees the
        ' padded form rather than the caller's raw string.
        KO(1) = FullStrLeft(Szyukyu_ban, "0", 7) '受給者番号
        serror = serror & FU_Check_Field(KO(1), 2, 7, False, "KO", "受給者番号")
        KOD = KOD & KO(1) & ","
        KO(2) = Skyuhu_ku '任意給付区分
        serror = serror & FU_Check_Field(KO(2), 2, 1, True, "KO", "任意給付区分")
        KOD = KOD & KO(2) & ","
        KO(3) = Ssyohou_suu
        serror = serror & FU_Check_Field(KO(3), 2, 2, False, "KO", "処方せん受付回数")
        KOD = KOD & KO(3) & ","
        KO(4) = Sgou_tensuu
        serror = serror & FU_Check_Field(KO(4), 2, 8, False, "KO", "合計点数")
        KOD = KOD & KO(4) & ","
        KO(5) = ""
        KOD = KOD & KO(5) & ","
        KO(6) = Sitibufutan '一部負担
        serror = serror & FU_Check_Field(KO(6), 2, 8, True, "KO", "一部負担金額")
        KOD = KOD & KO(6) & ","
        KO(7) = ""
        KOD = KOD & KO(7) & ","
        ' The last field has no trailing comma, so the returned line ends directly with this
        ' value.
        KO(8) = Szikogenfutan
        serror = serror & FU_Check_Field(KO(8), 2, 6, True, "KO", "公費給付対象一部負担金")
        KOD = KOD & KO(8)
        Return KOD
    End Function

End Class
