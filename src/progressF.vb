Option Strict Off
Option Explicit On
''' <summary>
''' A small form that centres itself horizontally on the primary screen and stays above other
''' windows.
''' </summary>
Friend Class progressF
	Inherits System.Windows.Forms.Form
	
	Private Sub progressF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		With Me
			If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width < .Width Then
				.Left = 0
			Else
				.Left = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - .Width) / 2)
			End If
			If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < .Height Then
				.Top = 0
			Else
				' It divides by 5 instead of 2, so the form sits in the upper part of the screen.
				' If the form is larger than the screen in a direction, it is pinned to 0 instead.
				.Top = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - .Height) / 5)
			End If
		End With
		
		' HWND_TOPMOST keeps the form above non-topmost windows. Flags of 0 mean the position and
		' size just computed are applied as well.
		Call SetWindowPos(Handle.ToInt32, HWND_TOPMOST, Left, Top, Width, Height, 0)
	End Sub
End Class
