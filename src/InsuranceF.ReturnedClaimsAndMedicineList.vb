' Handles returned insurance claims (返戻) and their resubmission file, plus viewing or printing
' single receipts picked from the two list boxes. Picking an entry in henraiLI or det_mediLI loads
' receipt data into ReseB and shows it, and in returned mode (Ihen_flug = 2) reveals hen_takeB.
' hen_takeB_Click then rewrites the working RECEIPTY file under HenOpe, putting a regenerated MG
' block in place of the matching returned receipt and rebuilding the count and total.
' henFileWriteB_Click builds the final resubmission file from a header, the working file and a
' totals block, while henFileResetB_Click restores the working file from HenBackup. Shared form
' state such as ReseB, Ihen_kind, Irece_kensuu and Lrece_goukei links these handlers, so a receipt
' must be selected before it is taken in.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form
#Region "レセプト返戻処理"
    Private Sub hen_takeB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles hen_takeB.Click
        Dim cn As OleDb.OleDbConnection
        Dim strline As String
        ' Bres is True while the lines of a matched receipt are being skipped because MG_OUT text
        ' replaced them; Bnewrece is True after an RE record that is kept as-is, so that its
        ' amount is added to the total once.
        Dim Bres As Boolean, Bnewrece As Boolean
        cn = OpenNewDrugCON()
        strline = ""
        ' Each early exit below closes the connection opened just above, since this handler owns
        ' it.
        On Error GoTo ErrorHandler
        '返戻選択を確認する
        If ReseB.ScustID_r <> VB.Mid(ReseB.Scons_reserve, 6) Then
            MsgBox("返戻ファイルで選択した患者と異なった患者は取り込めません。")
            Call CloseNewDrugCON(cn)
            Exit Sub
        End If

        ' The hospital name and address of the selected hospital are passed through ChrWid and cut
        ' to 80 characters before being compared with the values stored for the returned file.
        If VB.Left(ChrWid(ReseB.Smedical_r), 80) <> ReseB.Shen_medi Or _
        VB.Left(ChrWid(ReseB.Saddress_r), 80) <> ReseB.Shen_medi_add Then
            MsgBox("返戻ファイルで選択した医療機関と異なった医療機関は取り込めません。")
            Call CloseNewDrugCON(cn)
            Exit Sub
        End If

        ' Count and total are rebuilt from zero using only the lines that stay in the rewritten
        ' file.
        Irece_kensuu = 0
        Lrece_goukei = 0
        Dim f As Integer = FreeFile()
        FileOpen(f, sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou, OpenMode.Input)
        ' The first line is the header; it is kept in Shen_yakkyoku and copied through unchanged.
        Shen_yakkyoku = LineInput(f) '１レコード読み込み
        strline = strline & Shen_yakkyoku & vbNewLine
        While Not EOF(f)
            Dim iLine As String

            iLine = LineInput(f) '１レコード読み込み

            ' An RE record starts a receipt; the match uses the comma fields at positions 3, 35,
            ' 37, 12 and 13 against the month, reserve, search number, hospital and address held
            ' in ReseB.
            If VB.Left(iLine, 2) = "RE" Then
                Dim Sback_medi As String

                '返戻レセプトの患者を探す
                If ReseB.Shen_month = SeekStrRight(iLine, ",", 3) And _
                (ReseB.Scons_reserve = SeekStrRight(iLine, ",", 35)) _
                And ReseB.SkensakuNo = SeekStrRight(iLine, ",", 37) _
                And ReseB.Shen_medi = SeekStrRight(iLine, ",", 12) _
                And ReseB.Shen_medi_add = SeekStrRight(iLine, ",", 13) Then
                    MGreseF.Show()
                    ' MG_OUT fills mgT with a regenerated receipt numbered from field 1; that text
                    ' takes the place of the original block, and Bres makes the loop drop the old
                    ' lines.
                    MG_OUT(cn, MGreseF.mgT, Val(SeekStrRight(iLine, ",", 1)), SeekStrRight(iLine, ",", 35), SeekStrRight(iLine, ",", 37))
                    strline = strline & MGreseF.mgT.Text
                    MGreseF.Close()
                    Bres = True
                Else
                    ' When LenMozi of the name is larger than Len, the name goes through ChrWid
                    ' and is cut to 20 characters; otherwise it is cut to 40 unchanged.
                    If LenMozi(InsuB.AcquNameInsu(DBin_outB.ScustS_name)) > Len(InsuB.AcquNameInsu(DBin_outB.ScustS_name)) Then
                        Sback_medi = VB.Left(ChrWid(InsuB.AcquNameInsu(DBin_outB.ScustS_name)), 20)
                    Else
                        Sback_medi = VB.Left(InsuB.AcquNameInsu(DBin_outB.ScustS_name), 40)
                    End If
                    ' Fallback match: same month, reserve, hospital and address, but the patient
                    ' name in field 4 replaces the search number in field 37, so the user must
                    ' confirm.
                    If ReseB.Shen_month = SeekStrRight(iLine, ",", 3) And _
                    (ReseB.Scons_reserve = SeekStrRight(iLine, ",", 35)) _
                    And Sback_medi = SeekStrRight(iLine, ",", 4) _
                    And ReseB.Shen_medi = SeekStrRight(iLine, ",", 12) _
                    And ReseB.Shen_medi_add = SeekStrRight(iLine, ",", 13) Then
                        GuideB7.GuideIndicateGu("ReDiHen4_1", 1)
                        If MsgBox(SeekStrRight(iLine, ",", 4) & " 様の " & SeekStrRight(iLine, ",", 12) & " におけるレセプトで「調剤録番号等(患者ID)」が見つかりませんでした。" & vbNewLine & "患者名と医療機関名でレセプトを作成しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            MGreseF.Show()
                            MG_OUT(cn, MGreseF.mgT, Val(SeekStrRight(iLine, ",", 1)), ReseB.Scons_reserve, SeekStrRight(iLine, ",", 37))
                            strline = strline & MGreseF.mgT.Text
                            MGreseF.Close()
                            Bres = True
                        Else
                            ' Declined: the RE block stays as it is and its amount is counted
                            ' below.
                            Bnewrece = True
                        End If
                    Else
                        Bnewrece = True
                    End If
                End If
            End If
            ' While no block is being skipped, lines are copied except HG and GO lines, which are
            ' never copied; a fresh totals block is appended after the loop.
            If Bres = False Then
                If VB.Left(iLine, 2) <> "HG" Then
                    If VB.Left(iLine, 2) <> "GO" Then
                        strline = strline & iLine & vbNewLine
                    End If
                End If
            End If
            ' Each HO or KO line outside a skipped block adds one to the count, but only the first
            ' one after a kept RE adds its field 5 amount; e.g. HO 1200 then KO 300 gives count +2
            ' and total +1200.
            If VB.Left(iLine, 2) = "HO" Then
                If Bres = False Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Bnewrece = True Then
                        Lrece_goukei = Lrece_goukei + Val(SeekStrRight(iLine, ",", 5))
                        Bnewrece = False
                    End If
                End If
            End If
            If VB.Left(iLine, 2) = "KO" Then
                If Bres = False Then
                    Irece_kensuu = Irece_kensuu + 1
                    If Bnewrece = True Then
                        Lrece_goukei = Lrece_goukei + Val(SeekStrRight(iLine, ",", 5))
                        Bnewrece = False
                    End If
                End If
            End If
            ' The skipped block ends at its terminating record: first field 8 for kind 1, or first
            ' field 1–4 or 11–14 for kind 2; that record is copied after the MG text.
            If Ihen_kind = 1 Then
                If Val(SeekStrLeft(iLine, ",", 1)) = 8 And Bres Then
                    strline = strline & iLine & vbNewLine
                    Bres = False
                End If
            ElseIf Ihen_kind = 2 Then
                If (Val(SeekStrLeft(iLine, ",", 1)) = 1 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 2 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 3 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 4 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 11 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 12 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 13 Or _
                    Val(SeekStrLeft(iLine, ",", 1)) = 14) And _
                    Bres Then
                    strline = strline & iLine & vbNewLine
                    Bres = False
                End If
            End If
        End While

        FileClose(f)
        ' The totals block is built from the rebuilt count and total.
        strline = strline & MG_reseB7.AcquGokeiMG(VB.Format(Irece_kensuu), VB.Format(Lrece_goukei), 99)
        ' The working file is deleted and written again as one string; PrintLine adds a final line
        ' break.
        If My.Computer.FileSystem.FileExists(sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou) Then
            Kill(sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou)
        End If
        f = FreeFile()
        FileOpen(f, sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou, OpenMode.Output)
        PrintLine(f, strline)
        FileClose(f)
        Call CloseNewDrugCON(cn)

        ' The take button is hidden, and the inspection view is closed through its own handler
        ' before the returned-claim panel is shown again.
        hen_takeB.Visible = False
        inspect_closeB_Click(inspect_closeB, New System.EventArgs())
        henreiPA.BringToFront()
        Exit Sub
ErrorHandler:
        ' The two listed error numbers resume at the next statement; any other error is shown and
        ' ends the handler after closing the connection and file.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        Call CloseNewDrugCON(cn)
        FileClose(f)

    End Sub
    Private Sub henFileResetB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles henFileResetB.Click
        ' Only a Yes answer copies the backup over the working file; the flags and control state
        ' are reset for either answer.
        GuideB7.GuideIndicateGu("ReDiHen4_2", 1)
        If MsgBox("再提出ファイルに関する、作成処理をリセットしますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            FileCopy(sinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou, sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou)
        End If
        Ihen_flug = 0
        Bhen_LI_flug = False
        ENABLED_Control_I(8)
    End Sub
    Private Sub henFileWriteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles henFileWriteB.Click
        Dim f As Integer
        Dim Sstr As String
        Dim iRetuCode As Short

        Dim Sdata_Mon As String
        Sstr = ""
        On Error GoTo ErrorHandler
        ' An empty or unparsable entry makes DateValue raise an error, which goes to the handler
        ' below; the default offered is the current month.
        Sdata_Mon = VB.Format(DateValue(InputBox("提出する年月を入力してください?", "提出月", VB.Format(Now, "yyyy年M月"))), "yyyy年M月")
        ' The header from Out_YK comes first, then the body taken from the working file, then the
        ' totals block.
        Sstr = Sstr & Out_YK(Idisk_suu, Sdata_Mon)

        ' The counters are zeroed before HenraiSaiseikyu so the totals line on the following
        ' statement formats only this run.
        Irece_kensuu = 0
        Lrece_goukei = 0
        Sstr = Sstr & HenraiSaiseikyu(sinfoDir & "\HenOpe\RECEIPTY." & Skakutyou, 0, Irece_kensuu, Lrece_goukei)
        Sstr = Sstr & MG_reseB7.AcquGokeiMG(VB.Format(Irece_kensuu), VB.Format(Lrece_goukei), 99)
        fileSaveSFD.Filter = "レセプト ファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
        ' Folder, title and default name depend on the insurer (社保 or 国保) and the claim kind (1 or
        ' 2); any other combination leaves the dialog as it was last set.
        If Ihen_kikan = koueki.社保 Then
            If Ihen_kind = 1 Then
                fileSaveSFD.Title = "社保、一次請求返戻分に関する再請求ファイルの出力先"
                fileSaveSFD.InitialDirectory = sinfoDir & "\HenOpe\Syaho"
                fileSaveSFD.FileName = sinfoDir & "\HenOpe\Syaho\RECEIPTY.CYO"
            ElseIf Ihen_kind = 2 Then
                fileSaveSFD.Title = "社保、再審査等返戻分に関する再請求ファイルの出力先"
                fileSaveSFD.InitialDirectory = sinfoDir & "\HenOpe\SyahoSAH"
                fileSaveSFD.FileName = sinfoDir & "\HenOpe\SyahoSAH\RECEIPTY.CYO"
            End If
        ElseIf Ihen_kikan = koueki.国保 Then
            If Ihen_kind = 1 Then
                fileSaveSFD.Title = "国保、一次請求返戻分に関する再請求ファイルの出力先"
                fileSaveSFD.InitialDirectory = sinfoDir & "\HenOpe\Kokuho"
                fileSaveSFD.FileName = sinfoDir & "\HenOpe\Kokuho\RECEIPTY.CYO"
            ElseIf Ihen_kind = 2 Then
                fileSaveSFD.Title = "国保、再審査等返戻分に関する再請求ファイルの出力先"
                fileSaveSFD.InitialDirectory = sinfoDir & "\HenOpe\KokuhoSAH"
                fileSaveSFD.FileName = sinfoDir & "\HenOpe\KokuhoSAH\RECEIPTY.CYO"
            End If
        End If
        Dim Sresult As System.Windows.Forms.DialogResult = fileSaveSFD.ShowDialog()
        ' Cancel writes nothing and leaves every button as it was.
        If Sresult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' The chosen path is also stored in Sfile_name and on the open dialog.
        fileOpenOFD.FileName = fileSaveSFD.FileName
        Sfile_name = fileOpenOFD.FileName
        If My.Computer.FileSystem.FileExists(Sfile_name) Then
            Kill(Sfile_name)
        End If
        f = FreeFile()
        FileOpen(f, Sfile_name, OpenMode.Output)
        PrintLine(f, Sstr)
        FileClose(f)

        ' After writing, only import and the three radio buttons stay usable, so a new import must
        ' come before another build.
        henFileImportB.Enabled = True
        henFileInspectB.Enabled = False
        henFileResetB.Enabled = False
        henFileMakeB.Enabled = False
        henFileAllMakeB.Enabled = False
        henFileWriteB.Enabled = False
        henRB0.Enabled = True
        henRB1.Enabled = True
        henRB2.Enabled = True
        Exit Sub

ErrorHandler:     'エラーが発生した時の処理
        ' Retry runs the failing statement again, for example asking for the month again; Ignore
        ' skips it; Abort closes the file.
        If Err.Number = 58 Or Err.Number = 75 Then Resume Next


        iRetuCode = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case iRetuCode
            Case MsgBoxResult.Abort
                Cursor.Current = System.Windows.Forms.Cursors.Default
                FileClose(f)
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
    Private Sub henraiLI_MouseUp(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles henraiLI.MouseUp
        Call ClickHenraiLI(henraiLI)
    End Sub
    Private Sub ClickHenraiLI(ByRef objLI As System.Windows.Forms.ListBox)
        On Error GoTo ErrorHandler
        Dim CLI As DictionaryEntry
        Dim i As Integer
        ' Without a selection nothing is touched.
        If objLI.SelectedIndex < 0 Then Exit Sub
        Bhen_LI_flug = True
        ' The burden and rate fields are cleared first so values from the receipt shown before
        ' cannot carry over into this one.
        ReseB.Shen_kyufu_wari = ""
        For i = 0 To 5
            ReseB.Shen_futan(i) = ""
            ReseB.Izikogen_futa_r(i) = 0
        Next
        ReseB.Shen_koufutan(0) = ""
        ReseB.Shen_koufutan(1) = ""

        ' Each item is a DictionaryEntry whose Value is an index into Shen_rece_data.
        CLI = objLI.Items(objLI.SelectedIndex)
        Ihen_list_id = CLI.Value

        ' A True result from ReadMGrese stops the display and sets Bcancel.
        If ReadMGrese(Shen_rece_data(Ihen_list_id)) = True Then
            Bcancel = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' The data is converted, the controls are cleared and then refilled, in that order, before
        ' the first paper page is drawn.
        SCREEN_HENKAN()
        ControleClear()
        SCREEN_OUT()

        basePA.BringToFront()
        Ipaper_suu = 0
        PaperClear()
        PaperShow(Ipaper_suu)
        MeisaiHandlerPrintPic(paperP(Ipaper_suu))
        ' In returned mode the choice button is offered for the receipt now shown.
        If Ihen_flug = 2 Then hen_choiceB.Visible = True

        Exit Sub
ErrorHandler:     'エラーが発生した時の処理
        Dim IretuCode As Short
        IretuCode = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case IretuCode
            Case MsgBoxResult.Abort
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
    Private Sub inspect_closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inspect_closeB.Click
        ' Errors are ignored so each cleanup step is still attempted; MessageF is closed only if
        ' it is loaded.
        On Error Resume Next
        PaperClear()
        basePA.SendToBack()
        If Ihen_flug = 2 Then hen_listB.Visible = True
        hen_takeB.Visible = False
        If FormLoad("MessageF") = True Then
            MessageF.Close()
        End If
    End Sub
    Private Sub inspectB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inspectB.Click
        Dim cn As OleDb.OleDbConnection
        Bcancel = False
        Bkihon = False
        Binspect = True
        ' The receipt number is reset unless receipts are being added.
        If Brece_tuika = False Then lrece_no = 0
        FU_Read_Radio()

        ' The connection is opened only to build the patient list and is closed right after it.
        cn = OpenNewTyouzaiCON()

        MAKE_det_custLI(cn)

        Call CloseNewTyouzaiCON(cn)

        If Brece_tuika = False Then
            ENABLED_Control_I(3)
        End If
    End Sub
    Private Sub det_mediLI_MouseUp(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles det_mediLI.MouseUp
        Call ClickDetMediLI(det_mediLI)
    End Sub
    Private Sub ClickDetMediLI(ByRef objLI As System.Windows.Forms.ListBox)
        Dim cn As OleDb.OleDbConnection
        Dim command As OleDb.OleDbCommand
        Dim cnHosp As OleDb.OleDbConnection
        On Error GoTo ErrorHandler
        ' This flag records that the current receipt came from this list rather than from the
        ' returned-claim list.
        Bhen_LI_flug = False
        If objLI.SelectedIndex < 0 Then Exit Sub
        Dim CLI As DictionaryEntry
        CLI = objLI.Items(objLI.SelectedIndex)

        ' The search number is kept only in returned mode, where hen_takeB_Click matches on it.
        If Ihen_flug < 2 Then ReseB.SkensakuNo = ""


        Dim recordCnt As Integer
        ' Only when exactly one item is selected does anything happen; any other count falls
        ' through to Exit Sub.
        For i As Integer = 0 To objLI.Items.Count - 1
            If objLI.GetSelected(i) = True Then
                recordCnt = recordCnt + 1   'したデータ数をカウント
            End If
        Next
        If recordCnt = 1 Then
            Dim SSQ2 As String
            Dim i_count As Integer
            Dim reader As OleDb.OleDbDataReader
            cnHosp = OpenNewTyouzaiCON()
            command = New OleDb.OleDbCommand
            command.Connection = cnHosp
            command.CommandText = "SELECT * FROM hospitals WHERE HO_medical=?"
            ' The hospital key is the trimmed item text up to the "-"; when several rows match,
            ' the last one read sets ReseB.
            command.Parameters.AddWithValue("HO_medical", LeftStr(Trim(objLI.Text), "-"))
            reader = command.ExecuteReader
            While reader.Read()
                ReseB.SmediID_r = SharpRemoveInsu(StrCheck(reader("HO_telID")))
                ReseB.Smedical_r = SharpRemoveInsu(StrCheck(reader("HO_medical")))
                ReseB.Saddress_r = StrCheck(reader("HO_address"))
                ReseB.SkenCode_r = StrCheck(reader("HO_ken"))
                ReseB.SmediTensuu_r = StrCheck(reader("HO_tensuu"))
                ReseB.SmediCode_r = StrCheck(reader("HO_code"))
            End While
            If reader.IsClosed = False Then
                reader.Close()
            End If
            ' A True result from RECEIPT means the receipt could not be loaded, so the rest is
            ' abandoned.
            If RECEIPT(cnHosp, SRE_ID_r(CLI.Value)) = True Then
                Bcancel = True
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            GaiDoctHospClear()            'メモリーした会社名、医師名をクリアー

            cn = OpenNewDrugCON()

            If Bmg_rese = True Then 'MGレセの場合
                ' When adding a present receipt, Rese_Index is called and CO_reserve is set to
                ' Sre_db_mark through the same command on the hospital connection, then the number
                ' rises; otherwise the receipt is numbered 1.
                If Brece_tuika = True And Brece_tuika_1 = True And Bpresent = True Then
                    Call Rese_Index()

                    SSQ2 = "UPDATE considerations SET CO_reserve=? WHERE RE_ID=?"
                    command.CommandText = SSQ2
                    command.Parameters.Clear()
                    command.Parameters.AddWithValue("CO_reserve", Sre_db_mark)
                    command.Parameters.AddWithValue("RE_ID", SRE_ID_r(CLI.Value))
                    i_count = command.ExecuteNonQuery
                    lrece_no = lrece_no + 1
                Else
                    lrece_no = 1
                End If
                If Binspect = True Then
                    MGreseF.Show()
                    ' Serror is cleared before MG_OUT so that only messages from this output are
                    ' shown after the redisplay.
                    Serror = ""
                    MG_OUT(cn, MGreseF.mgT, lrece_no, Sre_db_mark, "")
                    'レセ形式の再表示を行う
                    Call SCREEN_HENKAN()
                    Call ControleClear()
                    Call SCREEN_OUT()
                    If Len(Serror) > 0 Then
                        MsgBox(Serror)
                    End If
                Else
                    MGreseF.Show()
                    MG_OUT(cn, MGreseF.mgT, lrece_no, Sre_db_mark, "")
                End If
                ' The add button on MGreseF appears only in add mode, and Sre_id is set for it;
                ' otherwise Sre_id is cleared.
                If Brece_tuika = True And Brece_tuika_1 = True Then
                    MGreseF.file_writeB.Visible = True
                    MGreseF.file_writeB.Text = "レセプトの追加"
                    Sre_id = SRE_ID_r(CLI.Value)
                Else
                    MGreseF.file_writeB.Visible = False
                    Sre_id = ""
                End If
            Else
                'レセ形式の再表示を行う
                Call SCREEN_HENKAN()
                Call ControleClear()
                Call SCREEN_OUT()

                If Binspect = True Then
                    basePA.BringToFront()
                    Ipaper_suu = 0
                    PaperClear()
                    PaperShow(Ipaper_suu)
                    Call MeisaiHandlerPrintPic(paperP(Ipaper_suu))

                    ' Above grade 3, and when the summary field has no 810000001 entry, the user
                    ' is offered the comment from an earlier receipt; e.g. empty summary and
                    ' comment "X" store "810000001;X,".
                    If Igrade > 3 Then
                        If InStr(ReseB.Stekiyou_r, "810000001") <= 0 Then
                            Dim Stestn As String = FU_TekiyouPast(cnHosp, ReseB.ScustID_r, ReseB.SmediID_r, 6)
                            If Len(Stestn) > 0 Then
                                If MsgBox("前回のレセプトの摘要欄に「" & Stestn & "」のコメントが記入されています。" & vbNewLine & _
                                "このレセプトにも同じコメントを記入しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    Dim Stest As String = ReseB.Stekiyou_r & "810000001;" & Stestn & ","
                                    SSQ2 = "UPDATE recepts SET RE_tekiyou=? WHERE RE_ID=?"
                                    command.CommandText = SSQ2
                                    command.Parameters.Clear()
                                    command.Parameters.AddWithValue("RE_tekiyou", Stest)
                                    command.Parameters.AddWithValue("RE_ID", SRE_ID_r(CLI.Value))
                                    i_count = command.ExecuteNonQuery
                                End If
                            End If
                        End If
                    End If

                Else
                    ' When not inspecting, the receipt is printed instead, and controls are reset
                    ' unless an all-print run is in progress.
                    Call MeisaiHandlerPrintPri(PrinDocu, True)
                    If B_all_print = False Then
                        ENABLED_Control_I(2)
                    End If
                End If
                ' In returned mode the receipt is loaded again and the take button is revealed for
                ' hen_takeB_Click.
                If Ihen_flug = 2 Then
                    If RECEIPT(cnHosp, SRE_ID_r(CLI.Value)) = True Then
                        Bcancel = True
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    hen_takeB.Visible = True
                End If
            End If
            If Not command Is Nothing Then
                Call command.Dispose()
            End If
            Call CloseNewTyouzaiCON(cnHosp)
            Call CloseNewDrugCON(cn)
            ' A printed entry is removed from the list, so the list shrinks as receipts are
            ' printed.
            If Binspect = False Then
                objLI.Items.RemoveAt(objLI.SelectedIndex)
            End If
        End If
        Exit Sub
ErrorHandler:     'エラーが発生した時の処理
        Dim IretuCode As Short
        IretuCode = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case IretuCode
            Case MsgBoxResult.Abort
                If Not command Is Nothing Then
                    Call command.Dispose()
                End If
                Call CloseNewTyouzaiCON(cnHosp)
                Call CloseNewDrugCON(cn)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
    Public Sub PaperClear()
        On Error Resume Next
        If Not paperP Is Nothing Then
            ' Pages are removed from the highest index down to 0, and any error is ignored.
            For i As Integer = UBound(paperP) To 0 Step -1
                base2PA.Controls.Remove(paperP(i))
            Next
        End If
    End Sub
#End Region

End Class
