' Handles the insurance form's patient-list click, its keyboard routing and the import of a
' returned-receipt file. ClickDetCustLI acts only when exactly one patient is selected. It reads
' that patient's receipt rows for Schoice_month and fills det_mediLI with entries whose values
' index SRE_ID_r. The key handlers use a shared pattern: they turn a key into 0 and mark it
' handled, and KeyDown sets Bform_key so that KeyPress can discard the matching character.
' henFileImportB_Click checks the chosen file's first record and copies the file into the HenOpe
' folder and its backup folder. henFileMakeB_Click later sets Ihen_flug to 2, and hen_menuB_Click
' reads that flag to decide which buttons to enable.
Partial Class InsuranceF

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills det_mediLI with one entry per receipt row matched for the selected patient and month.
    ''' The text of each entry shows the hospital, the insurance value and the memo, and its value
    ''' is the row's position in SRE_ID_r.
    ''' </summary>
    Public Sub ClickDetCustLI(ByRef yr_cdcCON As OleDb.OleDbConnection, ByRef objLI As ListBox) '患者一覧クリック

        Dim Info_datac As New OleDb.OleDbCommand
        Dim SenterSyoho_orc As New OleDb.OleDbCommand
        Dim Oet_StrList(1) As String 'お薬手帳データ
        Dim IDcr, Ino_hoken, i2 As Integer
        Dim IentSyoho_StrList(1) As String 'edsファイル用データ
        Dim Sage_StrList(1) As String '保険証データ
        Dim SM_sex_StrList(1) As String '保険証データ
        Dim Shoken_StrList(1) As String '保険証データ
        Dim Sreader_hok As OleDb.OleDbDataReader
        Dim Sreader_re As OleDb.OleDbDataReader
        Dim Binoue_read As Boolean
        Dim Isel_num, Index As Integer
        Dim Ians As Integer

        On Error GoTo L0

        ' Counts the selected items so that both no selection and a multi-selection leave the
        ' method before any query runs.
        For Index = 0 To objLI.Items.Count - 1
            If objLI.GetSelected(Index) = True Then
                Isel_num = Isel_num + 1
            End If
        Next
        If Isel_num <> 1 Then Exit Sub
        'データへのコンタクト
        Info_datac.Connection = yr_cdcCON
        SenterSyoho_orc.Connection = yr_cdcCON

        ' Ipay_kikan 1, 2 and 3 keep only receipts whose RE_ID contains S, K or Z, respectively.
        ' Any other value uses the joined query that selects the patient through a subquery.
        If Ipay_kikan = 1 Then
            'レセプトデータへのコンタクト
            Info_datac.CommandText = _
            "SELECT DISTINCT HO_medical,CO_kind,CO_memo,insu_custs.IC_custTelID,recepts.RE_ID " & _
            "FROM hospitals,considerations,insu_custs,recepts " & _
            "WHERE considerations.HO_telID=hospitals.HO_telID AND considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'S') AND " & _
            "left(CO_consdate,7)=? AND IC_customer=?"
        ElseIf Ipay_kikan = 2 Then
            'レセプトデータへのコンタクト
            Info_datac.CommandText = _
            "SELECT DISTINCT HO_medical,CO_kind,CO_memo,insu_custs.IC_custTelID,recepts.RE_ID " & _
            "FROM hospitals,considerations,insu_custs,recepts " & _
            "WHERE considerations.HO_telID=hospitals.HO_telID AND considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'K') AND " & _
            "left(CO_consdate,7)=? AND IC_customer=?"
        ElseIf Ipay_kikan = 3 Then
            'レセプトデータへのコンタクト
            Info_datac.CommandText = _
            "SELECT DISTINCT HO_medical,CO_kind,CO_memo,insu_custs.IC_custTelID,recepts.RE_ID " & _
            "FROM hospitals,considerations,insu_custs,recepts " & _
            "WHERE considerations.HO_telID=hospitals.HO_telID AND considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.RE_ID=recepts.RE_ID AND instr(recepts.RE_ID,'Z') AND " & _
            "left(CO_consdate,7)=? AND IC_customer=?"
        Else
            'レセプトデータへのコンタクト
            Info_datac.CommandText = _
            "SELECT DISTINCT HO_medical,CO_kind,CO_memo,IC_custTelID,RE_ID " & _
            "FROM hospitals INNER JOIN considerations ON " & _
            "considerations.HO_telID=hospitals.HO_telID " & _
            "WHERE left(CO_consdate,7)=? AND " & _
            "IC_custTelID IN (SELECT IC_custTelID FROM insu_custs " & _
            "WHERE IC_customer=?)"
        End If
        ' OLE DB binds "?" placeholders by position, not by name, so the month must be added
        ' before the customer. A Nothing month is sent as an empty string.
        Info_datac.Parameters.Clear()
        Info_datac.Parameters.AddWithValue("@month", If(Schoice_month, ""))
        Info_datac.Parameters.AddWithValue("@customer", objLI.Text)

        On Error Resume Next
        ' Emptying SRE_ID_r lets the rebuild start again at index 0, in step with IDcr. Resume
        ' Next allows this line to run even when the array is already empty.
        Erase SRE_ID_r
        On Error GoTo L0

        'レセプトデータの読出し
        det_mediLI.DisplayMember = "Key" 'ListBox表示はKey
        det_mediLI.ValueMember = "Value" 'ListBox値はValue
        det_mediLI.Items.Clear() '初期化
        ' Ipay_kikan 4 replaces the query built above with one that also requires CO_lo_pub>0 and
        ' returns HO_telID.
        If Ipay_kikan = 4 Then
            Info_datac.CommandText = _
"SELECT DISTINCT considerations.HO_telID,HO_medical,CO_kind,CO_memo,IC_custTelID,RE_ID " & _
            "FROM hospitals INNER JOIN considerations ON " & _
            "considerations.HO_telID=hospitals.HO_telID " & _
            "WHERE CO_lo_pub>0 AND left(CO_consdate,7)=? AND " & _
            "IC_custTelID IN (SELECT IC_custTelID FROM insu_custs " & _
            "WHERE IC_customer=?)"

            Sreader_hok = Info_datac.ExecuteReader
            While Sreader_hok.Read = True

                ' ScustID_r is overwritten on every row, so after the loop it holds the last row's
                ' IC_custTelID.
                ScustID_r = Sreader_hok("IC_custTelID")
                ' The array grows by one slot for each outer row, so SRE_ID_r(n) is the RE_ID of
                ' the nth row, starting at 0.
                ReDim Preserve SRE_ID_r(IDcr)
                SRE_ID_r(IDcr) = StrCheck(Sreader_hok("RE_ID"))
                ' One command object is reused for every row. Clearing its parameters each time
                ' leaves exactly one bound value for its single placeholder.
                SenterSyoho_orc.CommandText = "SELECT RE_hoken FROM recepts WHERE RE_ID=?"
                SenterSyoho_orc.Parameters.Clear()
                SenterSyoho_orc.Parameters.AddWithValue("@RE_ID", StrCheck(Sreader_hok("RE_ID")))

                Sreader_re = SenterSyoho_orc.ExecuteReader
                While Sreader_re.Read = True

                    ' The entry is accepted only if the value LeftStrS returns is three characters
                    ' long or is "0". For example, HO_medical "A", value "123" and CO_memo "m"
                    ' produce the text "A-123_m". Any other value raises the "incomplete summary"
                    ' message, and no entry is added.
                    If Len(LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_")) = 3 _
                    Or LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_") = "0" Then

                        det_mediLI.Items.Add(New DictionaryEntry(StrCheck(Sreader_hok("HO_medical")) & "-" & LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_") & "_" & StrCheck(Sreader_hok("CO_memo")), IDcr))
                    Else
                        MsgBox("「まとめ」が不完全です。")
                    End If

                End While

                ' The inner reader is closed after each row before SenterSyoho_orc runs again for
                ' the next receipt.
                If Sreader_re.IsClosed = False Then
                    Sreader_re.Close()
                End If
                ' IDcr advances even when no entry was added, so the entry values can skip numbers
                ' while still indexing SRE_ID_r correctly.
                IDcr = IDcr + 1

            End While

            If Sreader_hok.IsClosed = False Then
                Sreader_hok.Close()
            End If

        Else

            'レセプトデータの読込
            Sreader_hok = Info_datac.ExecuteReader
            While Sreader_hok.Read = True

                ScustID_r = Sreader_hok("IC_custTelID")
                ReDim Preserve SRE_ID_r(IDcr)
                SRE_ID_r(IDcr) = StrCheck(Sreader_hok("RE_ID"))
                SenterSyoho_orc.CommandText = "SELECT RE_hoken FROM recepts WHERE RE_ID=?"
                SenterSyoho_orc.Parameters.Clear()
                SenterSyoho_orc.Parameters.AddWithValue("@RE_ID", StrCheck(Sreader_hok("RE_ID")))

                ' Binoue_read records whether recepts returned any row for this RE_ID. In this
                ' branch a missing row also raises the incomplete-summary message, which the
                ' Ipay_kikan 4 branch does not do.
                Binoue_read = False

                Sreader_re = SenterSyoho_orc.ExecuteReader
                While Sreader_re.Read = True
                    If Len(LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_")) = 3 _
                    Or LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_") = "0" Then

                        det_mediLI.Items.Add(New DictionaryEntry(StrCheck(Sreader_hok("HO_medical")) & "-" & LeftStrS(StrCheck(Sreader_re("RE_hoken")), "_") & "_" & StrCheck(Sreader_hok("CO_memo")), IDcr))

                    Else
                        MsgBox("「まとめ」が不完全です。")
                    End If
                    Binoue_read = True
                End While

                If Sreader_re.IsClosed = False Then
                    Sreader_re.Close()
                End If

                If Binoue_read = False Then
                    MsgBox("「まとめ」が不完全です。")
                End If

                IDcr = IDcr + 1

            End While

            If Sreader_hok.IsClosed = False Then
                Sreader_hok.Close()
            End If

        End If

        ' Unless Binspect is set, the loaded patient is removed from the source list, so it cannot
        ' be loaded a second time.
        If Binspect = False Then
            objLI.Items.RemoveAt(objLI.SelectedIndex)
        End If

        If Not Info_datac Is Nothing Then
            Info_datac.Dispose()
        End If

        If Not SenterSyoho_orc Is Nothing Then
            SenterSyoho_orc.Dispose()
        End If

        Exit Sub

L0:

        ' Abort disposes both commands, resets the cursor and leaves the method. Retry runs the
        ' failing statement again, and Ignore continues with the statement after it.
        Ians = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case Ians
            Case MsgBoxResult.Abort
                If Not Info_datac Is Nothing Then
                    Info_datac.Dispose()
                End If
                If Not SenterSyoho_orc Is Nothing Then
                    SenterSyoho_orc.Dispose()
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Enter is swallowed. Tab moves focus to det_mediLI if it is enabled, otherwise to detailsT8,
    ''' and is then consumed.
    ''' </summary>
    Private Sub det_custLI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles det_custLI.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then '改行コード

            KeyAscii = 0

        ElseIf KeyAscii = 9 Then

            KeyAscii = 0

            If det_mediLI.Enabled = True Then
                det_mediLI.Focus()
            ElseIf detailsT8.Enabled = True Then
                detailsT8.Focus()
            End If

        End If

        ' Setting the character to Chr(0) and Handled to True keeps the key from reaching the
        ' control.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Tab moves in the opposite order from det_custLI: first to detailsT8, then back to
    ''' det_custLI.
    ''' </summary>
    Private Sub det_mediLI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles det_mediLI.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then '改行コード

            KeyAscii = 0

        ElseIf KeyAscii = 9 Then

            KeyAscii = 0
            If detailsT8.Enabled = True Then
                detailsT8.Focus()
            ElseIf det_custLI.Enabled = True Then
                det_custLI.Focus()
            End If

        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' All three detail text boxes share one Enter handler, which passes the entered control to
    ''' SelCtlTe.
    ''' </summary>
    Private Sub detailsT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles detailsT3.Enter, detailsT4.Enter, detailsT5.Enter

        SelCtlTe(sender)

    End Sub

    ''' <summary>
    ''' When Ihen_kind is 3, every key passes through unchanged. Otherwise, Enter with Ihen_flug
    ''' equal to 1 is consumed, reveals the save button and prompts the user to press it.
    ''' </summary>
    Private Sub detailsT_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles detailsT3.KeyPress, detailsT4.KeyPress, detailsT5.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If Ihen_kind = 3 Then
            Exit Sub
        End If

        If KeyAscii = 13 And Ihen_flug = 1 Then  ' 改行コード
            KeyAscii = 0
            hen_hoken_changeB.Visible = True
            MsgBox("保険データが変更されました。変更を保存するには「保険変更｣ボタンをクリックしてください。")

        End If

        e.KeyChar = Chr(KeyAscii)
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub

    Private Sub InsuranceF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Binsufrm_act works as a one-time switch, so only the first focus sends the cursor to
    ''' monthCO. The guide message is chosen on every focus according to Istate_i.
    ''' </summary>
    Private Sub InsuranceF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        If Binsufrm_act = False Then
            Binsufrm_act = True
            If monthCO.Enabled = True Then
                monthCO.Focus()
            End If
        End If

        If Istate_i > 0 Then '薬品モードフラグ（ステートに対応した値）

            GuideIndicateGu("ReDi1_1", 1)

        Else

            GuideIndicateGu("ReDi1", 1)

        End If

    End Sub

    ''' <summary>
    ''' Each F1–F7 key calls its button's click handler directly, but only when that button is
    ''' enabled.
    ''' </summary>
    Private Sub InsuranceF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim Shift As Integer = e.KeyData \ &H10000

        ' Bform_key is cleared on every key down, so InsuranceF_KeyPress discards characters only
        ' after a Home press.
        Bform_key = False

        Select Case KeyCode

            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                If matomeB.Enabled = True Then
                    matomeB_Click(matomeB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F2
                KeyCode = 0
                If inspectB.Enabled = True Then
                    inspectB_Click(inspectB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F3
                KeyCode = 0
                If all_printB.Enabled = True Then
                    all_printB_Click(all_printB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F4
                KeyCode = 0
                If cancelB.Enabled = True Then
                    cancelB_Click(cancelB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F5
                KeyCode = 0
                If printB.Enabled = True Then
                    printB_Click(printB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F6
                KeyCode = 0
                If inspect_closeB.Enabled = True Then
                    inspect_closeB_Click(inspect_closeB, New System.EventArgs())
                End If

            Case System.Windows.Forms.Keys.F7
                KeyCode = 0
                If insu_inpB.Enabled = True Then
                    insu_inpB_Click(insu_inpB, New System.EventArgs())
                End If

            ' Home moves focus to detailsT8, or to det_custLI if detailsT8 is disabled, and sets
            ' Bform_key to suppress the KeyPress that follows.
            Case System.Windows.Forms.Keys.Home
                KeyCode = 0
                Bform_key = True
                If detailsT8.Enabled = True Then
                    detailsT8.Focus()
                ElseIf det_custLI.Enabled = True Then
                    det_custLI.Focus()
                End If

        End Select
        ' Listed keys are marked handled even when their button is disabled, so they never reach
        ' the focused control.
        If KeyCode = 0 Then e.Handled = True

    End Sub

    Private Sub InsuranceF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Discards the character while Bform_key is set by InsuranceF_KeyDown.
        If Bform_key = True Then
            KeyAscii = 0
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub InsuranceF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        GuideIndicateGu("WoCh", 1)

    End Sub

    ''' <summary>
    ''' Switches the control state to 7, hides this button, clears the paper and shows the details
    ''' panel.
    ''' </summary>
    Private Sub hen_choiceB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles hen_choiceB.Click

        ENABLED_Control_I(7)
        hen_choiceB.Visible = False
        PaperClear()
        detailsPA.BringToFront()

    End Sub

    ''' <summary>
    ''' An Ihen_flug of 2, set by henFileMakeB_Click, enables the file buttons other than import and
    ''' make-all. Any other value uses control state 8.
    ''' </summary>
    Private Sub hen_menuB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles hen_menuB.Click

        '返戻データがない場合，「返戻取込」と「返戻済処理へ」のボタンをDisable
        If Ihen_flug = 2 Then
            henFileImportB.Enabled = False
            henFileInspectB.Enabled = True
            henFileResetB.Enabled = True
            henFileMakeB.Enabled = True
            henFileAllMakeB.Enabled = False
            henFileWriteB.Enabled = True
            controlPA.BringToFront()
        Else
            ENABLED_Control_I(8)
        End If

    End Sub

    Private Sub henFileImportB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles henFileImportB.Click

        '返戻ファイル状態のコントロール

        Dim IRE_num As Integer '返戻レセプト総数
        Dim Iren_num As Integer '返戻レセプト読込カウンター
        Dim SBox_str As String '画面表示用データ
        Dim SName_r As String
        Dim SA_hen As String
        Dim Istr_len As Integer
        Dim normal_recB As Boolean
        Dim IRE_line As Integer
        Dim SRE_line As String
        Dim Bheen_EDS, Binp_failure As Boolean
        Dim SYear_r, SBuf, SM_name, SM_nengou, SM_tuki As String
        Dim KE_num As Integer

        On Error GoTo L0

        '処理モード未選択のトラップ
        If Ihen_kind = 0 Then
            MsgBox("処理メニューがせんたくされておりません。")
            Exit Sub
        End If

        GuideIndicateGu("ReDiHen1", 1)

        'スイッチの初期化
        Ihen_flug = 0
        Bhen_LI_flug = False

        'ファイル選択ダイアログ・ボックスを表示する
        If Ihen_kind = 1 Or Ihen_kind = 2 Then

            fileOpenOFD.Title = "返戻ファイルのオープン"
            fileOpenOFD.Filter = _
                "返戻ファイル (*." & Skakutyou & ")|*." & Skakutyou & "|すべてのファイル (*.*)|*.*"
            fileOpenOFD.FileName = "RECEIPTY." & Skakutyou

        ElseIf Ihen_kind = 3 Then

            fileOpenOFD.Title = "レセプトファイルのオープン"
            fileOpenOFD.Filter = "レセプトファイル (*.CYO)|*.CYO|すべてのファイル (*.*)|*.*"
            fileOpenOFD.FileName = "RECEIPTY.CYO"

        End If
        fileOpenOFD.FilterIndex = 1

        '[キャンセル]ボタンがクリックされた時は、処理を中止する
        If fileOpenOFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then

            Exit Sub

        End If

        '取込みファイル・パスの取得
        Sfile_name = fileOpenOFD.FileName
        '選択ファイル名のトラップ
        If Strings.Right(Sfile_name, 3) = Skakutyou Then

            '返戻ファイルの種類の特定

            Dim w_str As String
            KE_num = FreeFile()
            FileOpen(KE_num, Sfile_name, OpenMode.Input)

            SBuf = LineInput(KE_num)
            ' The first line must start with "HY". Its field 1, as returned by SeekStrRight,
            ' selects 社保 or 国保 for Ihen_kikan, and field 2 is converted for the message.
            If Strings.Left(SBuf, 2) = "HY" Then
                If Val(SeekStrRight(SBuf, ",", 1)) = koueki.社保 Then
                    MsgBox("社保に関する、" & ConvNengetuMG(False, SeekStrRight(SBuf, ",", 2), 1) & "返戻処理分の返戻ファイルです。")
                    Ihen_kikan = koueki.社保
                Else
                    MsgBox("国保に関する、" & ConvNengetuMG(False, SeekStrRight(SBuf, ",", 2), 1) & "返戻処理分の返戻ファイルです。")
                    Ihen_kikan = koueki.国保
                End If
            Else
                MsgBox("返戻ファイルの1行目に返戻薬局レコードが存在しません。")
                FileClose(KE_num)
                Exit Sub
            End If

            FileClose(KE_num)

            'ファイルの上書き
            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou) = True _
            And String.Compare(System.IO.Path.GetFullPath(Sfile_name), System.IO.Path.GetFullPath(SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou), True) <> 0 Then
                Kill(SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou)
            End If

            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou) = True _
            And String.Compare(System.IO.Path.GetFullPath(Sfile_name), System.IO.Path.GetFullPath(SinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou), True) <> 0 Then
                Kill(SinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou)
            End If

            ' Because copying happens only when the target is missing, a chosen file that already
            ' is the working copy is not copied onto itself.
            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou) = False Then
                FileCopy(Sfile_name, SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou)
            End If

            If My.Computer.FileSystem.FileExists(SinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou) = False Then
                FileCopy(Sfile_name, SinfoDir & "\HenOpe\HenBackup\RECEIPTY." & Skakutyou)
            End If

            ' Later steps read from the working copy in HenOpe, not from the file the user chose.
            Sfile_name = SinfoDir & "\HenOpe\RECEIPTY." & Skakutyou

        End If

        ENABLED_Control_I(8)

        Exit Sub

L0:

        ' Any error shows its number and text, then closes the file number and ends. Nothing
        ' after the failing step runs.
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        ' FileClose is called so that an error after the first line was read does not leave KE_num
        ' open.
        FileClose(KE_num)

    End Sub

    ''' <summary>
    ''' HenreiOpenList lists the returned receipts. Setting Ihen_flug to 2 later lets
    ''' hen_menuB_Click enable the file-writing buttons, and Bmg_rese is cleared before control
    ''' state 10 is applied.
    ''' </summary>
    Private Sub henFileMakeB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles henFileMakeB.Click

        '保留レセプトの作成表示

        Dim LI_num As Integer
        Dim sre_id As String
        Dim Vim_datar As OleDb.OleDbDataReader

        GuideIndicateGu("ReDiHen4", 1)

        '返戻ファイルリストの表示部
        HenreiOpenList()

        'edsファイル書出し要件
        Ihen_flug = 2

        '待合室端末　電算コード再取得識別スイッチ
        Bmg_rese = False

        ENABLED_Control_I(10)

    End Sub

End Class
