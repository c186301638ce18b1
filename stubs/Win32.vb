' Stand-in for the Windows DLL calls (user32, imm32, imagehlp) that Usefle.Win32StringHelpers.vb
' declared and that the jobs reach. Under Mono there is no such DLL, so each is a managed member of
' the same name doing the same work through Windows Forms.
Partial Module Usefle

    ' user32 SetWindowPos: only the z-order part is used (-1 topmost, -2 not topmost).
    Public Function SetWindowPos(ByVal hWnd As Long, ByVal hWndInsertAfter As Long, ByVal X As Long, ByVal Y As Long, ByVal cx As Long, ByVal cy As Long, ByVal wFlags As Long) As Long
        Dim frm As Form = TryCast(Control.FromHandle(New IntPtr(hWnd)), Form)
        If frm Is Nothing Then Return 0
        If hWndInsertAfter = -1 Then frm.TopMost = True
        If hWndInsertAfter = -2 Then frm.TopMost = False
        Return 1
    End Function

    ' user32 SendMessage: the program sends only CB_SHOWDROPDOWN to its combo boxes.
    Public Function SendMessage(ByVal hWnd As Integer, ByVal MSG As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim combo As ComboBox = TryCast(Control.FromHandle(New IntPtr(hWnd)), ComboBox)
        If MSG = CB_SHOWDROPDOWN AndAlso combo IsNot Nothing Then combo.DroppedDown = (wParam <> 0)
        Return 0
    End Function

    ' user32 GetSystemMetrics, for the metrics the program reads.
    Public Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        Select Case nIndex
            Case SM_CYCAPTION : Return SystemInformation.CaptionHeight
            Case SM_CYMENU : Return SystemInformation.MenuHeight
            Case SM_CXHSCROLL : Return SystemInformation.HorizontalScrollBarArrowWidth
            Case SM_CXFRAME : Return SystemInformation.FrameBorderSize.Width
            Case SM_CYFRAME : Return SystemInformation.FrameBorderSize.Height
            Case SM_CXEDGE : Return SystemInformation.Border3DSize.Width
            Case SM_CYEDGE : Return SystemInformation.Border3DSize.Height
            Case SM_CXSCREEN : Return Screen.PrimaryScreen.Bounds.Width
            Case SM_CYSCREEN : Return Screen.PrimaryScreen.Bounds.Height
        End Select
        Return 0
    End Function

    ' imm32 ImmGetContext: there is no input method context here, so the IME reading is not had.
    Public Function ImmGetContext(ByVal hWnd As Integer) As Integer
        Return 0
    End Function

    ' imagehlp SearchTreeForFile: finds the file below the root folder.
    Public Function SearchTreeForFile(ByVal RootPath As String, ByVal InputPathName As String, ByRef OutputPathBuffer As String) As Integer
        Try
            For Each Sfound As String In System.IO.Directory.EnumerateFiles(RootPath, InputPathName, System.IO.SearchOption.AllDirectories)
                OutputPathBuffer = Sfound & ControlChars.NullChar
                Return 1
            Next
        Catch ex As Exception
        End Try
        Return 0
    End Function
End Module
