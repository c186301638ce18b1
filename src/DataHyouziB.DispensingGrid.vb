Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DataHyouziB

    '***************************************************************************
    '     調剤表示　現在の処方(IpresNo)をグリッドに表示する
    '     剤ごとに薬品行を並べ、その後に用法行を置く。
    '     Imode 1:入力中の再表示 2:計算後(点数付き) 4:最初の表示
    '***************************************************************************
    ''' <summary>
    ''' Row 0 sums up the prescription: "doctor|form" of the first group and the dates. Then each
    ''' group shows its drug rows and one usage row. Column 0 holds the drug number
    ''' (right-aligned) or the group number, group index + 1 (left-aligned). The first drug row of a
    ''' group carries "doctor|form" in column 1. Drug rows: 2 name, 3 daily amount, 4 stock or (mode 2)
    ''' price, 5 add-ons, 6 burden. Usage rows: 1 doctor, 2 usage, 3 times, 4 days, 5 field 11 and, in
    ''' mode 2, 6 dispensing fee and 7 drug fee. The row index of every row is written to
    ''' Spres_zai(,16,) and Spres_drug(,10,), and one blank row follows the data.
    ''' </summary>
    Public Sub GridShowConsDaHy(ByRef yr_gscCON As OleDbConnection, ByRef dr_gscCON As OleDbConnection, ByRef st_gscCON As OleDbConnection, _
                                ByVal Objform As Form, ByVal ObjDGV As DataGridView, ByVal Imode As Integer, _
                                ByVal Izai_suu As Integer, ByVal Idrug_suu As Integer)
        ' Irow is the next grid row to fill, and Idr_no is the running drug number, which
        ' continues across groups rather than restarting in each one.
        Dim i, Irow, Izai, Idrug, Idr_no As Integer
        Dim Bfirst As Boolean
        Dim Sdoct, Swork, Skasan As String

        Try
            ' Every slot up to Cmax_drug has its stored row index cleared, so groups and drugs
            ' that get no row below keep an empty index instead of a stale one.
            For i = 0 To Cmax_drug
                Spres_zai(IpresNo, 16, i) = ""
                Spres_drug(IpresNo, 10, i) = ""
            Next
            ' 薬品名・薬価・後発区分を読み直す
            DBin_outB.ClearDrugDataInOut(IpresNo)
            For Idrug = 0 To Idrug_suu
                ' Drug data for the prescription is cleared and then read again for each drug slot
                ' up to Idrug_suu that has a code in field 1; empty slots are skipped.
                If Len(Spres_drug(IpresNo, 1, Idrug)) > 0 Then DBin_outB.ReadDrugDataInOut(dr_gscCON, Spres_drug(IpresNo, 1, Idrug), Idrug)
            Next

            With ObjDGV
                If Bmain_winsize = False Then
                    ' Row auto-sizing is turned off while cells are written, so rows are not
                    ' resized on each write; AllCells is set again once filling ends.
                    .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                End If
                .CancelEdit()
                .ClearSelection()
                ' Setting the column count to 0 removes the previous columns and rows before the
                ' grid is rebuilt with 8 columns.
                .ColumnCount = 0
                .AutoGenerateColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnCount = 8
                ' Izai_suu and Idrug_suu are upper indexes, so this allows one header row, every
                ' drug and usage row, and one blank row. For example, 1 and 2 give 7 rows: 1
                ' header, 3 drugs, 2 usages and 1 blank. The count is reset to the real size after
                ' filling.
                .RowCount = Izai_suu + Idrug_suu + 4
                For i = 0 To .ColumnCount - 1
                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                ' 幅はグリッド幅の120分率
                .Columns(0).Width = .Width * 7 / 120
                ' The shares add up to 120, so the columns span the grid width. For example, a
                ' width of 600 gives column 0 a width of 35 and column 1 a width of 90.
                .Columns(1).Width = .Width * 18 / 120
                .Columns(2).Width = .Width * 39 / 120
                .Columns(3).Width = .Width * 14 / 120
                .Columns(4).Width = .Width * 11 / 120
                .Columns(5).Width = .Width * 11 / 120
                .Columns(6).Width = .Width * 10 / 120
                .Columns(7).Width = .Width * 10 / 120
                .Columns(0).HeaderText = "No"
                .Columns(1).HeaderText = "医師|剤型"
                .Columns(2).HeaderText = "薬品名／用法"
                .Columns(3).HeaderText = "1日量／回数"
                .Columns(4).HeaderText = "日数"
                .Columns(5).HeaderText = "加算"
                .Columns(6).HeaderText = "負担／調剤料"
                .Columns(7).HeaderText = "薬剤料"
                For i = 3 To 7
                    ' Columns 3, 4, 6 and 7 are right-aligned; column 5 holds add-on text and
                    ' keeps the default alignment.
                    If i <> 5 Then .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                ' 0行目は処方の見出し(最初の剤の医師|剤型と日付)
                For i = 0 To .ColumnCount - 1
                    .Item(i, 0).Style.BackColor = Color.FromArgb(255, 230, 230, 230)
                Next
                Irow = 1
                Idr_no = 0
                For Izai = 0 To Izai_suu
                    ' A group with an empty key in field 0 gets no rows, and its stored row index
                    ' stays empty.
                    If Len(Spres_zai(IpresNo, 0, Izai)) = 0 Then Continue For
                    ' 医師はDHD番号なら名前に直す(処方箋様入力では名前のまま)
                    If IsNumeric(Spres_zai(IpresNo, 2, Izai)) Then
                        ' A numeric doctor value is converted through ConvDHDInsu and then turned
                        ' into a name; any other text is shown as it is.
                        Sdoct = AcquNameInsu(ConvDHDInsu(yr_gscCON, Spres_zai(IpresNo, 2, Izai), 0))
                    Else
                        Sdoct = Spres_zai(IpresNo, 2, Izai)
                    End If
                    Bfirst = True
                    For Idrug = 0 To Idrug_suu
                        ' A drug belongs to this group when it has a code and its field 0 equals
                        ' the group key; a drug that matches no group is never shown.
                        If Len(Spres_drug(IpresNo, 1, Idrug)) > 0 And Spres_drug(IpresNo, 0, Idrug) = Spres_zai(IpresNo, 0, Izai) Then
                            Idr_no += 1
                            .Item(0, Irow).Value = Format(Idr_no, "")
                            .Item(0, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            If Bfirst Then
                                .Item(1, Irow).Value = Sdoct & "|" & Spres_zai(IpresNo, 6, Izai)
                                ' Irow is 1 only for the first drug row of the whole grid. If the
                                ' first shown group has no drugs, its usage row takes row 1, and
                                ' the header's columns 1 and 2 stay empty.
                                If Irow = 1 Then
                                    .Item(1, 0).Value = .Item(1, Irow).Value
                                    .Item(2, 0).Value = "処方日 " & Spres_zai(IpresNo, 3, Izai) & "　調剤日 " & Spres_zai(IpresNo, 4, Izai)
                                End If
                            End If
                            Bfirst = False
                            ' The name from Sdrug_pres_Data is preferred; when it is empty, the
                            ' drug code is shown instead.
                            Swork = Sdrug_pres_Data(IpresNo, 1, Idrug)
                            If Len(Swork) = 0 Then Swork = Spres_drug(IpresNo, 1, Idrug)
                            If Len(Spres_drug(IpresNo, 12, Idrug)) > 0 Then
                                ' When field 12 is set, its converted text is appended in the form
                                ' "name_(text)".
                                Swork = Swork & "_(" & ConvGeneralInsu(dr_gscCON, Spres_drug(IpresNo, 12, Idrug), 2) & ")"
                            End If
                            .Item(2, Irow).Value = Swork
                            ' 後発品のある先発品と後発品は、後発品選択(右クリック)の対象として色付けする
                            If Sdrug_pres_Data(IpresNo, 9, Idrug) = "2" Then
                                .Item(2, Irow).Style.BackColor = Color.FromArgb(255, 255, 255, 200)
                            ElseIf Sdrug_pres_Data(IpresNo, 9, Idrug) = "3" Then
                                .Item(2, Irow).Style.BackColor = Color.FromArgb(255, 255, 255, 150)
                            End If
                            ' A numeric daily amount gets the unit from Sdrug_pres_Data field 3
                            ' appended; any other text is shown without a unit.
                            If IsNumeric(Spres_drug(IpresNo, 2, Idrug)) Then
                                .Item(3, Irow).Value = Spres_drug(IpresNo, 2, Idrug) & Sdrug_pres_Data(IpresNo, 3, Idrug)
                            Else
                                .Item(3, Irow).Value = Spres_drug(IpresNo, 2, Idrug)
                            End If
                            If Imode = 2 Then
                                ' Mode 2 shows the price with two decimals. Otherwise stock is
                                ' shown as "在" plus the stock text, but only when a stock
                                ' connection is given and the lookup returns text.
                                .Item(4, Irow).Value = Format(SIdrug_pres_yakka(IpresNo, Idrug), "#####0.00")
                            ElseIf st_gscCON IsNot Nothing Then
                                Swork = AcquStockInsu(st_gscCON, Spres_drug(IpresNo, 1, Idrug), 1, False)
                                If Len(Swork) > 0 Then .Item(4, Irow).Value = "在" & Swork
                            End If
                            Skasan = Spres_drug(IpresNo, 7, Idrug)
                            .Item(5, Irow).Value = Trim(ConvDrugKasanInsu(Skasan, 0, 0, 1))
                            .Item(6, Irow).Value = Spres_drug(IpresNo, 4, Idrug)
                            Spres_drug(IpresNo, 10, Idrug) = Format(Irow, "")
                            Irow += 1
                        End If
                    Next
                    ' 用法行
                    .Item(0, Irow).Value = Format(Izai + 1, "")
                    ' Usage rows are numbered from group index + 1 and left-aligned, which sets
                    ' them apart from the right-aligned drug numbers.
                    .Item(0, Irow).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Item(1, Irow).Value = Sdoct
                    .Item(2, Irow).Value = Spres_zai(IpresNo, 7, Izai)
                    .Item(3, Irow).Value = Spres_zai(IpresNo, 8, Izai) & "回"
                    ' For example, 内服 with 14 days shows "14日分", 屯服 with 5 shows "5回分", and any
                    ' other form shows the bare value.
                    Select Case Spres_zai(IpresNo, 6, Izai)
                        Case "内服", "一包", "浸煎", "湯"
                            .Item(4, Irow).Value = Spres_zai(IpresNo, 5, Izai) & "日分"
                        Case "屯服"
                            .Item(4, Irow).Value = Spres_zai(IpresNo, 5, Izai) & "回分"
                        Case Else
                            .Item(4, Irow).Value = Spres_zai(IpresNo, 5, Izai)
                    End Select
                    .Item(5, Irow).Value = Spres_zai(IpresNo, 11, Izai)
                    If Imode = 2 Then
                        .Item(6, Irow).Value = Format(Lpres_tyouzairyou(IpresNo, 0, Izai), "")
                        .Item(7, Irow).Value = Format(Lpres_yakuzairyou(IpresNo, 0, Izai), "")
                    End If
                    For i = 0 To .ColumnCount - 1
                        ' Usage rows are tinted green so that each group's end is visible.
                        .Item(i, Irow).Style.BackColor = Color.FromArgb(255, 235, 255, 235)
                    Next
                    Spres_zai(IpresNo, 16, Izai) = Format(Irow, "")
                    Irow += 1
                Next

                ' データ行の後に空行を1行残す(クリックすると表全体の削除になる)
                .RowCount = Irow + 1
                ' 編集は入力ボックスで行う。セル単位で読取専用にして、後発品選択のコンボセルだけ編集できるようにする
                For Each Orow As DataGridViewRow In .Rows
                    For Each Ocell As DataGridViewCell In Orow.Cells
                        ' Every cell, including the blank row, is made read-only.
                        Ocell.ReadOnly = True
                    Next
                Next
                .ClearSelection()
                If Bmain_winsize = False Then
                    ' Row auto-sizing is restored only when it was turned off above.
                    .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                End If
                ' 入力中は最後の行、それ以外は先頭を表示する
                If Imode = 1 And Irow > 1 Then
                    ' During input, Irow - 1 is the last data row, so the newest entry is scrolled
                    ' into view; a grid holding only the header scrolls to the top.
                    .FirstDisplayedScrollingRowIndex = Irow - 1
                Else
                    .FirstDisplayedScrollingRowIndex = 0
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

End Module
