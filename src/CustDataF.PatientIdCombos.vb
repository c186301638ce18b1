' Six combo boxes, INdata4CO through INdata9CO, form a chain of entry fields. The key handler
' swallows Enter, and on Tab it moves focus to the next enabled box in the chain. The selection
' handler passes the chosen item's text to InsuB.ConvCustDataInsu with a field number for that
' box, stores the result back in Sin_data, and then moves focus the same way. After the last box,
' focus goes to cust_nameCO0, or to cust_telT if the name box is disabled.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

#Region "患者IＤComboBox制御"
    Private Sub INdata4CO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles INdata4CO.KeyPress, INdata5CO.KeyPress, INdata6CO.KeyPress, INdata7CO.KeyPress, INdata8CO.KeyPress, INdata9CO.KeyPress
        ' Asc gives the character code, so 13 is Enter and 9 is Tab; other keys pass through
        ' unchanged.
        Dim keyC As Integer = Asc(e.KeyChar)
        Dim cm As ComboBox = CType(sender, ComboBox)
        ' Enter is turned into 0 so that the check below marks it handled and the combo box never
        ' receives it.
        If keyC = 13 Then
            keyC = 0
        ElseIf keyC = 9 Then
            If cm.Name = "INdata4CO" Then
                If INdata5CO.Enabled = True Then
                    INdata5CO.Focus()
                End If
            ElseIf cm.Name = "INdata5CO" Then
                If INdata6CO.Enabled = True Then
                    INdata6CO.Focus()
                End If
            ElseIf cm.Name = "INdata6CO" Then
                If INdata7CO.Enabled = True Then
                    INdata7CO.Focus()
                End If
            ElseIf cm.Name = "INdata7CO" Then
                If INdata8CO.Enabled = True Then
                    INdata8CO.Focus()
                End If
            ElseIf cm.Name = "INdata8CO" Then
                If INdata9CO.Enabled = True Then
                    INdata9CO.Focus()
                End If
            ElseIf cm.Name = "INdata9CO" Then
                If cust_nameCO0.Enabled = True Then
                    cust_nameCO0.Focus()
                ElseIf cust_telT.Enabled = True Then
                    cust_telT.Focus()
                End If
            End If
        End If
        ' This writes the key back, which changes only Enter.
        e.KeyChar = Chr(keyC)
        If keyC = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub INdata4CO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles INdata4CO.SelectionChangeCommitted, INdata5CO.SelectionChangeCommitted, _
    INdata6CO.SelectionChangeCommitted, INdata7CO.SelectionChangeCommitted, _
    INdata8CO.SelectionChangeCommitted, INdata9CO.SelectionChangeCommitted
        '８＝枝番・患者氏名１２桁、９＝特記事項、１０＝公費負担者番号、１１＝公費負担医療の受給者番号
        '１６＝併用禁忌薬効分類
        Dim cm As ComboBox = CType(sender, ComboBox)
        ' When nothing is selected, SelectedIndex is -1, and reading Items(-1) would throw, so the
        ' handler stops.
        If cm.SelectedIndex < 0 Then
            Exit Sub
        End If
        If cm.Name = "INdata4CO" Then
            ' The returned value replaces Sin_data, so each committed selection builds on the data
            ' left by earlier calls.
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 10, 1, 0, Sin_data)
            If INdata5CO.Enabled = True Then
                INdata5CO.Focus()
            End If
        ElseIf cm.Name = "INdata5CO" Then
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 11, 1, 0, Sin_data)
            If INdata6CO.Enabled = True Then
                INdata6CO.Focus()
            End If
        ElseIf cm.Name = "INdata6CO" Then
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 12, 1, 0, Sin_data)
            If INdata7CO.Enabled = True Then
                INdata7CO.Focus()
            End If
        ElseIf cm.Name = "INdata7CO" Then
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 13, 1, 0, Sin_data)
            If INdata8CO.Enabled = True Then
                INdata8CO.Focus()
            End If
        ElseIf cm.Name = "INdata8CO" Then
            ' This box alone passes 2 as the third argument; the other boxes pass 1.
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 14, 2, 0, Sin_data)
            If INdata9CO.Enabled = True Then
                INdata9CO.Focus()
            End If
        ElseIf cm.Name = "INdata9CO" Then
            Sin_data = InsuB.ConvCustDataInsu(CStr(cm.Items(cm.SelectedIndex)), 16, 1, 0, Sin_data)
            ' If neither cust_nameCO0 nor cust_telT is enabled, focus stays on INdata9CO.
            If cust_nameCO0.Enabled = True Then
                cust_nameCO0.Focus()
            ElseIf cust_telT.Enabled = True Then
                cust_telT.Focus()
            End If
        End If
    End Sub
#End Region
End Class
