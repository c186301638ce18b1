' TEMPORARY SKELETON (replaced by the barcode stand-in)
Namespace Global.DotNetBarcode
    Public Class DotNetBarcode
    End Class
End Namespace
