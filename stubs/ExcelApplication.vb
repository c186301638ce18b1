' Stand-in for Microsoft Excel's automation object (ProgId "Excel.Application"), which has no COM
' server here. CustImportF creates it with CreateObject and calls only GetPhonetic, for the
' reading (furigana) of names. The reading is made by Debian's kakasi (package kakasi), which
' turns kanji and hiragana into full-width katakana.
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class ExcelApplication

    ''' <summary>
    ''' The katakana reading of Stext, as Excel's Application.GetPhonetic gives it.
    ''' </summary>
    Public Function GetPhonetic(ByVal Stext As String) As String
        If String.IsNullOrEmpty(Stext) Then Return ""
        Dim psi As New ProcessStartInfo("kakasi", "-iutf8 -outf8 -JK -HK")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        psi.StandardOutputEncoding = New System.Text.UTF8Encoding(False)
        Using p As Process = Process.Start(psi)
            Dim b() As Byte = New System.Text.UTF8Encoding(False).GetBytes(Stext.Replace(vbCr, " ").Replace(vbLf, " ") & vbLf)
            p.StandardInput.BaseStream.Write(b, 0, b.Length)
            p.StandardInput.Close()
            Dim Syomi As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Syomi.TrimEnd(ChrW(13), ChrW(10))
        End Using
    End Function

End Class
