' Coordinates the GuideF window with the application's other open forms. One routine sets Enabled
' on every open form except a named one and GuideF. Another re-enables loaded forms when none is
' enabled, or raises the single enabled one. Two entry points show GuideF when the guide setting
' is on and it is not already active, then pass it either back-navigation arguments or a new
' connection that is closed afterwards.
Imports System.Data.OleDb

Module GuideB7
    Public Iguide_history As Integer
    'Guide制御 メニューEnabled 他
    Public Sub FormEnabledGuide(ByVal Sdata As String, ByVal Bflug As Boolean)
        Dim Lint As Integer
        Dim Sstring As String
        Dim Lcount As Integer

        Lcount = 0
        For Lint = Lcount To My.Application.OpenForms.Count - 1
            Sstring = My.Application.OpenForms.Item(Lint).Name
            ' Sdata names the form left untouched; GuideF is also skipped so the guide stays
            ' usable while the other forms are locked.
            If Sstring <> Sdata And Sstring <> "GuideF" Then
                My.Application.OpenForms.Item(Lint).Enabled = Bflug
            End If
        Next
    End Sub

    Public Sub FormZolder()
        Dim Lint As Integer
        Dim Lcount, IEna, Icountform As Integer
        Icountform = 0
        Lcount = 0
        For Lint = Lcount To My.Application.OpenForms.Count - 1
            If My.Application.OpenForms.Item(Lint).Enabled = True And My.Application.OpenForms.Item(Lint).Name <> "GuideF" Then
                Icountform += 1
                IEna = Lint
            End If
        Next
        ' Example: with A enabled, B disabled and GuideF open, the count is 1 and A is brought to
        ' the front. With none enabled, each form for which Usefle.FormLoad returns True is
        ' re-enabled. With two or more enabled, nothing changes.
        Select Case Icountform
            Case Is = 0
                For Lint = Lcount To My.Application.OpenForms.Count - 1
                    If Usefle.FormLoad(My.Application.OpenForms.Item(Lint).Name) = True Then
                        My.Application.OpenForms.Item(Lint).Enabled = True
                    End If
                Next
            Case Is = 1
                My.Application.OpenForms.Item(IEna).BringToFront()
        End Select

    End Sub

    '戻るGuide用
    Public Sub GuideRelationBackGu(ByVal Sdata As String, ByVal Sdata2 As String, Optional ByVal Sdata3 As String = "")
        Dim Lerrflug As Short = 0
        On Error GoTo ERROR_OCCURED 'エラーを補足したら指定先へ
        ' Nothing happens unless IniB.Bguide is True and mainB.Bguide_acti is False.
        If IniB.Bguide = True And mainB.Bguide_acti = False Then
            If Usefle.FormLoad("GuideF") = False Then
                GuideF.Show()
            End If
            GuideF.ShowBuckGuide(Sdata, Sdata2, Sdata3)
            '通常の処理
        End If
        Exit Sub

ERROR_OCCURED:
        '行った処理
        Lerrflug = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        ' Abort ends the sub, Retry reruns the failing statement, and Ignore continues after it.
        Select Case Lerrflug
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    '次への案内用
    Public Sub GuideIndicateGu(ByVal Sdata As String, Optional ByVal Iflug As Integer = 1)
        '-----------------------------------------------
        'Guide集計
        'Sdata GuideID
        '-----------------------------------------------
        Dim Lerrflug As Short = 0
        Dim W_con As OleDbConnection = Nothing
        On Error GoTo ERROR_OCCURED 'エラーを補足したら指定先へ
        If IniB.Bguide = True And mainB.Bguide_acti = False Then
            If Usefle.FormLoad("GuideF") = False Then
                GuideF.Show()
            End If
            ' The connection lives only for this call and is closed once ShowGuide returns.
            W_con = OpenNewGuideCON()
            GuideF.ShowGuide(W_con, Sdata, Iflug, True, True)
            If W_con IsNot Nothing Then
                W_con.Close()
            End If

            '通常の処理
        End If
        Exit Sub

ERROR_OCCURED:
        ' Errors here are not shown to the user; only the connection is closed before the sub
        ' ends.
        If W_con IsNot Nothing Then
            W_con.Close()
        End If

    End Sub



End Module
