' Stand-in for one member of Visual Basic's run-time library: FileOpen, with which the program
' reads and writes most of its text files (LineInput, PrintLine, Write and Input on the file
' number). On .NET a file opened for Input, Output or Append is read and written in the default
' (ANSI) code page, Shift_JIS on the Japanese Windows the program was written for; Mono's run-time
' opens them in UTF-8 whatever the code page. So the run-time's own FileOpen opens the file, and
' its reader or writer is put on the default encoding (Shift_JIS under LANG=ja_JP.SJIS). Every
' other file member is the run-time's.
Friend Module VBFileOpen
    Public Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode, Optional ByVal Access As OpenAccess = OpenAccess.Default, Optional ByVal Share As OpenShare = OpenShare.Default, Optional ByVal RecordLength As Integer = -1)
        Microsoft.VisualBasic.FileSystem.FileOpen(FileNumber, FileName, Mode, Access, Share, RecordLength)
        If Mode <> OpenMode.Input And Mode <> OpenMode.Output And Mode <> OpenMode.Append Then Exit Sub
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim file As Object = GetType(Microsoft.VisualBasic.FileSystem).GetMethod("GetChannelObj", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {Reflection.Assembly.GetExecutingAssembly(), FileNumber})
        Dim vb6File As Type = file.GetType().BaseType
        Dim stream As IO.FileStream = vb6File.GetField("m_file", Flags).GetValue(file)
        vb6File.GetField("m_Encoding", Flags).SetValue(file, Text.Encoding.Default)
        If Mode = OpenMode.Input Then
            vb6File.GetField("m_sr", Flags).SetValue(file, New IO.StreamReader(stream, Text.Encoding.Default, False, 128))
        Else
            vb6File.GetField("m_sw", Flags).SetValue(file, New IO.StreamWriter(stream, Text.Encoding.Default) With {.AutoFlush = True, .NewLine = vbCrLf})
        End If
    End Sub
End Module
