' Handles the Cancel button on the insurance form, which asks for confirmation when Ihen_flug is
' 2, resets control state, restores background colours for kind 3, reloads data for the chosen
' year and month, and clears the radio buttons for some kinds.
Imports System.Data.OleDb

Partial Class InsuranceF
    Inherits System.Windows.Forms.Form

    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        '----返戻ファイルの同時処理
        With Me
            ' Answering No exits before any control state is changed.
            If Ihen_flug = 2 Then
                If MsgBox("返戻ファイルに関する処理を終了しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ENABLED_Control_I(0)

            ' Only kind 3 gets its default background colours restored.
            If Ihen_kind = 3 Then
                detailsT6.BackColor = Color.FromArgb(255, 224, 255, 255)

                insuranceT2.BackColor = Color.FromArgb(255, 255, 255, 224)
                ihoT2.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhiT2.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhi2T2.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhi3T2.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhi4T2.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhiT6.BackColor = Color.FromArgb(255, 255, 255, 224)
                kouhi2T6.BackColor = Color.FromArgb(255, 255, 255, 224)
            End If

            wariL.Text = "負担割合"

            controlPA.BringToFront()

            ReseB.Schoice_month = yearCO.Text + "/" + monthCO.Text

            ' If both combos are empty the string is just "/", whose length is 1, so the reload is
            ' skipped.
            If Len(ReseB.Schoice_month) > Len("/") Then
                '---年月が選択されていた場合
                Dim myTyouzaiCon As OleDbConnection = mainB.OpenNewTyouzaiCON()

                ' The connection is opened just for this call and closed right after it.
                Call Date_Change(myTyouzaiCon)

                mainB.CloseNewTyouzaiCON(myTyouzaiCon)

            End If

            ' For kinds 1 and 2 the radio buttons and Ihen_kind are left unchanged.
            If Ihen_kind = 0 Or Ihen_kind > 2 Then
                '   健康保険組合、国保連 の場合は この分岐にくる

                henRB0.Enabled = True : henRB1.Enabled = True : henRB2.Enabled = True
                henRB0.Checked = False : henRB1.Checked = False : henRB2.Checked = False
                Ihen_kind = 0
                henFileImportB.Text = "ファイルの読み込み"
            End If


        End With
    End Sub


End Class
