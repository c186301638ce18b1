Option Strict Off
Option Explicit On

''' <summary>
''' Modeless text window. Its callers set the caption and write into messageRT, with their own
''' colours and fonts for parts of the text.
''' </summary>
Public Class MessageF

End Class
