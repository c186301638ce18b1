' Two routines that fill the form's shared grid queryDGV with a report and keep the progress form
' progressF, the label commentT and the flag BGridColDel in step. DetailsDrugCust lists the
' distinct drug IDs in the consultation tables and runs three more queries for each one. These
' total its used quantity and amount, read its master row over a second connection, and count its
' distinct patients; a totals row is added at the end. MasterCust lists every patient in
' insu_custs, loading each one through DBin_outB before adding its row. Each routine runs its
' driving query twice, once to count rows for sizing and progress and once to fill. Each uses an
' On Error handler that offers abort, retry or ignore.
Option Strict Off
Option Explicit On

Imports System.Convert
Imports System.Data.OleDb

Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

#Region "内部変数"

#End Region

#Region "Procedure"

    ''' <summary>
    ''' Builds the per-drug summary. yr_ddcCON serves the considerations, cons_regis and drug_regis
    ''' queries; dr_ddcCON serves DrugDatas and the drug-name lookups. The grid gets one row per
    ''' drug ID plus one totals row, and ends hidden if no ID matches.
    ''' </summary>
    Private Sub DetailsDrugCust(ByRef yr_ddcCON As OleDbConnection, ByRef dr_ddcCON As OleDbConnection)

        Dim objCmd1 As New OleDbCommand
        Dim objCmd2 As New OleDbCommand
        Dim objCmd3 As New OleDbCommand
        Dim objCmd4 As New OleDbCommand
        Dim objct1 As OleDbDataReader = Nothing
        Dim objct2 As OleDbDataReader = Nothing
        Dim objct3 As OleDbDataReader = Nothing
        Dim objct4 As OleDbDataReader = Nothing

        Dim colN As Integer
        Dim ByouinIryouD As Single
        Dim StockSu As Double = 0
        Dim UseKL As Double = 0
        Dim KinngakuQ As Double = 0
        Dim KinngakuKL As Double = 0
        Dim KoukabunStr As String = ""
        Dim KoukaStr As String
        Dim j As Integer = 0
        Dim KoukabunwariQ As Double = 0
        Dim KoukabunwariSum As Double = 0
        Dim Anum As Integer
        Dim progressI As Integer
        Dim TelCount As Integer
        Dim ara1 As Integer
        Dim mynum As Integer

        Dim cksutcom1 As New DataGridViewCheckBoxColumn
        Dim cksutcom2 As New DataGridViewCheckBoxColumn
        Dim g As Graphics, SaX As Single, SaY As Single

        ' 1440 divided by the screen DPI gives twips per pixel; at 96 DPI both SaX and SaY are 15.
        g = Me.CreateGraphics    '取得
        SaX = 1440 / g.DpiX
        SaY = 1440 / g.DpiY
        g.Dispose()


        ' Any runtime error from here on jumps to Error_Handler, which asks the user whether to
        ' abort, retry or skip the failing statement.
        On Error GoTo Error_Handler

        Cursor.Current = Cursors.WaitCursor

        ' objCmd1 to objCmd3 query the consultation tables, and only objCmd4 reads the drug master
        ' connection.
        objCmd1.Connection = yr_ddcCON
        objCmd2.Connection = yr_ddcCON
        objCmd3.Connection = yr_ddcCON
        objCmd4.Connection = dr_ddcCON

        '----------------------Grid ヘッダー-------------------------

        With queryDGV

#Region "GridView Header"

            ' Setting ColumnCount to 0 drops the columns of any earlier report. The grid stays
            ' hidden while it is filled and becomes visible only when at least one drug ID is
            ' found.
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True        'ヘッダー表示
            .RowHeadersVisible = False          '行の左の空白
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False   '列幅をユーザーが変更不可
            .AllowUserToResizeRows = False      '行幅をユーザーが変更不可
            .AllowUserToAddRows = False         '行追加なし
            .AllowUserToDeleteRows = False      '行削除なし

            .Visible = False

#End Region

#Region "項の準備"
            calculateL.Visible = False
            calculate_zaiL.Visible = False

            ' When the checkbox is ticked, every query adds this restriction to the listed
            ' DR_futan codes; otherwise the string stays empty and no row is filtered. It starts
            ' with AND and ends with a space because it is pasted straight into WHERE clauses.
            If deDrIhoCH.Checked = True Then
                KoukabunStr = "AND (DR_futan='1' OR DR_futan='2' OR DR_futan='3' OR DR_futan='E' OR DR_futan='G' OR DR_futan='4'" & _
                " OR DR_futan='M' OR DR_futan='N' OR DR_futan='O' OR DR_futan='P' OR DR_futan='Q' OR DR_futan='V'" & _
                " OR DR_futan='W' OR DR_futan='X' OR DR_futan='Y' OR DR_futan='9') "
            End If

            ' SQL_Date gets a leading AND so it can be appended after other conditions, or it
            ' becomes empty when SdateSQL has no condition.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If

#End Region

#Region "count num"

            ' The distinct drug-ID list drives the whole report, and the same filters are repeated
            ' in the per-drug queries so the totals cover the same rows.
            objCmd1.CommandText = "SELECT DISTINCT D_ID FROM considerations,cons_regis,drug_regis" & _
            " WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & KoukabunStr & SQL_Date & " ORDER BY D_ID ASC"

            objct1 = objCmd1.ExecuteReader()

            ' The first pass only counts IDs into Anum, which sizes the grid and scales the
            ' progress bar.
            If objct1.HasRows Then
                While objct1.Read
                    Anum = Anum + 1
                End While
            End If

            If Not objct1.IsClosed Then
                objct1.Close()
            End If

            ' The reader is forward-only, so the query is run again to walk the same IDs for
            ' filling.
            objct1 = objCmd1.ExecuteReader()

#End Region

#Region "dgv"
            If objct1.HasRows Then

                progressF.Show()
                ' The indicator starts one full width to the left, hidden, and slides right as
                ' rows complete.
                progressF.indicateP.Left = -progressF.baseP.Width

                ' With ara1 at 100, each width factor is a percentage of the grid width. On an
                ' 800-pixel grid, column 1 gets 800*19/100 = 152. The factors add up to 97.
                ara1 = 100

                '項目の数
                .ColumnCount = 11

                '行数
                .RowCount = Anum + 1  'ヘッダー分に+1

                '列を設定

                For colN = 0 To .ColumnCount - 1 Step 1
                    ' RowCount is Anum + 1 so that row index Anum is free for the totals written
                    ' after the loop.
                    .Columns(colN).ReadOnly = True
                Next

                .ColumnHeadersHeight = 25 '** ヘッダーの高さ
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing 'Height変更不可

                .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 9, FontStyle.Regular) 'ヘッダーフォント
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(&HFF, &H96, &HFF, &H96) 'ヘッダー背景色

                .Columns.Item(0).Width = CInt(.Width * 5 / ara1)
                .Columns.Item(1).Width = CInt(.Width * 19 / ara1)
                .Columns.Item(2).Width = CInt(.Width * 5 / ara1)
                .Columns.Item(3).Width = CInt(.Width * 10 / ara1)
                .Columns.Item(4).Width = CInt(.Width * 11 / ara1)
                .Columns.Item(5).Width = CInt(.Width * 4 / ara1)
                .Columns.Item(6).Width = CInt(.Width * 7 / ara1)
                .Columns.Item(7).Width = CInt(.Width * 8 / ara1)
                .Columns.Item(8).Width = CInt(.Width * 8 / ara1)
                .Columns.Item(9).Width = CInt(.Width * 10 / ara1)
                .Columns.Item(10).Width = CInt(.Width * 10 / ara1)

                .Columns.Item(0).HeaderText = "No"
                .Columns.Item(1).HeaderText = "医薬品名"
                .Columns.Item(2).HeaderText = "剤型"
                .Columns.Item(3).HeaderText = "製薬会社"
                .Columns.Item(4).HeaderText = "成分名"
                .Columns.Item(5).HeaderText = "後発"
                .Columns.Item(6).HeaderText = "単位"
                .Columns.Item(7).HeaderText = "薬価"
                .Columns.Item(8).HeaderText = "使用数"
                .Columns.Item(9).HeaderText = "使用患者数"
                .Columns.Item(10).HeaderText = "金額(円)"

                'SORTについて (プログラムのあるところで使う基本項目名)
                SsumRow = "10"

                ' Column 8's Name is 使用数量 while its header reads 使用数, so code that finds the
                ' column by Name must use the former.
                .Columns.Item(0).Name = "No"
                .Columns.Item(1).Name = "医薬品名"
                .Columns.Item(2).Name = "剤型"
                .Columns.Item(3).Name = "製薬会社"
                .Columns.Item(4).Name = "成分名"
                .Columns.Item(5).Name = "後発"
                .Columns.Item(6).Name = "単位"
                .Columns.Item(7).Name = "薬価"
                .Columns.Item(8).Name = "使用数量"
                .Columns.Item(9).Name = "使用患者数"
                .Columns.Item(10).Name = "金額(円)"

                '文字の右よせ
                .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For colN = 1 To 5 Step 1
                    .Columns.Item(colN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next
                For colN = 6 To .ColumnCount - 1 Step 1
                    .Columns.Item(colN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                For colN = 0 To .ColumnCount - 1 Step 1
                    .Columns.Item(colN).SortMode = DataGridViewColumnSortMode.Automatic
                Next

                BGridColDel = True

#End Region

#Region "DGV set"

                ' Each pass handles one drug ID. progressI is both the grid row index and the
                ' running row count.
                Do While objct1.Read = True

                    objCmd2.CommandText = "SELECT CR_kata,CR_duringday,CR_nomikata,CR_kaisuu,DR_kosuu,DR_yakka" & _
                    " FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & KoukabunStr & _
                    "AND D_ID=? " & SQL_Date
                    ' The query uses positional ? markers, so only parameter order matters. The
                    ' key is cut to the first 9 characters of D_ID, and the same cut is applied in
                    ' every per-drug query.
                    objCmd2.Parameters.Clear()
                    objCmd2.Parameters.AddWithValue("@D_ID", Strings.Left(objct1.Item("D_ID"), 9))

                    ' The per-drug accumulators are reset here, while UseKL and KinngakuKL keep
                    ' summing across drugs.
                    StockSu = 0
                    KinngakuQ = 0
                    KoukabunwariQ = 0

                    '価格計算 在庫
                    objct2 = objCmd2.ExecuteReader()

                    If objct2.HasRows Then
                        While objct2.Read
                            ' The quantity depends on CR_kata. For the oral and decoction kinds it
                            ' is CR_duringday times DR_kosuu, for example 14 days times 3 = 42. If
                            ' DR_kosuu contains "S", InsuB.AcquTokusyuDrugSuuInsu converts it
                            ' instead.
                            If StrCheck(objct2.Item("CR_kata")) = "内服" Or StrCheck(objct2.Item("CR_kata")) = "一包" _
                                Or StrCheck(objct2.Item("CR_kata")) = "湯" Or StrCheck(objct2.Item("CR_kata")) = "浸煎" Or StrCheck(objct2.Item("CR_kata")) = "屯服" _
                                Or StrCheck(objct2.Item("CR_kata")) = "内服_1" Then


                                'm/dと1dの使用量を考え保存してから、使用量を計算
                                If InStr(StrCheck(objct2.Item("DR_kosuu")), "S") > 0 Then
                                    ByouinIryouD = InsuB.AcquTokusyuDrugSuuInsu(StrCheck(objct2.Item("DR_kosuu")))
                                Else
                                    ByouinIryouD = (ValCheck(objct2.Item("CR_duringday")) * ValCheck(objct2.Item("DR_kosuu")))
                                End If

                            ElseIf StrCheck(objct2.Item("CR_kata")) = "外用" Or StrCheck(objct2.Item("CR_kata")) = "内滴" Or StrCheck(objct2.Item("CR_kata")) = "注射" Or StrCheck(objct2.Item("CR_kata")) = "材料" Then
                                ' For external, drop, injection and material kinds, DR_kosuu is
                                ' already the total quantity, so no day count is applied.
                                ByouinIryouD = ValCheck(objct2.Item("DR_kosuu"))

                            Else
                                ' An unrecognised kind shows one message per such row with the
                                ' drug name, then counts as zero quantity and zero amount.
                                MsgBox(InsuB.ConvDrugInsu(dr_ddcCON, objct1.Item("D_ID"), 1, False) & "の集計値に、誤りがある可能性があります。")
                                ByouinIryouD = 0

                            End If

                            StockSu = StockSu + ByouinIryouD

                            ' The amount adds quantity times DR_yakka, converted to Single per
                            ' row. With 42 units at 5.6, 235.2 is added to KinngakuQ.
                            KinngakuQ = KinngakuQ + CType(ByouinIryouD * ValCheck(objct2.Item("DR_yakka")), Single)

                        End While
                    End If

                    If Not objct2.IsClosed Then
                        objct2.Close()
                    End If

                    '各種データの抽出
                    objCmd4.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
                    ' Master data comes from DrugDatas over dr_ddcCON with the same 9-character
                    ' key.
                    objCmd4.Parameters.Clear()
                    objCmd4.Parameters.AddWithValue("@D_ID", Strings.Left(objct1.Item("D_ID"), 9))
                    objct4 = objCmd4.ExecuteReader()

                    ' If DrugDatas returns several rows for one ID, each writes the same grid row
                    ' and the last one wins. Column 9 is filled later from the patient count.
                    If objct4.HasRows Then
                        While objct4.Read
                            ' The sixth character of D_data marks a generic: any value that reads
                            ' as a number above 0 sets 後発. Val returns 0 for non-numeric text, so
                            ' such a value leaves the cell empty.
                            If Val(Mid(objct4.Item("D_data"), 6, 1)) > 0 Then
                                KoukaStr = "後発"
                            Else
                                KoukaStr = ""
                            End If
                            .Item(0, progressI).Value = progressI + 1
                            .Item(1, progressI).Value = InsuB.ConvDrugInsu(dr_ddcCON, objct1.Item("D_ID"), 1, False)
                            .Item(2, progressI).Value = ReseB.AcquZaikeiRese(objct4.Item("D_data"), "")
                            .Item(3, progressI).Value = StrCheck(objct4.Item("D_company"))
                            .Item(4, progressI).Value = StrCheck(objct4.Item("I_name"))
                            .Item(5, progressI).Value = KoukaStr
                            .Item(6, progressI).Value = ReseB.ConvTaniRese(objct4.Item("D_tani"))
                            ' Format returns text, and adding 0 under Option Strict Off turns it
                            ' back into a number rounded to two places. This keeps the cell
                            ' numeric for automatic sorting; 0.5 formats as ".50" and still
                            ' converts to 0.5.
                            .Item(7, progressI).Value = 0 + Format(ValCheck(objct4.Item("D_yakka")), "#####.00")
                            .Item(8, progressI).Value = 0 + Format(StockSu, "#####.00")
                            .Item(10, progressI).Value = 0 + Format(KinngakuQ, "#######.00")

                        End While
                    Else
                        ' Without a master row the name is still looked up, the text columns stay
                        ' empty and the price is 0. The computed quantity and amount are kept.
                        .Item(0, progressI).Value = progressI + 1
                        .Item(1, progressI).Value = InsuB.ConvDrugInsu(dr_ddcCON, Strings.Left(objct1.Item("D_ID"), 9), 1, False)
                        .Item(2, progressI).Value = ""
                        .Item(3, progressI).Value = ""
                        .Item(4, progressI).Value = ""
                        .Item(5, progressI).Value = ""
                        .Item(6, progressI).Value = ""
                        .Item(7, progressI).Value = 0.0
                        .Item(8, progressI).Value = 0 + Format(StockSu, "#####.00")
                        .Item(10, progressI).Value = 0 + Format(KinngakuQ, "#######.00")

                    End If

                    If Not objct4.IsClosed Then
                        objct4.Close()
                    End If

                    '使用患者数の出力
                    objCmd3.CommandText = "SELECT DISTINCT IC_custTelID FROM considerations WHERE CO_ID = ANY (SELECT CO_ID FROM cons_regis,drug_regis WHERE drug_regis.CR_ID=cons_regis.CR_ID AND D_ID=? " & KoukabunStr & ") " & SQL_Date
                    ' The subquery applies the DR_futan filter and the drug key, and the outer
                    ' query applies the date condition to considerations. Reading the distinct
                    ' IC_custTelID values therefore counts patients, not prescriptions.
                    objCmd3.Parameters.Clear()
                    objCmd3.Parameters.AddWithValue("@D_ID", Strings.Left(objct1.Item("D_ID"), 9))

                    TelCount = 0

                    objct3 = objCmd3.ExecuteReader()

                    If objct3.HasRows Then
                        While objct3.Read
                            TelCount = TelCount + 1
                        End While
                    End If

                    If Not objct3.IsClosed Then
                        objct3.Close()
                    End If

                    ' A drug with no patients shows an empty cell rather than 0.
                    If TelCount > 0 Then
                        .Item(9, progressI).Value = 0 + Format(TelCount, "#####")
                    Else
                        .Item(9, progressI).Value = ""
                    End If

                    ' The running totals feed the final row and keep adding up until the loop ends
                    ' or is cut short.
                    UseKL = UseKL + StockSu
                    KinngakuKL = KinngakuKL + KinngakuQ
                    progressI = progressI + 1

                    ' With baseP 200 wide and Anum 4, the first row moves the indicator to -200 +
                    ' 200*1/4 = -150. DoEvents lets the progress form repaint during the long
                    ' loop.
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * (progressI)) / Anum
                    Application.DoEvents()

                    ' When NoPrivate is True, the loop stops after 10 rows. With Anum 25, the
                    ' totals land in row 10 and rows 11 to 25 stay empty.
                    If NoPrivate = True And progressI > 9 Then
                        MsgBox("デモ版のため、表示は１０行までです。後発品割合は正確ではありません。")
                        Exit Do
                    End If

                Loop

                ' The totals are written to row progressI, which is the spare last row after a
                ' full pass. They are stored as grouped text, not as numbers like the cells above.
                .Item(7, progressI).Value = "合計"
                .Item(8, progressI).Value = Format(UseKL, "##,###,###.00")
                .Item(10, progressI).Value = Format(KinngakuKL, "###,###,###.00")

                .Visible = True
                calculateL.Visible = True
                calculate_zaiL.Visible = True



            End If

            If Not objct1.IsClosed Then
                objct1.Close()
            End If

            ' IflexRow receives the index of the last grid row, which is 0 when no drug ID was
            ' found.
            IflexRow = .RowCount - 1

        End With

#End Region


        ' The heading is set from the two date pickers even when the report came back empty.
        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、医薬品に関する調剤集計表"

        If Not objCmd1 Is Nothing Then
            objCmd1.Dispose()
        End If

        If Not objCmd2 Is Nothing Then
            objCmd2.Dispose()
        End If

        If Not objCmd3 Is Nothing Then
            objCmd3.Dispose()
        End If

        If Not objCmd4 Is Nothing Then
            objCmd4.Dispose()
        End If

        ' The cursor is restored and the progress form closed on the normal path. The error path
        ' does the same before asking the user.
        progressF.Close()
        Cursor.Current = Cursors.Default
        Exit Sub

Error_Handler:
        Cursor.Current = Cursors.Default
        ' progressF is closed only if it is loaded, because the error may have occurred before it
        ' was shown.
        If FormLoad("progressF") = True Then
            progressF.Close()
        End If
        ' Abort releases the readers and commands and shows the grid. Retry reruns the failing
        ' statement, so a lasting error brings the prompt back each time. Ignore continues with
        ' the statement after it.
        mynum = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), _
        MsgBoxStyle.AbortRetryIgnore))
        Select Case mynum
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                If Not objct1 Is Nothing AndAlso Not objct1.IsClosed Then objct1.Close()
                If Not objct2 Is Nothing AndAlso Not objct2.IsClosed Then objct2.Close()
                If Not objct3 Is Nothing AndAlso Not objct3.IsClosed Then objct3.Close()
                If Not objct4 Is Nothing AndAlso Not objct4.IsClosed Then objct4.Close()
                objCmd1.Dispose()
                objCmd2.Dispose()
                objCmd3.Dispose()
                objCmd4.Dispose()
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    '************************************************************************
    Private Sub MasterCust(ByRef yr_mcCON As OleDbConnection)
        ' Lists every patient in insu_custs ordered by IC_furigana, one grid row per patient that
        ' DBin_outB.DataCustInOut can load. ara1 counts the added rows and num counts the IDs for
        ' the progress bar.
        Dim ara1 As Integer, num As Integer
        Dim mynum As Integer

        Dim objCmd2 As New OleDbCommand

        On Error GoTo Error_Handler

        Cursor.Current = Cursors.WaitCursor

        objCmd2.Connection = yr_mcCON

        With queryDGV
            '----------------------Grid ヘッダー-------------------------
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True        'ヘッダー表示
            .RowHeadersVisible = False          '行の左の空白
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False         '行追加なし
            .AllowUserToDeleteRows = False      '行削除なし

            .Visible = False

            ' RowCount is set to 0 because rows are appended with Rows.Add, unlike the
            ' preallocated rows of DetailsDrugCust. The resize switches are left as the previous
            ' report set them.
            .ColumnCount = 21   'カラーの数
            .RowCount = 0

            '列を設定
            .Columns.Item(0).HeaderText = "No"
            .Columns.Item(1).HeaderText = "患者ID"
            .Columns.Item(2).HeaderText = "氏名"
            .Columns.Item(3).HeaderText = "ふりがな"
            .Columns.Item(4).HeaderText = "性別"
            .Columns.Item(5).HeaderText = "生年月日"

            .Columns.Item(6).HeaderText = "種別"
            .Columns.Item(7).HeaderText = "本人家族"
            .Columns.Item(8).HeaderText = "住所"
            .Columns.Item(9).HeaderText = "保険者番号"
            .Columns.Item(10).HeaderText = "被保険者証の記号"
            .Columns.Item(11).HeaderText = "被保険者証の番号"
            .Columns.Item(12).HeaderText = "負担割合"

            .Columns.Item(13).HeaderText = "公費番号1"
            .Columns.Item(14).HeaderText = "受給者番号1"
            .Columns.Item(15).HeaderText = "公費番号2"
            .Columns.Item(16).HeaderText = "受給者番号2"
            .Columns.Item(17).HeaderText = "公費番号3"
            .Columns.Item(18).HeaderText = "受給者番号3"
            .Columns.Item(19).HeaderText = "公費番号4"
            .Columns.Item(20).HeaderText = "受給者番号4"

            '名称を設定
            .Columns.Item(0).Name = "No"
            .Columns.Item(1).Name = "患者ID"
            .Columns.Item(2).Name = "氏名"
            .Columns.Item(3).Name = "ふりがな"
            .Columns.Item(4).Name = "性別"
            .Columns.Item(5).Name = "生年月日"

            .Columns.Item(6).Name = "種別"
            .Columns.Item(7).Name = "本人家族"
            .Columns.Item(8).Name = "住所"
            .Columns.Item(9).Name = "保険者番号"
            .Columns.Item(10).Name = "被保険者証の記号"
            .Columns.Item(11).Name = "被保険者証の番号"
            .Columns.Item(12).Name = "負担割合"

            .Columns.Item(13).Name = "公費番号1"
            .Columns.Item(14).Name = "受給者番号1"
            .Columns.Item(15).Name = "公費番号2"
            .Columns.Item(16).Name = "受給者番号2"
            .Columns.Item(17).Name = "公費番号3"
            .Columns.Item(18).Name = "受給者番号3"
            .Columns.Item(19).Name = "公費番号4"
            .Columns.Item(20).Name = "受給者番号4"

            For ara2 As Integer = 0 To .ColumnCount - 1 Step 1
                .Columns.Item(ara2).SortMode = DataGridViewColumnSortMode.Automatic
            Next
        End With

        BGridColDel = True

        ' As in the drug report, the ID list is read once to count it into num and once more to
        ' fill.
        objCmd2.CommandText = "SELECT IC_custTelID FROM insu_custs ORDER BY IC_furigana"

        Dim sb2 As OleDbDataReader = objCmd2.ExecuteReader()

        If sb2.HasRows Then
            While sb2.Read
                num = num + 1
            End While
        End If

        If Not sb2.IsClosed Then
            sb2.Close()
        End If

        sb2 = objCmd2.ExecuteReader()

        If sb2.HasRows Then

            progressF.Show()

            progressF.indicateP.Left = -progressF.baseP.Width

            ' ClearCustInOut(3) runs before the first patient and after each one, so fields from
            ' one patient cannot carry into the next row.
            Call DBin_outB.ClearCustInOut(3)

            Do While sb2.Read

                ' A patient whose load returns False is skipped without a row. ara1 then does not
                ' advance, so the No column stays contiguous, and the progress bar stops short of
                ' full width.
                If DBin_outB.DataCustInOut(yr_mcCON, sb2.Item("IC_custTelID"), "", Now, 2) = True Then
                    With queryDGV
                        ' The values must follow the 21 column positions set above. A birth value
                        ' that CDate cannot convert raises an error and goes to Error_Handler.
                        .Rows.Add(ara1 + 1, DBin_outB.ScustS_tel, CType(DBin_outB.ScustS_name,  _
                        String), DBin_outB.ScustS_furigana, MG_reseB7.ConvSeibetuMG(False, DBin_outB.ScustS_disti), _
                        Format(CDate(DBin_outB.ScustS_birth), "yyyy年MM月dd日"), _
                        DBin_outB.ScustS_kind, DBin_outB.ScustS_kubun, DBin_outB.ScustS_address, _
                        DBin_outB.SinsuS_no, DBin_outB.SinsuS_kigou, DBin_outB.SinsuS_bangou, DBin_outB.IinsuS_futan, _
                        DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu, DBin_outB.SpubS2_No, DBin_outB.SpubS2_zyukyu, _
                        DBin_outB.SpubS3_No, DBin_outB.SpubS3_zyukyu, DBin_outB.SpubS4_No, DBin_outB.SpubS4_zyukyu)
                        ara1 = ara1 + 1

                        ' -+Width equals -Width, so this uses the same sliding formula as the drug
                        ' report, with ara1 rows added out of num.
                        progressF.indicateP.Left = -+progressF.baseP.Width + (progressF.baseP.Width * (ara1)) / num
                        Application.DoEvents()

                    End With
                End If

                Call DBin_outB.ClearCustInOut(3)

            Loop

        End If

        If Not sb2.IsClosed Then
            sb2.Close()
        End If

        queryDGV.Visible = True

        ' The heading is set after the grid is shown, whether or not any patient was added.
        commentT.Text = "患者マスター"

        If Not objCmd2 Is Nothing Then
            objCmd2.Dispose()
        End If

        progressF.Close()
        Cursor.Current = Cursors.Default
        Exit Sub

' Abort shows the grid and exits. Retry and Ignore behave as in DetailsDrugCust: retry reruns the
' failing statement, and ignore moves on to the next one.
Error_Handler:

        Cursor.Current = Cursors.Default

        If FormLoad("progressF") = True Then
            progressF.Close()
        End If

        mynum = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), _
        MsgBoxStyle.AbortRetryIgnore))
        Select Case mynum
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

#End Region

End Class
