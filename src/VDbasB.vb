''' <summary>
''' Writes and reads a yearly CSV action log: RekiLogFilename makes sure the Log folder exists and
''' names the file, and RekiAccessLog appends one line to it or returns its whole text.
''' </summary>
Module VDbasB
    Public Ireki_entry_No As Integer = 0
    '行為履歴記録を行うかのフラグ
    Public Breki_open As Boolean = False
    ' 行為履歴記録用文字列
    Public Sreki_entry_log As String = ""
    Public Function RekiAccessLog(ByVal Sfile_name As String, _
                               ByVal Stitle As String, _
                               ByVal Iflug As Integer) As String
        Dim Stekey As String = ""
        On Error GoTo ErrorHandler
        RekiAccessLog = ""
        ' Mode 1 appends time, title, Sreki_entry_log and host name as one Shift_JIS line and
        ' returns ""; mode 2 returns the file's text; other modes return "".
        If Iflug = 1 Then
            Stekey = Format(Now, "G") & "," & Stitle & "," & Sreki_entry_log & _
                                 "," & System.Net.Dns.GetHostName() & Chr(13) & Chr(10)
            'ファイル書き込み
            If My.Computer.FileSystem.FileExists(Sfile_name) = True Then
                My.Computer.FileSystem.WriteAllText(Sfile_name, Stekey, True, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Else
                My.Computer.FileSystem.WriteAllText(Sfile_name, Stekey, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            End If


        ElseIf Iflug = 2 Then
            Return My.Computer.FileSystem.ReadAllText(Sfile_name, System.Text.Encoding.GetEncoding("Shift_JIS"))
        End If
        Exit Function

' Errors show a message and return "".
ErrorHandler:
        MsgBox(ErrorToString(Err.Number))
        Exit Function
    End Function
    Public Function RekiLogFilename() As String
        Dim Sreki_dir As String = LeftRight(IniB.SrekiDB_Sien, "\") & "\Log"
        RekiLogFilename = ""
        If My.Computer.FileSystem.DirectoryExists(Sreki_dir) = False Then
            My.Computer.FileSystem.CreateDirectory(Sreki_dir)
        End If
        ' The year in the name starts a new file each calendar year.
        RekiLogFilename = Sreki_dir & "\RekiLog" & Format(Now, "yyyy") & ".csv"
    End Function
End Module
