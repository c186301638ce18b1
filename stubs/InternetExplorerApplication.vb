' Stand-in for Internet Explorer's automation object (ProgId "InternetExplorer.Application"). A
' browser is a host program and has no COM server here, so this plain class only keeps what
' Drug_DataF's ieB (the PMDA button) sets and reads, and shows no page.
Imports System.Runtime.InteropServices

<ProgId("InternetExplorer.Application")>
Public Class InternetExplorerApplication
    Public Property Visible As Boolean
    Public Property FullScreen As Boolean
    Public Property Toolbar As Boolean
    Public Property MenuBar As Boolean
    Public Property StatusBar As Boolean
    Public Property StatusText As String = ""

    Public ReadOnly Property Busy As Boolean
        Get
            Return False
        End Get
    End Property

    Public Sub Navigate(ByVal Surl As String)
    End Sub
End Class
