''' <summary>
''' Shows a floating guide window whose text, title and link list come from the guides table in
''' guide.mdb, and keeps a numbered browsing history in its historys table. A guide is reached by ID
''' (ShowGuide), by number (ShowNoGuide), by replaying a history row (HistoryGuide) or by walking
''' the history backwards (ShowBuckGuide). The recording paths append a row keyed by the shared
''' counter Iguide_history, while Irec_iti tracks the row now shown so ButtonEnabled can set the
''' back and forward buttons. List box items are DictionaryEntry pairs whose Value is either a guide
''' number or a history ID, and the selection handler tells them apart by size. The window can
''' collapse to a single button and switch between topmost and normal z-order, and it keeps its
''' position and z-order state in mainB.
''' </summary>
Public Class GuideF
    ''' <summary>
    ''' Expanded size, captured at Load before any collapse, which openB restores when the window is
    ''' reopened.
    ''' </summary>
    Private Lform_width As Integer
    Private Lform_height As Integer
    ''' <summary>
    ''' Last expanded position, saved by closeB before collapsing. openB uses it to restore the
    ''' window, and FormClosed persists it if the window is closed while collapsed.
    ''' </summary>
    Private Lform_left As Integer
    Private Lform_top As Integer
    Private OForm As Form
    ''' <summary>
    ''' Control in another open form that ShowNoGuide found from Gu_FocusForm and Gu_FocusControl.
    ''' The list handler clears it before calling ShowNoGuide and focuses it afterwards.
    ''' </summary>
    Private OControl As Control
    ''' <summary>
    ''' True while the window is collapsed to the open button. ShowGuide returns early in that
    ''' state, and Activated and Deactivate leave the empty title alone.
    ''' </summary>
    Private BwindowFlug As Boolean
    ''' <summary>
    ''' Hi_ID of the history row currently displayed. previousB raises it by one and backB lowers it
    ''' by one, and ButtonEnabled compares it with the table's MIN and MAX.
    ''' </summary>
    Private Irec_iti As Integer
    Private Sub GuideF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' While expanded, the title changes to an instruction when the window gains focus, and
        ' Deactivate puts back the plain title.
        If BwindowFlug = False Then
            Me.Text = "処理を続けるには、入力するボックスかウィンドウをクリックしてください。"
        End If
    End Sub
    Private Sub GuideF_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Same mapping as zorderCH_CheckStateChanged: checked (topmost) stores False in
        ' mainB.Bguide_zorder and unchecked stores True. An indeterminate state leaves the flag
        ' unchanged.
        If Me.zorderCH.CheckState = CheckState.Checked Then
            mainB.Bguide_zorder = False
        ElseIf Me.zorderCH.CheckState = CheckState.Unchecked Then
            mainB.Bguide_zorder = True
        End If
        If BwindowFlug = False Then
            Me.Text = "ガイド"
        End If
    End Sub
    '   Key入力イベント
    Private Sub GuideF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub
    '	KeyDown入力( KeyAscii VALUEを返す）
    Private Sub GuideF_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Every character that reaches this handler is replaced by Chr(0) and marked handled, so
        ' none is processed further.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    '	Key入力イベント
    Private Sub GuideF_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub
    Private Sub GuideF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'アプリケーションを二重起動できないようにする
        Dim Outcome As Short
        Dim m As System.Threading.Mutex
        Outcome = 0
        ' Any runtime error after this point jumps to EndSub. Errors 58 and 75 are skipped, and
        ' any other error is offered as Abort/Retry/Ignore.
        On Error GoTo EndSub
        'mainBと同じMutex名にする
        m = New System.Threading.Mutex(False, Application.ProductName)
        'すでに起動していると判断する
        If m.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            Call GuideB7.FormZolder()
            Application.Exit()
            m.Close()
            Exit Sub
        End If
        m.Close()
        ' The size is recorded here, while the window is still at its designed size, so openB can
        ' later undo closeB's shrink.
        Lform_width = Me.Width
        Lform_height = Me.Height
        Me.Left = mainB.Iguide_x
        ' An Iguide_y of 0 is treated as no saved position, so the window sits flush with the
        ' bottom of the primary screen. For example, with a screen 1080 high and a form 300 high,
        ' Top becomes 780. Left is always taken from Iguide_x.
        If mainB.Iguide_y = 0 Then
            Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height
        Else
            Me.Top = mainB.Iguide_y
        End If
        ' The history table is emptied on each load, so the Hi_ID numbering from Iguide_history
        ' starts on an empty table. If the file is missing, IniB.Bguide = False disables the
        ' guide, which makes every guide display method close the form.
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\guide.mdb") Then
            Dim gu_ldCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
            Dim gu_ldCMD As New OleDb.OleDbCommand
            gu_ldCMD.Connection = gu_ldCON
            gu_ldCMD.CommandText = "DELETE FROM historys"
            Dim gu_ldret As Integer = gu_ldCMD.ExecuteNonQuery()
            If gu_ldCMD IsNot Nothing Then gu_ldCMD.Dispose()
            If gu_ldCON IsNot Nothing Then gu_ldCON.Close()
        Else
            MsgBox("ガイドデータベース「guide.mdb」が見つかりません。ガイドを使用することは出来ません。")
            IniB.Bguide = False
            Call GuideB7.FormZolder()
            Exit Sub
        End If
        ' Setting a box that is already Checked raises no CheckStateChanged, so the topmost call,
        ' colors and z-order flag below apply that state directly.
        Me.seekT.Text = ""
        Me.zorderCH.CheckState = CheckState.Checked
        Call FormShow()
        Me.basePA.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
        Me.zorderCH.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
        mainB.Bguide_zorder = False
        Exit Sub
EndSub:
        'Resume NextはGuide起動前でmainBが消滅している場合エラー画面が表示さないための処理
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If
        Outcome = MsgBox(Err.Number & " - " & Err.Description, MsgBoxStyle.AbortRetryIgnore)
        Call GuideB7.FormZolder()
Command2a_Click:
        ' Abort only resets the cursor and leaves the method. Retry re-runs the failing statement,
        ' and Ignore continues with the statement after it.
        Select Case Outcome
            Case MsgBoxResult.Abort
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
    Private Sub FormHide()
        ' -2 is the Win32 HWND_NOTOPMOST value. With flags 0 the call drops the topmost state and
        ' re-applies the current position and size.
        Call Usefle.SetWindowPos(Me.Handle.ToInt32, -2, Me.Left, Me.Top, Me.Width, Me.Height, 0)
    End Sub
    ''' <summary>
    ''' Replays history row IhistoryID by passing its stored guide ID (Hi_GuId) and text variant
    ''' (Hi_GuFlug) to ShowGuide. Bflug decides whether the replay adds a new history row, and Blist
    ''' decides whether the link list is rebuilt. Errors are shown in a message box.
    ''' </summary>
    Private Sub HistoryGuide(ByRef gu_hgCON As OleDb.OleDbConnection, ByVal IhistoryID As Integer, ByVal Bflug As Boolean, ByVal Blist As Boolean)
        ' With the guide disabled, the form closes and nothing is shown. ShowGuide, ButtonEnabled,
        ' ShowNoGuide and ShowBuckGuide use the same guard.
        If IniB.Bguide = False Then
            If Me IsNot Nothing Then
                Me.Close()
            End If
            Exit Sub
        End If
        Dim gu_hgCMD As New OleDb.OleDbCommand
        Dim gu_hgDR As OleDb.OleDbDataReader = Nothing
        Try
            gu_hgCMD.Connection = gu_hgCON
            gu_hgCMD.CommandText = "SELECT * FROM historys WHERE Hi_ID=" & IhistoryID
            gu_hgDR = gu_hgCMD.ExecuteReader
            ' When no row has this Hi_ID, nothing is called and the form keeps its previous
            ' content.
            If gu_hgDR.HasRows Then
                Do While gu_hgDR.Read()
                    Call ShowGuide(gu_hgCON, gu_hgDR("Hi_GuId"), gu_hgDR("Hi_GuFlug"), Bflug, Blist)
                Loop
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Call GuideB7.FormZolder()
        Finally
            If gu_hgDR IsNot Nothing AndAlso gu_hgDR.IsClosed = False Then gu_hgDR.Close()
            If gu_hgCMD IsNot Nothing Then gu_hgCMD.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the guide whose Gu_ID is Sdata, shows the text column chosen by Iflug and always
    ''' sets the title from Gu_Title. Bflug appends a history row, and Blist rebuilds the link list
    ''' from Gu_listId. It finishes by refreshing the navigation buttons on the same connection,
    ''' which must therefore still be open.
    ''' </summary>
    Public Sub ShowGuide(ByRef gu_sgCON As OleDb.OleDbConnection, ByVal Sdata As String, ByVal Iflug As Integer, ByVal Bflug As Boolean, ByVal Blist As Boolean)
        Try
            Dim gu_sgCMD As New OleDb.OleDbCommand
            gu_sgCMD.Connection = gu_sgCON
            Dim gu_sglnkCMD As New OleDb.OleDbCommand
            gu_sglnkCMD.Connection = gu_sgCON
            Dim gu_sgfhCMD As New OleDb.OleDbCommand
            gu_sgfhCMD.Connection = gu_sgCON
            linkLI.DisplayMember = "Key"
            linkLI.ValueMember = "Value"
            If BwindowFlug Then Exit Sub
            If IniB.Bguide = False Then
                If Me IsNot Nothing Then
                    Me.Close()
                End If
                Exit Sub
            End If
            If Blist Then
                linkLI.Items.Clear()
            End If
            ' The text is cleared before the query, so an unknown Sdata, or an Iflug outside 1 to
            ' 3, leaves the guide text empty.
            Me.guideT.Text = ""
            Dim link As String
            Dim link_read As String
            Dim NowitireID As Integer
            gu_sgCMD.CommandText = "SELECT * FROM guides WHERE Gu_ID=?"
            ' A Nothing Sdata is passed as an empty string.
            gu_sgCMD.Parameters.AddWithValue("Gu_ID", If(Sdata, ""))
            Dim gu_sgDR As OleDb.OleDbDataReader = gu_sgCMD.ExecuteReader
            If gu_sgDR.HasRows Then
                Do While gu_sgDR.Read()
                    Select Case Iflug
                        Case 1
                            guideT.Text = Usefle.StrCheck(gu_sgDR("Gu_guide1"))
                        Case 2
                            guideT.Text = Usefle.StrCheck(gu_sgDR("Gu_guide2"))
                        Case 3
                            guideT.Text = Usefle.StrCheck(gu_sgDR("Gu_guide3"))
                    End Select
                    Me.titleL.Text = Usefle.StrCheck(gu_sgDR("Gu_Title"))
                    If Bflug Then
                        ' Iguide_history is the Hi_ID of the newest row, and each recorded view
                        ' takes the next number. When it passes 9000, the whole table is deleted,
                        ' the counter drops to 1 and the loop exits before inserting. The guide
                        ' just shown is then not recorded and Irec_iti keeps its old value. For
                        ' example, a counter of 9000 becomes 9001 and then 1.
                        Iguide_history = Iguide_history + 1
                        If Iguide_history > 9000 Then
                            MsgBox("履歴が9000件を超えたので、履歴を削除します。")
                            gu_sgfhCMD.CommandText = "DELETE FROM historys"
                            NowitireID = gu_sgfhCMD.ExecuteNonQuery()
                            Iguide_history = 1
                            Call GuideB7.FormZolder()
                            Exit Do
                        Else
                            ' Irec_iti moves to the new newest row, so ButtonEnabled turns forward
                            ' off and back on. For example, after inserting Hi_ID 5 with MIN 1 and
                            ' MAX 5, previousB is disabled and backB enabled.
                            Irec_iti = Iguide_history
                            ' Hi_ID and Iflug are joined into the SQL as integers, and only the
                            ' guide ID is a parameter. The parameters are cleared after each
                            ' insert so the reused command starts empty.
                            gu_sgfhCMD.CommandText = "INSERT INTO historys (Hi_ID,Hi_GuId,Hi_GuFlug) VALUES (" & Iguide_history & ",?," & Iflug & ")"
                            gu_sgfhCMD.Parameters.AddWithValue("Hi_GuId", CStr(gu_sgDR("Gu_ID")))
                            NowitireID = gu_sgfhCMD.ExecuteNonQuery()
                            gu_sgfhCMD.Parameters.Clear()
                        End If
                    End If
                    'リスト読み込み
                    link = Usefle.StrCheck(gu_sgDR("Gu_listId"))
                    ' The list is rebuilt only when Blist is set; otherwise the previous list
                    ' stays. Each pass looks up the part LeftStrS returns and continues with what
                    ' RightStr returns, and the loop stops when that is empty.
                    If Blist AndAlso Len(link) > 0 Then
                        Do While (link <> "")
                            link_read = LeftStrS(link, ",")
                            link = RightStr(link, ",")
                            gu_sglnkCMD.CommandText = "SELECT Gu_Title,Gu_No FROM guides WHERE Gu_ID=?"
                            ' The same command serves every pass, so the previous pass's parameter
                            ' is removed first.
                            gu_sglnkCMD.Parameters.Clear()
                            gu_sglnkCMD.Parameters.AddWithValue("Gu_ID", If(link_read, ""))
                            Dim gu_sglnkDR As OleDb.OleDbDataReader = gu_sglnkCMD.ExecuteReader
                            If gu_sglnkDR.HasRows Then
                                Do While gu_sglnkDR.Read()
                                    ' Key (the title) is what the list shows through
                                    ' DisplayMember, and Value is Gu_No.
                                    ' linkLI_SelectedIndexChanged later dispatches on that value.
                                    Me.linkLI.Items.Add(New DictionaryEntry( _
                                    Usefle.StrCheck(gu_sglnkDR("Gu_Title")), gu_sglnkDR("Gu_No")))
                                Loop
                            End If
                            If gu_sglnkDR.IsClosed = False Then gu_sglnkDR.Close()
                        Loop
                    End If
                Loop
            End If
            If gu_sgDR.IsClosed = False Then gu_sgDR.Close()
            If gu_sgfhCMD IsNot Nothing Then gu_sgfhCMD.Dispose()
            If gu_sglnkCMD IsNot Nothing Then gu_sglnkCMD.Dispose()
            If gu_sgCMD IsNot Nothing Then gu_sgCMD.Dispose()
            ' The search box is cleared only when the view was recorded as new history.
            If Bflug Then Me.seekT.Text = ""
            Call ButtonEnabled(gu_sgCON)
        Catch ex As Exception
            MsgBox(ex.Message)
            Call GuideB7.FormZolder()
        Finally
        End Try
    End Sub
    Public Sub ButtonEnabled(ByRef gu_beCON As OleDb.OleDbConnection)
        If IniB.Bguide = False Then
            If Me IsNot Nothing Then
                Me.Close()
            End If
            Exit Sub
        End If
        Try
            Dim gu_beCMD As New OleDb.OleDbCommand
            gu_beCMD.Connection = gu_beCON
            ' Both buttons start disabled, so any failure leaves them off. On an empty table the
            ' aggregates come back null, CInt throws, and the empty Catch leaves both disabled.
            Me.previousB.Enabled = False
            Me.backB.Enabled = False
            gu_beCMD.CommandText = "SELECT MAX(Hi_ID) AS max_ID,MIN(Hi_ID) AS min_ID FROM historys"
            Dim gu_beDR As OleDb.OleDbDataReader = gu_beCMD.ExecuteReader()
            If gu_beDR.HasRows Then
                Do While gu_beDR.Read()
                    ' previousB moves to a higher (newer) Hi_ID, and backB to a lower one. For
                    ' example, with rows 1 to 5 and Irec_iti 3, both are enabled; at 5 only backB
                    ' is enabled.
                    If Irec_iti < CInt(gu_beDR("max_ID")) Then
                        Me.previousB.Enabled = True
                    End If
                    If Irec_iti > CInt(gu_beDR("min_ID")) Then
                        Me.backB.Enabled = True
                    End If
                Loop
            End If
            If gu_beDR.IsClosed = False Then gu_beDR.Close()
            If gu_beCMD IsNot Nothing Then gu_beCMD.Dispose()
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Like ShowGuide, but it finds the guide by the integer Gu_No and also reads the call link
    ''' Gu_callIdN for the chosen variant and a focus target. It does not check BwindowFlug.
    ''' </summary>
    Public Sub ShowNoGuide(ByRef gu_sngCON As OleDb.OleDbConnection, ByVal Ldata As Integer, ByVal Iflug As Integer, ByVal Bflug As Boolean, ByVal Blist As Boolean)
        Dim Outcome As Integer
        Dim link As String = ""
        Dim link_read As String = ""
        Dim call_link As String = ""
        Dim focus_form As String = ""
        Dim focus_control As String = ""
        If IniB.Bguide = False Then
            If Me IsNot Nothing Then
                Me.Close()
            End If
            Exit Sub
        End If
        Try
            Dim gu_sngCMD As New OleDb.OleDbCommand
            gu_sngCMD.Connection = gu_sngCON
            Dim gu_snglnkCMD As New OleDb.OleDbCommand
            gu_snglnkCMD.Connection = gu_sngCON
            Dim gu_sngfhCMD As New OleDb.OleDbCommand
            gu_sngfhCMD.Connection = gu_sngCON
            linkLI.DisplayMember = "Key"
            linkLI.ValueMember = "Value"
            If Blist Then
                linkLI.Items.Clear()
            End If
            Me.guideT.Text = ""
            gu_sngCMD.CommandText = "SELECT * FROM guides WHERE Gu_No=" & Ldata
            Dim gu_sngDR As OleDb.OleDbDataReader = gu_sngCMD.ExecuteReader
            If gu_sngDR.HasRows Then
                Do While gu_sngDR.Read()
                    Select Case Iflug
                        Case 1
                            guideT.Text = Usefle.StrCheck(gu_sngDR("Gu_guide1"))
                            call_link = Usefle.StrCheck(gu_sngDR("Gu_callId1"))
                        Case 2
                            guideT.Text = Usefle.StrCheck(gu_sngDR("Gu_guide2"))
                            call_link = Usefle.StrCheck(gu_sngDR("Gu_callId2"))
                        Case 3
                            guideT.Text = Usefle.StrCheck(gu_sngDR("Gu_guide3"))
                            call_link = Usefle.StrCheck(gu_sngDR("Gu_callId3"))
                    End Select
                    Me.titleL.Text = Usefle.StrCheck(gu_sngDR("Gu_Title"))
                    If Bflug Then
                        Dim NowitireID As Integer
                        Iguide_history = Iguide_history + 1
                        ' After the wipe the insert still runs here, so the view becomes Hi_ID 1.
                        ' For example, a counter of 9000 becomes 9001, the table is emptied, and
                        ' the row is inserted as 1.
                        If Iguide_history > 9000 Then
                            MsgBox("履歴が9000件を超えたので、履歴を削除します。")
                            gu_sngfhCMD.CommandText = "DELETE FROM historys"
                            NowitireID = gu_sngfhCMD.ExecuteNonQuery()
                            Iguide_history = 1
                            GuideB7.FormZolder()
                        End If
                        Irec_iti = Iguide_history
                        gu_sngfhCMD.CommandText = "INSERT INTO historys (Hi_ID,Hi_GuId,Hi_GuFlug) VALUES (" & Iguide_history & ",?," & Iflug & ")"
                        gu_sngfhCMD.Parameters.AddWithValue("Hi_GuId", CStr(gu_sngDR("Gu_ID")))
                        NowitireID = gu_sngfhCMD.ExecuteNonQuery()
                        gu_sngfhCMD.Parameters.Clear()
                    End If
                    'リスト読み込み
                    link = Usefle.StrCheck(gu_sngDR("Gu_listId"))
                    focus_form = Usefle.StrCheck(gu_sngDR("Gu_FocusForm"))
                    focus_control = Usefle.StrCheck(gu_sngDR("Gu_FocusControl"))
                    ' With a call link, ShowGuide shows that guide instead. It overwrites the text
                    ' and title, records its own history row and rebuilds the list, so Gu_listId
                    ' is not used on this path and a recorded call adds two rows.
                    If Len(call_link) > 0 Then
                        '呼び出しリンクがある場合
                        Call ShowGuide(gu_sngCON, call_link, Iflug, True, True)
                    ElseIf Blist AndAlso Len(link) > 0 Then
                        'リストがある場合
                        Do While (link <> "")
                            link_read = LeftStrS(link, ",")
                            link = RightStr(link, ",")
                            gu_snglnkCMD.CommandText = "SELECT Gu_Title,Gu_No FROM guides WHERE Gu_ID=?"
                            gu_snglnkCMD.Parameters.Clear()
                            gu_snglnkCMD.Parameters.AddWithValue("Gu_ID", If(link_read, ""))
                            Dim gu_sngrDR As OleDb.OleDbDataReader = gu_snglnkCMD.ExecuteReader
                            If gu_sngrDR.HasRows Then
                                Do While gu_sngrDR.Read()
                                    Me.linkLI.Items.Add(New DictionaryEntry( _
                                    Usefle.StrCheck(gu_sngrDR("Gu_Title")), gu_sngrDR("Gu_No")))
                                Loop
                            End If
                            If gu_sngrDR.IsClosed = False Then gu_sngrDR.Close()
                        Loop
                    End If
                    'フォーカス設定
                    If Len(focus_form) > 0 And Len(focus_control) > 0 Then
                        Dim OControl As System.Windows.Forms.Control()
                        ' Outcome is reused as the loop index over open forms.
                        For Outcome = 0 To My.Application.OpenForms.Count - 1
                            If My.Application.OpenForms.Item(Outcome).Name = focus_form Then
                                OControl = mainB.GetAllControls(My.Application.OpenForms.Item(Outcome))
                                For Each ctrl As System.Windows.Forms.Control In OControl
                                    If ctrl.Name = focus_control Then
                                        Me.OControl = ctrl
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        If Me.OControl IsNot Nothing Then
                            Me.OControl.Tag = call_link
                        End If
                    End If
                Loop
            End If
            If gu_sngDR.IsClosed = False Then gu_sngDR.Close()
            If gu_sngfhCMD IsNot Nothing Then gu_sngfhCMD.Dispose()
            If gu_snglnkCMD IsNot Nothing Then gu_snglnkCMD.Dispose()
            If gu_sngCMD IsNot Nothing Then gu_sngCMD.Dispose()
            Call ButtonEnabled(gu_sngCON)
        Catch ex As Exception
            MsgBox(ex.Message)
            Call GuideB7.FormZolder()
        Finally
        End Try
    End Sub
    Public Sub ShowBuckGuide(ByVal Sdata As String, ByVal Sdata2 As String, ByVal Sdata3 As String)
        If IniB.Bguide = False Then
            If Me IsNot Nothing Then
                Me.Close()
            End If
            Exit Sub
        End If
        Dim gu_sghCON As OleDb.OleDbConnection = Nothing
        Try
            Dim Outcome As Integer
            gu_sghCON = mainB.OpenNewGuideCON
            Dim gu_sghCMD As New OleDb.OleDbCommand
            gu_sghCMD.Connection = gu_sghCON
            Dim gu_sghsCMD As New OleDb.OleDbCommand
            gu_sghsCMD.Connection = gu_sghCON
            ' Reads the guide name of the newest history row (Hi_ID = Iguide_history).
            gu_sghCMD.CommandText = "SELECT Gu_name FROM guides,historys WHERE Gu_ID=Hi_GuId AND Hi_ID=" & GuideB7.Iguide_history
            Dim gu_sghDR As OleDb.OleDbDataReader = gu_sghCMD.ExecuteReader
            If gu_sghDR.HasRows Then
                Do While gu_sghDR.Read()
                    ' Walks from the newest row down to 1 and shows the first row whose guide name
                    ' differs from the current name and from all three arguments; Exit For stops
                    ' after that match. Because ShowGuide records it, it becomes the newest row.
                    ' For example, with rows A, B, C (current C) and Sdata B, rows 3 and 2 are
                    ' skipped and A is shown.
                    For Outcome = GuideB7.Iguide_history To 1 Step -1
                        gu_sghsCMD.CommandText = "SELECT * FROM guides,historys WHERE Gu_ID=Hi_GuId AND Gu_name<>? AND Gu_name<>? AND Gu_name<>? AND Gu_name<>? AND Hi_ID=" & Outcome
                        gu_sghsCMD.Parameters.Clear()
                        ' A Nothing argument becomes an empty string, so it only excludes rows
                        ' whose name is empty.
                        gu_sghsCMD.Parameters.AddWithValue("Gu_name0", If(Usefle.StrCheck(gu_sghDR("Gu_name")), ""))
                        gu_sghsCMD.Parameters.AddWithValue("Gu_name1", If(Sdata, ""))
                        gu_sghsCMD.Parameters.AddWithValue("Gu_name2", If(Sdata2, ""))
                        gu_sghsCMD.Parameters.AddWithValue("Gu_name3", If(Sdata3, ""))
                        Dim gu_sghsDR As OleDb.OleDbDataReader = gu_sghsCMD.ExecuteReader
                        If gu_sghsDR.HasRows Then
                            Do While gu_sghsDR.Read()
                                Call ShowGuide(gu_sghCON, gu_sghsDR("Hi_GuId"), gu_sghsDR("Hi_GuFlug"), True, True)
                                Exit For
                            Loop
                        End If
                        If gu_sghsDR.IsClosed = False Then gu_sghsDR.Close()
                    Next
                Loop
            End If
            If gu_sghDR.IsClosed = False Then gu_sghDR.Close()
            If gu_sghsCMD IsNot Nothing Then gu_sghsCMD.Dispose()
            If gu_sghCMD IsNot Nothing Then gu_sghCMD.Dispose()
        Catch ex As Exception
        Finally
            ' The empty Catch hides errors, but the connection opened here is always closed.
            If gu_sghCON IsNot Nothing Then gu_sghCON.Close()
        End Try
    End Sub
    Private Sub FormShow()
        ' HWND_TOPMOST keeps the window above all non-topmost windows. Flags 0 re-apply the
        ' current position and size.
        Call Usefle.SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, Me.Left, Me.Top, Me.Width, Me.Height, 0)
    End Sub

    Private Sub GuideF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The expanded window's position is saved to mainB so the next load reopens the window there.
        If BwindowFlug Then
            mainB.Iguide_x = Lform_left
            mainB.Iguide_y = Lform_top
        Else
            ' When expanded, the current position is what gets saved.
            mainB.Iguide_x = Me.Left
            mainB.Iguide_y = Me.Top
        End If
    End Sub
    '   KeyDown入力（ KeyCode　KEYCODEをVALUEで返す。　Shift 1:SHIFT KEY 　2:CTR KEY 3:SFT + CRTL KEY）
    Private Sub guideT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles guideT.KeyDown
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub
    '   Key入力イベント
    Private Sub guideT_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles guideT.KeyUp
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub
    Private Sub linkB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkB.Click
        ' Asks GuideB7.GuideIndicateGu for the guide identified by "Useful4" with flag 1.
        Call GuideB7.GuideIndicateGu("Useful4", 1)
    End Sub

    Private Sub linkLI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles linkLI.SelectedIndexChanged
        ' The list holds Gu_No values from searches and link lists, and Hi_ID values from the
        ' history view. Values above 8999 are taken as guide numbers for ShowNoGuide, and the rest
        ' as history IDs for HistoryGuide.
        Dim sE As DictionaryEntry = linkLI.SelectedItem
        Dim gu_sliCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
        If Val(sE.Value) > 8999 Then
            '空のガイドを表示
            Me.OControl = Nothing
            Call Me.ShowNoGuide(gu_sliCON, Val(sE.Value), 1, True, True)
            'フォーカスを設定
            mainB.Bguide_acti = True   'ガイドからアクティベートされていることを知らせる
            ' The DoEvents calls let the messages caused by the focus change be processed while
            ' Bguide_acti is still True, before it is reset.
            Application.DoEvents()
            If Me.OControl IsNot Nothing AndAlso Me.OControl.Enabled Then Me.OControl.Focus()
            Application.DoEvents()
            mainB.Bguide_acti = False
        Else
            ' Irec_iti is set before replaying so ButtonEnabled, reached through ShowGuide, sees
            ' the chosen row. Bflug and Blist are False, so neither the history nor the current
            ' list changes.
            Irec_iti = CInt(Val(sE.Value))
            Call HistoryGuide(gu_sliCON, Val(sE.Value), False, False)
        End If
        If gu_sliCON IsNot Nothing Then gu_sliCON.Close()

    End Sub

    Private Sub openB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles openB.Click
        Me.Text = "処理を続けるには、入力するボックスかウィンドウをクリックしてください。"
        Me.Text = "ガイド"
        ' Undoes closeB by bringing back the border, the control box, the saved size, the panel at
        ' the origin and the saved position.
        Me.ControlBox = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Width = Lform_width
        Me.Height = Lform_height
        Me.basePA.Left = 0
        Me.basePA.Top = 0
        Me.Left = Lform_left
        Me.Top = Lform_top
        BwindowFlug = False
    End Sub

    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
        ' The position is saved only when the window is not at or past the right edge. For
        ' example, on a 1920-wide screen with a form 400 wide, it is saved only if Left is below
        ' 1520; otherwise the earlier saved position stays.
        If Me.Left < Screen.PrimaryScreen.Bounds.Width - Me.Width Then
            Lform_left = Me.Left
            Lform_top = Me.Top
        End If
        Me.Text = ""
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        ' The window shrinks to the size of openB, and the panel is moved off the origin. openB
        ' later returns it to 0,0.
        Me.Width = Me.openB.Width
        Me.Height = Me.openB.Height
        Me.basePA.Left = 100
        Me.basePA.Top = 100
        Call FormShow()
        ' The collapsed button is placed at Iguide_x and flush with the bottom of the primary
        ' screen.
        Me.Left = mainB.Iguide_x
        Me.Top = Screen.PrimaryScreen.Bounds.Height - Me.Height
        BwindowFlug = True
    End Sub

    Private Sub previousB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles previousB.Click
        ' Steps to the next newer row without recording it, and rebuilds that row's link list.
        Irec_iti = Irec_iti + 1
        Dim gu_pbclCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
        Call HistoryGuide(gu_pbclCON, Irec_iti, False, True)
        If gu_pbclCON IsNot Nothing Then gu_pbclCON.Close()
    End Sub

    Private Sub zorderCH_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zorderCH.CheckStateChanged
        If Me.zorderCH.CheckState = CheckState.Checked Then
            ' Checked makes the window topmost with yellow backgrounds (ARGB 255,255,255,0).
            ' Unchecked drops topmost and uses gray (200,200,200).
            Call FormShow()
            Me.basePA.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
            Me.zorderCH.BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 0)
            mainB.Bguide_zorder = False
            Me.Text = "ガイド"
        ElseIf Me.zorderCH.CheckState = CheckState.Unchecked Then
            Call FormHide()
            Me.basePA.BackColor = System.Drawing.Color.FromArgb(255, 200, 200, 200)
            Me.zorderCH.BackColor = System.Drawing.Color.FromArgb(255, 200, 200, 200)
            mainB.Bguide_zorder = True
            Me.Text = "操作する場合は、操作するウィンドウをアクティブにしてください。"
        End If
    End Sub
    '   KeyDown入力（ KeyCode　KEYCODEをVALUEで返す。　Shift 1:SHIFT KEY 　2:CTR KEY 3:SFT + CRTL KEY）
    Private Sub zorderCH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles zorderCH.KeyDown
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub
    '   Key入力イベント
    Private Sub zorderCH_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles zorderCH.KeyUp
        Dim KeyCode As Keys = e.KeyCode
        Dim shift As Integer = e.KeyData \ &H10000       ' SHIFT KEYの状態取得
        KeyCode = 0
    End Sub

    Private Sub fontsizeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontsizeB.Click
        ' The button text is both the state and the label for the next action. Any other text does
        ' nothing.
        If fontsizeB.Text = "文字大" Then
            fontsizeB.Text = "文字小"
            linkLI.Font = New Font("ＭＳ Ｐゴシック", 12)
            guideT.Font = New Font("ＭＳ Ｐゴシック", 12)
        ElseIf fontsizeB.Text = "文字小" Then
            fontsizeB.Text = "文字大"
            linkLI.Font = New Font("ＭＳ Ｐゴシック", 9)
            guideT.Font = New Font("ＭＳ Ｐゴシック", 9)
        End If
    End Sub

    Private Sub backB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles backB.Click
        Irec_iti = Irec_iti - 1
        Dim gu_bclCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
        Call HistoryGuide(gu_bclCON, Irec_iti, False, True)
        If gu_bclCON IsNot Nothing Then gu_bclCON.Close()
    End Sub

    Private Sub seekB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles seekB.Click
        If Len(Me.seekT.Text) > 0 Then
            linkLI.DisplayMember = "Key"
            linkLI.ValueMember = "Value"
            linkLI.Items.Clear()
            Dim gu_sbCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
            Dim gu_sbCMD As New OleDb.OleDbCommand
            gu_sbCMD.Connection = gu_sbCON
            guideT.Text = ""
            ' INSTR(...)>0 matches titles that contain the search text anywhere. The results carry
            ' Gu_No, so selecting one goes through linkLI_SelectedIndexChanged's threshold test.
            gu_sbCMD.CommandText = "SELECT Gu_Title,Gu_No FROM guides WHERE INSTR(Gu_Title,?)>0"
            gu_sbCMD.Parameters.AddWithValue("Gu_Title", Me.seekT.Text)
            Dim gu_sbDR As OleDb.OleDbDataReader = gu_sbCMD.ExecuteReader
            If gu_sbDR.HasRows Then
                Do While gu_sbDR.Read()
                    Me.linkLI.Items.Add(New DictionaryEntry( _
                    Usefle.StrCheck(gu_sbDR("Gu_Title")), gu_sbDR("Gu_No")))
                Loop
            End If
            If gu_sbDR.IsClosed = False Then gu_sbDR.Close()
            If gu_sbCMD IsNot Nothing Then gu_sbCMD.Dispose()
            If gu_sbCON IsNot Nothing Then gu_sbCON.Close()
        Else
            MsgBox("検索する文字を入力してください。")
            Call GuideB7.FormZolder()
        End If
    End Sub

    Private Sub history_clearB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles history_clearB.Click
        ' Empties the whole history table after a Yes; a No only calls FormZolder.
        If MsgBox("ガイド履歴を削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim gu_hcCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
            Dim gu_hcCMD As New OleDb.OleDbCommand
            gu_hcCMD.Connection = gu_hcCON
            gu_hcCMD.CommandText = "DELETE FROM historys"
            Dim gu_hcret As Integer = gu_hcCMD.ExecuteNonQuery()
            If gu_hcCMD IsNot Nothing Then gu_hcCMD.Dispose()
            If gu_hcCON IsNot Nothing Then gu_hcCON.Close()
        End If
        Call GuideB7.FormZolder()
    End Sub

    Private Sub historyB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles historyB.Click
        ' One connection serves both branches and is closed at the end.
        Dim gu_hbCON As OleDb.OleDbConnection = mainB.OpenNewGuideCON
        ' The caption works as a toggle. In list mode, rows are shown newest first with Hi_ID
        ' values, so selections replay history. The other caption shows the newest row again and
        ' rebuilds its link list without recording it.
        If historyB.Text = "履歴" Then
            historyB.Text = "戻る"
            linkLI.DisplayMember = "Key"
            linkLI.ValueMember = "Value"
            linkLI.Items.Clear()
            Dim gu_hbCMD As New OleDb.OleDbCommand
            gu_hbCMD.Connection = gu_hbCON
            guideT.Text = ""
            gu_hbCMD.CommandText = "SELECT * FROM guides,historys WHERE Gu_ID=Hi_GuId ORDER BY Hi_ID DESC"
            Dim gu_hbDR As OleDb.OleDbDataReader = gu_hbCMD.ExecuteReader
            If gu_hbDR.HasRows Then
                Do While gu_hbDR.Read()
                    Me.linkLI.Items.Add(New DictionaryEntry( _
                    Usefle.StrCheck(gu_hbDR("Gu_Title")), gu_hbDR("Hi_ID")))
                Loop
            End If
            If gu_hbDR.IsClosed = False Then gu_hbDR.Close()
            If gu_hbCMD IsNot Nothing Then gu_hbCMD.Dispose()
        ElseIf historyB.Text = "戻る" Then
            historyB.Text = "履歴"
            Call HistoryGuide(gu_hbCON, Iguide_history, False, True)
        End If
        If gu_hbCON IsNot Nothing Then gu_hbCON.Close()
    End Sub
End Class
