' Handles the usage-text field, the form-type and dose radio buttons, and the finish button of the
' prescription entry form. Entering and leaving the usage field swaps its highlight colour, and
' leaving it saves the caret position in ItextPrStart and ItextPrSel. Choosing a form type sets
' Ico_zaigata, which later blocks the usage-text parsing for types 3, 4, 5 and 9. The finish
' button checks the required fields, then runs the customer, doctor/hospital and drug steps on
' fresh database connections under the dummy prescription number. On success it closes the form
' and hands control back to mainF.
Partial Class PrescriptionF
    Inherits System.Windows.Forms.Form

    Private Sub drYouhouT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drYouhouT.Enter
        ' Bcons_drT_Sel suppresses the selection call for a single entry only. It is cleared
        ' straight after, so the next entry selects the text again.
        If Bcons_drT_Sel = False Then
            SelCtlTe(drYouhouT)
        End If
        Bcons_drT_Sel = False

        drYouhouT.BackColor = Cbg_color(2 + 1)
        GuideIndicateGu("PrInPrDr3", 1)

    End Sub
    ''' <summary>
    ''' Enter and Tab move focus forward, and both keys are swallowed. Enter is swallowed even when
    ''' drRyouT is disabled, so focus stays here; Tab falls back to drugCO.
    ''' </summary>
    Private Sub drYouhouT_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles drYouhouT.KeyPress
        Dim sp As String = e.KeyChar
        Select Case sp
            Case Chr(Keys.Enter)
                sp = Chr(0)
                If drRyouT.Enabled = True Then
                    drRyouT.Focus()
                End If
            Case Chr(Keys.Tab)
                sp = Chr(0)
                If drRyouT.Enabled = True Then
                    drRyouT.Focus()
                ElseIf drugCO.Enabled = True Then
                    drugCO.Focus()

                End If

        End Select
        e.KeyChar = sp
        If sp = Chr(0) Then e.Handled = True
    End Sub
    Private Sub drYouhouT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drYouhouT.Leave
        ' The caret position and selection are kept when focus leaves, so other code can insert
        ' text where the user left off.
        ItextPrStart = drYouhouT.SelectionStart
        ItextPrSel = drYouhouT.SelectionLength

        drYouhouT.BackColor = Cbg_color(0)

    End Sub
    Private Sub drYouhouT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drYouhouT.TextChanged
        ' Edits are ignored while Icontinue is below 1. The listed form types also skip parsing,
        ' which matches types 3, 4, 5 and 9 disabling youhouRB0.
        If Icontinue < 1 Then Exit Sub

        If Ico_zaigata = 3 Or Ico_zaigata = 4 Or Ico_zaigata = 5 Or Ico_zaigata = 9 Then Exit Sub

        ' drBunT is only overwritten when the parsed value is positive, so text that yields 0
        ' leaves the previous value in place.
        If ReadBun(drYouhouT.Text) > 0 Then
            drBunT.Text = CStr(ReadBun(drYouhouT.Text))
            Dim Idai As Integer = ReadZi(drYouhouT.Text)

        End If


    End Sub
    ''' <summary>
    ''' Ten buttons share this handler. The one being unchecked also raises the event, hence the
    ''' early exit.
    ''' </summary>
    Private Sub drZaiRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drZaiRB9.CheckedChanged, drZaiRB8.CheckedChanged, drZaiRB7.CheckedChanged, drZaiRB6.CheckedChanged, drZaiRB5.CheckedChanged, drZaiRB4.CheckedChanged, drZaiRB3.CheckedChanged, drZaiRB2.CheckedChanged, drZaiRB1.CheckedChanged, drZaiRB0.CheckedChanged
        If CType(sender, RadioButton).Checked = False Then Exit Sub
        ' The digit after the 7-character prefix "drZaiRB" is the type code; for example drZaiRB4
        ' gives Mid(name, 8) = "4", which becomes 4.
        Dim Ida_syu As Integer = CShort(Mid(CType(sender, RadioButton).Name, 8))

        Ico_zaigata = Ida_syu
        ZaikeiChangeCode(Ida_syu)

        Select Case Ico_zaigata
            Case 0, 3, 4, 5, 9
                youhouRB0.Enabled = False

            Case Else
                youhouRB0.Enabled = True

        End Select


    End Sub
    ''' <summary>
    ''' No work is done while Bqr_code is set, so changes made while it is set do not rebuild the
    ''' usage list.
    ''' </summary>
    Private Sub drZiRB0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drZiRB2.CheckedChanged, drZiRB1.CheckedChanged, drZiRB0.CheckedChanged
        If Bqr_code = True Then Exit Sub
        If CType(sender, RadioButton).Checked = False Then Exit Sub

        ' The prefix "drZiRB" is 6 characters, so drZiRB2 gives Mid(name, 7) = "2".
        Dim Idy As Integer = CShort(Mid(CType(sender, RadioButton).Name, 7))

        SetYouhouNaifukuListDaHy(drYouhouLI, 2, ReadBun(""), ReadZi(""), True)


    End Sub
    Private Sub inputSyuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inputSyuB.Click
        ControlEnable(1, False)
        Cursor.Current = Cursors.WaitCursor

        ' Input counts as complete only when the first drug slot of the current prescription, the
        ' customer, the doctor and the hospital are all non-empty.
        If Len(Spres_drug(IpresNo, 1, 0)) > 0 And _
            Len(custNameCO.Text) > 0 And _
                Len(doctNameCO.Text) > 0 And _
                    Len(hospNameCO.Text) > 0 Then

            Dim Ipres_no_bak As Integer = IpresNo
            Dim ConT As OleDb.OleDbConnection
            Dim ConD As OleDb.OleDbConnection
            Dim ConS As OleDb.OleDbConnection

            ' Work is done under IpresDummyNo. Every failure path restores the caller's number from
            ' Ipres_no_bak.
            IpresNo = IpresDummyNo

            ConT = OpenNewTyouzaiCON()
            ConD = OpenNewDrugCON()

            ' mainF's intake button runs once per prescription slot, with Bprescription true
            ' during the call; Bprescrip_conti then records that it has run.
            If Bprescrip_conti(IpresNo) = False Then
                Bprescription = True
                mainF.cons_nyuB_Click(Nothing, New System.EventArgs())
                Bprescription = False
                Bprescrip_conti(IpresNo) = True
            End If

            ' The stock connection is not open yet, so this exit and the exits up to DrugSyori
            ' close only the two connections.
            If IsDate(datePresT.Text) = False Or IsDate(dateConsT.Text) = False Then
                MsgBox("日付が認識できません。")
                ControlEnable(1, True)
                Cursor.Current = Cursors.Default
                IpresNo = Ipres_no_bak
                CloseNewTyouzaiCON(ConT)
                CloseNewDrugCON(ConD)
                Exit Sub
            End If
            mainF.cons_pr_dateT.Text = Format(CDate(datePresT.Text), "yyyy/MM/dd")

            mainF.cons_co_dateT.Text = Format(CDate(dateConsT.Text), "yyyy/MM/dd")

            If CustSyori(ConT, ConD) = False Then
                ControlEnable(1, True)
                Cursor.Current = Cursors.Default
                IpresNo = Ipres_no_bak
                CloseNewTyouzaiCON(ConT)
                CloseNewDrugCON(ConD)
                Exit Sub
            End If

            ' The mirror database gets the same customer processing. Only Prepare12.mdb is checked
            ' for existence before both mirror files are opened.
            If Bmirror = True Then
                If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then
                    Dim Tcon As New OleDb.OleDbConnection
                    Tcon.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                    Tcon.Open()

                    Dim Dcon As New OleDb.OleDbConnection
                    Dcon.ConnectionString = ReadConnectDbMain(Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    Dcon.Open()

                    If CustSyori(Tcon, Dcon) = False Then

                        ControlEnable(1, True)
                        Cursor.Current = Cursors.Default
                        IpresNo = Ipres_no_bak
                        Tcon.Close()
                        Dcon.Close()
                        CloseNewTyouzaiCON(ConT)
                        CloseNewDrugCON(ConD)
                        Exit Sub

                    End If

                    If Not Tcon Is Nothing Then
                        Tcon.Close()
                    End If

                    If Not Dcon Is Nothing Then
                        Dcon.Close()
                    End If

                Else
                    ' A missing mirror file does not stop the save. The warning appears until the
                    ' user chooses Yes, which sets Bmirror_msg.
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbNewLine & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If

            ' IpresNo still holds the dummy number here, so the label named after it is the one
            ' updated.
            CType(mainF.Controls("cust_selectL" & IpresNo.ToString), Label).Text = Scust_pres_name(IpresNo)

            If DoctHospSyori(ConT) = False Then
                ControlEnable(1, True)
                Cursor.Current = Cursors.Default
                IpresNo = Ipres_no_bak
                CloseNewTyouzaiCON(ConT)
                CloseNewDrugCON(ConD)
                Exit Sub
            End If
            ' A simulated Enter on mainF's prescription date field is sent; the flag read next
            ' decides whether processing goes on.
            mainF.cons_pr_dateT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))

            If Bprescrip_cons_pr_dateT = False Then
                ControlEnable(1, True)
                Bprescrip_cons_pr_dateT = False
                Cursor.Current = Cursors.Default
                IpresNo = Ipres_no_bak
                CloseNewTyouzaiCON(ConT)
                CloseNewDrugCON(ConD)
                Exit Sub
            End If

            ' The stock connection is opened only for DrugSyori, and it is the first one closed on
            ' both success and failure.
            ConS = OpenNewStockCON()

            If DrugSyori(ConT, ConD, ConS) = False Then
                ControlEnable(1, True)
                Cursor.Current = Cursors.Default
                IpresNo = Ipres_no_bak
                CloseNewTyouzaiCON(ConT)
                CloseNewDrugCON(ConD)
                CloseNewStockCON(ConS)
                Exit Sub
            End If

            CloseNewStockCON(ConS)
            CloseNewDrugCON(ConD)
            CloseNewTyouzaiCON(ConT)

        Else
            ' Choosing No still falls through to close the form and open the drug screen without
            ' saving. On the success path IpresNo is left at the dummy number.
            If MsgBox("入力不足箇所があります。再入力しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ControlEnable(1, True)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        If Not Me Is Nothing Then
            Me.Close()
        End If

        mainF.pre_drugB_Click(Nothing, New EventArgs)

        GuideIndicateGu("PrInPrOt4", 1)
        FormEnabledGuide("", True)
        Cursor.Current = Cursors.Default

    End Sub

End Class
