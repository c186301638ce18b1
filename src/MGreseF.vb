''' <summary>
''' Dialog showing text in mgT whose file_writeB caption selects the action. In add mode it updates
''' CO_reserve in considerations for the row matching mainB.Sre_id, appends the trimmed text to
''' mainB.Stuika_data and closes the form. In save mode it asks for a file name and writes the text
''' there. The button is then hidden, unless the save dialog was cancelled.
''' </summary>
Public Class MGreseF

    Public Sub New()
        MyBase.New()

        '(!) Windows フォーム デザイナ のサポートに必要
        InitializeComponent()
    End Sub

    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
        ' Only closeB lowers the shared counter mainB.Lrece_no. The add path closes the form
        ' without this decrement.
        mainB.Lrece_no -= 1 ' '01/22

        If Not (Me Is Nothing) Then
            Me.Close()
        End If
    End Sub

    Private Sub file_writeB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles file_writeB.Click
        Dim mitu_file As Integer '01/22
        On Error GoTo err_go
        Dim stb As Integer
        Dim CNt As System.Data.OleDb.OleDbConnection
        Dim cmt As System.Data.OleDb.OleDbCommand
        If (Me.file_writeB.Text = "レセプトの追加") Then

            ' レセプト追加モードの場合は、DBを更新するために使用する
            CNt = mainB.OpenNewTyouzaiCON()
            cmt = New OleDb.OleDbCommand
            cmt.Connection = CNt
            ' OleDb binds ? placeholders by position, so the parameters must be added in the order
            ' CO_reserve, then RE_ID. Nothing values are sent as "".
            cmt.CommandText = "UPDATE considerations SET " & _
                              "CO_reserve=? WHERE RE_ID=?"
            cmt.Parameters.AddWithValue("@CO_reserve", If(mainB.Sre_db_mark, ""))
            cmt.Parameters.AddWithValue("@RE_ID", If(mainB.Sre_id, ""))
            ' stb receives the affected-row count but is not examined, so zero matched rows still
            ' continue to the append.
            stb = cmt.ExecuteNonQuery()

            ' The text is appended only after the update succeeds.
            mainB.Stuika_data = mainB.Stuika_data & Trim(Me.mgT.Text)

            ' リソースの解放
            If (cmt IsNot Nothing) Then cmt.Dispose()

            mainB.CloseNewTyouzaiCON(CNt)
            CNt = Nothing

            If Not (Me Is Nothing) Then
                Me.Close()
            End If

        ElseIf (Me.file_writeB.Text = "エラー内容の保存") Then
            Me.MgSaveSFD.OverwritePrompt = True '上書き確認
            Me.MgSaveSFD.Filter = "すべてのファイル (*.*)|*.*|テキスト ファイル (*.txt)|*.txt"
            Me.MgSaveSFD.FilterIndex = 2 'テキストファイルが表示される
            Me.MgSaveSFD.FileName = "ErrLog.txt" '標準のファイル名
            If Me.MgSaveSFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ' FreeFile supplies an unused file number. Output mode replaces an existing file,
            ' which OverwritePrompt has already confirmed.
            mitu_file = FreeFile()
            FileOpen(mitu_file, Me.MgSaveSFD.FileName, OpenMode.Output)
            PrintLine(mitu_file, Trim(Me.mgT.Text))
            FileClose(mitu_file)
        End If
        ' Hiding the button stops a second add or save from this form.
        Me.file_writeB.Visible = False

        Exit Sub
err_go:
        ' Errors 58 and 75 resume at the next statement. Any other error shows its message, then
        ' disposes the command, closes the connection and closes the file number.
        If Err.Number = 58 Or Err.Number = 75 Then
            'ファイル既存 or ファイルパス無効の時ERROR
            Resume Next
        Else
            MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            If (cmt IsNot Nothing) Then cmt.Dispose()
            If (CNt IsNot Nothing) Then mainB.CloseNewTyouzaiCON(CNt)
            FileClose(mitu_file)
        End If
    End Sub

End Class
