' On load, the form moves to the screen's top-left corner and asks to stay above other windows.
Option Strict Off
Option Explicit On

Friend Class Indicate7
	Inherits System.Windows.Forms.Form
	
	Private Sub Indicate7_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Me.Left = 0
		Me.Top = 0
		
		' Passes the bounds just set, so only the window's stacking order changes.
		Call Usefle.SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
		
	End Sub
End Class
