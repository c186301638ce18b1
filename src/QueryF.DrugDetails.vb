' Builds a per-drug dispensing summary in queryDGV for the chosen date range, reading dispensing
' records over one connection and drug master data over another. A distinct D_ID query first sizes
' the grid. Then, for each D_ID, a second query totals quantity and amount by dosage form, and a
' DrugDatas lookup supplies name, form, maker, ingredient, generic status and pack size. Per-row
' figures feed running totals that go into a final 合計 row and, at higher Igrade, into two
' percentage labels. The routine also sets form-level state (SQL_Date, SsumRow, BGridColDel,
' IflexRow), drives progressF, and can save a list of drugs whose picture file is absent.
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    '選んだ日付をSQL文の条件にする

    '＊＊＊＊＊品名別集計　YR=薬歴　DR=Drug_Registry
    Private Sub DetailsDrug(ByRef yr_detCON As OleDb.OleDbConnection, ByRef dr_detCON As OleDb.OleDbConnection, ByVal SHflug As Integer)

        ' Set when the master row has division 2 or 3, or meets the empty-division D_data rule. It
        ' decides whether the 後 checkbox in column 15 stays editable, and is reset for each D_ID.
        Dim Cccd As Boolean = False
        ' Per-drug sums are reset for each D_ID: SUMa is quantity, SUMb is quantity of division
        ' 2/3 drugs, SUMe is generic quantity, and SUMd is quantity times DR_yakka. SUMf, SUMc,
        ' SUMze and SUMkaz carry them across all drugs.
        Dim SUMkaz, SUMa, SUMb, SUMc, SUMd, SUMe, SUMf As Double
        ' SUMzaik, SUMza and SUMzc are the same per-drug quantities divided by pack size. SUMzb,
        ' SUMzd and SUMzf total them over drugs that pass the D_kizyunCode filter, and they drive
        ' the two percentage labels.
        Dim SUMzaik, SUMza, SUMzb, SUMzc, SUMzd, SUMze, SUMzf As Double
        Dim QTY As Single
        ' Number of distinct D_ID rows, found by a first pass over the reader. It sizes the grid
        ' and scales the progress bar.
        Dim SUMRec As Integer
        Dim READcmd, TORIcmd, KIHONcmd As OleDb.OleDbCommand
        Dim READtr, TORItr, KIHONtr As OleDb.OleDbDataReader

        Dim Graph As Drawing.Graphics
        Dim DiX, DiY As Single
        Dim I As Integer
        Dim WidthDiv As Integer

        ' Index of the grid row being filled. After the loop it points at the row that receives
        ' the totals.
        Dim INrec As Integer = 0

        Dim TOKUSYU_CODE As String

        Dim DrugName, tani As String

        Dim chk As New DataGridViewCheckBoxColumn()
        Dim KOH_Check As New DataGridViewCheckBoxColumn()


        ' Collects one CRLF-terminated line per drug whose picture file is absent; the list is
        ' offered for saving at the end.
        Dim Str_NoPicName As String = ""


        Graph = Me.CreateGraphics()
        ' 1440 twips per inch divided by the screen DPI gives twips per pixel, e.g. 15 at 96 DPI.
        ' The Graphics object is needed only to read the DPI and is disposed at once.
        DiX = 1440 / Graph.DpiX
        DiY = 1440 / Graph.DpiY
        Graph.Dispose()

        ' From here on, any runtime error jumps to Err_command, where the user chooses Abort,
        ' Retry or Ignore.
        On Error GoTo Err_command

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' READcmd and TORIcmd run on the dispensing-history connection; KIHONcmd runs on the drug
        ' master connection.
        READcmd = New OleDb.OleDbCommand
        READcmd.Connection = yr_detCON

        TORIcmd = New OleDb.OleDbCommand
        TORIcmd.Connection = yr_detCON

        KIHONcmd = New OleDb.OleDbCommand
        KIHONcmd.Connection = dr_detCON

        With queryDGV

            .Refresh()

            .ClearSelection()
            ' All columns are dropped and the grid is hidden while it is rebuilt. It is shown
            ' again only if the distinct query returns rows, or on Abort.
            .ColumnCount = 0
            .RowCount = 1

            'DataGridView1のヘッダ部の、見た目をコントロールするには　.EnableHeadersVisualStylesをFalseにする
            .EnableHeadersVisualStyles = False

            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False

            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .Visible = False

            calculateL.Visible = False
            calculate_zaiL.Visible = False

            ' When deDrIhoCH is checked, only drug_regis rows whose DR_futan is one of the listed
            ' codes are counted. The same fragment is reused in the per-drug query, so both
            ' queries see the same rows.
            If deDrIhoCH.Checked Then

                TOKUSYU_CODE = "AND (DR_futan='1' OR DR_futan='2' OR DR_futan='3' OR DR_futan='E' OR DR_futan='G' OR DR_futan='4' OR DR_futan='M' OR DR_futan='N' OR DR_futan='O' OR DR_futan='P' OR DR_futan='Q' OR DR_futan='V' OR DR_futan='W' OR DR_futan='X' OR DR_futan='Y' OR DR_futan='9') "
            Else

                TOKUSYU_CODE = ""
            End If

            ' SdateSQL holds a date condition without its leading AND. SQL_Date prefixes it so it
            ' can follow the join conditions; when SdateSQL is empty, no date condition is added.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " + SdateSQL
            End If

            '品名別集計SQL
            READcmd.CommandText = "SELECT DISTINCT D_ID FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & _
                TOKUSYU_CODE & SQL_Date & " ORDER BY D_ID ASC"

            ' The first pass only counts the distinct D_IDs, because an OleDbDataReader cannot
            ' report its row count. The reader is then closed and the same command re-executed for
            ' the real pass.
            READtr = READcmd.ExecuteReader()

            If READtr.HasRows Then
                Do While READtr.Read
                    SUMRec += 1
                Loop
            End If

            If READtr.IsClosed = False Then
                READtr.Close()
            End If


            READtr = READcmd.ExecuteReader()

            If READtr.HasRows Then

                progressF.Show()
                ' The indicator panel starts one full width left of the base panel and slides
                ' right as rows are processed.
                progressF.indicateP.Left = progressF.baseP.Width * -1

                ' Higher Igrade adds the 後数量 column and the 算 checkbox, plus the 後 checkbox when
                ' SHflug = 1, and WidthDiv grows to match.
                If mainB.Igrade > 3 Then
                    WidthDiv = 120
                    .ColumnCount = 14
                Else
                    WidthDiv = 110
                    .ColumnCount = 13
                End If
                ' One extra row is kept for the 合計 totals line.
                .RowCount = SUMRec + 1

                ' This runs before the checkbox columns are added, so ReadOnly covers only the
                ' columns created by ColumnCount.
                For I = 0 To .ColumnCount - 1
                    .Columns(I).ReadOnly = True  '列全体を変更不可にする
                Next

                '列ヘッダーの設定
                .ColumnHeadersHeight = 25
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 9, FontStyle.Regular)
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 150, 255, 150)

                '列幅を決定
                .Columns(0).Width = .Width * 5 / WidthDiv
                .Columns(1).Width = .Width * 19 / WidthDiv
                .Columns(2).Width = .Width * 5 / WidthDiv
                .Columns(3).Width = .Width * 10 / WidthDiv
                .Columns(4).Width = .Width * 11 / WidthDiv
                .Columns(5).Width = .Width * 4.5 / WidthDiv
                .Columns(6).Width = .Width * 6.5 / WidthDiv
                .Columns(7).Width = .Width * 7 / WidthDiv
                .Columns(8).Width = .Width * 7 / WidthDiv
                .Columns(9).Width = .Width * 7 / WidthDiv
                .Columns(10).Width = .Width * 9 / WidthDiv
                .Columns(11).Width = .Width * 7 / WidthDiv
                .Columns(12).Width = .Width * 7 / WidthDiv

                If mainB.Igrade > 3 Then
                    .Columns(13).Width = .Width * 7 / WidthDiv
                    ' KOH_Check becomes index 14 and chk index 15, because ColumnCount already
                    ' created indices 0–13.
                    .Columns.Add(KOH_Check)
                    .Columns(14).Width = .Width * 3 / WidthDiv
                    If SHflug = 1 Then
                        .Columns.Add(chk)
                        .Columns(15).Width = .Width * 3 / WidthDiv
                    End If
                End If

                '列ヘッダーの文字
                .Columns(0).HeaderText = "No"
                .Columns(1).HeaderText = "医薬品名"
                .Columns(2).HeaderText = "剤型"
                .Columns(3).HeaderText = "製薬会社"
                .Columns(4).HeaderText = "成分名"
                .Columns(5).HeaderText = "後発"
                .Columns(6).HeaderText = "単位"
                .Columns(7).HeaderText = "薬価"
                .Columns(8).HeaderText = "使用数"
                .Columns(9).HeaderText = "後発数"
                .Columns(10).HeaderText = "金額(円)"
                .Columns(11).HeaderText = "使用数量"
                .Columns(12).HeaderText = "後在数量"
                If mainB.Igrade > 3 Then
                    .Columns(13).HeaderText = "後数量"
                    .Columns(14).HeaderText = "算"
                    If SHflug = 1 Then
                        .Columns(15).HeaderText = "後"
                    End If
                End If

                SsumRow = "10"

                '各列に名前をつける
                .Columns(0).Name = "No"
                .Columns(1).Name = "医薬品名"
                .Columns(2).Name = "剤型"
                .Columns(3).Name = "製薬会社"
                .Columns(4).Name = "成分名"
                .Columns(5).Name = "後発"
                .Columns(6).Name = "単位"
                .Columns(7).Name = "薬価"
                .Columns(8).Name = "使用数量"
                .Columns(9).Name = "後発数"
                .Columns(10).Name = "金額(円)"
                .Columns(11).Name = "使用数量"
                .Columns(12).Name = "後在数量"

                If mainB.Igrade > 3 Then
                    .Columns(13).Name = "後数量"
                    .Columns(14).Name = "算"
                    If SHflug = 1 Then
                        .Columns(15).Name = "後"
                    End If

                End If

                'セルの書式設定（右寄せ）
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                'セルの書式設定（左寄せ）
                For I = 1 To 5
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next

                'セルの書式設定（右寄せ）
                For I = 6 To .ColumnCount - 1
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                For I = 0 To .ColumnCount - 1
                    .Columns(I).SortMode = DataGridViewColumnSortMode.Automatic
                Next

                BGridColDel = True

                ' Second pass: one grid row per distinct D_ID, in ascending D_ID order.
                Do While READtr.Read

                    ' Fetches every dispensing line for this drug under the same futan and date
                    ' filters as the distinct query. The parameter uses only the first 9
                    ' characters of D_ID.
                    TORIcmd.CommandText = "SELECT CR_kata,CR_duringday,CR_nomikata,CR_kaisuu,DR_kosuu,DR_yakka " &
                    "FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & _
                    TOKUSYU_CODE & "AND D_ID=? " & SQL_Date
                    TORIcmd.Parameters.Clear()
                    TORIcmd.Parameters.AddWithValue("@D_ID", Strings.Left(READtr("D_ID"), 9))

                    ' SUMza and SUMzc must be reset here as well, because further down they are
                    ' only overwritten when their source sum is above zero.
                    SUMa = 0
                    SUMb = 0
                    SUMe = 0
                    SUMd = 0
                    SUMzaik = 0
                    SUMza = 0
                    SUMzc = 0
                    Cccd = False

                    TORItr = TORIcmd.ExecuteReader()

                    If TORItr.HasRows Then

                        Do While TORItr.Read

                            ' Quantity depends on CR_kata. Oral-type forms multiply CR_duringday
                            ' by DR_kosuu, e.g. 14 × 3 = 42. A DR_kosuu containing "S" is instead
                            ' passed to AcquTokusyuDrugSuuInsu.
                            If StrCheck(TORItr("CR_kata")) = "内服" Or StrCheck(TORItr("CR_kata")) = "一包" Or StrCheck(TORItr("CR_kata")) = "湯" Or StrCheck(TORItr("CR_kata")) = "浸煎" Or StrCheck(TORItr("CR_kata")) = "屯服" Or _
                            StrCheck(TORItr("CR_kata")) = "内服_1" Then
                                If InStr(StrCheck(TORItr("DR_kosuu")), "S") > 0 Then
                                    QTY = AcquTokusyuDrugSuuInsu(StrCheck(TORItr("DR_kosuu")))
                                Else
                                    QTY = ValCheck(TORItr("CR_duringday")) * ValCheck(TORItr("DR_kosuu"))
                                End If
                            ElseIf StrCheck(TORItr("CR_kata")) = "外用" Or StrCheck(TORItr("CR_kata")) = "内滴" Or StrCheck(TORItr("CR_kata")) = "注射" Or StrCheck(TORItr("CR_kata")) = "材料" Then
                                ' External, drop, injection and material forms take DR_kosuu
                                ' directly as the quantity.
                                QTY = ValCheck(TORItr("DR_kosuu"))
                            Else
                                ' An unrecognised CR_kata warns the user with the drug name and
                                ' adds zero, so that line does not count toward the totals.
                                MsgBox(ConvDrugInsu(dr_detCON, READtr("D_ID"), 1, False) & "の集計値に、誤りがある可能性があります。")
                                QTY = 0
                            End If

                            SUMa = SUMa + QTY
                            ' Amount uses each line's own DR_yakka, so lines at different prices
                            ' add correctly, e.g. 42 × 10.5 = 441.
                            SUMd = SUMd + QTY * ValCheck(TORItr("DR_yakka"))

                        Loop

                    End If


                    If TORItr.IsClosed = False Then
                        TORItr.Close()
                    End If

                    ' Master data comes from DrugDatas on the other connection, matched by the
                    ' same 9-character D_ID.
                    KIHONcmd.CommandText = "SELECT * FROM DrugDatas " & "WHERE D_ID=?"
                    KIHONcmd.Parameters.Clear()
                    KIHONcmd.Parameters.AddWithValue("@D_ID", Strings.Left(READtr("D_ID"), 9))

                    KIHONtr = KIHONcmd.ExecuteReader()

                    If KIHONtr.HasRows Then
                        Do While KIHONtr.Read

                            ' In VB, And binds tighter than Or, so the D_data test applies only
                            ' when D_division is empty. A drug is generic (後発) if its division is
                            ' 3, half- or full-width, or if it has no division and the 6th
                            ' character of D_data is 1. Its whole quantity then counts as generic.
                            If ValCheck(KIHONtr("D_division")) = 3 Or StrCheck(KIHONtr("D_division")) = "３" Or Len(StrCheck(KIHONtr("D_division"))) < 1 And Val(Mid(KIHONtr("D_data"), 6, 1)) = 1 Then
                                tani = "後発"
                                SUMe = SUMa
                            Else
                                tani = ""
                            End If


                            ' Divisions 2 and 3, or the same empty-division rule, copy the
                            ' quantity into SUMb and set Cccd. Division 2 counts here but not as
                            ' generic.
                            If ValCheck(KIHONtr("D_division")) = 2 Or StrCheck(KIHONtr("D_division")) = "２" Or ValCheck(KIHONtr("D_division")) = 3 Or StrCheck(KIHONtr("D_division")) = "３" Or Len(StrCheck(KIHONtr("D_division"))) < 1 And Val(Mid(KIHONtr("D_data"), 6, 1)) = 1 Then
                                Cccd = True
                                SUMb = SUMa

                            ElseIf ValCheck(KIHONtr("D_division")) < 1 Then
                            End If

                            .Item(0, INrec).Value = INrec + 1

                            DrugName = ConvDrugInsu(dr_detCON, READtr("D_ID"), 1, False)

                            .Item(1, INrec).Value = DrugName

                            ' With picture checking on and a D_picture name present, the name
                            ' turns red if the .jpg exists under IniB.Spic_dir. If the file is
                            ' absent, the name turns blue and is logged. Otherwise the name is
                            ' black.
                            If deDrPicCH.Checked = True AndAlso Len(StrCheck(KIHONtr("D_picture"))) > 1 Then
                                If My.Computer.FileSystem.FileExists(IniB.Spic_dir & StrCheck(KIHONtr("D_picture")) & ".jpg") = True Then
                                    .Item(1, INrec).Style.ForeColor = Color.FromArgb(255, 255, 0, 0)
                                Else
                                    .Item(1, INrec).Style.ForeColor = Color.FromArgb(255, 0, 0, 255)


                                    Str_NoPicName &= DrugName & "　　　" & StrCheck(KIHONtr("D_picture")) & Chr(13) & Chr(10)
                                End If
                            Else
                                .Item(1, INrec).Style.ForeColor = Color.FromArgb(255, 0, 0, 0)
                            End If

                            .Item(2, INrec).Value = AcquZaikeiRese(KIHONtr("D_data"), "")
                            .Item(3, INrec).Value = StrCheck(KIHONtr("D_company"))
                            .Item(4, INrec).Value = StrCheck(KIHONtr("I_name"))
                            .Item(5, INrec).Value = tani

                            ' Higher grade shows D_kikaku_tani as the unit text; lower grade
                            ' converts D_tani through ConvTaniRese.
                            If mainB.Igrade > 3 Then
                                .Item(6, INrec).Value = StrCheck(KIHONtr("D_kikaku_tani"))
                            Else
                                .Item(6, INrec).Value = ConvTaniRese(KIHONtr("D_tani"))
                            End If

                            ' Formatting to two decimals and then applying CDbl rounds the value
                            ' but keeps the cell numeric, so automatic sorting compares numbers
                            ' rather than text.
                            .Item(7, INrec).Value = CDbl(Format(ValCheck(KIHONtr("D_yakka")), "#####.00"))
                            .Item(8, INrec).Value = CDbl(Format(SUMa, "#####.00"))
                            .Item(9, INrec).Value = CDbl(Format(SUMe, "#####.00"))
                            .Item(10, INrec).Value = CDbl(Format(SUMd, "#######.00"))

                            ' D_kikaku_tani is read as a pack size. A non-numeric or zero value
                            ' becomes 1, so the divisions below never divide by zero.
                            Dim SUUNyuu As Integer = Val(StrCheck(KIHONtr("D_kikaku_tani")))
                            If SUUNyuu < 1 Then
                                SUUNyuu = 1
                            End If

                            '在庫計算
                            SUMzaik = SUMa / SUUNyuu
                            If SUMb > 0 Then
                                SUMza = SUMb / SUUNyuu
                            End If

                            If SUMe > 0 Then
                                SUMzc = SUMe / SUUNyuu
                            End If

                            ' Only a 12-character D_kizyunCode is counted. Codes starting with
                            ' 32591, 32791, 510 or 520 are also shown as zero, flagged False in 算,
                            ' and left out of the pack totals.
                            If Len(StrCheck(KIHONtr("D_kizyunCode"))) = 12 Then
                                If StrCheck(KIHONtr("D_kizyunCode")).Substring(0, 5) = "32591" Or StrCheck(KIHONtr("D_kizyunCode")).Substring(0, 5) = "32791" Or StrCheck(KIHONtr("D_kizyunCode")).Substring(0, 3) = "510" Or StrCheck(KIHONtr("D_kizyunCode")).Substring(0, 3) = "520" Then
                                    .Item(11, INrec).Value = 0.0
                                    .Item(12, INrec).Value = 0.0
                                    If mainB.Igrade > 3 Then
                                        .Item(13, INrec).Value = 0.0
                                        .Item(14, INrec).Value = False
                                    End If

                                Else
                                    .Item(11, INrec).Value = CDbl(Format(SUMzaik, "#####.00"))
                                    .Item(12, INrec).Value = CDbl(Format(SUMza, "#####.00"))
                                    If mainB.Igrade > 3 Then
                                        .Item(13, INrec).Value = CDbl(Format(SUMzc, "#####.00"))
                                        .Item(14, INrec).Value = True
                                    End If
                                    ' Only counted drugs feed SUMzb, SUMzd and SUMzf, which are
                                    ' the basis of the percentage labels.
                                    SUMzb += SUMzaik
                                    SUMzd += SUMza
                                    SUMzf += SUMzc
                                End If
                            Else
                                .Item(11, INrec).Value = 0.0
                                .Item(12, INrec).Value = 0.0
                                If mainB.Igrade > 3 Then
                                    .Item(13, INrec).Value = 0.0
                                    .Item(14, INrec).Value = False
                                End If
                            End If


                            ' The 後 checkbox starts ticked for generics. For drugs outside
                            ' division 2/3 it is greyed out and locked.
                            If mainB.Igrade > 3 Then
                                If SHflug = 1 Then
                                    If Len(tani) > 0 Then
                                        .Item(15, INrec).Value = True
                                    Else
                                        .Item(15, INrec).Value = False
                                    End If

                                    If Cccd = False Then
                                        .Item(15, INrec).Style.BackColor = Color.FromArgb(255, 50, 50, 50)
                                        .Item(15, INrec).ReadOnly = True
                                    End If
                                End If
                            End If

                        Loop


                    Else

                        ' No DrugDatas row: the name still comes from ConvDrugInsu and the
                        ' dispensing quantity and amount are shown. Everything else is zero or
                        ' blank, and the drug stays out of the pack totals.
                        .Item(0, INrec).Value = INrec + 1
                        .Item(1, INrec).Value = ConvDrugInsu(dr_detCON, Strings.Left(READtr("D_ID"), 9), 1, False)
                        .Item(2, INrec).Value = ""
                        .Item(3, INrec).Value = ""
                        .Item(4, INrec).Value = ""
                        .Item(5, INrec).Value = ""
                        .Item(6, INrec).Value = ""
                        .Item(7, INrec).Value = 0.0
                        .Item(8, INrec).Value = CDbl(Format(SUMa, "#####.00"))
                        .Item(9, INrec).Value = 0.0
                        .Item(10, INrec).Value = CDbl(Format(SUMd, "#######.00"))

                        .Item(11, INrec).Value = 0.0
                        .Item(12, INrec).Value = 0.0

                        If mainB.Igrade > 3 Then
                            .Item(13, INrec).Value = 0.0
                            .Item(14, INrec).Value = False
                            If SHflug = 1 Then
                                .Item(15, INrec).Value = False
                            End If
                        End If

                    End If
                    If KIHONtr.IsClosed = False Then
                        KIHONtr.Close()
                    End If

                    ' The grid-wide totals include every drug, including those without master data
                    ' or outside the D_kizyunCode filter.
                    SUMf += SUMa
                    SUMc += SUMb
                    SUMze += SUMe
                    SUMkaz += SUMd

                    INrec = INrec + 1

                    ' Left moves from −width to 0 as INrec reaches SUMRec; e.g. with width 200 and
                    ' 50 of 100 rows done, Left is −100. DoEvents lets the form repaint the bar
                    ' inside the loop.
                    progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * INrec / SUMRec
                    Application.DoEvents()

                    ' Under NoPrivate the loop stops after 10 rows, so the totals then cover only
                    ' those rows.
                    If mainB.NoPrivate And INrec > 9 Then
                        MsgBox("デモ版のため、表示は１０行までです。後発品割合は正確ではありません。")
                        Exit Do
                    End If

                Loop

                ' Totals go into row INrec, the row after the last filled one, as formatted
                ' strings rather than numbers.
                .Item(7, INrec).Value = "合計"
                .Item(8, INrec).Value = Format(SUMf, "##,###,###.00")
                .Item(9, INrec).Value = Format(SUMze, "##,###,###.00")
                .Item(10, INrec).Value = Format(SUMkaz, "###,###,###.00")

                .Item(11, INrec).Value = Format(SUMzb, "##,###,###.00")
                .Item(12, INrec).Value = Format(SUMzd, "##,###,###.00")

                If mainB.Igrade > 3 Then
                    .Item(13, INrec).Value = Format(SUMzf, "##,###,###.00")
                    .Item(14, INrec).ReadOnly = True
                    If SHflug = 1 Then
                        .Item(15, INrec).ReadOnly = True
                    End If
                    ' Percentages are truncated to two decimals, not rounded. For example, SUMzd
                    ' 37.5 over SUMzb 120 gives floor(3125)/100 = 31.25 %. A zero denominator
                    ' shows 0.
                    calculateL.Text = "カットオフ値" & Format(If(SUMzb > 0, Math.Floor(SUMzd / SUMzb * 10000) / 100, 0), "###.00") & " %"
                    ' The generic share is computed the same way: generic packs SUMzf over
                    ' division 2/3 packs SUMzd.
                    calculate_zaiL.Text = "後発割(後有)" & Format(If(SUMzd > 0, Math.Floor(SUMzf / SUMzd * 10000) / 100, 0), "###.00") & " %"

                End If

                .Visible = True
                calculateL.Visible = True
                calculate_zaiL.Visible = True

            End If

            If READtr.IsClosed = False Then
                READtr.Close()
            End If

            ' IflexRow is set to the grid's last row index. With no matching rows the grid keeps
            ' its single row, so it becomes 0.
            IflexRow = .RowCount - 1

        End With

        ' The caption spans the dates of the two date pickers.
        commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "の、医薬品に関する調剤集計表"

        progressF.Close()


        ' The list of absent pictures is offered only when picture checking was on and at least
        ' one drug was logged.
        If deDrPicCH.Checked = True Then

            If Len(Str_NoPicName) > 1 Then

                If MsgBox("医薬品写真の存在しない医薬品データを保存しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim csv_newPath As String

                    sqlSFD.FileName = "NoPic"
                    sqlSFD.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    sqlSFD.Filter = "textファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
                    sqlSFD.FilterIndex = 1
                    sqlSFD.Title = "保存先のファイルを選択してください"
                    sqlSFD.RestoreDirectory = True
                    sqlSFD.OverwritePrompt = True
                    sqlSFD.CheckPathExists = True

                    If sqlSFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        csv_newPath = sqlSFD.FileName
                        ' The list is written in Shift_JIS, and append False replaces any existing
                        ' file.
                        My.Computer.FileSystem.WriteAllText(csv_newPath, Str_NoPicName, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    End If
                End If

            End If
        End If

        ' Commands are disposed on the normal path; the readers were already closed above.
        If READcmd IsNot Nothing Then
            READcmd.Dispose()
        End If
        If TORIcmd IsNot Nothing Then
            TORIcmd.Dispose()
        End If
        If KIHONcmd IsNot Nothing Then
            KIHONcmd.Dispose()
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

        Dim A As Integer

' The error handler restores the cursor, closes progressF if it is loaded, and shows the error
' number and text with Abort/Retry/Ignore.
Err_command:

        Windows.Forms.Cursor.Current = Cursors.Default

        If FormLoad("progressF") = True Then
            progressF.Close()
        End If

        A = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case A
            ' Abort closes any open readers, disposes the commands and shows the grid as far as it
            ' was filled.
            Case MsgBoxResult.Abort
                Windows.Forms.Cursor.Current = Cursors.Default
                If TORItr IsNot Nothing AndAlso Not TORItr.IsClosed Then TORItr.Close()
                If KIHONtr IsNot Nothing AndAlso Not KIHONtr.IsClosed Then KIHONtr.Close()
                If READtr IsNot Nothing AndAlso Not READtr.IsClosed Then READtr.Close()
                If READcmd IsNot Nothing Then READcmd.Dispose()
                If TORIcmd IsNot Nothing Then TORIcmd.Dispose()
                If KIHONcmd IsNot Nothing Then KIHONcmd.Dispose()
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                ' Retry re-runs the failing statement. Ignore continues with the next statement,
                ' so a row can be left partly filled.
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

End Class
