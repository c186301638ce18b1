' Lets the user fill four font boxes from a list, choose a linked-file folder and an output
' folder, and guess the column layout of a delimited linked file. A font box is cleared and tinted
' light green by double-click, and the next list selection fills the first green box. The folder
' boxes store their trimmed text into the module-level SconnectName and SconnectOutFolder when
' they lose focus. The analysis reads that file into a column-by-row grid and counts patterns per
' column, matching some values against the drug database. It then writes the chosen column numbers
' into the connection text boxes.
Partial Friend Class TT_initialF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The light-green colour marks the box as waiting for a font name; fontLI_SelectedIndexChanged
    ''' looks for exactly this ARGB value, so both must stay identical.
    ''' </summary>
    Private Sub fontT0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fontT0.DoubleClick, fontT1.DoubleClick, fontT2.DoubleClick, fontT3.DoubleClick
        CType(sender, TextBox).Text = ""
        CType(sender, TextBox).BackColor = Color.FromArgb(255, 200, 255, 200)
    End Sub

    ''' <summary>
    ''' Only the first waiting box in the order T0, T1, T2, T3 receives the name and turns white
    ''' again. For example, with T1 and T3 both green, one selection fills T1 and a second fills T3.
    ''' </summary>
    Private Sub fontLI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fontLI.SelectedIndexChanged
        If fontT0.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT0.Text = fontLI.Text : fontT0.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT1.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT1.Text = fontLI.Text : fontT1.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT2.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT2.Text = fontLI.Text : fontT2.BackColor = Color.FromArgb(255, 255, 255, 255)
        ElseIf fontT3.BackColor = Color.FromArgb(255, 200, 255, 200) Then
            fontT3.Text = fontLI.Text : fontT3.BackColor = Color.FromArgb(255, 255, 255, 255)
        End If
    End Sub
    ''' <summary>
    ''' The box is emptied before the dialog opens, so cancelling leaves it blank.
    ''' </summary>
    Private Sub connectFolderT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles connectFolderT.DoubleClick
        ' Any error from the dialog jumps to the end and is ignored.
        On Error GoTo lbl_Exit
        connectFolderT.Text = "" : tatoFBD.Description = "連動用ファイルの存在するフォルダ"
        tatoFBD.RootFolder = System.Environment.SpecialFolder.MyComputer
        tatoFBD.SelectedPath = "C:\"
        If tatoFBD.ShowDialog() = DialogResult.OK Then connectFolderT.Text = tatoFBD.SelectedPath
        Exit Sub
lbl_Exit:
    End Sub
    ''' <summary>
    ''' The trimmed path goes into SconnectName, which analysisB_Click later passes to
    ''' GetOneFileName to open the linked file.
    ''' </summary>
    Private Sub connectFolderT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles connectFolderT.LostFocus
        SconnectName = Trim(connectFolderT.Text)
    End Sub

#Region "指定フォルダの解析"
    ''' <summary>
    ''' Reads the linked file twice: first to size the grid, then to fill it. Each column is then
    ''' scored per cell and the best-scoring columns are chosen for prescription number, drug code,
    ''' quantity and dose. If a number column is found, column indexes are written as is; otherwise
    ''' they are written plus one.
    ''' </summary>
    Private Sub analysisB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ii, fileN, cmmaCount As Integer, j As Integer, rowCsv(,) As String 'ii,j整数,ファイル番号,くくり数,読み込んだデータ
        Dim OneLineTxt, mojiOneL, commaMoji As String '1行分のデータ,処方番号,区切り文字
        Dim numK, wariKoT, mZikanW As Integer, kotubaNum As Integer '行数,処理した数,処理する総数,読み込んだ行
        Dim warikomiP(,) As Integer = {{0}, {0}}, syouhouK As Boolean = True 'それぞれの割りに数値,分量を調べるかどうか
        Dim springK() As String = {""}, mSuuKaunt, kikaunT, KeTuuP As Integer  'くくりのエレメント,請求コードで見つかった数,YJコードで見つかった数,数量の候補の数
        Dim MkikaunT, ziKaunt As Long '数量の候補ごとの合計
        Dim MkikanK() As Integer = {1000}, kenI As Boolean '数量の候補の列,フラグ
        Dim differentI As Integer '医薬品コードが見つかった数


        cmmaCount = 0
        numK = 0 : kotubaNum = 0 'カウトの初期化
        'くくり文字の初期化
        commaMoji = "" : mojiOneL = ""

        Dim cn As OleDb.OleDbConnection = Nothing 'コネクトクラス
        Try
            cn = mainB.OpenNewDrugCON()

            Cursor.Current = Cursors.WaitCursor '砂時計にする

            ' All targets are cleared first, so any box still empty afterwards means that field
            ' could not be detected.
            connectKcsvRB.Checked = False : connectKtabRB.Checked = False
            connectDreseRB.Checked = False : connectDyjRB.Checked = False
            connSyoSikiT.Text = "" : connDrCodeT.Text = "" : connSuuT.Text = ""
            connBunOkiT.Text = "" : connBunAsaT.Text = "" : connBunHiruT.Text = ""
            connBunYuuT.Text = ""
            connDrNeruT.Text = ""
            'CSV連動ファイルの行数カウント
            '***配列の大きさと整合させる
            fileN = FreeFile()
            ' First pass counts lines and finds the widest line's part count. The delimiter is not
            ' reset per line, so the last line holding a comma or tab decides it, and a comma wins
            ' over a tab on the same line.
            FileOpen(fileN, GetOneFileName(SconnectName), OpenMode.Input)
            Do Until EOF(fileN) = True
                OneLineTxt = LineInput(fileN)
                If InStr(OneLineTxt, ",") > 0 Then
                    commaMoji = ","
                ElseIf InStr(OneLineTxt, vbTab) > 0 Then
                    commaMoji = vbTab
                End If
                If Len(commaMoji) > 0 AndAlso cmmaCount < StrPartCount(OneLineTxt, commaMoji) Then cmmaCount = StrPartCount(OneLineTxt, commaMoji)
                numK = numK + 1
            Loop
            FileClose(fileN)
            If Len(commaMoji) < 1 Then MsgBox("区切り文字(カンマ又はタブ)が見つかりません。") : Exit Sub
            ' Only the first 200 lines are analysed; the second read stops once kotubaNum reaches
            ' numK.
            If numK > 200 Then numK = 200
            ' The grid is indexed (column, row). Each column gets 13 counters, indexes 0 to 12,
            ' used below.
            ReDim rowCsv(cmmaCount, numK - 1), warikomiP(cmmaCount, 12), springK(numK - 1)
            'CSV連動ファイルの読み込み
            fileN = FreeFile()
            FileOpen(fileN, GetOneFileName(SconnectName), OpenMode.Input)
            Do Until EOF(fileN) = True
                OneLineTxt = LineInput(fileN)
                For ii = 0 To cmmaCount
                    ' Column 0 is the text left of the first delimiter; column ii comes from
                    ' SeekStrRight with index ii.
                    If ii = 0 Then rowCsv(ii, kotubaNum) = SeekStrLeft(OneLineTxt, commaMoji, 1) Else rowCsv(ii, kotubaNum) = SeekStrRight(OneLineTxt, commaMoji, ii)
                Next
                kotubaNum = kotubaNum + 1
                If kotubaNum > numK - 1 Then Exit Do
            Loop
            FileClose(fileN)

            If FormLoad("progressF") = False Then progressF.Show()
            progressF.indicateP.Left = -progressF.baseP.Width : progressF.memoL.Text = "しばらくお待ちください。"
            ' Total cell count drives the progress bar. For example, 5 columns by 10 rows gives
            ' 50, and after 25 cells indicateP.Left is -W + W*25/50 = -W/2.
            mZikanW = (UBound(rowCsv, 1) + 1) * (UBound(rowCsv, 2) + 1)
            For ii = 0 To UBound(rowCsv, 1)
                For j = 0 To UBound(rowCsv, 2)
                    '桁数が９ならば検索
                    If Len(rowCsv(ii, j)) = 9 And IsNumeric(rowCsv(ii, j)) Then
                        Dim mDrug_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                        mDrug_cmd.Connection = cn
                        mDrug_cmd.CommandText = DrugSQL("*", "D_ID='" & rowCsv(ii, j) & "'", 3)
                        Dim mDrug_rd As OleDb.OleDbDataReader = mDrug_cmd.ExecuteReader
                        If mDrug_rd.HasRows = True Then
                            Do While mDrug_rd.Read()
                                ' For each row with a hit, springK keeps that row's column-0 value
                                ' as a prescription-number candidate.
                                warikomiP(ii, 0) = warikomiP(ii, 0) + 1 : springK(j) = rowCsv(0, j)
                                mSuuKaunt = mSuuKaunt + 1
                            Loop
                        End If
                        If mDrug_rd.IsClosed = False Then mDrug_rd.Close()
                        If mDrug_cmd Is Nothing = False Then mDrug_cmd.Dispose()

                    End If


                    ' A 12-character cell whose first 7 characters are numeric is looked up as
                    ' D_picture. Hits go to counter 1 and kikaunT.
                    If Len(rowCsv(ii, j)) = 12 And IsNumeric(Strings.Left(rowCsv(ii, j), 7)) Then
                        Dim mDrug_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
                        mDrug_cmd.Connection = cn
                        mDrug_cmd.CommandText = DrugSQL("*", "D_picture='" & Replace(rowCsv(ii, j), "'", "''") & "'", 3)
                        Dim mDrug_rd As OleDb.OleDbDataReader = mDrug_cmd.ExecuteReader
                        If mDrug_rd.HasRows = True Then
                            Do While mDrug_rd.Read()
                                warikomiP(ii, 1) = warikomiP(ii, 1) + 1 : springK(j) = rowCsv(0, j)
                                kikaunT = kikaunT + 1
                            Loop
                        End If

                        If mDrug_rd.IsClosed = False Then mDrug_rd.Close()
                        If mDrug_cmd Is Nothing = False Then mDrug_cmd.Dispose()
                    End If


                    ' Counters 2 to 8 bucket the numeric value of the first 5 characters: exactly
                    ' 1, 2 or 3, then 4–13, 14–30, 31–100 and 101–1000. A value such as 5 falls
                    ' only in counter 5.
                    If Val(Strings.Left(rowCsv(ii, j), 5)) = 1 Then warikomiP(ii, 2) = warikomiP(ii, 2) + 1 '1 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) = 2 Then warikomiP(ii, 3) = warikomiP(ii, 3) + 1 '2 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) = 3 Then warikomiP(ii, 4) = warikomiP(ii, 4) + 1 '3 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) >= 4 And Val(Strings.Left(rowCsv(ii, j), 5)) <= 13 Then warikomiP(ii, 5) = warikomiP(ii, 5) + 1 '4 <= Xa <= 13 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) >= 14 And Val(Strings.Left(rowCsv(ii, j), 5)) <= 30 Then warikomiP(ii, 6) = warikomiP(ii, 6) + 1 '14 <= Xa <= 30 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) >= 31 And Val(Strings.Left(rowCsv(ii, j), 5)) <= 100 Then warikomiP(ii, 7) = warikomiP(ii, 7) + 1 '31 <= Xa <= 100 = True
                    If Val(Strings.Left(rowCsv(ii, j), 5)) >= 101 And Val(Strings.Left(rowCsv(ii, j), 5)) <= 1000 Then warikomiP(ii, 8) = warikomiP(ii, 8) + 1 '101 <= Xa <= 1000 = True
                    ' Counter 9 counts positive multiples of 7 below 1500. For example, 14, 28 and
                    ' 1400 count, but 0 and 1505 do not.
                    If Val(Strings.Left(rowCsv(ii, j), 5)) > 0 And Val(Strings.Left(rowCsv(ii, j), 5)) < 1500 And (Val(Strings.Left(rowCsv(ii, j), 5)) Mod 7 = 0) Then warikomiP(ii, 9) = warikomiP(ii, 9) + 1 '0 < Xa < 1500 And Xa Mod 7 = 0
                    If InStr(rowCsv(ii, j), "錠") > 0 Then warikomiP(ii, 10) = warikomiP(ii, 10) + 1 '錠 = True
                    ' Counter 11 counts cells holding a CJK ideograph together with 日, 朝, 昼 or 夕;
                    ' other ideograph cells go to counter 12.
                    If System.Text.RegularExpressions.Regex.IsMatch(rowCsv(ii, j), "[\p{IsCJKUnifiedIdeographs}\p{IsCJKCompatibilityIdeographs}\p{IsCJKUnifiedIdeographsExtensionA}]|[\uD840-\uD869][\uDC00-\uDFFF]|\uD869[\uDC00-\uDEDF]") Then
                        If InStr(rowCsv(ii, j), "日") > 0 Or InStr(rowCsv(ii, j), "朝") > 0 Or InStr(rowCsv(ii, j), "昼") > 0 Or InStr(rowCsv(ii, j), "夕") > 0 Then _
                            warikomiP(ii, 11) = warikomiP(ii, 11) + 1 Else warikomiP(ii, 12) = warikomiP(ii, 12) + 1
                    End If
                    wariKoT = wariKoT + 1
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * wariKoT / mZikanW)
                    Call Application.DoEvents() ' プログレスバー表示
                Next
            Next

            If FormLoad("progressF") = True Then progressF.Close()

            If commaMoji = "," Then
                connectKcsvRB.Checked = True 'CSVならばRadioButtonをチェック
            ElseIf commaMoji = vbTab Then
                connectKtabRB.Checked = True 'タブならばRadioButtonをチェック
            End If
            '処方番号の取得
            For ii = 0 To UBound(rowCsv, 2)
                ' A prescription number is accepted only if every candidate of 1 to 3 characters
                ' is the same. Two different values, such as "1" and "2", clear mojiOneL and stop
                ' the scan.
                If Len(springK(ii)) > 0 And Len(springK(ii)) < 4 Then
                    If Len(mojiOneL) = 0 Then mojiOneL = springK(ii)
                    If mojiOneL <> springK(ii) Then mojiOneL = "" : Exit For
                End If
            Next
            If Len(mojiOneL) > 0 Then connSyoSikiT.Text = mojiOneL '「番号」と同一ならば、その番号
            '医薬品コード(請求コード又はYJコード)
            ii = 0
            ' Pass 0 looks for a column holding all D_ID hits, and pass 1 a column holding all
            ' D_picture hits. The first column whose count equals the total wins, and the pass-0
            ' result takes priority.
            Do
                kenI = False
                For j = 0 To UBound(warikomiP, 1)
                    If ii = 0 AndAlso mSuuKaunt > 0 Then
                        If warikomiP(j, ii) = mSuuKaunt Then
                            differentI = mSuuKaunt
                            connectDreseRB.Checked = True
                            ' The index is written as is when a number column was found, otherwise
                            ' plus one. Column 2 is therefore written as "2" or "3".
                            If Len(mojiOneL) > 0 Then connDrCodeT.Text = j Else connDrCodeT.Text = j + 1
                            kenI = True : Exit For
                        End If
                    End If
                    If ii = 1 AndAlso kikaunT > 0 Then
                        If warikomiP(j, ii) = kikaunT Then
                            differentI = kikaunT
                            connectDyjRB.Checked = True
                            If Len(mojiOneL) > 0 Then connDrCodeT.Text = j Else connDrCodeT.Text = j + 1
                            kenI = True : Exit For
                        End If
                    End If
                Next
                If kenI = True Then Exit Do
                ii = ii + 1
            Loop Until ii > 1
            ' Leaving here keeps differentI non-zero for the percentage tests below, since it is
            ' set whenever connDrCodeT is filled.
            If Len(connDrCodeT.Text) < 1 Then MsgBox("医薬品コード(請求コード又はYJコード)が見つかりません。") : Exit Sub

            For ii = 0 To UBound(warikomiP, 1)
                ' A quantity candidate needs more than half as many multiples of 7 as drug hits,
                ' plus at least one value of 4 or more. For example, 6 multiples against 10 hits
                ' gives 60 > 50.
                If warikomiP(ii, 9) / differentI * 100 > 50 AndAlso (warikomiP(ii, 5) > 0 Or warikomiP(ii, 6) > 0 _
                Or warikomiP(ii, 7) > 0 Or warikomiP(ii, 8) > 0) Then
                    ' MkikanK grows by one slot per candidate, so KeTuuP ends as the candidate
                    ' count.
                    ReDim Preserve MkikanK(KeTuuP) : MkikanK(KeTuuP) = ii : KeTuuP = KeTuuP + 1
                    ' A candidate with values in 101–1000 turns off dose detection.
                    If warikomiP(ii, 8) > 0 Then syouhouK = False
                End If
            Next

            If KeTuuP = 1 Then '数量
                If Len(mojiOneL) > 0 Then connSuuT.Text = MkikanK(0) Else connSuuT.Text = MkikanK(0) + 1
            ElseIf KeTuuP = 2 Then
                ' With two candidates, the numeric values of each column are summed over all rows,
                ' and the column with the larger sum becomes the quantity. A tie picks the second
                ' column.
                MkikaunT = 0 : ziKaunt = 0
                For ii = 0 To UBound(rowCsv, 2)
                    MkikaunT = MkikaunT + CLng(Val(rowCsv(MkikanK(0), ii)))
                    ziKaunt = ziKaunt + CLng(Val(rowCsv(MkikanK(1), ii)))
                Next
                If MkikaunT > ziKaunt Then
                    If Len(mojiOneL) > 0 Then connSuuT.Text = MkikanK(0) Else connSuuT.Text = MkikanK(0) + 1
                    ' When the first candidate wins, dose detection is skipped.
                    syouhouK = False
                Else
                    If Len(mojiOneL) > 0 Then connSuuT.Text = MkikanK(1) Else connSuuT.Text = MkikanK(1) + 1
                End If
            Else
                MsgBox("数量が判断できませんでした。手修正が必要になります。")
                Exit Sub
            End If

            ' Dose detection tests each column, and a later qualifying column overwrites an
            ' earlier one.
            If syouhouK = True Then
                For ii = 0 To UBound(warikomiP, 1)  '処方
                    ' A dose column must contain 錠, have under 60% of values equal to 1, and have
                    ' over 70% in 1–3. For example, 10 hits with 4 ones and 4 twos gives 40% and
                    ' 80%, so it qualifies.
                    If warikomiP(ii, 10) > 0 AndAlso (warikomiP(ii, 2) / differentI * 100) < 60 AndAlso _
                    ((warikomiP(ii, 2) + warikomiP(ii, 3) + warikomiP(ii, 4)) / differentI * 100) > 70 Then
                        If Len(mojiOneL) > 0 Then connBunOkiT.Text = ii Else connBunOkiT.Text = ii + 1
                    End If
                Next
                ' The fallback drops the 錠 rule but needs under 10% of values at 14 or more.
                If Len(connBunOkiT.Text) < 1 Then
                    For ii = 0 To UBound(warikomiP, 1)
                        If ((warikomiP(ii, 6) + warikomiP(ii, 7) + warikomiP(ii, 8)) / differentI * 100) < 10 AndAlso _
                        (warikomiP(ii, 2) / differentI * 100) < 60 AndAlso _
                        ((warikomiP(ii, 2) + warikomiP(ii, 3) + warikomiP(ii, 4)) / differentI * 100) > 70 Then
                            If Len(mojiOneL) > 0 Then connBunOkiT.Text = ii Else connBunOkiT.Text = ii + 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The connection is closed and the cursor reset even after an early Exit Sub or an
            ' exception.
            If cn IsNot Nothing Then mainB.CloseNewDrugCON(cn)
            Cursor.Current = Cursors.Default '元に戻す。
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Unlike the linked-folder box, the text is kept when the dialog is cancelled.
    ''' </summary>
    Private Sub fileOutT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fileOutT.DoubleClick
        Dim FolderDlg As New FolderBrowserDialog
        If FolderDlg.ShowDialog() = DialogResult.OK Then
            fileOutT.Text = FolderDlg.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' A trailing backslash clears the box and leaves SconnectOutFolder at its previous value.
    ''' </summary>
    Private Sub fileOutT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fileOutT.LostFocus
        If Strings.Right(Trim(fileOutT.Text), 1) = "\" Then
            MsgBox("フォルダ名の右端の「\」は必要ありません。") : fileOutT.Text = "" : Exit Sub
        Else
            SconnectOutFolder = Trim(fileOutT.Text)
        End If
    End Sub


    ''' <summary>
    ''' Shows the explanation inside an InputBox; the trimmed reply is stored in syajouM.
    ''' </summary>
    Private Sub explanB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim numK As Integer = 0, memoM As String = "", syajouM As String = ""
        syajouM = Trim(InputBox("レセコンとの連動部分は有料となっております。" & vbNewLine & _
        vbNewLine & "はじめに、「設定」ウインドウの「レセコンとの連動」部分を、" & _
        "マニュアルに従い設定してください。" & vbNewLine & "デフォルトでは、「連動型写真付薬剤情報印刷システム」の処方データ" & _
        "フォーマットとなっております。" & vbNewLine & vbNewLine & _
        "レセコンと連動した場合、「AtTyan」に在庫が登録されている医薬品と使用数量のメッセージが表示されますので、正" & _
        "常に連動されているかどうかを確認することが出来ます。" & vbNewLine & vbNewLine & _
        "レセコンの処方内容をデータベースに反映させる部分は、有料(21,000円)となっております。" & vbNewLine & _
        "お支払いただいた場合は、パスワード(半角大文字)を送付しますので、このウインドウにパスワードを入力してください。" & _
        "パスワードを入力すると、レセコンの処方データを、「AtTyan」の調剤出庫として処理します。" & vbNewLine & _
        "パスワードを入力しなくても、連動部分以外は正常に使用できますので、連動が必要でない場合は、そのままご使用下さい。", "パスワードの入力", memoM))

    End Sub

End Class
