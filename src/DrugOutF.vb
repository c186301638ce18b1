' Lets the user pick a drug from two overlapping combo boxes and passes the choice on according to
' mainB.Idrug_form. In modes 1 and 2 each pick is appended as a new line to a CustDataF text box
' and the form stays open; in mode 3 the pick is stored in mainB.Sdrug_form and the form closes.
' drug_outCO0 holds the full list and shows the current text. drug_outCO1 holds search results and
' is brought to the front when a search has more than one match.
Option Strict Off
Option Explicit On
Friend Class DrugOutF
    Inherits System.Windows.Forms.Form

    Private Sub drug_outCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles drug_outCO0.SelectionChangeCommitted, drug_outCO1.SelectionChangeCommitted
        Dim drug_outCO As System.Windows.Forms.ComboBox

        drug_outCO = CType(sender, System.Windows.Forms.ComboBox)

        drug_outCO0.BringToFront()
        ' Copying the pick into drug_outCO0 keeps it visible after drug_outCO1 is cleared and sent
        ' behind.
        drug_outCO0.Text = drug_outCO.Items.Item(drug_outCO.SelectedIndex)

        Select Case mainB.Idrug_form
            Case 1
                CustDataF.data_custT3.Text = CustDataF.data_custT3.Text & drug_outCO.Items.Item(drug_outCO.SelectedIndex) & vbCrLf
                drug_outCO0.Focus()
            Case 2
                CustDataF.data_custT4.Text = CustDataF.data_custT4.Text & drug_outCO.Items.Item(drug_outCO.SelectedIndex) & vbCrLf
                drug_outCO0.Focus()
            Case 3
                mainB.Sdrug_form = drug_outCO.Items.Item(drug_outCO.SelectedIndex)
                drug_outCO0.BringToFront()
                Me.Close()
        End Select

        ' This runs whichever box raised the event, so the search results are always emptied after
        ' a pick.
        If drug_outCO1.Items.Count > 0 Then
            drug_outCO1.Items.Clear()
        End If
    End Sub
    Private Sub drug_outCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles drug_outCO0.Enter, drug_outCO1.Enter
        Dim drug_outCO As System.Windows.Forms.ComboBox
        drug_outCO = CType(sender, System.Windows.Forms.ComboBox)

        Usefle.SelCtlCo(drug_outCO)
    End Sub
    Private Sub drug_outCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles drug_outCO0.KeyPress, drug_outCO1.KeyPress
        Dim drugTmp2S As String
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim drug_outCO As System.Windows.Forms.ComboBox
        drug_outCO = CType(sender, System.Windows.Forms.ComboBox)

        ' Enter starts a search. The text is cleaned by ChrCndA, and the form of the result picks
        ' the mode argument: 2 for numeric text, 4 for text that KanaChoice keeps whole (converted
        ' by ChrCndK first), otherwise 5.
        If KeyAscii = 13 Then
            KeyAscii = 0
            drugTmp2S = Usefle.ChrCndA(Trim(drug_outCO.Text))
            If IsNumeric((drugTmp2S)) Then
                DataHyouziB.SetDrugComboDaHy(drug_outCO1, False, True, True, InsuB.Bitti_combo, 2, False, False, False, drugTmp2S)
            ElseIf Len(Usefle.KanaChoice(drugTmp2S)) = Len(drugTmp2S) Then
                drugTmp2S = Usefle.ChrCndK(drugTmp2S)
                DataHyouziB.SetDrugComboDaHy(drug_outCO1, False, True, True, InsuB.Bitti_combo, 4, False, False, False, drugTmp2S)
            Else
                DataHyouziB.SetDrugComboDaHy(drug_outCO1, False, True, True, InsuB.Bitti_combo, 5, False, False, False, drugTmp2S)
            End If
            If drug_outCO1.Items.Count = 0 Then
                drug_outCO0.Text = "該当医薬品なし"
                drug_outCO0.Focus()
            ElseIf drug_outCO1.Items.Count = 1 Then
                drug_outCO1.SelectedIndex = 0
                drug_outCO_SelectionChangeCommitted(drug_outCO1, New System.EventArgs())
            ElseIf drug_outCO1.Items.Count > 1 Then
                drug_outCO0.Text = ""
                drug_outCO1.BringToFront()
                drug_outCO1.Focus()
            End If
        End If
        ' KeyAscii is 0 only after Enter, so only Enter is marked handled and kept from the combo
        ' box.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub drug_outCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drug_outCO0.Leave, drug_outCO1.Leave
        Dim drug_outCO As System.Windows.Forms.ComboBox
        drug_outCO = CType(sender, System.Windows.Forms.ComboBox)

        ' When the result list loses focus, the full list returns to the top.
        If drug_outCO.Name = "drug_outCO1" Then
            drug_outCO0.BringToFront()
        End If
    End Sub
    Private Sub DrugOutF_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The full list is filled here only when it is empty, so it is reused on later
        ' activations. Mode 3 is not filled here.
        If mainB.Idrug_form < 3 Then
            If drug_outCO0.Items.Count < 1 Then
                DataHyouziB.SetDrugComboDaHy(drug_outCO0, False, True, True, InsuB.Bitti_combo, 1, False, False, False, "")
                drug_outCO0.BringToFront()
                explanationL.Text = "医薬品を選択してください。"
            End If
        End If
    End Sub

    Private Sub DrugOutF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim cn As Global.System.Data.OleDb.OleDbConnection
        ' The mutex is named after Application.ProductName. If WaitOne(0) cannot take it at once,
        ' a message is shown, GuideB7.FormZolder runs and the application exits.
        Dim appMutex As New System.Threading.Mutex(False, Application.ProductName)
        If Not appMutex.WaitOne(0, False) Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Application.[Exit]()
        End If
        appMutex.Close()

        With Me
            .Left = 0
            .Top = 0
        End With

        'フォームを常に最前面に表示する
        Usefle.SetWindowPos(Me.Handle.ToInt32(), HWND_TOPMOST, _
        Me.Left, Me.Top, Me.Width, Me.Height, 0)

        ' The connection is used only by ConvGeneralInsu in mode 3 and is closed before Load ends.
        cn = mainB.OpenNewDrugCON
        If mainB.Idrug_form < 3 Then
            DataHyouziB.SetDrugComboDaHy(drug_outCO0, False, True, True, InsuB.Bitti_combo, 1, False, False, False, "")
            drug_outCO0.BringToFront()
            explanationL.Text = "医薬品を選択してください。"
        ElseIf mainB.Idrug_form = 3 Then
            ' Mode 3 fills drug_outCO1 from the value already in Sdrug_form, using mode argument
            ' 8. The label text is built from ConvGeneralInsu's result for that same value.
            DataHyouziB.SetDrugComboDaHy(drug_outCO1, False, False, True, InsuB.Bitti_combo, 8, True, False, False, mainB.Sdrug_form)
            drug_outCO1.BringToFront()
            explanationL.Text = InsuB.ConvGeneralInsu(cn, mainB.Sdrug_form, 2, False) & "　に関わる医薬品を選択してください。"
        End If
        mainB.CloseNewDrugCON(cn)
    End Sub
    Private Sub unloadC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles unloadC.Click
        Select Case mainB.Idrug_form
            Case 1
                ' Modes 1 and 2 send focus back to data_custT5 on CustDataF, but only when that
                ' box is enabled.
                If CustDataF.data_custT5.Enabled Then CustDataF.data_custT5.Focus()
            Case 2
                If CustDataF.data_custT5.Enabled Then CustDataF.data_custT5.Focus()
        End Select
        ' The form is hidden instead of closed, so its filled list is still there for the next
        ' Activated.
        Me.Visible = False
    End Sub

End Class
