Imports System.Data.OleDb
Imports System.IO
Imports System.Text
''' <summary>
''' Form that downloads update files into the temporary folder under mainB.SinfoDir and merges them
''' into the local drug, generic-name and dosage-usage databases, then shows a text log of what
''' changed. The buttons move through states set by ENABLED_Cmmand: download, then update, then save
''' the log or cancel.
''' </summary>
Public Class DrugUpdateF
    Private LInetHnd As Integer
    Private Burl_flug As Boolean
    Private Sdrug_data As String
    Private Sdbfilename As String
    ''' <summary>
    ''' Selects which update the form is working on. 1 is the drug database file, 2 is the
    ''' generic-name data file, 3 is the English description database plus the English usage text
    ''' file, and 0 follows a cancel. It is set by the download buttons or by the leftover-file
    ''' check on load. kousinB_Click, URL_READ and the progress handler read it to choose files and
    ''' messages.
    ''' </summary>
    Private IdownFlug As Integer
    ''' <summary>
    ''' Accumulated change log, shown in dataRT and saved from there by writeB_Click. Drug and
    ''' generic-name lines start with a digit code (0 discontinued, 1 added, 2 updated, 3
    ''' transitional, 4 ID changed), followed by the ID and name. Only English_Update and
    ''' cancelB_Click reset it, so a drug update followed by a generic-name update shows both logs
    ''' together.
    ''' </summary>
    Private Skekka As String


#Region "アクティヴェート時の処理"
    ''' <summary>
    ''' Each time the form gains focus, the guide text for this screen is shown again.
    ''' </summary>
    Private Sub DrugUpdateF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        GuideB7.GuideIndicateGu("DaMaDrRe1", 1)
    End Sub
#End Region

#Region "フォーム・クロージング時の処理"
    ''' <summary>
    ''' Closing re-enables the guide for this form and points it back to the data-maintenance
    ''' context. This reverses the FormEnabledGuide(False) call made during loading.
    ''' </summary>
    Private Sub DrugUpdateF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Call GuideB7.FormEnabledGuide("DrugUpdateF", True)
        Call GuideB7.GuideRelationBackGu("DataMaintenanceDrugUpdate", "", "")
    End Sub
#End Region

#Region "フォーム・ロード時の処理"
    Private Sub DrugUpdateF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Single-instance check: a mutex named after the application's product name is tried
        ' without waiting. If it is already held, a message says a second launch is not allowed,
        ' GuideB7.FormZolder runs and the whole application exits.
        Dim rProcessMutex As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
        If Not (rProcessMutex.WaitOne(0, False)) Then
            rProcessMutex.Close()
            MsgBox("二重起動はできません。")
            Call GuideB7.FormZolder()
            Application.Exit()
            Exit Sub
        End If
        rProcessMutex.Close()

        ' Centre the form and start in state 0, where only the download buttons and exit are
        ' enabled.
        Call Usefle.Frm_Center(Me)
        ENABLED_Cmmand(0)

        ' Leftover update files from an earlier session are checked in a fixed priority: drug
        ' database first, then the generic-name file, then the English database. The first one
        ' found sets IdownFlug and switches to state 3, so the user can run the update without
        ' downloading again, or press cancel to delete the file. When several files are present,
        ' only the first is offered.
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb") Then
            IdownFlug = 1
            Call ENABLED_Cmmand(3)
            MsgBox("医薬品データ更新用ファイルが存在すします。" & vbCrLf & _
                   "このまま医薬品データを更新する場合は「更新開始」ボタンを、" & vbCrLf & _
                   "最新の更新ファイルをダウンロードする場合は「キャンセル」ボタンをクリックして更新ファイルを削除し、新たにダウンロードして更新してください。")
            Call GuideB7.FormEnabledGuide("DrugUpdateF", False)
            Exit Sub
        ElseIf My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat") Then
            IdownFlug = 2
            Call ENABLED_Cmmand(3)
            MsgBox("一般名データ更新用ファイルが存在すします。" & vbCrLf & _
                   "このまま一般名データを更新する場合は「更新開始」ボタンを、" & vbCrLf & _
                   "最新の更新ファイルをダウンロードする場合は「キャンセル」ボタンをクリックして更新ファイルを削除し、新たにダウンロードして更新してください。")
            Call GuideB7.FormEnabledGuide("DrugUpdateF", False)
            Exit Sub
        ElseIf My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb") Then
            IdownFlug = 3
            Call ENABLED_Cmmand(3)
            MsgBox("英語説明文ファイルが存在すします。" & vbCrLf & _
                   "このまま英語説明文データを更新する場合は「更新開始」ボタンを、" & vbCrLf & _
                   "最新の更新ファイルをダウンロードする場合は「キャンセル」ボタンをクリックして更新ファイルを削除し、新たにダウンロードして更新してください。")

            Exit Sub
        End If
        ' Reached only when none of the three leftover files exists.
        Call GuideB7.FormEnabledGuide("DrugUpdateF", False)
    End Sub
#End Region

#Region "終了ボタン"
    ''' <summary>
    ''' Close raises FormClosing, which restores the guide state.
    ''' </summary>
    Private Sub I_owariB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_owariB.Click

        If Not Me Is Nothing Then
            Close()
        End If
    End Sub
#End Region

#Region "更新開始ボタン"
    ''' <summary>
    ''' Runs the update chosen by IdownFlug. Each branch re-checks that its temporary file still
    ''' exists, opens the target connection through mainB, runs the merge routine, and closes the
    ''' connection on both success and failure. The temporary file is deleted only after a
    ''' successful merge, so a failed run leaves it in place for the leftover check on the next
    ''' load. The merge routines write their own log into dataRT.
    ''' </summary>
    Private Sub kousinB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kousinB.Click
        ' Unexpected runtime errors jump to ErrHand, which offers Abort, Retry or Ignore instead
        ' of ending the update silently.
        On Error GoTo ErrHand
        Dim Ierro As Short
        Cursor.Current = Cursors.WaitCursor
        ' Back to the normal font, because the download buttons switch dataRT to a large bold font
        ' for their status messages.
        dataRT.Font = DataHyouziB.Font10

        If IdownFlug = 1 Then
            If Not My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb") Then
                MsgBox(mainB.SinfoDir & "\TaData\Temporary\ フォルダに、医薬品データ更新用ファイル Update_drDB.mdb が存在しません。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            ' dr_duCON is the local target; Drug_Update opens its own separate connection to the
            ' downloaded source file.
            Dim dr_duCON As System.Data.OleDb.OleDbConnection 'データベース接続変数
            'データベースを開く
            dr_duCON = mainB.OpenNewDrugCON()
            If Drug_Update(dr_duCON) = False Then
                Call mainB.CloseNewDrugCON(dr_duCON)
                MsgBox("医薬品データ更新に失敗しました。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Call mainB.CloseNewDrugCON(dr_duCON)

            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb") Then
                System.IO.File.Delete(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb")

            End If

        ElseIf IdownFlug = 2 Then
            If Not My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat") Then
                MsgBox(mainB.SinfoDir & "\TaData\Temporary\ フォルダに、一般名データ更新用ファイル Update_general.dat が存在しません。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Dim dr_guCON As System.Data.OleDb.OleDbConnection 'データベース接続変数
            'データベースを開く
            dr_guCON = mainB.OpenNewDrugCON()
            If General_Update(dr_guCON) = False Then
                Call mainB.CloseNewDrugCON(dr_guCON)
                MsgBox("一般名データ更新に失敗しました。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Call mainB.CloseNewDrugCON(dr_guCON)

            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat") Then
                System.IO.File.Delete(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat")
            End If
        ElseIf IdownFlug = 3 Then
            ' Mode 3 runs two steps in order. First it writes the English descriptions into the
            ' drug database. Then it writes the English usage texts into the usage database
            ' through the separate OpenNewYouhouCON/CloseNewYouhouCON pair.
            If Not My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb") Then
                MsgBox(mainB.SinfoDir & "\TaData\Temporary\ フォルダに、英語説明文データ更新用ファイル UpdateEng_drDB.mdb が存在しません。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Dim dr_euCON As System.Data.OleDb.OleDbConnection 'データベース接続変数
            'データベースを開く
            dr_euCON = mainB.OpenNewDrugCON()
            If English_Update(dr_euCON) = False Then
                Call mainB.CloseNewDrugCON(dr_euCON)
                MsgBox("英語説明文データ更新に失敗しました。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Call mainB.CloseNewDrugCON(dr_euCON)

            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb") Then
                System.IO.File.Delete(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb")
            End If

            ' The usage text file is checked only after the first step has succeeded and its
            ' database file has been deleted. If the text file is missing, the description import
            ' stays applied and the routine exits before the button state changes.
            If Not My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt") Then
                MsgBox(mainB.SinfoDir & "\TaData\Temporary\ フォルダに、英語用法データ更新用ファイル JpEnYouhou.txt が存在しません。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Dim dr_euyCON As System.Data.OleDb.OleDbConnection 'データベース接続変数
            'データベースを開く
            dr_euyCON = mainB.OpenNewYouhouCON()
            If English_UpdateYou(dr_euyCON) = False Then
                Call mainB.CloseNewYouhouCON(dr_euyCON)
                MsgBox("英語用法データ更新に失敗しました。")
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            Call mainB.CloseNewYouhouCON(dr_euyCON)

            If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt") Then
                System.IO.File.Delete(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt")
            End If

        End If
        ' State 2 after a completed branch: downloads and update are disabled, while log saving,
        ' cancel and exit are enabled.
        Call ENABLED_Cmmand(2)
        Cursor.Current = Cursors.Default

        Exit Sub
ErrHand:
        ' The error number and its text are shown with Abort/Retry/Ignore. Abort leaves the
        ' handler with the default cursor, Retry re-executes the statement that failed, and Ignore
        ' continues with the statement after it.
        Ierro = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Ierro
            Case vbAbort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
        End Select
    End Sub
#End Region

#Region "医薬品ダウンロードボタン"
    ''' <summary>
    ''' Drug update download. Application.DoEvents paints the status text before the synchronous
    ''' download blocks the UI thread.
    ''' </summary>
    Private Sub drug_downB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles drug_downB.Click

        dataRT.Text = "医薬品更新ファイルのダウンロードサイトに接続しています。" & vbCrLf & vbCrLf & "しばらくお待ちください。"
        dataRT.Font = DataHyouziB.FontBold20
        Application.DoEvents()
        'データベースダウンロード
        IdownFlug = 1
        ' Synchronous download with the platform progress dialog shown, a 300000 ms (five minute)
        ' connection timeout, and overwrite enabled, so an earlier copy of the file is replaced.
        ' Cancelling the dialog does nothing rather than raising an error. Any exception ends in
        ' the failure message.
        Try
            ' 指定したURLのファイルをローカルにダウンロードする
            My.Computer.Network.DownloadFile( _
                "http://www.drugupdate.example/cgi-bin/ReseDown/update_drug/Update_drDB.mdb", _
                mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb", _
                "", _
                "", _
                True, _
                300000, _
                True, _
                FileIO.UICancelOption.DoNothing)
            ' On success only update and cancel remain enabled; exit stays disabled until the
            ' update has run or cancel is pressed.
            Call ENABLED_Cmmand(1)
            dataRT.Font = DataHyouziB.Font10
            dataRT.Text = ""
        Catch ex As Exception
            MsgBox("ファイルの取得に失敗しました。")
        End Try
    End Sub
#End Region

#Region "一般名ダウンロードボタン"
    ''' <summary>
    ''' Same flow as drug_downB_Click, but it sets mode 2 and fetches the comma-separated
    ''' generic-name file that General_Update reads.
    ''' </summary>
    Private Sub general_downB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles general_downB.Click
        dataRT.Text = "一般名更新ファイルのダウンロードサイトに接続しています。" & vbCrLf & vbCrLf & "しばらくお待ちください。"
        dataRT.Font = DataHyouziB.FontBold20
        Application.DoEvents()
        'データベースダウンロード
        IdownFlug = 2
        Try
            ' 指定したURLのファイルをローカルにダウンロードする
            My.Computer.Network.DownloadFile( _
                "http://www.drugupdate.example/cgi-bin/ReseDown/update_drug/Update_general.dat", _
                mainB.SinfoDir & "\TaData\Temporary\Update_general.dat", _
                "", _
                "", _
                True, _
                300000, _
                True, _
                FileIO.UICancelOption.DoNothing)
            Call ENABLED_Cmmand(1)
            dataRT.Font = DataHyouziB.Font10
            dataRT.Text = ""
        Catch ex As Exception
            MsgBox("ファイルの取得に失敗しました。")
        End Try

    End Sub
#End Region

#Region "更新内容ファイル出力ボタン"
    ''' <summary>
    ''' Saves the current text of dataRT, which after an update holds the change log, to a text file
    ''' chosen by the user, with UpdateLog.txt proposed as the name.
    ''' </summary>
    Private Sub writeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles writeB.Click
        On Error GoTo ErrHand
        Dim Ft As Short

        Dim savedlg As New SaveFileDialog()
        ' ダイアログボックスのタイトル
        savedlg.Title = "更新内容の保存先"
        savedlg.Filter = "テキスト ファイル (*.txt)|*.txt|すべてのファイル (*.*)|*.*"
        ' ダイアログの初期表示時のフィルタインデックス
        savedlg.FilterIndex = 1
        ' デフォルトのファイル名と拡張子
        savedlg.FileName = "UpdateLog.txt"
        ' Cancel leaves without touching any file.
        If savedlg.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' FreeFile returns an unused legacy file number. OpenMode.Output creates the chosen file
        ' or truncates an existing one before the trimmed text is written.
        Ft = FreeFile()
        FileOpen(Ft, savedlg.FileName, OpenMode.Output)
        PrintLine(Ft, Trim(dataRT.Text))
        FileClose(Ft)
        Exit Sub
ErrHand:
        ' Two specific runtime error numbers are skipped with Resume Next so that writing
        ' continues. Any other error is shown, the file number is closed and the routine ends.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        Else
            MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number))
            FileClose(Ft)
            Exit Sub
        End If
    End Sub
#End Region

#Region "ボタン制御"
    ''' <summary>
    ''' Central button-state table. 0 is idle: downloads and exit. 1 means a file has been
    ''' downloaded: update and cancel only. 2 means the update is finished: cancel, log save and
    ''' exit. 3 means a leftover file was found at load: update, cancel and exit. Any other value
    ''' leaves the buttons unchanged, and Engl_downB is not set by any state.
    ''' </summary>
    Private Sub ENABLED_Cmmand(ByRef Iflug As Integer)

        Select Case Iflug
            Case 0
                drug_downB.Enabled = True
                general_downB.Enabled = True
                kousinB.Enabled = False
                cancelB.Enabled = False
                writeB.Enabled = False
                I_owariB.Enabled = True
            Case 1
                drug_downB.Enabled = False
                general_downB.Enabled = False
                kousinB.Enabled = True
                cancelB.Enabled = True
                writeB.Enabled = False
                I_owariB.Enabled = False
            Case 2
                drug_downB.Enabled = False
                general_downB.Enabled = False
                kousinB.Enabled = False
                cancelB.Enabled = True
                writeB.Enabled = True
                I_owariB.Enabled = True
            Case 3
                drug_downB.Enabled = False
                general_downB.Enabled = False
                kousinB.Enabled = True
                cancelB.Enabled = True
                writeB.Enabled = False
                I_owariB.Enabled = True
        End Select
    End Sub
#End Region

#Region "URLからテキストを読む"
    ''' <summary>
    ''' Starts an asynchronous download of S_URL into the temporary file for mode 1 or 2. It returns
    ''' True once the transfer has been started, not when it finishes; completion is reported
    ''' through downloadClient_DownloadFileCompleted. For modes 0 and 3 no target file name is
    ''' chosen here.
    ''' </summary>
    Private Function URL_READ(ByRef S_URL As String) As Boolean
        Dim SfileName As String = ""
        URL_READ = False
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        If IdownFlug = 1 Then
            SfileName = mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb"
        ElseIf IdownFlug = 2 Then
            SfileName = mainB.SinfoDir & "\TaData\Temporary\Update_general.dat"
        End If

        ' The WebClient is created on first use and then reused, so its two event handlers are
        ' attached exactly once.
        If downloadClient Is Nothing Then
            ' ダウンロードオブジェクトを作成
            downloadClient = New Net.WebClient()
            ' 進捗率変更イベントハンドラを追加
            AddHandler downloadClient.DownloadProgressChanged, _
              AddressOf Me.downloadClient_DownloadProgressChanged
            ' 処理完了イベントハンドラを追加
            AddHandler downloadClient.DownloadFileCompleted, _
              AddressOf Me.downloadClient_DownloadFileCompleted
        End If
        ' URLをもとにファイルをダウンロード
        downloadClient.DownloadFileAsync(New Uri(S_URL), SfileName)
        ' True means the asynchronous call was issued; download errors surface later in the
        ' completion handler, not here.
        URL_READ = True
        Cursor.Current = Cursors.Default
    End Function
#End Region
#Region "URLプロパティから読む"
    ''' <summary>
    ''' Shared by URL_READ and the two handlers below; it stays Nothing until the first asynchronous
    ''' download.
    ''' </summary>
    Private downloadClient As Net.WebClient = Nothing
    ' 進捗率変更時ハンドラ
    Private Sub downloadClient_DownloadProgressChanged( _
      ByVal sender As Object, _
      ByVal e As Net.DownloadProgressChangedEventArgs)
        ' ダウンロード総容量をセット
        ProgressBar1.Maximum = e.TotalBytesToReceive / 100
        ' ダウンロード量をセット
        ProgressBar1.Value = e.BytesReceived / 100
        ' The byte counts above are divided by 100 so that large files fit the bar's Integer
        ' properties. For example, 2,500,000 bytes to receive gives Maximum 25000, and 1,000,000
        ' received gives Value 10000. The status text then follows the current mode.
        If IdownFlug = 1 Then
            dataRT.Text = "医薬品データ更新用ファイルをダウンロードしています。" & vbCrLf & vbCrLf & "しばらくお待ちください。"
        ElseIf IdownFlug = 2 Then
            dataRT.Text = "一般名データ更新用ファイルをダウンロードしています。" & vbCrLf & vbCrLf & "しばらくお待ちください。"
        End If
        dataRT.Font = DataHyouziB.FontBold20
    End Sub

    ' 処理完了時ハンドラ
    Private Sub downloadClient_DownloadFileCompleted( _
      ByVal sender As Object, _
        ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' Runs when the asynchronous transfer ends. e.Error is Nothing on success; otherwise its
        ' message is shown. In both cases the status text and the bar are reset.
        If e.Error Is Nothing Then
            '正常終了
            MsgBox("ダウンロード完了。")
        Else
            '異常終了
            MsgBox(e.Error.Message)
        End If
        ' Clearing here lets the next transfer start from an empty status and a zero bar.
        dataRT.Text = ""
        ProgressBar1.Value = 0
    End Sub
#End Region

    ''' <summary>
    ''' Merges the downloaded drug database into the local DrugDatas table behind dr_duCON. It
    ''' returns True after all source rows are processed and the drug combo boxes on mainF are
    ''' reloaded. Any runtime error jumps to ErrHand, which appends a failure marker to the log,
    ''' closes the source connection and returns the default False. The caller keeps ownership of
    ''' dr_duCON and closes it.
    ''' </summary>
    Private Function Drug_Update(ByRef dr_duCON As System.Data.OleDb.OleDbConnection) As Boolean
        Dim commCON As System.Data.OleDb.OleDbConnection
        Dim commCU As System.Data.OleDb.OleDbCommand
        Dim commCU2 As System.Data.OleDb.OleDbCommand
        Dim commDR As System.Data.OleDb.OleDbDataReader
        Dim commDR2 As System.Data.OleDb.OleDbDataReader
        Dim commDR3 As System.Data.OleDb.OleDbDataReader
        Dim commCU3 As System.Data.OleDb.OleDbCommand
        Dim i, Isuu, j As Integer
        Dim Scnt As String
        Dim Keika As String
        Isuu = 0
        j = 0

        'データファイルオープン
        commCON = New System.Data.OleDb.OleDbConnection
        Keika = ""
        On Error GoTo ErrHand

        ' The source is a separate connection to the downloaded file, built with
        ' mainB.ReadConnectDbMain. It is closed both at the normal end and in ErrHand.
        commCON.ConnectionString = mainB.ReadConnectDbMain(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb", "<DB_PASSWORD>")
        commCON.Open()

        Dim commSE As New System.Data.OleDb.OleDbCommand
        commSE.Connection = commCON
        ' The first pass only counts source rows to size the progress bar; the same command is
        ' executed again below for the real pass, in D_ID order.
        commSE.CommandText = "SELECT * FROM DrugDatas ORDER BY D_ID"
        commDR = commSE.ExecuteReader()

        If commDR.HasRows Then
            Do While commDR.Read()
                Isuu = Isuu + 1
            Loop
        End If
        If commDR.IsClosed = False Then
            commDR.Close()
        End If

        ' One bar step per ten rows. Assigning the Double quotient to the Integer Maximum rounds
        ' it: 1234 rows gives 123.4, stored as 123.
        ProgressBar1.Maximum = Isuu / 10

        ' Three commands share the target connection. commCU2 looks up by ID, commCU looks up by
        ' name, and commCU3 runs every UPDATE and INSERT.
        commCU2 = New System.Data.OleDb.OleDbCommand
        commCU2.Connection = dr_duCON

        commCU = New System.Data.OleDb.OleDbCommand
        commCU.Connection = dr_duCON

        commCU3 = New System.Data.OleDb.OleDbCommand
        commCU3.Connection = dr_duCON

        ' Second pass over the source. Each row is either matched by ID and updated, matched by
        ' name and given a new ID, or inserted.
        commDR = commSE.ExecuteReader()
        If commDR.HasRows Then
            'レコードが存在する場合
            Do While commDR.Read()
                'データベースに追加
                commCU2.CommandText = "SELECT * FROM DrugDatas WHERE D_ID='" & commDR.Item("D_ID") & "'"

                ' A match on D_ID means the local row is updated according to the source
                ' UpdateFlug. No match falls through to the name lookup further down.
                commDR2 = commCU2.ExecuteReader()
                If commDR2.HasRows Then
                    Do While commDR2.Read()
                        ' Transitional date rule: the source date is used, unless both the source
                        ' and local values are longer than seven characters, in which case the
                        ' smaller of the two is kept. With source 20250331 and local 20240331, the
                        ' local 20240331 is written.
                        Keika = commDR.Item("D_keikaDate")
                        If Len(Keika) > 7 Then
                            If Len(commDR2.Item("D_keikaDate")) > 7 Then
                                If commDR2.Item("D_keikaDate") < Keika Then
                                    Keika = commDR2.Item("D_keikaDate")
                                End If
                            End If
                        End If
                        ' UpdateFlug in the source row chooses the action. Value 3 overwrites
                        ' every column, including picture, usage, the I_cust texts and all English
                        ' texts, and sets DataFlug 2.
                        If commDR.Item("UpdateFlug") = 3 Then
                            'データ 全データ更新
                            commCU3.CommandText = "UPDATE DrugDatas SET D_name='" & commDR.Item("D_name") & "',D_kana='" & commDR.Item("D_kana") & "',D_tani='" & commDR.Item("D_tani") & _
                                                    "',D_yakka=" & commDR.Item("D_yakka") & ",D_tyusya='" & commDR.Item("D_tyusya") & _
                                                    "',D_syouhinCode='" & commDR.Item("D_syouhinCode") & "',D_oldYakka=" & commDR.Item("D_oldYakka") & ",D_company='" & commDR.Item("D_company") & _
                                                    "',I_name='" & commDR.Item("I_name") & "',D_henkouDate='" & commDR.Item("D_henkouDate") & "',D_haisiDate='" & commDR.Item("D_haisiDate") & _
                                                    "',D_kizyunCode='" & commDR.Item("D_kizyunCode") & "',D_data='" & commDR.Item("D_data") & "',D_kouhyouNo='" & commDR.Item("D_kouhyouNo") & _
                                                    "',D_keikaDate='" & Keika & "',D_picture='" & commDR.Item("D_picture") & _
                                                    "',D_youhou='" & Usefle.StrCheck(commDR.Item("D_youhou")) & _
                                                    "',I_cust_sayou='" & Usefle.StrCheck(commDR.Item("I_cust_sayou")) & _
                                                    "',I_cust_tyuui='" & Usefle.StrCheck(commDR.Item("I_cust_tyuui")) & _
                                                    "',I_cust_sougo='" & Usefle.StrCheck(commDR.Item("I_cust_sougo")) & _
                                                    "',D_color='" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                                    "',D_flug='" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                                    "',D_kikaku_tani='" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                                    "',D_kihon_name='" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                                    "',D_rese_code='" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                                    "',D_division='" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                                    "',DataFlug=2" & _
                                                    ",D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                    "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                    "',I_engl_sayou='" & Usefle.StrCheck(commDR.Item("I_engl_sayou")) & _
                                                    "',I_engl_tyuui='" & Usefle.StrCheck(commDR.Item("I_engl_tyuui")) & _
                                                    "',I_engl_sougo='" & Usefle.StrCheck(commDR.Item("I_engl_sougo")) & _
                                                    "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                                    "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                    "' WHERE D_ID='" & commDR.Item("D_ID") & "'"
                            i = commCU3.ExecuteNonQuery()
                            ' Log code 2 marks a changed row; each line ends with vbCrLf so the
                            ' log stays one row per record.
                            Skekka = String.Concat(Skekka, 2, " 更新　　　 ", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)

                        ElseIf commDR.Item("UpdateFlug") = 2 Then
                            'データ 部分データ更新
                            If Len(Usefle.StrCheck(commDR2.Item("D_picture"))) > 0 And Len(Usefle.StrCheck(commDR2.Item("I_cust_sayou"))) > 0 Then
                                ' UpdateFlug 2 is a partial update that keeps locally filled
                                ' content. Here both the local D_picture and the local
                                ' I_cust_sayou are non-empty, so D_picture, D_youhou, the three
                                ' I_cust texts and I_engl_sayou, I_engl_tyuui and I_engl_sougo are
                                ' left out. The remaining columns are overwritten and DataFlug
                                ' becomes 2.
                                commCU3.CommandText = "UPDATE DrugDatas SET D_name='" & commDR.Item("D_name") & _
                                                   "',D_kana='" & commDR.Item("D_kana") & _
                                                   "',D_tani='" & commDR.Item("D_tani") & _
                                                    "',D_yakka=" & commDR.Item("D_yakka") & ",D_tyusya='" & commDR.Item("D_tyusya") & _
                                                    "',D_syouhinCode='" & commDR.Item("D_syouhinCode") & "',D_oldYakka=" & commDR.Item("D_oldYakka") & ",D_company='" & commDR.Item("D_company") & _
                                                    "',I_name='" & commDR.Item("I_name") & "',D_henkouDate='" & commDR.Item("D_henkouDate") & "',D_haisiDate='" & commDR.Item("D_haisiDate") & _
                                                    "',D_kizyunCode='" & commDR.Item("D_kizyunCode") & "',D_data='" & commDR.Item("D_data") & "',D_kouhyouNo='" & commDR.Item("D_kouhyouNo") & _
                                                    "',D_keikaDate='" & Keika & _
                                                   "',D_color='" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                                   "',D_flug='" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                                    "',D_kikaku_tani='" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                                    "',D_kihon_name='" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                                    "',D_rese_code='" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                                    "',D_division='" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                                    "',DataFlug=2" & _
                                                   ",D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                   "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                   "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                                  "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                   "' WHERE D_ID='" & commDR.Item("D_ID") & "'"
                                i = commCU3.ExecuteNonQuery()
                                Skekka = String.Concat(Skekka, 2, " 部分更新　", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)

                            ElseIf Len(Usefle.StrCheck(commDR2.Item("D_picture"))) > 0 Then
                                ' Only the local D_picture is filled, so every listed column
                                ' except D_picture is overwritten from the source.
                                commCU3.CommandText = "UPDATE DrugDatas SET D_name='" & commDR.Item("D_name") & _
                                                   "',D_kana='" & commDR.Item("D_kana") & _
                                                   "',D_tani='" & commDR.Item("D_tani") & _
                                                   "',D_yakka=" & commDR.Item("D_yakka") & ",D_tyusya='" & commDR.Item("D_tyusya") & _
                                                   "',D_syouhinCode='" & commDR.Item("D_syouhinCode") & "',D_oldYakka=" & commDR.Item("D_oldYakka") & ",D_company='" & commDR.Item("D_company") & _
                                                   "',I_name='" & commDR.Item("I_name") & "',D_henkouDate='" & commDR.Item("D_henkouDate") & "',D_haisiDate='" & commDR.Item("D_haisiDate") & _
                                                   "',D_kizyunCode='" & commDR.Item("D_kizyunCode") & "',D_data='" & commDR.Item("D_data") & "',D_kouhyouNo='" & commDR.Item("D_kouhyouNo") & _
                                                   "',D_keikaDate='" & Keika & _
                                                   "',D_youhou='" & Usefle.StrCheck(commDR.Item("D_youhou")) & _
                                                   "',I_cust_sayou='" & Usefle.StrCheck(commDR.Item("I_cust_sayou")) & _
                                                   "',I_cust_tyuui='" & Usefle.StrCheck(commDR.Item("I_cust_tyuui")) & _
                                                   "',I_cust_sougo='" & Usefle.StrCheck(commDR.Item("I_cust_sougo")) & _
                                                   "',D_color='" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                                   "',D_flug='" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                                   "',D_kikaku_tani='" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                                   "',D_kihon_name='" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                                    "',D_rese_code='" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                                    "',D_division='" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                                    "',DataFlug=2" & _
                                                   ",D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                   "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                   "',I_engl_sayou='" & Usefle.StrCheck(commDR.Item("I_engl_sayou")) & _
                                                    "',I_engl_tyuui='" & Usefle.StrCheck(commDR.Item("I_engl_tyuui")) & _
                                                    "',I_engl_sougo='" & Usefle.StrCheck(commDR.Item("I_engl_sougo")) & _
                                                   "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                                  "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                    "' WHERE D_ID='" & commDR.Item("D_ID") & "'"
                                i = commCU3.ExecuteNonQuery()
                                Skekka = String.Concat(Skekka, 2, " 部分更新　", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)
                            ElseIf Len(Usefle.StrCheck(commDR2.Item("I_cust_sayou"))) > 0 Then
                                ' Only the local I_cust_sayou is filled, so D_picture is
                                ' overwritten. D_youhou, the I_cust texts and the three English
                                ' I_engl texts keep their local values.
                                commCU3.CommandText = "UPDATE DrugDatas SET D_name='" & commDR.Item("D_name") & _
                                                   "',D_kana='" & commDR.Item("D_kana") & _
                                                   "',D_tani='" & commDR.Item("D_tani") & _
                                                   "',D_yakka=" & commDR.Item("D_yakka") & ",D_tyusya='" & commDR.Item("D_tyusya") & _
                                                   "',D_syouhinCode='" & commDR.Item("D_syouhinCode") & "',D_oldYakka=" & commDR.Item("D_oldYakka") & ",D_company='" & commDR.Item("D_company") & _
                                                   "',I_name='" & commDR.Item("I_name") & "',D_henkouDate='" & commDR.Item("D_henkouDate") & "',D_haisiDate='" & commDR.Item("D_haisiDate") & _
                                                   "',D_kizyunCode='" & commDR.Item("D_kizyunCode") & "',D_data='" & commDR.Item("D_data") & "',D_kouhyouNo='" & commDR.Item("D_kouhyouNo") & _
                                                   "',D_keikaDate='" & Keika & "',D_picture='" & commDR.Item("D_picture") & _
                                                   "',D_color='" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                                    "',D_flug='" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                                    "',D_kikaku_tani='" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                                    "',D_kihon_name='" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                                    "',D_rese_code='" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                                    "',D_division='" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                                   "',DataFlug=2" & _
                                                 ",D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                 "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                   "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                                  "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                 "' WHERE D_ID='" & commDR.Item("D_ID") & "'"
                                i = commCU3.ExecuteNonQuery()
                                Skekka = String.Concat(Skekka, 2, " 部分更新　", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)
                            Else
                                'データ 全データ更新
                                commCU3.CommandText = "UPDATE DrugDatas SET D_name='" & commDR.Item("D_name") & _
                                                    "',D_kana='" & commDR.Item("D_kana") & _
                                                    "',D_tani='" & commDR.Item("D_tani") & _
                                                   "',D_yakka=" & commDR.Item("D_yakka") & ",D_tyusya='" & commDR.Item("D_tyusya") & _
                                                    "',D_syouhinCode='" & commDR.Item("D_syouhinCode") & "',D_oldYakka=" & commDR.Item("D_oldYakka") & ",D_company='" & commDR.Item("D_company") & _
                                                    "',I_name='" & commDR.Item("I_name") & "',D_henkouDate='" & commDR.Item("D_henkouDate") & "',D_haisiDate='" & commDR.Item("D_haisiDate") & _
                                                    "',D_kizyunCode='" & commDR.Item("D_kizyunCode") & "',D_data='" & commDR.Item("D_data") & "',D_kouhyouNo='" & commDR.Item("D_kouhyouNo") & _
                                                    "',D_keikaDate='" & Keika & "',D_picture='" & commDR.Item("D_picture") & _
                                                    "',D_youhou='" & Usefle.StrCheck(commDR.Item("D_youhou")) & _
                                                    "',I_cust_sayou='" & Usefle.StrCheck(commDR.Item("I_cust_sayou")) & _
                                                    "',I_cust_tyuui='" & Usefle.StrCheck(commDR.Item("I_cust_tyuui")) & _
                                                    "',I_cust_sougo='" & Usefle.StrCheck(commDR.Item("I_cust_sougo")) & _
                                                    "',D_color='" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                                    "',D_flug='" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                                    "',D_kikaku_tani='" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                                    "',D_kihon_name='" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                                    "',D_rese_code='" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                                    "',D_division='" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                                    "',DataFlug=2" & _
                                                    ",D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                    "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                    "',I_engl_sayou='" & Usefle.StrCheck(commDR.Item("I_engl_sayou")) & _
                                                    "',I_engl_tyuui='" & Usefle.StrCheck(commDR.Item("I_engl_tyuui")) & _
                                                    "',I_engl_sougo='" & Usefle.StrCheck(commDR.Item("I_engl_sougo")) & _
                                                    "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                                    "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                    "' WHERE D_ID='" & commDR.Item("D_ID") & "'"
                                ' With neither column filled locally, the partial update writes
                                ' the same columns as UpdateFlug 3 and is logged as a plain
                                ' update.
                                i = commCU3.ExecuteNonQuery()
                                Skekka = String.Concat(Skekka, 2, " 更新　　　 ", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)
                            End If

                        Else
                            ' Any other UpdateFlug touches only the transitional date. When the
                            ' source date evaluates above zero, D_keikaDate gets the value chosen
                            ' above and DataFlug becomes 3; otherwise the row is left alone and
                            ' nothing is logged.
                            If Val(commDR.Item("D_keikaDate")) > 0 Then
                                '経過措置3　データ経過措置データ
                                commCU3.CommandText = "UPDATE DrugDatas SET D_keikaDate='" & Keika & "',DataFlug=3 WHERE D_ID='" & commDR.Item("D_ID") & "'"
                                i = commCU3.ExecuteNonQuery()
                                Skekka = String.Concat(Skekka, 3, " 経過措置　", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)

                            End If

                        End If
                    Loop
                Else
                    'DB2 新規ID　なし
                    commCU.CommandText = "SELECT * FROM DrugDatas WHERE D_name='" & commDR.Item("D_name") & "'"
                    ' No local row has this ID, so the source name is tried. A name match is
                    ' treated as the same drug under a new ID.
                    commDR3 = commCU.ExecuteReader()
                    If commDR3.HasRows Then
                        'IDのみ変更
                        Do While commDR3.Read()
                            ' The UPDATE matches by name, so every local row with that name gets
                            ' the new ID and DataFlug 4. The statement is issued once per matching
                            ' row, and each pass adds a log line.
                            commCU3.CommandText = "UPDATE DrugDatas SET D_ID='" & commDR.Item("D_ID") & "',DataFlug=4 WHERE D_name='" & commDR.Item("D_name") & "'"
                            i = commCU3.ExecuteNonQuery()
                            Skekka = String.Concat(Skekka, 4, " ID変更　   ", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)

                        Loop

                    Else
                        ' Neither the ID nor the name exists locally, so the row is inserted.
                        ' Numeric source columns pass through Usefle.ValCheck and most text
                        ' columns through Usefle.StrCheck. Three columns get fixed values:
                        ' D_taiRevise 100, D_saiyou '0' and DataFlug 0.
                        commCU3.CommandText = "INSERT INTO DrugDatas (D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug" & _
                                                               ",D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani" & _
                                                               ") VALUES ('" & commDR.Item("D_ID") & "'," & Usefle.ValCheck(commDR.Item("D_kounou")) & ",'" & commDR.Item("D_name") & "','" & commDR.Item("D_kana") & "','" & commDR.Item("D_tani") & "'," & _
                                             Usefle.ValCheck(commDR.Item("D_yakka")) & ",'" & commDR.Item("D_tyusya") & "','" & commDR.Item("D_syouhinCode") & "'," & Usefle.ValCheck(commDR.Item("D_oldYakka")) & ",'" & commDR.Item("D_company") & "','" & commDR.Item("I_name") & "','" & _
                                             commDR.Item("D_henkouDate") & "','" & commDR.Item("D_haisiDate") & "','" & commDR.Item("D_kizyunCode") & "','" & commDR.Item("D_data") & "','" & commDR.Item("D_kouhyouNo") & "','" & _
                                             commDR.Item("D_keikaDate") & "','" & commDR.Item("D_picture") & _
                                             "','" & Usefle.StrCheck(commDR.Item("D_youhou")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("I_cust_sayou")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("I_cust_tyuui")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("I_cust_sougo")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_color")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_flug")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_kikaku_tani")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_kihon_name")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_rese_code")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_division")) & _
                                       "'," & Usefle.ValCheck(commDR.Item("D_touyo_suu")) & _
                                       ",100,'0',0" & _
                                       ",'" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("I_engl_sayou")) & _
                                        "','" & Usefle.StrCheck(commDR.Item("I_engl_tyuui")) & _
                                        "','" & Usefle.StrCheck(commDR.Item("I_engl_sougo")) & _
                                        "','" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                       "','" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                       "')"
                        i = commCU3.ExecuteNonQuery()
                        Skekka = String.Concat(Skekka, 1, " 追加　　　 ", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)

                    End If
                    ' The name-lookup reader exists only on this branch and is closed before the
                    ' next source row.
                    If commDR3.IsClosed = False Then
                        commDR3.Close()
                    End If
                End If

                ' The ID-lookup reader is closed for every source row, before commCU2 runs its
                ' next query on the shared connection.
                If commDR2.IsClosed = False Then
                    commDR2.Close()
                End If
                ' j counts processed rows, and the bar advances one step per ten. The check keeps
                ' Value within the rounded Maximum: with Maximum 123, row 1234 gives 123.4, which
                ' is above 123, so that update is skipped.
                syoriL.Text = commDR.Item("D_name")
                j = j + 1
                If j / 10 <= ProgressBar1.Maximum Then
                    ProgressBar1.Value = j / 10
                End If
                ' DoEvents repaints the label and bar during the long loop; it also lets other UI
                ' events run before the next row.
                Application.DoEvents()
            Loop
        End If

        If commDR.IsClosed = False Then
            commDR.Close()
        End If

        ' Commands are disposed only after all their readers are closed. The source connection is
        ' closed last, while the target connection belongs to the caller.
        If commSE IsNot Nothing Then
            commSE.Dispose()
        End If
        If commCU2 IsNot Nothing Then
            commCU2.Dispose()
        End If
        If commCU IsNot Nothing Then
            commCU.Dispose()
        End If
        If commCU3 IsNot Nothing Then
            commCU3.Dispose()
        End If
        If commCON IsNot Nothing Then
            commCON.Close()
        End If


        ' Success path: the log is shown and the drug and ingredient combo boxes on mainF are
        ' rebuilt from the updated data.
        Cursor.Current = Cursors.Default
        dataRT.Text = Skekka
        Call DataHyouziB.SetDrugComboDaHy(mainF.cons_drugCO0, False, False, True, InsuB.Bitti_combo, 1, False, False, False, "")
        Call DataHyouziB.SetDrugSeibunComboDaHy(mainF.cons_drugCO2, InsuB.Bitti_combo, 1, "")
        MsgBox("終了しました。")
        Drug_Update = True

        Exit Function
ErrHand:
        ' Failure path: the marker is appended to Skekka but not copied into dataRT here. Only the
        ' source connection is closed; the target connection stays with the caller.
        Skekka &= "***更新失敗***　　　 "
        If commCON IsNot Nothing Then
            commCON.Close()
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Applies the comma-separated generic-name file to DrugGenerals. Every row is first reset to
    ''' G_Flug 0, and each processed line marks the row it touches. Rows still at 0 afterwards get
    ''' today's date as G_haisiDate and are logged as discontinued. It returns True even when the
    ''' file is absent, in which case nothing changes but the combo is still refreshed; errors go to
    ''' ErrHand and return False.
    ''' </summary>
    Private Function General_Update(ByRef dr_guCON As System.Data.OleDb.OleDbConnection) As Boolean
        Dim i, j, k As Integer
        Dim Sv As Single
        Dim Spro() As String
        Dim Scnt As String
        Dim SkenchoZ As String = ""
        j = 0
        ReDim Spro(5)

        On Error GoTo ErrHand

        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat") Then

            Dim Str() As String
            ' The whole file is read as Shift_JIS. UBound is the last index, so with 500 lines the
            ' bar runs from 0 to 499 and Value = i never exceeds it. An empty file gives UBound
            ' -1, which ProgressBar rejects as a Maximum, so the error handler ends the run.
            Str = IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat", Encoding.GetEncoding("shift_jis"))
            ProgressBar1.Maximum = UBound(Str)

            '薬品一般名データ更新
            Dim commCU As System.Data.OleDb.OleDbCommand
            commCU = New System.Data.OleDb.OleDbCommand
            commCU.Connection = dr_guCON

            Dim commCU2 As System.Data.OleDb.OleDbCommand
            commCU2 = New System.Data.OleDb.OleDbCommand
            commCU2.Connection = dr_guCON

            Dim commCU3 As System.Data.OleDb.OleDbCommand
            commCU3 = New System.Data.OleDb.OleDbCommand
            commCU3.Connection = dr_guCON


            ' This read only decides whether the flag reset runs. The reader is closed before the
            ' per-line loop reuses commCU.
            commCU.CommandText = "SELECT * FROM DrugGenerals"

            Dim commDR As System.Data.OleDb.OleDbDataReader
            commDR = commCU.ExecuteReader()

            If commDR.HasRows Then
                ' Resetting all flags lets rows not mentioned in the file be found afterwards by
                ' G_Flug = 0.
                commCU3.CommandText = "UPDATE DrugGenerals SET G_Flug=0"
                j = commCU3.ExecuteNonQuery()
            End If

            If commDR.IsClosed = False Then
                commDR.Close()
            End If

            For i = 0 To UBound(Str)
                ' Fields are taken by position through Usefle.SeekStrLeft. Position 2 gives the
                ' ID, 3 the name (also converted for the kana column), 4 the ingredient, 5 the
                ' standard, 6 the lowest price read with Val, 1 the G_divide value, and 7 the
                ' update flag.
                Spro(0) = Trim(Usefle.SeekStrLeft(Str(i), ",", 2))
                Spro(1) = Usefle.ChrCndA(Trim(Usefle.SeekStrLeft(Str(i), ",", 3)))
                Spro(2) = Usefle.ChrCndK(Usefle.KanaChoice(Trim(Usefle.SeekStrLeft(Str(i), ",", 3))))
                Spro(3) = Trim(Usefle.SeekStrLeft(Str(i), ",", 4))
                Spro(4) = Usefle.ChrCndA(Trim(Usefle.SeekStrLeft(Str(i), ",", 5)))
                Sv = Val(Trim(Usefle.SeekStrLeft(Str(i), ",", 6)))
                Spro(5) = Trim(Usefle.SeekStrLeft(Str(i), ",", 1))
                k = Val(Trim(Usefle.SeekStrLeft(Str(i), ",", 7)))
                ' Only lines whose ID ends in ZZZ touch the database; the others still advance the
                ' bar. Any local row not matched by a processed line stays at G_Flug 0 and is
                ' dated as discontinued after the loop.
                If Strings.Right(Spro(0), 3) = "ZZZ" Then
                    ' OleDb binds ? placeholders by position, so the parameter names are only
                    ' labels and the AddWithValue order must follow the placeholders.
                    commCU.CommandText = "SELECT * FROM DrugGenerals WHERE G_ID=?"
                    commCU.Parameters.Clear()
                    commCU.Parameters.AddWithValue("@G_ID", Spro(0))

                    commDR = commCU.ExecuteReader()

                    If commDR.HasRows Then
                        'ID一致データ
                        Do While commDR.Read()
                            ' Every matched row is marked 1 first, so it survives the
                            ' discontinuation pass even when the file brings no new data for it.
                            commCU3.CommandText = "UPDATE DrugGenerals SET G_Flug=1 WHERE G_ID=?"
                            commCU3.Parameters.Clear()
                            commCU3.Parameters.AddWithValue("@G_ID", Spro(0))

                            j = commCU3.ExecuteNonQuery()

                            ' Flag 3 in the file overwrites name, kana, ingredient, standard,
                            ' price and G_divide, and sets G_Flug 3. Other flags only keep the row
                            ' alive with G_Flug 1.
                            If k = 3 Then
                                commCU3.CommandText = "UPDATE DrugGenerals SET G_name=?,G_kana=?,G_ingredient=?,G_standard=?,G_Lowyakka=?,G_divide=?,G_Flug=3 WHERE G_ID=?"
                                commCU3.Parameters.Clear()
                                commCU3.Parameters.AddWithValue("@G_name", Spro(1))
                                commCU3.Parameters.AddWithValue("@G_kana", Spro(2))
                                commCU3.Parameters.AddWithValue("@G_ingredient", Spro(3))
                                commCU3.Parameters.AddWithValue("@G_standard", Spro(4))
                                commCU3.Parameters.AddWithValue("@G_Lowyakka", Sv)
                                commCU3.Parameters.AddWithValue("@G_divide", Spro(5))
                                commCU3.Parameters.AddWithValue("@G_ID", Spro(0))

                                j = commCU3.ExecuteNonQuery()
                                ' Log code 2, with the file's ID and converted name rather than
                                ' the old database values.
                                Skekka = String.Concat(Skekka, 2, " 更新　　　 ", Spro(0), " ", Spro(1), vbCrLf)

                            End If

                        Loop
                    Else
                        commCU2.CommandText = "SELECT * FROM DrugGenerals WHERE G_name=?"
                        commCU2.Parameters.Clear()
                        commCU2.Parameters.AddWithValue("@G_name", Spro(1))
                        Dim commDR2 As System.Data.OleDb.OleDbDataReader
                        commDR2 = commCU2.ExecuteReader()
                        If commDR2.HasRows Then
                            '新規ID　なし
                            commCU3.CommandText = "UPDATE DrugGenerals SET G_ID=?,G_Flug=4 WHERE G_name=?"
                            ' No ID match but a name match: that row takes the new ID and G_Flug
                            ' 4, which also protects it from the discontinuation pass.
                            commCU3.Parameters.Clear()
                            commCU3.Parameters.AddWithValue("@G_ID", Spro(0))
                            commCU3.Parameters.AddWithValue("@G_name", Spro(1))

                            j = commCU3.ExecuteNonQuery()
                            Skekka = String.Concat(Skekka, 4, " ID変更　   ", Spro(0), " ", Spro(1), vbCrLf)

                        Else
                            '追加転送
                            commCU3.CommandText = "INSERT INTO DrugGenerals (G_ID,G_name,G_kana,G_ingredient,G_standard,G_Lowyakka,G_divide,G_haisiDate,G_choiceDr,G_Flug,G_yobi) VALUES (?,?,?,?,?,?,?,'','',2,'')"
                            ' Neither the ID nor the name exists, so a new row is inserted with
                            ' G_Flug 2 and blank G_haisiDate, G_choiceDr and G_yobi. Seven
                            ' parameters fill the seven placeholders in order.
                            commCU3.Parameters.Clear()
                            commCU3.Parameters.AddWithValue("@G_ID", Spro(0))
                            commCU3.Parameters.AddWithValue("@G_name", Spro(1))
                            commCU3.Parameters.AddWithValue("@G_kana", Spro(2))
                            commCU3.Parameters.AddWithValue("@G_ingredient", Spro(3))
                            commCU3.Parameters.AddWithValue("@G_standard", Spro(4))
                            commCU3.Parameters.AddWithValue("@G_Lowyakka", Sv)
                            commCU3.Parameters.AddWithValue("@G_divide", Spro(5))

                            j = commCU3.ExecuteNonQuery()
                            Skekka = String.Concat(Skekka, 1, " 追加　　　 ", Spro(0), " ", Spro(1), vbCrLf)

                        End If
                        If commDR2.IsClosed = False Then
                            commDR2.Close()
                        End If
                    End If

                End If

                ' For lines skipped by the ZZZ check, commDR is still the reader from the earlier
                ' flag check and is already closed; the IsClosed test covers that case.
                If commDR.IsClosed = False Then
                    commDR.Close()
                End If
                syoriL.Text = Spro(0)
                ProgressBar1.Value = i
                Application.DoEvents()
            Next

            ' Discontinuation pass: every row the loop did not touch still has G_Flug 0. It gets
            ' today's date in eight-digit yyyyMMdd form and a log line with code 0.
            commCU.CommandText = "SELECT * FROM DrugGenerals WHERE G_Flug=0"
            commCU.Parameters.Clear()

            commDR = commCU.ExecuteReader()

            If commDR.HasRows Then

                Do While commDR.Read()
                    commCU3.CommandText = "UPDATE DrugGenerals SET G_haisiDate=? WHERE G_ID=?"
                    commCU3.Parameters.Clear()
                    ' The date parameter is bound before the ID, matching the placeholder order in
                    ' the statement above.
                    commCU3.Parameters.AddWithValue("@G_haisiDate", Format(Now(), "yyyyMMdd"))
                    commCU3.Parameters.AddWithValue("@G_ID", commDR.Item("G_ID"))
                    j = commCU3.ExecuteNonQuery()
                    Skekka = String.Concat(Skekka, 0, " 廃止 　", commDR.Item("G_ID"), " ", commDR.Item("G_name"), vbCrLf)
                Loop

            End If

            If commDR.IsClosed = False Then
                commDR.Close()
            End If

            If commCU3 IsNot Nothing Then
                commCU3.Dispose()
            End If

            If commCU2 IsNot Nothing Then
                commCU2.Dispose()
            End If

            If commCU IsNot Nothing Then
                commCU.Dispose()
            End If

        End If

        ' Success path: the log is shown and the generic-name combo on mainF is rebuilt.
        Cursor.Current = Cursors.Default
        dataRT.Text = Skekka
        DataHyouziB.SetDrugGeneralComboDaHy(mainF.cons_drugCO3, InsuB.Bitti_combo, 1, "")
        MsgBox("終了しました。")
        General_Update = True

        Exit Function
ErrHand:
        ' Failure path: the marker is appended and the function returns the default False.
        Skekka &= "***更新失敗***　　　 "
        Exit Function
    End Function

    ''' <summary>
    ''' Copies English texts from the downloaded English database into local DrugDatas rows with the
    ''' same D_ID. Unlike Drug_Update, it clears the log first, never inserts or renames, and does
    ''' not reload combos; source rows without a local match are skipped without a log line. Error
    ''' handling mirrors Drug_Update: marker, source connection closed, and False returned.
    ''' </summary>
    Private Function English_Update(ByRef dr_euCON As System.Data.OleDb.OleDbConnection) As Boolean
        Dim commCON As System.Data.OleDb.OleDbConnection
        Dim commCU As System.Data.OleDb.OleDbCommand
        Dim commCU2 As System.Data.OleDb.OleDbCommand
        Dim commDR As System.Data.OleDb.OleDbDataReader
        Dim commDR2 As System.Data.OleDb.OleDbDataReader
        Dim commCU3 As System.Data.OleDb.OleDbCommand
        Dim i, Isuu, j As Integer
        Dim Scnt As String
        Isuu = 0
        j = 0

        On Error GoTo ErrHand
        'データファイルオープン
        commCON = New System.Data.OleDb.OleDbConnection

        ' Separate source connection to the downloaded English file; dr_euCON is the caller's
        ' target and is closed by the caller.
        commCON.ConnectionString = mainB.ReadConnectDbMain(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb", "<DB_PASSWORD>")

        commCON.Open()

        Dim commSE As New System.Data.OleDb.OleDbCommand
        commSE.Connection = commCON
        Skekka = ""
        ' Counting pass over the source rows, used only for the bar maximum below.
        commSE.CommandText = "SELECT * FROM DrugDatas ORDER BY D_ID"
        commDR = commSE.ExecuteReader()

        If commDR.HasRows Then
            Do While commDR.Read()
                Isuu = Isuu + 1
            Loop
        End If
        If commDR.IsClosed = False Then
            commDR.Close()
        End If

        ' Same per-ten progress scaling and rounding as in Drug_Update.
        ProgressBar1.Maximum = Isuu / 10

        commCU2 = New System.Data.OleDb.OleDbCommand
        commCU2.Connection = dr_euCON

        commCU = New System.Data.OleDb.OleDbCommand
        commCU.Connection = dr_euCON


        commDR = commSE.ExecuteReader()
        If commDR.HasRows Then
            'レコードが存在する場合
            Do While commDR.Read()
                'データベースに追加
                commCU2.CommandText = "SELECT * FROM DrugDatas WHERE D_ID='" & commDR.Item("D_ID") & "'"

                ' A local row with the same D_ID must exist; otherwise this source row only
                ' advances the bar.
                commDR2 = commCU2.ExecuteReader()
                If commDR2.HasRows Then
                    Do While commDR2.Read()

                        ' Only the seven English columns are overwritten, each passed through
                        ' Usefle.StrCheck; all other local columns stay as they are.
                        commCU.CommandText = "UPDATE DrugDatas SET D_engl_name='" & Usefle.StrCheck(commDR.Item("D_engl_name")) & _
                                                "',I_engl_name='" & Usefle.StrCheck(commDR.Item("I_engl_name")) & _
                                                  "',I_engl_sayou='" & Usefle.StrCheck(commDR.Item("I_engl_sayou")) & _
                                                    "',I_engl_tyuui='" & Usefle.StrCheck(commDR.Item("I_engl_tyuui")) & _
                                                    "',I_engl_sougo='" & Usefle.StrCheck(commDR.Item("I_engl_sougo")) & _
                                                    "',D_engl_color='" & Usefle.StrCheck(commDR.Item("D_engl_color")) & _
                                               "',D_engl_tani='" & Usefle.StrCheck(commDR.Item("D_engl_tani")) & _
                                                "' WHERE D_ID='" & commDR.Item("D_ID") & "'"

                        i = commCU.ExecuteNonQuery()
                        ' Lines from this import carry no numeric code, unlike the drug and
                        ' generic-name logs.
                        Skekka = String.Concat(Skekka, "英語説明文インポート　　 ", commDR.Item("D_ID"), " ", commDR.Item("D_name"), vbCrLf)
                    Loop
                End If
                If commDR2.IsClosed = False Then
                    commDR2.Close()
                End If
                syoriL.Text = commDR.Item("D_name")
                j = j + 1
                If j / 10 <= ProgressBar1.Maximum Then
                    ProgressBar1.Value = j / 10
                End If
                Application.DoEvents()
            Loop
        End If
        If commDR.IsClosed = False Then
            commDR.Close()
        End If
        If commCU2 IsNot Nothing Then
            commCU2.Dispose()
        End If
        If commCU IsNot Nothing Then
            commCU.Dispose()
        End If

        If commSE IsNot Nothing Then
            commSE.Dispose()
        End If
        If commCON IsNot Nothing Then
            commCON.Close()
        End If

        Cursor.Current = Cursors.Default
        dataRT.Text = Skekka
        MsgBox("終了しました。")
        English_Update = True

        Exit Function
ErrHand:
        Skekka &= "***更新失敗***　　　 "
        If commCON IsNot Nothing Then
            commCON.Close()
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Runs En_UpYou over six usage tables, each with its Japanese and English column names, using
    ''' the same tab-separated lines. En_UpYou has no handler of its own, so an error in any table
    ''' skips the remaining tables and lands in ErrHand here, which returns False. A missing file
    ''' still returns True without changes.
    ''' </summary>
    Private Function English_UpdateYou(ByRef you_euyCON As System.Data.OleDb.OleDbConnection) As Boolean
        Dim Sstr() As String

        On Error GoTo ErrHand
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt") Then

            ' Each Shift_JIS line pairs a Japanese text with its English text, separated by a tab.
            Sstr = IO.File.ReadAllLines(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt", System.Text.Encoding.GetEncoding("shift_jis"))
            ' The six calls run in sequence, so tables later in this list are updated only if the
            ' earlier ones finished without error.
            Call En_UpYou(you_euyCON, Sstr, "naifukus", "NA_naiyou", "NA_english")
            Call En_UpYou(you_euyCON, Sstr, "youtais", "YO_naiyou", "YO_english")
            Call En_UpYou(you_euyCON, Sstr, "buis", "BU_naiyou", "BU_english")
            Call En_UpYou(you_euyCON, Sstr, "ryous", "RY_naiyou", "RY_english")
            Call En_UpYou(you_euyCON, Sstr, "kaisuus", "KA_naiyou", "KA_english")
            Call En_UpYou(you_euyCON, Sstr, "hous", "HO_naiyou", "HO_english")

        End If
        MsgBox("終了しました。")
        English_UpdateYou = True
        Exit Function
ErrHand:
        Skekka &= "***更新失敗***　　　 "
        Exit Function
    End Function

    ''' <summary>
    ''' Fills the English column Sen of table Stabl. For every row, the Japanese value in column Sjp
    ''' is compared with the left field of each line in Syou, and the first match supplies the right
    ''' field as the English value. Rows with no matching line keep their current English value.
    ''' Table and column names are concatenated into the SQL, so they must be the plain identifiers
    ''' passed from English_UpdateYou.
    ''' </summary>
    Private Sub En_UpYou(ByRef you_euyCON As System.Data.OleDb.OleDbConnection, ByVal Syou() As String, ByVal Stabl As String, ByVal Sjp As String, ByVal Sen As String)
        Dim commCU As System.Data.OleDb.OleDbCommand
        Dim commCU2 As System.Data.OleDb.OleDbCommand
        Dim commDR As System.Data.OleDb.OleDbDataReader
        Dim i, Iret, Isuu, j As Integer
        Dim Scnt, Jpstr As String
        Dim Sitem() As String
        Jpstr = ""
        ReDim Sitem(5)
        Isuu = 0
        j = 0

        commCU = New System.Data.OleDb.OleDbCommand
        commCU.Connection = you_euyCON

        commCU2 = New System.Data.OleDb.OleDbCommand
        commCU2.Connection = you_euyCON

        ' Two passes over the table: the first only sets the bar maximum to the row count.
        commCU.CommandText = "SELECT * FROM " & Stabl

        commDR = commCU.ExecuteReader()

        If commDR.HasRows Then
            Do While commDR.Read()
                Isuu = Isuu + 1
            Loop
        End If
        If commDR.IsClosed = False Then
            commDR.Close()
        End If

        ProgressBar1.Maximum = Isuu

        commDR = commCU.ExecuteReader()
        If commDR.HasRows Then
            'レコードが存在する場合

            Do While commDR.Read()
                ' The Japanese value passes through Usefle.StrCheck before it is compared with the
                ' trimmed left field of each line.
                Jpstr = Usefle.StrCheck(commDR(Sjp))

                ' Linear scan over all lines for each row, so the work grows with rows times
                ' lines. Exit For stops at the first match, so for duplicate Japanese keys only
                ' the earliest line counts.
                For i = 0 To UBound(Syou)
                    Sitem(0) = Trim(Usefle.SeekStrLeft(Syou(i), vbTab, 1))
                    Sitem(1) = Trim(Usefle.SeekStrRight(Syou(i), vbTab, 1))
                    If Jpstr = Sitem(0) Then
                        ' WHERE matches on the Japanese value, so every row sharing it is updated
                        ' at once; later rows with the same text write the same value again.
                        commCU2.CommandText = "UPDATE " & Stabl & " SET " & Sen & "=? WHERE " & Sjp & "=?"
                        commCU2.Parameters.Clear()
                        commCU2.Parameters.AddWithValue("@" & Sen, Sitem(1))
                        commCU2.Parameters.AddWithValue("@" & Sjp, Jpstr)
                        Iret = commCU2.ExecuteNonQuery()
                        Exit For
                    End If
                Next

                ' The bar advances once per table row and ends exactly at the Maximum set from the
                ' count.
                j = j + 1
                ProgressBar1.Value = j
            Loop
        End If
        If commDR.IsClosed = False Then
            commDR.Close()
        End If

        If commCU IsNot Nothing Then
            commCU.Dispose()
        End If
        If commCU2 IsNot Nothing Then
            commCU2.Dispose()
        End If

    End Sub

#Region "キャンセルボタン"
    ''' <summary>
    ''' Asks separately about each of the four temporary files and deletes with Kill the ones the
    ''' user confirms. Database and data files kept after a No answer are detected again by the
    ''' leftover check when the form next loads.
    ''' </summary>
    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb") Then
            If MsgBox("医薬品データ更新用ファイル Update_drDB.mdb が存在します。削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Kill(mainB.SinfoDir & "\TaData\Temporary\Update_drDB.mdb")
            End If
        End If
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat") Then
            If MsgBox("一般名データ更新用ファイル Update_general.dat が存在します。削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Kill(mainB.SinfoDir & "\TaData\Temporary\Update_general.dat")
            End If
        End If

        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb") Then
            If MsgBox("英語説明文ファイル UpdateEng_drDB.mdb が存在します。削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Kill(mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb")
            End If
        End If
        If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt") Then
            If MsgBox("英語用法ファイル JpEnYouhou.txt が存在します。削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Kill(mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt")
            End If
        End If

        ' Whatever the answers, the mode, log, progress bar, label and status text are cleared,
        ' and the buttons return to state 0.
        IdownFlug = 0
        Skekka = ""
        Call ENABLED_Cmmand(0)
        ProgressBar1.Value = 0
        syoriL.Text = ""
        dataRT.Text = ""
    End Sub
#End Region

#Region "英語ボタン"
    ''' <summary>
    ''' Downloads the English description database and then the English usage text file into the
    ''' temporary folder, with the same options as drug_downB_Click. The buttons move to state 1
    ''' only when both downloads succeed. If the second one fails, the first file stays on disk,
    ''' IdownFlug remains 3 and a failure message is shown.
    ''' </summary>
    Private Sub Engl_downB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Engl_downB.Click
        dataRT.Text = "英語説明文ファイルのダウンロードサイトに接続しています。" & vbCrLf & vbCrLf & "しばらくお待ちください。"
        dataRT.Font = DataHyouziB.FontBold20
        Application.DoEvents()
        'データベースダウンロード
        IdownFlug = 3
        Try
            ' 指定したURLのファイルをローカルにダウンロードする
            My.Computer.Network.DownloadFile( _
                "http://www.drugupdate-mirror.example/CGI_BIN/ReseDown/update_drug/UpdateEng_drDB.mdb", _
                mainB.SinfoDir & "\TaData\Temporary\UpdateEng_drDB.mdb", _
                "", _
                "", _
                True, _
                300000, _
                True, _
                FileIO.UICancelOption.DoNothing)

            ' 指定したURLのファイルをローカルにダウンロードする
            My.Computer.Network.DownloadFile( _
                "http://www.drugupdate-mirror.example/CGI_BIN/ReseDown/update_drug/JpEnYouhou.txt", _
                mainB.SinfoDir & "\TaData\Temporary\JpEnYouhou.txt", _
                "", _
                "", _
                True, _
                300000, _
                True, _
                FileIO.UICancelOption.DoNothing)

            ' Reached only after both files are on disk, so kousinB_Click in mode 3 finds the two
            ' files it needs.
            Call ENABLED_Cmmand(1)
            dataRT.Font = DataHyouziB.Font10
            dataRT.Text = ""
        Catch ex As Exception
            MsgBox("ファイルの取得に失敗しました。")
            Exit Sub
        End Try
        Exit Sub
    End Sub
#End Region


End Class
