' Handles several actions of the insurance billing form: finishing the added-receipt pass and
' saving each disk's receipt text, keeping the chosen year/month in ReseB.Schoice_month, switching
' the return-file kind, editing single amount fields of a receipt directly in the request file,
' clearing the hospital code when only certain codes are present, and deleting one month's stored
' receipts. State is shared through form-level fields such as Srece_data, Idisk_suu, Ihen_kind,
' Ihen_list_id and Sfile_name, which must be filled before these handlers run. Year/month changes
' reload data through Date_Change on a fresh connection that is closed right after.
Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    '集計関係


    Private Sub tuika_endB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tuika_endB.Click
        'Brece_tuikaは、レセプトの追加処理中と言う意味で使われる変数
        'このプロシージャでは
        'レセプトデータの件数、金額等の集計タグが入ったレセプトデータのコピーと置き換えまでを行う。
        Dim added_index As Integer
        ' i keeps the file number so the error handler can close a file left open; while it is 0
        ' no file has been opened.
        Dim i As Integer = 0

        On Error GoTo ERRHand
        ' The pending added data and the aggregate tag, built from the receipt count, the total
        ' amount and 99, are appended only to the last disk's text, Srece_data(Idisk_suu).
        With Me
            '２途集計タグの追加
            Srece_data(Idisk_suu) = Srece_data(Idisk_suu) + mainB.Stuika_data + MG_reseB7.AcquGokeiMG(Format(Irece_kensuu, ""), Format(Lrece_goukei, ""), 99)
            ' Hiding the button and clearing Brece_tuika, Brece_tuika_1 and Stuika_data ends the
            ' adding state, so the pending text appended above is not appended a second time.
            .tuika_endB.Visible = False
            Brece_tuika = False
            Brece_tuika_1 = False
            mainB.Stuika_data = ""

            'メッセージ等を表示させる
            MGreseF.Show()
            ' A blank Serror means no format error was collected, so a fixed success message is
            ' shown instead.
            If Trim(Serror) = "" Then
                MGreseF.mgT.Text = "データ形式に誤りはありませんでした。"
            Else
                MGreseF.mgT.Text = Serror
            End If
            MGreseF.mgT.Enabled = True
            MGreseF.file_writeB.Visible = True
            MGreseF.file_writeB.Text = "エラー内容の保存"

            'ディスク数ファイル書き込み
            For added_index = 0 To Idisk_suu
                .fileSaveSFD.OverwritePrompt = True
                .fileSaveSFD.Filter = "すべてのファイル (*.*)|*.*|レセプト ファイル (*.cyo)|*.cyo"
                .fileSaveSFD.FilterIndex = 2
                If Ipay_kikan = 1 Then
                    .fileSaveSFD.Title = "社保、レセプトファイルの出力先"
                    .fileSaveSFD.InitialDirectory = IniB.Sreceipty_dirS
                    .fileSaveSFD.FileName = IniB.Sreceipty_dirS & "\Receipty.cyo"

                ElseIf Ipay_kikan = 2 Then
                    .fileSaveSFD.Title = "国保、レセプトファイルの出力先"
                    .fileSaveSFD.InitialDirectory = IniB.Sreceipty_dirK
                    .fileSaveSFD.FileName = IniB.Sreceipty_dirK & "\Receipty.cyo"

                End If


                If .fileSaveSFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' An existing file is deleted first and the new one is opened for Output, so
                    ' the file holds only this disk's text plus the line end that PrintLine adds.
                    If Dir(.fileSaveSFD.FileName) <> "" Then Kill(.fileSaveSFD.FileName)
                    i = FreeFile()
                    FileOpen(i, .fileSaveSFD.FileName, OpenMode.Output)
                    PrintLine(i, Srece_data(added_index))

                    FileClose(i)

                End If

            Next
            ENABLED_Control_I(0)

        End With
        Exit Sub

ERRHand:
        ' Error 58 (file already exists) and 75 (path/file access error) resume at the next
        ' statement, so the loop continues. Other errors close any open file, show the number and
        ' message, and re-enable controls.
        If Err().Number = 58 Or Err().Number = 75 Then Resume Next
        If i <> 0 Then FileClose(i)
        MsgBox(CStr(Err().Number) & " - " & ErrorToString(Err().Number))
        ENABLED_Control_I(0)
    End Sub

    ''' <summary>
    ''' Both year handlers rebuild Schoice_month as "year/month" from the two combo boxes and reload
    ''' through Date_Change; matome_resetB_Click later splits that string by character position.
    ''' </summary>
    Private Sub yearCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles yearCO.TextChanged
        ReseB.Schoice_month = yearCO.Text & "/" & monthCO.Text
        Dim Ocon As OleDb.OleDbConnection = mainB.OpenNewTyouzaiCON
        Date_Change(Ocon)
        mainB.CloseNewTyouzaiCON(Ocon)
    End Sub

    Private Sub yearCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCO.SelectedIndexChanged
        ' Same steps as the TextChanged handler, so picking from the list and typing both refresh
        ' the data.
        ReseB.Schoice_month = yearCO.Text & "/" & monthCO.Text
        Dim Ocon As OleDb.OleDbConnection = mainB.OpenNewTyouzaiCON
        Date_Change(Ocon)
        mainB.CloseNewTyouzaiCON(Ocon)

    End Sub

    Private Sub henRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles henRB1.CheckedChanged, henRB0.CheckedChanged, henRB2.CheckedChanged
        ' A radio button change raises CheckedChanged for both the button turned off and the one
        ' turned on; only the newly checked button goes on.
        If DirectCast(sender, System.Windows.Forms.RadioButton).Checked = False Then Exit Sub
        Dim SHhen_no As Short
        With DirectCast(sender, System.Windows.Forms.RadioButton)
            ' Mid from the sixth character takes the digit after "henRB": 0 gives kind 1 with HEN,
            ' 1 gives kind 2 with SAH, and 2 gives kind 3, the request file, with the extension
            ' cleared. Only kind 3 allows the direct edits in KkyufuFutanT_KeyPress.
            SHhen_no = CShort(Mid(.Name, 6))
            If SHhen_no = 0 Then
                Ihen_kind = 1
                Skakutyou = "HEN"
                henFileImportB.Text = "一次返戻ファイルの読み込み"
            ElseIf SHhen_no = 1 Then
                Ihen_kind = 2
                Skakutyou = "SAH"
                henFileImportB.Text = "再審査返戻ファイルの読み込み"
            ElseIf SHhen_no = 2 Then
                Ihen_kind = 3
                Skakutyou = ""
                henFileImportB.Text = "請求ファイルの読み込み"
            End If
        End With

    End Sub

    Private Sub KkyufuFutanT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insuranceT2.KeyPress, kouhiT2.KeyPress, kouhi2T2.KeyPress, ihoT2.KeyPress, detailsT6.KeyPress, kouhi3T2.KeyPress, kouhi4T2.KeyPress, kouhiT6.KeyPress, kouhi2T6.KeyPress
        'データの入力を行っている時この関数が呼ばれる。
        '入力ミスだとユーザーが判断した場合は請求ファイルへの変更を行う。
        'レセプトデーター「一部負担金額」等の修正を行う場合
        Const IregP As String = vbCrLf      '検索終了

        Dim Ikey As Integer
        Dim BenA As String = ""       'レセプトデーター
        Dim BenT As String = ""       'レセプトデーター
        Dim SerA As String = ""
        Dim SerR As String = ""
        Dim SerP As String = ""
        Dim SerB As String = ""
        Dim SerE As String = ""       '後続データ
        Dim InsType As String = ""
        Dim Idata As String = ""
        Dim Pkoumoku As Integer = 0
        Dim Pkoumoku2 As Integer = 0
        Dim PkoumokuCommas As Integer = 0
        Dim Sdetails_Next As String = ""
        Dim BrecB As Boolean = True


        On Error GoTo ERRHand

        Dim Control As TextBox
        Control = DirectCast(sender, System.Windows.Forms.TextBox)

        ' Only Enter does anything, and only in request-file mode (Ihen_kind 3) with Sfile_name
        ' present; other keys pass through untouched.
        Ikey = Asc(e.KeyChar)
        If Ikey = 13 Then
            Ikey = 0
            If Ihen_kind = 3 And My.Computer.FileSystem.FileExists(Sfile_name) Then
                ' Each text box maps to a record type, which occurrence of it in the receipt
                ' (Pkoumoku), which comma-separated field to replace (Pkoumoku2) and a value
                ' passed as PkoumokuCommas. For example kouhi2T2 selects the second KO record,
                ' field 7, and kouhiT6 the first KO record, field 9. The trimmed box text becomes
                ' the new value.
                If Control.Name = "detailsT6" Then 'レセプト共通レコードの給付割合
                    InsType = "RE"
                    Pkoumoku = 1
                    Pkoumoku2 = 7
                    PkoumokuCommas = 40
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "レセプト共通レコードの「給付割合」"
                ElseIf Control.Name = "insuranceT2" Or Control.Name = "ihoT2" Then      '保険者レコードの一部負担金額
                    InsType = "HO"
                    Pkoumoku = 1
                    Pkoumoku2 = 9
                    PkoumokuCommas = 13
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "保険者レコードの「一部負担金」"
                ElseIf Control.Name = "kouhiT2" Then      '公費①レコードの一部負担金額
                    InsType = "KO"
                    Pkoumoku = 1
                    Pkoumoku2 = 7
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費①レコードの「一部負担金額」"
                ElseIf Control.Name = "kouhi2T2" Then      '公費②レコードの一部負担金額
                    InsType = "KO"
                    Pkoumoku = 2
                    Pkoumoku2 = 7
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費②レコードの「一部負担金額」"
                ElseIf Control.Name = "kouhi3T2" Then      '公費③レコードの一部負担金額
                    InsType = "KO"
                    Pkoumoku = 3
                    Pkoumoku2 = 7
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費③レコードの「一部負担金額」"
                ElseIf Control.Name = "kouhi4T2" Then      '公費④レコードの一部負担金額
                    InsType = "KO"
                    Pkoumoku = 4
                    Pkoumoku2 = 7
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費④レコードの「一部負担金額」"
                ElseIf Control.Name = "kouhiT6" Then        '公費①レコードの公費給付対象一部負担金額
                    InsType = "KO"
                    Pkoumoku = 1
                    Pkoumoku2 = 9
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費①レコードの「公費給付対象一部負担金」"
                ElseIf Control.Name = "kouhi2T6" Then        '公費②レコードの公費給付対象一部負担金額
                    InsType = "KO"
                    Pkoumoku = 2
                    Pkoumoku2 = 9
                    PkoumokuCommas = 9
                    SerR = Trim(Control.Text)
                    Sdetails_Next = "公費②レコードの「公費給付対象一部負担金」"
                End If
                'ファイルの読み込み
                'indexの部分を1ずらす

                BenT = My.Computer.FileSystem.ReadAllText(Sfile_name, System.Text.Encoding.GetEncoding("shift_jis"))

                '対象レセプトの検索
                If StrPartChoice(BenT, "RE", "RE", _
                 Ihen_list_id + 1, SerA, False, BenA, True, _
                 False, SerE, True) = False Then
                    ' A failed search sets BrecB to False, and every later step checks BrecB, so
                    ' the file is left unchanged after any failed search or replace.
                    MsgBox("検索失敗")
                    BrecB = False
                End If

                'ヘッドごと
                If BrecB = True Then
                    ' Within the receipt text BenA, the Pkoumoku-th record starting with InsType
                    ' is searched for up to CRLF (IregP) and taken into Idata, with the text
                    ' before it in SerB and after it in SerP.
                    If StrPartChoice(BenA, InsType, IregP, Pkoumoku, _
                     SerB, False, Idata, True, _
                     False, SerP, True) = False Then
                        MsgBox("検索失敗")
                        BrecB = False
                    End If

                End If
                '置き換え
                If BrecB = True Then
                    ' The Pkoumoku2-th comma-delimited field of Idata is replaced with SerR; only
                    ' Idata changes here.
                    If StrPartChange(Idata, SerR, ",", ",", _
                     Pkoumoku2, PkoumokuCommas, False, _
                     False, False) = False Then
                        MsgBox("置換失敗")
                        BrecB = False
                    End If
                End If

                '文字列の書き込み
                If BrecB = True Then
                    ' Nothing is saved unless the user answers Yes. Shen_rece_data for the current
                    ' receipt gets the edited receipt, and the whole file is rebuilt as SerA,
                    ' SerB, Idata, SerP, SerE in that order and overwritten in Shift_JIS, the
                    ' encoding used for reading.
                    If MsgBox(Sdetails_Next & "が変更されました。" & vbCrLf & _
                    "請求ファイルに変更を保存しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Shen_rece_data(Ihen_list_id) = SerB + Idata + SerP
                        Dim Ser As String = SerA + SerB + Idata + SerP + SerE
                        My.Computer.FileSystem.WriteAllText(Sfile_name, Ser, False, System.Text.Encoding.GetEncoding("shift_jis"))
                    Else

                        Dim Ser As String = BenT
                    End If
                End If

            End If

        End If
        Exit Sub
ERRHand:
        ' Error 13 (type mismatch) ends the handler silently; any other error shows its text.
        If Err().Number = 13 Then
            Exit Sub
        End If
        MsgBox(ErrorToString(Err().Number))
    End Sub

    Sub GaiDoctHospClear()
        '紹介状があった場合、保険医療機関コードを削除する
        Dim Bsyok As Boolean = False
        Dim Bgai As Boolean = False

        ' Row 6 of each column of ReseB.SKI is checked for either code: Bsyok records any match
        ' and Bgai any non-match. DoctHospClear runs only when every column matches; with two
        ' matching columns it clears, with one non-matching column it does not, and with no
        ' columns both flags stay False and nothing happens.
        For Icnt = 0 To UBound(ReseB.SKI, 2)
            If InStr(ReseB.SKI(6, Icnt), "440001810") > 0 Or _
             InStr(ReseB.SKI(6, Icnt), "440002310") > 0 Then
                Bsyok = True
            Else
                Bgai = True
            End If
        Next

        If Bsyok = True And Bgai = False Then ReseB.DoctHospClear()

    End Sub

    Private Sub matome_resetB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles matome_resetB.Click
        ' Two separate Yes/No confirmations are required; either No exits before the connection is
        ' opened.
        If MsgBox("まとめのリセットを行います。" & vbCrLf & _
        "まとめのリセットを行うと、「再まとめ」ではなく新たに「まとめ」を" & _
        "行うことができます。" & vbCrLf & vbCrLf & "患者データの特記事項内容や" & _
        "一般名処方に対する摘要欄、時間外等に関する入力時間等を反映する" & _
        "ことができますが、「閲覧画面」で入力した特記事項や摘要欄の内容は" & _
        "失われます。" & vbCrLf & vbCrLf & _
        "まとめのリセットを行いますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        If MsgBox("再度お尋ねします。まとめのリセットを行いますか?" & vbCrLf & _
        "まとめのリセットを行った後は、「保険請求」画面を再表示させてください。", _
         MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim Icou As Integer
        Dim Ocon As OleDb.OleDbConnection = mainB.OpenNewTyouzaiCON
        Dim OcomR As New OleDb.OleDbCommand
        Try
        OcomR.Connection = Ocon
        ' RE_ID's first six characters are compared with Schoice_month "YYYY/MM" turned into
        ' "YYYYMM" from characters 1-4 and 6-7, which assumes a four-digit year and two-digit
        ' month. Every recepts row for that month is deleted.
        OcomR.CommandText = "DELETE * FROM recepts WHERE left(RE_ID,6)= ?"
        OcomR.Parameters.AddWithValue("?", Mid(ReseB.Schoice_month, 1, 4) & Mid(ReseB.Schoice_month, 6, 2))
        Icou = OcomR.ExecuteNonQuery
        Finally
        ' The command is disposed and the connection closed even when the delete throws; the
        ' exception is not caught here and reaches the caller.
        If OcomR IsNot Nothing Then OcomR.Dispose()
        mainB.CloseNewTyouzaiCON(Ocon)
        End Try
    End Sub

End Class
