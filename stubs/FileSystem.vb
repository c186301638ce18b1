' Stand-in for one member of Visual Basic's run-time library: My.Computer.FileSystem.CopyFile with
' a UIOption, which the backup and its restore (mainF.DataAndMaintenanceMenus,
' mainF.RestoreMenuLoadAndKeys), the mirror copies (VDiniF, mainF.DrugCopyClosingAndResize) and
' the drug photo copy (DBin_outB.DrugSyncHospitalEdits) call. Under Mono that overload goes to
' CopyDirectory and throws DirectoryNotFoundException, so the file is copied by the run-time's
' own FileIO.FileSystem.CopyFile, replacing the old copy as the Windows shell does once asked.
' Every other member is the run-time's.
Namespace My
    Partial Friend Class MyComputer
        Private ReadOnly files As New FileSystemProxy()

        Public Shadows ReadOnly Property FileSystem As FileSystemProxy
            Get
                Return files
            End Get
        End Property
    End Class

    Friend Class FileSystemProxy
        Inherits Global.Microsoft.VisualBasic.FileIO.FileSystem

        Public Overloads Shared Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal showUI As Global.Microsoft.VisualBasic.FileIO.UIOption, ByVal onUserCancel As Global.Microsoft.VisualBasic.FileIO.UICancelOption)
            Global.Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, True)
        End Sub
    End Class
End Namespace
