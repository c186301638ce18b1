' Stand-in for one member of Visual Basic's run-time library: My.Computer.Network.DownloadFile
' with showUI True, which the drug update (DrugUpdateF) calls. Under Mono that overload throws a
' NullReferenceException from its progress dialog before it downloads anything, so the download
' is made by the run-time's own DownloadFile without the dialog.
Namespace My
    Partial Friend Class MyComputer
        Private ReadOnly downloader As New Network()

        Public Shadows ReadOnly Property Network As Network
            Get
                Return downloader
            End Get
        End Property
    End Class

    Friend Class Network
        Inherits Global.Microsoft.VisualBasic.Devices.Network

        Public Shadows Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String, ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean, ByVal onUserCancel As Global.Microsoft.VisualBasic.FileIO.UICancelOption)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite, onUserCancel)
        End Sub
    End Class
End Namespace
