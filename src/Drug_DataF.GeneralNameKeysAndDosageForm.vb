' Handles keyboard movement through the general-name boxes generalT0 to generalT7, and fills
' drugT4 with a fixed code when a dosage form is chosen. Both handlers depend on the form's shared
' flags I_dd_continue and Idisposal.
Imports System.Data.OleDb

Partial Public Class Drug_DataF
    Inherits System.Windows.Forms.Form

    '一般用エンターキーを押した時の処理
    Private Sub generalT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles generalT0.KeyPress, generalT1.KeyPress, generalT2.KeyPress, generalT3.KeyPress, generalT4.KeyPress, generalT5.KeyPress, generalT6.KeyPress, generalT7.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Mid from position 9 takes what follows "generalT", so generalT3 gives 3; a name with no
        ' number there raises an error that goes to ErrorHandler.
        Dim num As Short = CShort(Mid(CType(sender, TextBox).Name, 9))
        On Error GoTo ErrorHandler

        'ENTERキー及びTABキーをキャンセル
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter is always swallowed, but focus only moves on while I_dd_continue is above
            ' zero.
            e.Handled = True
            If I_dd_continue > 0 Then
                Select Case num
                    ' Field 5 leads to the division selector instead of generalT6, and fields 6
                    ' and 7 keep focus.
                    Case 5
                        If geneDividCO.Enabled Then geneDividCO.Focus()
                    Case 6, 7
                        Exit Sub
                    Case Else
                        ' Fields 0 to 4 move to the next numbered box, such as 2 to generalT3, but
                        ' only if that box is enabled.
                        If CType(generalPA.Controls("generalT" & (num + 1).ToString), TextBox).Enabled Then CType(generalPA.Controls("generalT" & (num + 1).ToString), TextBox).Focus()
                End Select
                Exit Sub
            End If
        ElseIf KeyAscii = 9 Then
            ' Tab moves focus by the same rules as Enter, without the I_dd_continue check.
            Select Case num
                Case 5
                    If geneDividCO.Enabled Then geneDividCO.Focus()
                Case 6, 7
                    Exit Sub
                Case Else
                    If CType(generalPA.Controls("generalT" & (num + 1).ToString), TextBox).Enabled Then CType(generalPA.Controls("generalT" & (num + 1).ToString), TextBox).Focus()
            End Select
        End If

        Exit Sub

ErrorHandler:
        ' Any runtime error is shown to the user and the cursor is reset.
        MsgBox(ErrorToString())
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub zaigataCO_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles zaigataCO.SelectionChangeCommitted

        ' drugT4 is only overwritten when both flags equal 1.
        If I_dd_continue = 1 AndAlso Idisposal = 1 Then

            '数値符号コードをセット
            Dim zaigatatxt As String = CType(zaigataCO.Items(zaigataCO.SelectedIndex), String)
            ' Only the "特定器材" item gets the shorter code; every other item gets the longer one.
            If zaigataCO.Items(zaigataCO.SelectedIndex) = "特定器材" Then
                drugT4.Text = "310010000"
            Else
                drugT4.Text = "31000000001001"
            End If
        End If

    End Sub

End Class
