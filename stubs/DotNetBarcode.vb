' Stand-in for the third-party DotNetBarcode library, which cannot be had here. It holds only
' the members PrintB.QRcood_pri calls and hands the QR encoding to the ZXing.Net package.
Namespace Global.DotNetBarcode
    Public Class DotNetBarcode

        Public Enum Types
            QRCode
        End Enum

        Public Type As Types = Types.QRCode
        ' Width of the blank border, in modules.
        Public QRQuitZone As Integer = 4

        ' Draws Sdata as a QR code filling the square (x, y, w, h) of G, in G's page units. The
        ' text is encoded as Shift_JIS bytes without an ECI header. An empty text draws nothing.
        Public Sub WriteBar(ByVal Sdata As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal G As System.Drawing.Graphics)
            If String.IsNullOrEmpty(Sdata) Or w <= 0 Or h <= 0 Then Exit Sub
            Dim hints As New System.Collections.Generic.Dictionary(Of ZXing.EncodeHintType, Object)
            hints(ZXing.EncodeHintType.CHARACTER_SET) = "Shift_JIS"
            hints(ZXing.EncodeHintType.DISABLE_ECI) = True
            hints(ZXing.EncodeHintType.MARGIN) = QRQuitZone
            Dim matrix As ZXing.Common.BitMatrix = New ZXing.QrCode.QRCodeWriter().encode(Sdata, ZXing.BarcodeFormat.QR_CODE, 0, 0, hints)
            Dim cw As Single = w / matrix.Width
            Dim ch As Single = h / matrix.Height
            G.FillRectangle(System.Drawing.Brushes.White, x, y, w, h)
            For j As Integer = 0 To matrix.Height - 1
                For i As Integer = 0 To matrix.Width - 1
                    If matrix(i, j) Then G.FillRectangle(System.Drawing.Brushes.Black, x + i * cw, y + j * ch, cw, ch)
                Next
            Next
        End Sub

    End Class
End Namespace
