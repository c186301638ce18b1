' Shows a preview page that can be dragged with the left mouse button and closed with the end
' button or Escape. Mouse down stores the grab point inside paperP0. Each later move shifts
' paperP0 by the pointer's offset from that point.
Option Strict Off
Option Explicit On
Friend Class previewF
	Inherits System.Windows.Forms.Form
	
    
    Private Sub endC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles endC.Click
        If Me Is Nothing Then
            Return
        End If
        Me.Close()
	End Sub
	Private Sub previewF_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		If KeyCode = System.Windows.Forms.Keys.Escape Then
			' Escape closes the form only when the end button is enabled.
			If endC.Enabled = True Then
                endC_Click(endC, New System.EventArgs())
			End If
		End If
	End Sub
	
	
	Private Sub previewF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The form gets key presses before its child controls, so Escape works whatever control
		' has focus.
		Me.KeyPreview = True
	End Sub
	
	Private Sub paperP_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles paperP0.MouseDown
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		Ldown_x = CInt(X) 
		Ldown_y = CInt(Y) 
		
	End Sub
	
    Private Ldown_x As Integer
	Private Ldown_y As Integer
	Private L_move_x As Integer
	Private L_move_y As Integer
    Private Sub paperP0_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles paperP0.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		' Left alone gives &H100000 \ &H100000 = 1, so a left drag with the right button also held
		' (3) moves nothing.
		If Button = 1 Then
			' Grabbed at (10,10), pointer at (15,12): the panel moves 5 right and 2 down, which
			' puts the grab point back under the pointer.
			L_move_x = CInt(L_move_x + (X - Ldown_x))
			L_move_y = CInt(L_move_y + (Y - Ldown_y))
            paperP0.Left = L_move_x
            paperP0.Top = L_move_y
		End If
	End Sub
	
End Class
