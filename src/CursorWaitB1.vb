Option Strict Off
Option Explicit On

Module CursorWaitB1

    ''' <summary>
    ''' True shows the wait cursor and False restores the default one. Calling it twice with the
    ''' same value changes nothing.
    ''' </summary>
    Public Sub CursorSet(ByVal Bwait As Boolean)
        If Bwait Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

End Module
