' Handles the password and history-option controls of the settings form. Pressing Enter in
' reki_passT verifies, sets or changes a password, chosen by Ientry_flug. When Ipass_flug is 100
' it is the database password; otherwise it is one recorder password indexed by Ipass_flug.
' Accepted values are written into IniB. Check boxes copy their state into IniB flags on click,
' and double-clicking mirrorT picks a folder through vd_iniFBD. Ipass_flug and Ientry_flug must
' already be set before Enter is pressed.
Partial Public Class VDiniF
    Inherits System.Windows.Forms.Form

    '記録者パスワード記入チェック
    Private Sub reki_passT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles reki_passT.KeyPress

        Dim key, i, i2 As Integer
        key = Asc(e.KeyChar)
        i = 0 : i2 = 0
        Dim str As String = ""
        ' Only Enter (character code 13) is acted on; every other key reaches the text box
        ' unchanged.
        If key = 13 Then
            key = 0
            'データベースパスワードの入力
            If Ipass_flug = 100 Then
                ' Ientry_flug 0 verifies: a match with the stored database password calls
                ' RekiButtonEnabled(3) and clears the box.
                If Ientry_flug = 0 AndAlso IniB.Sreki_db_p = reki_passT.Text Then
                    Call RekiButtonEnabled(3)
                    reki_passT.Text = ""
                    reki_memoL.Text = "「パスワードの変更」又は「パスワードの削除」ボタンをクリックしてください。"
                Else
                    ' A mismatch is reported only when the stored password is longer than four
                    ' characters; with a shorter or empty stored value nothing happens and the
                    ' typed text stays.
                    If Ientry_flug = 0 AndAlso Len(IniB.Sreki_db_p) > 4 AndAlso IniB.Sreki_db_p <> reki_passT.Text Then
                        MsgBox("データベースパスワードが異なります。")
                        reki_passT.Text = ""
                    ElseIf Ientry_flug = 1 Then
                        ' Length must be 5 to 15: a 4-character entry is rejected, 15 is accepted,
                        ' 16 rejected; answering No still resets the buttons and the radio button.
                        If Len(reki_passT.Text) > 4 And Len(reki_passT.Text) < 16 Then
                            If MsgBox("データベースパスワードを設定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                IniB.Sreki_db_p = reki_passT.Text
                                ' The new password is passed with an empty previous value, whereas
                                ' a change passes the old one kept in Iw.
                                Call EditeDBpass(IniB.Sreki_db_p, "")
                            End If
                            Call RekiButtonEnabled(1)
                            reki_dbRB.Checked = False
                        Else
                            MsgBox("データベースパスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                        End If
                        reki_passT.Text = ""
                    ElseIf Ientry_flug = 2 Then
                        ' Entering the same password as the current one skips every check and only
                        ' clears the box.
                        If IniB.Sreki_db_p <> reki_passT.Text Then
                            If Len(reki_passT.Text) > 4 And Len(reki_passT.Text) < 16 Then
                                If MsgBox("データベースパスワードを変更しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    Dim Iw As String = IniB.Sreki_db_p
                                    IniB.Sreki_db_p = reki_passT.Text
                                    Call EditeDBpass(IniB.Sreki_db_p, Iw)
                                End If
                                Call RekiButtonEnabled(1)
                                reki_dbRB.Checked = False
                            Else
                                MsgBox("データベースパスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                            End If
                        End If
                        reki_passT.Text = ""
                    End If
                End If
                ' Returning here keeps the database branch out of the recorder code below, where
                ' 100 would be used as an index into Sreki_entry_p.
                Exit Sub
            End If
            '記録者パスワードの入力
            If Ientry_flug = 0 AndAlso IniB.Sreki_entry_p(Ipass_flug) = reki_passT.Text Then
                Call RekiButtonEnabled(3)
                reki_passT.Text = ""
                reki_memoL.Text = "「パスワードの変更」又は「パスワードの削除」ボタンをクリックしてください。"
            Else
                If Ientry_flug = 0 AndAlso Len(IniB.Sreki_entry_p(Ipass_flug)) > 4 AndAlso IniB.Sreki_entry_p(Ipass_flug) <> reki_passT.Text Then
                    MsgBox("記録者パスワードが異なります。")
                    reki_passT.Text = ""
                ElseIf Ientry_flug = 1 Then
                    If Len(reki_passT.Text) > 4 And Len(reki_passT.Text) < 16 Then
                        If MsgBox("記録者パスワードを設定しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            IniB.Sreki_entry_p(Ipass_flug) = reki_passT.Text
                        End If
                        Call RekiButtonEnabled(1)
                        ' The radio button is looked up by name from the index, e.g. Ipass_flug 0
                        ' clears entryRB1 inside entryPA.
                        CType(Me.entryPA.Controls.Item("entryRB" & (Ipass_flug + 1).ToString), System.Windows.Forms.RadioButton).Checked = False
                    Else
                        MsgBox("記録者パスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                    End If
                    reki_passT.Text = ""
                ElseIf Ientry_flug = 2 Then
                    If IniB.Sreki_entry_p(Ipass_flug) <> reki_passT.Text Then
                        If Len(reki_passT.Text) > 4 And Len(reki_passT.Text) < 16 Then
                            If MsgBox("記録者パスワードを変更しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                IniB.Sreki_entry_p(Ipass_flug) = reki_passT.Text
                            End If
                            Call RekiButtonEnabled(1)
                            CType(Me.entryPA.Controls.Item("entryRB" & (Ipass_flug + 1).ToString), System.Windows.Forms.RadioButton).Checked = False
                        Else
                            MsgBox("記録者パスワードは、5桁以上、15桁以下の半角英数字にしてください。")
                        End If
                    End If
                    reki_passT.Text = ""
                End If
            End If
        End If

    End Sub

    Private Sub reki_access_passCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reki_access_passCB.Click

        ' Click fires after Checked has toggled, so the new state is what gets stored.
        IniB.Breki_access = reki_access_passCB.Checked

    End Sub

    Private Sub reki_access_passCB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles reki_access_passCB.Leave

        ' Once focus leaves, the box is disabled, so the option can be changed only until focus
        ' moves away, unless other code enables it again.
        reki_access_passCB.Enabled = False

    End Sub

    Private Sub reki_electronCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reki_electronCB.Click

        IniB.Breki_electron = reki_electronCB.Checked

    End Sub

    Private Sub mirrorT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mirrorT.DoubleClick

        ' The field is cleared first, so cancelling the dialog leaves it empty rather than
        ' restoring the previous path.
        mirrorT.Text = ""
        vd_iniFBD.ShowNewFolderButton = True
        vd_iniFBD.Description = "医薬品写真フォルダの選択"
        If vd_iniFBD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mirrorT.Text = vd_iniFBD.SelectedPath
        End If

    End Sub

    Private Sub reki_syohouCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reki_syohouCB.Click

        IniB.Breki_syohou = reki_syohouCB.Checked

    End Sub

End Class
