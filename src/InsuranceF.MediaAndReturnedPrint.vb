' Builds the electronic receipt data for the chosen month, and separately prints returned
' receipts. ALL_PRINT_MG reads every receipt from the RECEIPT_REC query and renders each one
' through RECEIPT and MG_OUT into MGreseF.mgT. It appends that text to Srece_data, starting a new
' chunk with its own header and totals once a chunk grows past the size limit, then may add
' re-claim files before writing each chunk through a save dialog. Rese_Index runs for each receipt
' only when the output is for submission, and builds the mark that is stored in CO_reserve.
' ALL_PRINT_HEN loads, displays and prints each entry of Shen_rece_data in turn. The methods share
' form-level state such as Lrece_no, Irece_kensuu, Lrece_goukei, Idisk_suu, Bcancel and
' B_all_print.
Imports System.Data.OleDb

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' yr_dcCON serves the receipt and hospital queries. The second connection, from
    ''' OpenNewDrugCON, is handed to MG_OUT and released through CloseNewDrugCON.
    ''' </summary>
    Private Sub ALL_PRINT_MG(ByRef yr_dcCON As OleDbConnection)
        Dim Iintegrity As Integer '点数の整合性
        Dim Sprint_word As String       '印刷内容の文字列
        Dim I, I_max As Integer
        Dim Ikousin As Integer
        Dim Igou As Integer             '合計の計算にて切り上げ・捨で・繰り上げのいずれか
        Dim mgKeijoY As String          '印刷する年月区切なし
        Dim Lgoukei As Integer          '該当レコード件数
        Dim Sq_word As String
        Dim S_month As String
        Dim Bsyoki_azukaru_n As Boolean
        Dim rd As OleDbDataReader
        Dim cmdCU As New OleDbCommand
        Dim cmdRE As New OleDbCommand
        Dim rd_d As OleDbDataReader
        Dim Fn As Integer
        Dim yr_dcCON_MG As OleDbConnection = OpenNewDrugCON()
        ' Clearing the shared arrays runs under Resume Next, so a failure here does not stop the
        ' run. The real handler is set just after.
        On Error Resume Next

        Srece_data = Nothing
        Scust_ID = Nothing

        On Error GoTo 0
        On Error GoTo ERR_PRO

        ' Irece_kensuu and Lrece_goukei are passed to AcquGokeiMG as the current chunk's count and
        ' total. Idisk_suu is the zero-based index of the chunk being filled.
        Serror = ""
        ReseB.SkensakuNo = ""
        Irece_kensuu = 0
        Lrece_goukei = 0
        Idisk_suu = 0

        cmdCU.Connection = yr_dcCON
        cmdRE.Connection = yr_dcCON
        cmdCU.CommandText = RECEIPT_REC()
        ' This first pass only counts rows, so an empty month is rejected early and Lgoukei can
        ' scale the progress bar. The same query runs again for the real pass.
        rd = cmdCU.ExecuteReader
        While rd.Read
            Lgoukei += 1
        End While
        If rd.IsClosed = False Then rd.Close()

        If Lgoukei < 1 Then
            MsgBox(ReseB.Schoice_month & "　分のデータがありません。")
            If cmdCU IsNot Nothing Then : cmdCU.Dispose() : End If
            CloseNewDrugCON(yr_dcCON_MG)
            Exit Sub
        End If
        B_all_print = True
        ENABLED_Control_I(4)
        mgKeijoY = InputBox("提出する年月を入力してください?", "提出月", Format(Now, "yyyy年M月")) '03.12.20
        ' An empty answer, including Cancel, ends the run before anything is rendered or written.
        If Len(mgKeijoY) < 1 Then
            ENABLED_Control_I(0)
            CloseNewDrugCON(yr_dcCON_MG)
            Exit Sub
        End If
        ' If DateValue cannot read the text it raises error 13. Because S_month is still empty,
        ' ERR_PRO asks again and Resume retries this line with the new answer.
        S_month = Format(DateValue(mgKeijoY), "yyyy年M月")
        Cursor.Current = Cursors.WaitCursor
        MGreseF.mgT.Enabled = False
        GuideB7.GuideIndicateGu("ReDi7_1", 1)
        ' Brece_tuika True leaves the data open for more receipts instead of closing it with
        ' totals and saving it below.
        If MsgBox(ReseB.Schoice_month & "月分を処理した後に、手動で以前のレセプトを追加しますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "レセプトの追加") = MsgBoxResult.Yes Then
            Brece_tuika = True
        Else
            Brece_tuika = False
        End If
        GuideB7.GuideIndicateGu("ReDi7_2", 1)

        ' Bpresent decides whether each receipt gets its mark written to
        ' considerations.CO_reserve, and whether the closing warning appears.
        If MsgBox("これから作成するファイルを審査機関に提出しますかしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "レセプト提出") = MsgBoxResult.Yes Then
            Bpresent = True
        Else
            Bpresent = False
        End If

        ' The indicator starts fully hidden to the left of baseP, and each receipt moves it right
        ' by baseP.Width / Lgoukei.
        progressF.indicateP.Left = 0 - progressF.baseP.Width
        progressF.Show()
        rd = cmdCU.ExecuteReader
        While rd.Read
            ' For each receipt, the hospital row joined through considerations fills ReseB's _r
            ' fields, which the rendering steps read. If several rows match, the last one read
            ' wins.
            cmdRE.CommandText = "SELECT hospitals.HO_telID,HO_medical,HO_address,HO_ken,HO_tensuu,HO_code,IC_custTelID FROM hospitals INNER JOIN considerations ON considerations.HO_telID=hospitals.HO_telID WHERE RE_ID=?"
            cmdRE.Parameters.Clear()
            cmdRE.Parameters.AddWithValue("@RE_ID", CStr(rd("RE_ID")))
            rd_d = cmdRE.ExecuteReader
            While rd_d.Read
                ReseB.ScustID_r = rd_d("IC_custTelID")
                ReseB.SmediID_r = SharpRemoveInsu(StrCheck(rd_d("HO_telID")))
                ReseB.Smedical_r = SharpRemoveInsu(StrCheck(rd_d("HO_medical")))
                ReseB.Saddress_r = StrCheck(rd_d("HO_address"))
                ReseB.SkenCode_r = StrCheck(rd_d("HO_ken")) '03.02.28
                ReseB.SmediTensuu_r = StrCheck(rd_d("HO_tensuu")) '03.02.28
                ReseB.SmediCode_r = StrCheck(rd_d("HO_code")) '03.02.28
            End While
            If rd_d.IsClosed = False Then rd_d.Close()
            ' A True result from RECEIPT is taken as a cancel and ends the run at once.
            If RECEIPT(yr_dcCON, rd("RE_ID")) = True Then
                Bcancel = True
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            GaiDoctHospClear()
            If Bpresent = True Then
                ' Rese_Index runs before Lrece_no is increased, so it fills the current receipt's
                ' slot in Scust_ID. The mark it leaves in Sre_db_mark is then saved on this
                ' receipt.
                Rese_Index()
                cmdRE.CommandText = "UPDATE considerations SET CO_reserve=? WHERE RE_ID=?" '中間点検か完了処理か確認用フラグをアップデート
                cmdRE.Parameters.Clear()
                cmdRE.Parameters.AddWithValue("@CO_reserve", Sre_db_mark & "")
                cmdRE.Parameters.AddWithValue("@RE_ID", CStr(rd("RE_ID")))
                Ikousin = cmdRE.ExecuteNonQuery
            End If
            Lrece_no += 1
            MGreseF.Show()
            ' MG_OUT renders the receipt into mgT using Lrece_no and the mark. A cancel raised
            ' there closes the reader, commands, second connection and progress form.
            MG_OUT(yr_dcCON_MG, MGreseF.mgT, Lrece_no, Sre_db_mark, "")
            If Bcancel Then
                If rd.IsClosed = False Then rd.Close()
                cmdRE.Dispose() : cmdCU.Dispose()
                CloseNewDrugCON(yr_dcCON_MG)
                If FormLoad("progressF") = True Then progressF.Close()
                Exit Sub
            End If
            System.Windows.Forms.Application.DoEvents()
            ' Bsyoki_azukaru_n is False until the first file has its Out_YK header. Each later file
            ' gets its header when the size limit starts it, so every file gets a header
            ' before its first receipt.
            If Bsyoki_azukaru_n = False Then
                ReDim Preserve Srece_data(Idisk_suu)
                Srece_data(Idisk_suu) = Out_YK(Idisk_suu, S_month)
                Bsyoki_azukaru_n = True
            End If
            Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & Trim(MGreseF.mgT.Text)
            ' Once LenMozi reports more than 1,000,000, the chunk is closed with a totals record
            ' numbered Idisk_suu + 1. A new chunk then starts with its Out_YK header, and the
            ' per-chunk count and total restart at zero. The receipt that crossed the limit stays
            ' in the earlier chunk.
            If LenMozi(Srece_data(Idisk_suu)) > 1000000 Then
                Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & MG_reseB7.AcquGokeiMG(Format(Irece_kensuu, ""), Format(Lrece_goukei, ""), Idisk_suu + 1)
                Idisk_suu = Idisk_suu + 1
                ReDim Preserve Srece_data(Idisk_suu)
                Srece_data(Idisk_suu) = Out_YK(Idisk_suu, S_month)
                Irece_kensuu = 0
                Lrece_goukei = 0
            End If
            I += 1
            ' Example: with Lgoukei = 4 and baseP.Width = 200, after I = 1 Left is -200 + 200*1/4
            ' = -150. After I = 4 it is 0, so the bar is fully shown.
            progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * I) / Lgoukei
            System.Windows.Forms.Application.DoEvents()
        End While
        If rd.IsClosed = False Then rd.Close()
        If FormLoad("progressF") = True Then progressF.Close()
        System.Windows.Forms.Application.DoEvents()

        CloseNewDrugCON(yr_dcCON_MG)

        ' Ipay_kikan 1 checks HenOpe\Syaho and HenOpe\SyahoSAH, and 2 checks HenOpe\Kokuho and
        ' HenOpe\KokuhoSAH. Any other value skips re-claims. For each RECEIPTY.CYO present, the
        ' user either includes a chosen file or may delete it.
        If Ipay_kikan = 1 Then
            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO") Then
                GuideB7.GuideIndicateGu("ReDi7_3", 1)

                If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、社保の一次請求返戻分に関する再請求ファイルを含めますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                    fileOpenOFD.Filter = "レセプト ファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
                    fileOpenOFD.Title = "社保の一次請求返戻分に関する再請求ファイルの選択"
                    fileOpenOFD.InitialDirectory = SinfoDir & "\HenOpe\Syaho"
                    fileOpenOFD.FileName = SinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO"
                    If fileOpenOFD.ShowDialog() <> DialogResult.Cancel Then
                        Sq_word = fileOpenOFD.FileName
                        ' Re-claim data is appended to the last chunk with no size check.
                        ' HenraiSaiseikyu receives the chosen path along with Lrece_no,
                        ' Irece_kensuu and Lrece_goukei.
                        Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & HenraiSaiseikyu(Sq_word, Lrece_no, Irece_kensuu, Lrece_goukei)
                    End If
                Else
                    If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、社保の一次請求返戻分に関する再請求ファイルを削除しますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                        Kill(SinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO")
                    End If
                End If
            End If

            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO") Then
                GuideB7.GuideIndicateGu("ReDi7_3", 1)
                If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、社保の再審査等返戻分に関する再請求ファイルを含めますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                    fileOpenOFD.Filter = "レセプト ファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
                    fileOpenOFD.Title = "社保の再審査等返戻分に関する再請求ファイルの選択"
                    fileOpenOFD.InitialDirectory = SinfoDir & "\HenOpe\SyahoSAH"
                    fileOpenOFD.FileName = SinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO"
                    If fileOpenOFD.ShowDialog() <> DialogResult.Cancel Then
                        Sq_word = fileOpenOFD.FileName
                        Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & HenraiSaiseikyu(Sq_word, Lrece_no, Irece_kensuu, Lrece_goukei)
                    End If
                Else
                    If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、社保の再審査等返戻分に関する再請求ファイルを削除しますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                        Kill(SinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO")
                    End If
                End If
            End If


        ElseIf Ipay_kikan = 2 Then
            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO") Then
                GuideB7.GuideIndicateGu("ReDi7_3", 1)
                If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、国保の一次請求返戻分に関する再請求ファイルを含めますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                    fileOpenOFD.Filter = "レセプト ファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
                    fileOpenOFD.Title = "国保の一次請求返戻分に関する再請求ファイルの選択"
                    fileOpenOFD.InitialDirectory = SinfoDir & "\HenOpe\Kokuho"
                    fileOpenOFD.FileName = SinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO"
                    If fileOpenOFD.ShowDialog() <> DialogResult.Cancel Then
                        Sq_word = fileOpenOFD.FileName
                        Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & HenraiSaiseikyu(Sq_word, Lrece_no, Irece_kensuu, Lrece_goukei)
                    End If
                Else
                    If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、国保の一次請求返戻分に関する再請求ファイルを削除しますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                        Kill(SinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO")
                    End If
                End If
            End If

            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO") Then
                GuideB7.GuideIndicateGu("ReDi7_3", 1)
                If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、国保の再審査等返戻分に関する再請求ファイルを含めますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                    fileOpenOFD.Filter = "レセプト ファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
                    fileOpenOFD.Title = "国保の再審査等返戻分に関する再請求ファイルの選択"
                    fileOpenOFD.InitialDirectory = SinfoDir & "\HenOpe\KokuhoSAH"
                    fileOpenOFD.FileName = SinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO"
                    If fileOpenOFD.ShowDialog() <> DialogResult.Cancel Then
                        Sq_word = fileOpenOFD.FileName
                        Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & HenraiSaiseikyu(Sq_word, Lrece_no, Irece_kensuu, Lrece_goukei)
                    End If
                Else
                    If MsgBox(Format(My.Computer.FileSystem.GetFileInfo(SinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO").CreationTime, "yyyy年MM月dd日") & " 作成の、国保の再審査等返戻分に関する再請求ファイルを削除しますか?", MsgBoxStyle.YesNo, "再請求ファイル") = MsgBoxResult.Yes Then
                        Kill(SinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO")
                    End If
                End If
            End If

        End If

        If Brece_tuika = False Then
            GuideB7.GuideIndicateGu("ReDi7_4", 1)
            ' The last chunk's totals use 99 in the file-number place, where earlier chunks got
            ' Idisk_suu + 1 when they were split off.
            Srece_data(Idisk_suu) = Srece_data(Idisk_suu) & MG_reseB7.AcquGokeiMG(Format(Irece_kensuu, ""), Format(Lrece_goukei, ""), 99)
            Cursor.Current = Cursors.Default
            MGreseF.Show()
            ' Serror collects the format problems found while rendering. An empty or blank value
            ' shows the no-error message instead.
            If Trim(Serror) = "" Then
                MGreseF.mgT.Text = "データ形式に誤りはありませんでした。"
            Else
                MGreseF.mgT.Text = Serror
            End If
            MGreseF.mgT.Enabled = True
            MGreseF.file_writeB.Visible = True
            MGreseF.file_writeB.Text = "エラー内容の保存"

            '※ファイルの保存

            For I = 0 To Idisk_suu
                '<データのファイルへの保存>
                fileSaveSFD.OverwritePrompt = True
                ' There is one save dialog per chunk, from 0 through Idisk_suu. Cancelling a
                ' dialog skips only that chunk.
                fileSaveSFD.RestoreDirectory = True
                fileSaveSFD.Filter = "すべてのファイル (*.*)|*.*|レセプト ファイル (*.cyo)|*.cyo"
                fileSaveSFD.FilterIndex = 2
                If Ipay_kikan = 1 Then
                    fileSaveSFD.Title = "社保、レセプトファイルの出力先"
                    fileSaveSFD.InitialDirectory = Sreceipty_dirS
                    fileSaveSFD.FileName = Sreceipty_dirS & "\Receipty.cyo"
                ElseIf Ipay_kikan = 2 Then
                    fileSaveSFD.Title = "国保、レセプトファイルの出力先"
                    fileSaveSFD.InitialDirectory = Sreceipty_dirK
                    fileSaveSFD.FileName = Sreceipty_dirK & "\Receipty.cyo"
                End If

                If fileSaveSFD.ShowDialog() = DialogResult.OK Then
                    ' Any existing file is deleted first, so Append mode ends up writing only this
                    ' chunk's text. PrintLine adds a line end after it.
                    If Dir(fileSaveSFD.FileName) <> "" Then Kill(fileSaveSFD.FileName)
                    Fn = FreeFile()
                    FileOpen(Fn, fileSaveSFD.FileName, OpenMode.Append)
                    PrintLine(Fn, Srece_data(I))
                    FileClose(Fn)
                End If
            Next
            ENABLED_Control_I(0)
        Else
            ' With Brece_tuika set, the chunks stay unsaved in Srece_data and tuika_endB is shown,
            ' so more receipts can be added later.
            Cursor.Current = Cursors.Default
            tuika_endB.Visible = True
            MGreseF.mgT.Enabled = True
            Brece_tuika_1 = True
            ENABLED_Control_I(7) '03.12.20
            If FormLoad("MGreseF") = True Then MGreseF.Close()
        End If
        If Bpresent = False Then MsgBox("現在作成したレセプトファイルは、提出用ではありません。")
        If cmdCU IsNot Nothing Then : cmdCU.Dispose() : End If    '03.09.05
        Exit Sub
ERR_PRO:                                                '03.09.04
        ' Error 13 counts as a bad date only while S_month is still empty. Otherwise it falls
        ' through to the general handling below.
        If Err.Number = 13 And Len(S_month) < 1 Then
            MsgBox("年月が認識できません。")
            mgKeijoY = InputBox("提出する年月を入力してください?", "提出月", Format(Now, "yyyy年M月")) '03.12.20
            If Len(mgKeijoY) < 1 Then
                ENABLED_Control_I(0)
                If cmdCU IsNot Nothing Then : cmdCU.Dispose() : End If    '03.09.05
                CloseNewDrugCON(yr_dcCON_MG)
                Exit Sub
            Else
                Resume
            End If
        End If
        ' Errors 58 and 75 skip the failing statement and carry on with the next one.
        If Err.Number = 58 Or Err.Number = 75 Then Resume Next
        If Fn <> 0 Then FileClose(Fn)
        ' Error 32755 ends quietly after re-enabling controls. Any other error is shown by number
        ' and text before readers, commands and the second connection are released.
        If Err.Number = 32755 Then
            ENABLED_Control_I(0)
            If cmdCU IsNot Nothing Then : cmdCU.Dispose() : End If    '03.09.05
            CloseNewDrugCON(yr_dcCON_MG) : Exit Sub
        End If
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        If rd_d IsNot Nothing AndAlso rd_d.IsClosed = False Then rd_d.Close()
        If rd IsNot Nothing AndAlso rd.IsClosed = False Then rd.Close()
        cmdRE.Dispose() : cmdCU.Dispose()
        CloseNewDrugCON(yr_dcCON_MG)
        ENABLED_Control_I(0)
    End Sub

    Private Sub Rese_Index()
        Dim I, I_max As Integer
        Dim Lko As Integer
        ' Scust_ID grows so that index Lrece_no holds the current receipt's customer ID. Earlier
        ' slots keep the IDs of receipts already processed.
        ReDim Preserve Scust_ID(Lrece_no)
        Scust_ID(Lrece_no) = ReseB.ScustID_r
        ' The mark is built only while Sre_db_mark is empty; otherwise only Scust_ID is updated.
        ' Lko counts earlier slots holding the same customer ID. For example, if that ID already
        ' sits at two earlier positions, Lko is 2 and "2" goes just before the ID in the mark.
        If Len(Sre_db_mark) < 1 Then
            If Lrece_no > 0 Then
                For I = 0 To Lrece_no - 1
                    If Scust_ID(I) = ReseB.ScustID_r Then
                        Lko += 1
                    End If
                Next
            End If
            If Ipay_kikan = 1 Then
                ' The prefix is S for Ipay_kikan 1 and K for 2, followed by the fourth and last
                ' two characters of Schoice_month. For any other Ipay_kikan the mark stays empty.
                Sre_db_mark = "S" & Mid(ReseB.Schoice_month, 4, 1) & Strings.Right(ReseB.Schoice_month, 2) & Format(Lko) & ReseB.ScustID_r
            ElseIf Ipay_kikan = 2 Then
                Sre_db_mark = "K" & Mid(ReseB.Schoice_month, 4, 1) & Strings.Right(ReseB.Schoice_month, 2) & Format(Lko) & ReseB.ScustID_r
            End If
        End If
    End Sub
    '<<全出力>>
    Private Sub ALL_PRINT_HEN()
        Dim I As Integer
        Dim Iprogress As Integer
        ' Resume Next covers the whole method, so a failing statement is skipped and the loop
        ' moves on.
        On Error Resume Next '08.06.12 Add 
        If MsgBox("返戻ファイルの内容をすべて印刷します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' An Igrade above 1 selects the printer named by Spr_nameM, and Igrade 4 also sets
            ' paper source 0.
            If Igrade > 1 Then
                SetPrinterPrint(Spr_nameM)
            End If
            If Igrade = 4 Then
                SetPaperSourcePrint(0)
            End If

            B_all_print = True

            ENABLED_Control_I(4)

            Cursor.Current = Cursors.WaitCursor

            progressF.indicateP.Left = 0 - progressF.baseP.Width
            progressF.Show()
            ' The loop is inclusive, so Ihenrei_suu is the last index and Ihenrei_suu + 1 is the
            ' count. For example, Ihenrei_suu = 3 gives four receipts and moves the bar a quarter
            ' of baseP.Width per step.
            For I = 0 To Ihenrei_suu
                ' A True result from ReadMGrese is treated as a cancel and ends printing with
                ' Bcancel set.
                If ReadMGrese(Shen_rece_data(I)) Then : Bcancel = True : Cursor.Current = Cursors.Default : Exit Sub : End If

                ' Each receipt is converted, the screen is cleared and refilled, and then the
                ' result is printed through PrinDocu.
                SCREEN_HENKAN()
                ControleClear()
                SCREEN_OUT()

                MeisaiHandlerPrintPri(PrinDocu, True)

                If Bcancel Then Exit Sub
                System.Windows.Forms.Application.DoEvents()
                Iprogress += 1
                progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * Iprogress) / (Ihenrei_suu + 1)
                System.Windows.Forms.Application.DoEvents()
                Shenrei_mozi = ""
            Next
            If FormLoad("progressF") = True Then progressF.Close()
            Cursor.Current = Cursors.Default
            MsgBox("プリンターへの出力が終了しました。")
            ' all_printB is re-enabled only for Ipay_kikan values below 3.
            If Ipay_kikan < 3 Then
                all_printB.Enabled = True
            Else
                all_printB.Enabled = False
            End If
            B_all_print = False

            '03.10.23
            inspect_closeB_Click(inspect_closeB, New System.EventArgs())

            ' The inspection view is closed by calling its click handler directly, before controls
            ' switch to state 9.
            ENABLED_Control_I(9)
        End If
    End Sub

End Class
