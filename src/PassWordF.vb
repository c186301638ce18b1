Option Strict Off
Option Explicit On

''' <summary>
''' Pharmacist login of the electronic drug history. It checks the name and password against the
''' recorders kept by VDiniF (IniB.Sreki_entry_n / Sreki_entry_p) and leaves the result in VDbasB:
''' Breki_open, the 1-based Ireki_entry_No and Sreki_entry_log for the access log.
''' </summary>
Public Class PassWordF

    Private Sub PassWordF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VDbasB.Breki_open = False
        nameCO.Items.Clear()
        For Each Sname As String In IniB.Sreki_entry_n
            If Len(Sname) > 0 Then nameCO.Items.Add(Sname)
        Next
        passT.Text = ""
    End Sub

    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click
        Dim i As Integer
        For i = 0 To UBound(IniB.Sreki_entry_n)
            If Len(nameCO.Text) > 0 AndAlso IniB.Sreki_entry_n(i) = nameCO.Text AndAlso IniB.Sreki_entry_p(i) = passT.Text Then
                VDbasB.Breki_open = True
                VDbasB.Ireki_entry_No = i + 1
                VDbasB.Sreki_entry_log = IniB.Sreki_entry_n(i)
                Me.Close()
                Exit Sub
            End If
        Next i
        MsgBox("薬剤師名かパスワードが違います。")
        passT.Text = ""
        passT.Focus()
    End Sub

    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        VDbasB.Breki_open = False
        Me.Close()
    End Sub
End Class
