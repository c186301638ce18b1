' Migrates drug data from a v11 drug database into a v12 one, handles the main form's closing, and
' resizes its controls when the window size changes. CopyDrugDatabase asks for both files, then
' runs four steps against one v12 connection: it copies G_choiceDr, inserts rows for drugs seen in
' past dispensing records, optionally overwrites user-edited drug fields, and replaces the SKs
' table. The closing handler confirms exit and can copy the databases to a mirror folder. It then
' closes the other forms and the shared connections before ending the application. The two resize
' handlers share the size recorded in Ix_change_form and Iy_change_form.
Imports System.Data.OleDb
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "メソッド"

#Region "医薬品データベースコピー"
    ' 医薬品データベースコピー
    Private Sub CopyDrugDatabase(ByVal Sfolder As String,
                                 ByVal StyouDB_kako As String)
        ' The kako objects read past dispensing data through OpenNewTyouzaiCON. The savesyouhin
        ' objects write to the chosen v12 file. The moto objects read the chosen v11 file.
        Dim kako_Con As New OleDbConnection
        Dim kako_CMD As New OleDbCommand
        Dim savesyouhinCON As New OleDbConnection
        Dim savesyouhinCMD As New OleDbCommand
        Dim moto_CON As New OleDbConnection
        Dim moto_CMD As New OleDbCommand
        Dim count As Integer
        Dim kako_reader As OleDbDataReader
        Dim kako_suu As Integer
        Dim reader As OleDbDataReader
        Dim moto_reader As OleDbDataReader
        Dim insert_flug As Boolean
        Dim kako_ID As String
        Dim syouhinFileName As String
        Dim moto_DBfile As String

        ' 医薬品データベースの場所検索
        fileOFD.ShowReadOnly = False
        ' The first dialog picks the v12 target. Cancelling it returns before any connection is
        ' opened.
        fileOFD.FileName = "drugDB12.mdb"
        fileOFD.InitialDirectory = SinfoDir & "\TaData"
        fileOFD.Filter = "v12 の医薬品データベースファイル (drugDB12.mdb)|*.mdb|すべてのファイル (*.*)|*.*"
        fileOFD.FilterIndex = 1
        If fileOFD.ShowDialog(Me) = DialogResult.OK Then
            syouhinFileName = fileOFD.FileName
        Else
            Exit Sub
        End If

        ' 医薬品データベースの場所検索
        fileOFD.ShowReadOnly = False
        ' The second dialog picks the v11 source. FixDrugDatabase runs on it before it is read,
        ' but only if the file exists. Cancelling also returns with nothing changed.
        fileOFD.FileName = "drugDB11.mdb"
        fileOFD.InitialDirectory = Sfolder
        fileOFD.Filter = "v11 の医薬品データベースファイル (drugDB11.mdb)|*.mdb|すべてのファイル (*.*)|*.*"
        fileOFD.FilterIndex = 1
        If fileOFD.ShowDialog(Me) = DialogResult.OK Then
            moto_DBfile = fileOFD.FileName
            If My.Computer.FileSystem.FileExists(moto_DBfile) Then
                ' 医薬品データ修正
                FixDrugDatabase(moto_DBfile)
            End If
        Else
            Exit Sub
        End If

        ' From here to the end, a statement that raises an error is skipped and execution
        ' continues with the next one. Later steps can therefore run after an earlier one has
        ' failed.
        On Error Resume Next
        ' 追加データベースへコピー
        savesyouhinCON.ConnectionString = ReadConnectDbMain(syouhinFileName, "yratatutisa")
        savesyouhinCON.Open()
        savesyouhinCMD.Connection = savesyouhinCON
        moto_CON.ConnectionString = ReadConnectDbMain(moto_DBfile, "yratatutisa")
        moto_CON.Open()
        moto_CMD.Connection = moto_CON
        ' For each v11 DrugGenerals row, G_choiceDr is copied onto the v12 row with the same G_ID.
        ' An ID missing from v12 updates nothing, and no rows are inserted here.
        moto_CMD.CommandText = "SELECT * FROM DrugGenerals ORDER BY G_ID"
        moto_reader = moto_CMD.ExecuteReader()
        ' A failed ExecuteReader leaves moto_reader as Nothing because the error is skipped. This
        ' is the only point after opening where the routine closes both connections and stops
        ' early.
        If moto_reader Is Nothing Then
            MsgBox("v11 の医薬品データベースを読み込めませんでした。")
            savesyouhinCON.Close()
            moto_CON.Close()
            Exit Sub
        End If
        Do While moto_reader.Read
            savesyouhinCMD.CommandText = "UPDATE DrugGenerals SET G_choiceDr=? WHERE G_ID=?"
            ' OleDb binds ? markers by position, not by name. Parameters are cleared each pass and
            ' must be added in SQL order: G_choiceDr first, then G_ID.
            savesyouhinCMD.Parameters.Clear()
            savesyouhinCMD.Parameters.AddWithValue("G_choiceDr", CStr(moto_reader("G_choiceDr")))
            savesyouhinCMD.Parameters.AddWithValue("G_ID", CStr(moto_reader("G_ID")))
            count = savesyouhinCMD.ExecuteNonQuery
        Loop
        savesyouhinCMD.Parameters.Clear()
        If moto_reader.IsClosed = False Then
            moto_reader.Close()
        End If
        ' This step depends on the file at StyouDB_kako existing. The connection itself comes from
        ' OpenNewTyouzaiCON, not from that path.
        If My.Computer.FileSystem.FileExists(StyouDB_kako) Then
            MsgBox("過去の調剤が参照できるように、旧医薬品データベースのデーターを v12 の医薬品データベースに追加します。")

            kako_Con = OpenNewTyouzaiCON()
            kako_CMD.Connection = kako_Con
            ' Each drug ID that appears at least once in drug_regis is checked once.
            kako_CMD.CommandText = "SELECT DISTINCT D_ID FROM drug_regis ORDER BY D_ID ASC"
            kako_reader = kako_CMD.ExecuteReader()

            While kako_reader.Read
                kako_ID = kako_reader("D_ID")
                ' insert_flug ends True when v12 DrugDatas already has the ID, and only missing
                ' IDs are copied. For example, if drug_regis holds A and B and v12 already has A,
                ' only B is fetched from v11 and inserted.
                insert_flug = False
                savesyouhinCMD.CommandText = "SELECT D_ID FROM DrugDatas WHERE D_ID=?"
                savesyouhinCMD.Parameters.Clear()
                savesyouhinCMD.Parameters.AddWithValue("D_ID", kako_ID)
                reader = savesyouhinCMD.ExecuteReader
                Do While reader.Read = True
                    insert_flug = True
                Loop
                ' An open DataReader blocks other commands on the same connection. It must be
                ' closed before savesyouhinCMD is reused for the insert.
                If reader.IsClosed = False Then
                    reader.Close()
                End If
                savesyouhinCMD.Parameters.Clear()

                If insert_flug = False Then
                    ' If v11 also lacks the ID, the loop below reads no rows and nothing is
                    ' inserted.
                    moto_CMD.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
                    moto_CMD.Parameters.Clear()
                    moto_CMD.Parameters.AddWithValue("D_ID", kako_ID)
                    moto_reader = moto_CMD.ExecuteReader
                    Do While moto_reader.Read = True
                        ' Text values go through StrCheck inside quotes, and numeric values go
                        ' through ValCheck unquoted. The column list and the VALUES list must stay
                        ' in the same order one for one. D_keikaDate gets a fixed literal,
                        ' D_division is empty, DataFlug is 0, D_text1–5 are empty and D_double1–5
                        ' are 0, instead of v11 values.
                        savesyouhinCMD.CommandText = "INSERT INTO DrugDatas " &
           "(D_ID," &
           "D_kounou," &
           "D_name," &
           "D_kana," &
           "D_tani," &
           "D_yakka," &
           "D_tyusya," &
           "D_syouhinCode," &
           "D_oldYakka," &
           "D_company," &
           "I_name," &
           "D_henkouDate," &
           "D_haisiDate," &
           "D_kizyunCode," &
           "D_data," &
           "D_kouhyouNo," &
           "D_keikaDate," &
           "D_picture," &
           "D_youhou," &
           "I_cust_sayou," &
           "I_cust_tyuui," &
           "I_cust_sougo," &
           "D_color," &
           "D_flug," &
           "D_kikaku_tani," &
           "D_kihon_name," &
           "D_rese_code," &
           "D_division," &
           "D_touyo_suu," &
           "D_taiRevise," &
           "D_saiyou," &
           "DataFlug," &
           "D_engl_name," &
           "I_engl_name," &
           "I_engl_sayou," &
           "I_engl_tyuui," &
           "I_engl_sougo," &
           "D_engl_color," &
           "D_engl_tani," &
           "D_yobi," &
           "D_text1," &
           "D_text2," &
           "D_text3," &
           "D_text4," &
           "D_text5," &
           "D_double1," &
           "D_double2," &
           "D_double3," &
           "D_double4," &
           "D_double5) " &
           "VALUES ('" &
            StrCheck(moto_reader("D_ID")) & "'," &
            ValCheck(moto_reader("D_kounou")) & ",'" &
            StrCheck(moto_reader("D_name")) & "','" &
            StrCheck(moto_reader("D_kana")) & "','" &
            StrCheck(moto_reader("D_tani")) & "'," &
            ValCheck(moto_reader("D_yakka")) & ",'" &
            StrCheck(moto_reader("D_tyusya")) & "','" &
            StrCheck(moto_reader("D_syouhinCode")) & "'," &
            ValCheck(moto_reader("D_oldYakka")) & ",'" &
            StrCheck(moto_reader("D_company")) & "','" &
            StrCheck(moto_reader("I_name")) & "','" &
            StrCheck(moto_reader("D_henkouDate")) & "','" &
            StrCheck(moto_reader("D_haisiDate")) & "','" &
            StrCheck(moto_reader("D_kizyunCode")) & "','" &
            StrCheck(moto_reader("D_data")) & "','" &
            StrCheck(moto_reader("D_kouhyouNo")) & "'," &
            "'20160331" & "','" &
            StrCheck(moto_reader("D_picture")) & "','" &
            StrCheck(moto_reader("D_youhou")) & "','" &
            StrCheck(moto_reader("I_cust_sayou")) & "','" &
            StrCheck(moto_reader("I_cust_tyuui")) & "','" &
            StrCheck(moto_reader("I_cust_sougo")) & "','" &
            StrCheck(moto_reader("D_color")) & "','" &
            StrCheck(moto_reader("D_flug")) & "','" &
            StrCheck(moto_reader("D_kikaku_tani")) & "','" &
            StrCheck(moto_reader("D_kihon_name")) & "','" &
            StrCheck(moto_reader("D_rese_code")) & "'," &
            "''" & "," &
            ValCheck(moto_reader("D_touyo_suu")) & "," &
            ValCheck(moto_reader("D_taiRevise")) & "," &
            ValCheck(moto_reader("D_saiyou")) & "," &
            "0" & ",'" &
            StrCheck(moto_reader("D_engl_name")) & "','" &
            StrCheck(moto_reader("I_engl_name")) & "','" &
            StrCheck(moto_reader("I_engl_sayou")) & "','" &
            StrCheck(moto_reader("I_engl_tyuui")) & "','" &
            StrCheck(moto_reader("I_engl_sougo")) & "','" &
            StrCheck(moto_reader("D_engl_color")) & "','" &
            StrCheck(moto_reader("D_engl_tani")) & "','" &
            StrCheck(moto_reader("D_yobi")) & "'," &
            "'','','','','',0,0,0,0,0)"
                        ' Every v11 row matching the ID produces one insert.
                        count = savesyouhinCMD.ExecuteNonQuery

                    Loop
                    If moto_reader.IsClosed = False Then
                        moto_reader.Close()
                    End If
                    moto_CMD.Parameters.Clear()
                End If
            End While

            If kako_reader.IsClosed = False Then
                kako_reader.Close()
            End If
        End If

        ' This step is optional. DefaultButton2 makes No the default answer.
        If MsgBox("「調剤支援v11」の医薬品データ(作用・薬積補正　等)を変更している場合、そのデータを取り込むことができます。" & vbCrLf &
                  "この操作は、多少時間がかかります。" & vbCrLf & vbCrLf &
                  "「調剤支援v11」の医薬品データを読み込みますか?",
               MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
            On Error Resume Next
            Dim kaunt As Integer
            Dim D_ID As String
            kako_suu = 0
            kaunt = 0
            ' The first pass only counts rows, giving kako_suu as the divisor for the progress
            ' bar. The second pass, opened as a new reader, does the updates.
            moto_CMD.CommandText = "SELECT * FROM DrugDatas ORDER BY D_ID"
            kako_reader = moto_CMD.ExecuteReader()
            Do While kako_reader.Read
                kako_suu = kako_suu + 1
            Loop
            If kako_reader.IsClosed = False Then
                kako_reader.Close()
            End If
            If kako_suu > 0 Then
                ' Show is called only when no progressF instance exists yet. Otherwise the
                ' existing instance is reused.
                If My.Forms.m_progressF Is Nothing Then
                    progressF.Show()
                End If
                ' Moving indicateP left by baseP's width puts the bar at empty before the first
                ' row.
                progressF.indicateP.Left = -progressF.baseP.Width
                progressF.memoL.Text = "医薬品データ更新中、しばらくお待ちください。"
                moto_CMD.CommandText = "SELECT * FROM DrugDatas ORDER BY D_ID"
                kako_reader = moto_CMD.ExecuteReader()
                Do While kako_reader.Read = True
                    D_ID = kako_reader("D_ID")
                    ' The v12 row's user-editable columns are overwritten with the v11 values.
                    ' D_picture and D_ID are the two ? parameters and must be added in that order;
                    ' the other values are concatenated.
                    savesyouhinCMD.CommandText = "UPDATE DrugDatas SET " &
                        "D_picture=?," &
                        "D_youhou='" & StrCheck(kako_reader("D_youhou")) & "'," &
                        "I_cust_sayou='" & StrCheck(kako_reader("I_cust_sayou")) & "'," &
                        "I_cust_tyuui='" & StrCheck(kako_reader("I_cust_tyuui")) & "'," &
                        "I_cust_sougo='" & StrCheck(kako_reader("I_cust_sougo")) & "'," &
                        "D_color='" & StrCheck(kako_reader("D_color")) & "'," &
                        "D_flug='" & StrCheck(kako_reader("D_flug")) & "'," &
                        "D_kikaku_tani='" & StrCheck(kako_reader("D_kikaku_tani")) & "'," &
                        "D_kihon_name='" & StrCheck(kako_reader("D_kihon_name")) & "'," &
                        "D_rese_code='" & StrCheck(kako_reader("D_rese_code")) & "'," &
                        "D_touyo_suu=" & ValCheck(kako_reader("D_touyo_suu")) & "," &
                        "D_taiRevise=" & ValCheck(kako_reader("D_taiRevise")) & "," &
                        "D_saiyou=" & ValCheck(kako_reader("D_saiyou")) & "," &
                        "D_engl_name='" & StrCheck(kako_reader("D_engl_name")) & "'," &
                        "I_engl_name='" & StrCheck(kako_reader("I_engl_name")) & "'," &
                        "I_engl_sayou='" & StrCheck(kako_reader("I_engl_sayou")) & "'," &
                        "I_engl_tyuui='" & StrCheck(kako_reader("I_engl_tyuui")) & "'," &
                        "I_engl_sougo='" & StrCheck(kako_reader("I_engl_sougo")) & "'," &
                        "D_engl_color='" & StrCheck(kako_reader("D_engl_color")) & "'," &
                        "D_engl_tani='" & StrCheck(kako_reader("D_engl_tani")) & "'" &
                        " WHERE D_ID=?"
                    savesyouhinCMD.Parameters.Clear()
                    savesyouhinCMD.Parameters.AddWithValue("D_picture", CStr(kako_reader("D_picture")))
                    savesyouhinCMD.Parameters.AddWithValue("D_ID", D_ID)
                    count = savesyouhinCMD.ExecuteNonQuery
                    kaunt = kaunt + 1
                    ' Left = -W + W*kaunt/kako_suu. With W=300 and 4 rows, the first row gives
                    ' -300+75 = -225 and the last gives 0, which is a full bar.
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * kaunt / kako_suu)
                    ' DoEvents lets the progress form repaint during the long loop.
                    Application.DoEvents()
                Loop
                savesyouhinCMD.Parameters.Clear()
                If kako_reader.IsClosed = False Then
                    kako_reader.Close()
                End If
                ' The progress form is closed only if an instance exists.
                If My.Forms.m_progressF IsNot Nothing Then
                    progressF.Close()
                End If
            End If
        End If

        ' When the v11 SKs table can be read, SKs is emptied and then refilled only with the v11
        ' rows. SK_ID is not copied.
        kako_reader = Nothing
        ' This runs whether or not the optional update was chosen. The SELECT uses the v11
        ' connection and the DELETE uses the v12 one, so the open reader does not block them.
        moto_CMD.CommandText = "SELECT * FROM SKs ORDER BY SK_ID"
        kako_reader = moto_CMD.ExecuteReader()
        If kako_reader IsNot Nothing Then
        savesyouhinCMD.CommandText = "DELETE FROM SKs"
        count = savesyouhinCMD.ExecuteNonQuery
        Do While kako_reader.Read = True
            savesyouhinCMD.CommandText = "INSERT INTO SKs " &
                                            "(SK_sID,SK_kID,SK_kNo) " &
                                            "VALUES ('" &
                                            StrCheck(kako_reader("SK_sID")) & "','" &
                                            StrCheck(kako_reader("SK_kID")) & "'," &
                                            ValCheck(kako_reader("SK_kNo")) & ")"
            count = savesyouhinCMD.ExecuteNonQuery
        Loop
        If kako_reader.IsClosed = False Then
            kako_reader.Close()
        End If
        End If

        ' 後処理
        If kako_CMD IsNot Nothing Then
            ' CloseNewTyouzaiCON receives kako_Con even when the past-data step was skipped. In
            ' that case it is still the unopened connection created at the start.
            kako_CMD.Dispose()
        End If
        CloseNewTyouzaiCON(kako_Con)
        If savesyouhinCMD IsNot Nothing Then
            savesyouhinCMD.Dispose()
        End If
        If savesyouhinCON IsNot Nothing Then
            savesyouhinCON.Close()
        End If
        If moto_CMD IsNot Nothing Then
            moto_CMD.Dispose()
        End If
        If moto_CON IsNot Nothing Then
            moto_CON.Close()
        End If

    End Sub
#End Region

#Region "adFORMクロージング"
    ''' <summary>
    ''' Any runtime error jumps to err_. e.Cancel is set only when the user declines one of the
    ''' prompts or the history form is open.
    ''' </summary>
    Private Sub mainMDIF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancelFLUG As Boolean = e.Cancel
        Dim closeREASON As System.Windows.Forms.CloseReason = e.CloseReason
        Dim count As Integer
        Dim insertFLUG As Boolean
        Dim kaunt As Integer
        Dim max As Integer

        kaunt = 0
        insertFLUG = False
        count = 0
        ' The form count is taken once, before any forms are closed.
        max = My.Application.OpenForms.Count
        On Error GoTo err_
        ' insertFLUG becomes True when any of entries 0 to 2 is nonzero. It drives the unsaved-data
        ' warning below.
        For kaunt = 0 To 2
            ' Entries 0 to 2 are checked, so all three are always examined.
            If I_ii_continue(kaunt) <> 0 Then
                insertFLUG = True
            End If
        Next kaunt

        ' Answering No cancels the close and leaves everything open.
        If MsgBox("アプリケーションを終了しますか ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
            cancelFLUG = True
            e.Cancel = cancelFLUG
            Exit Sub
        End If

        ' The unsaved-data prompt is skipped when TaTo is True.
        If insertFLUG = True AndAlso TaTo = False Then
            If MsgBox("保存していない調剤データがあります。保存しないで終了しますか ?", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                cancelFLUG = True
                e.Cancel = cancelFLUG
                Exit Sub
            End If
        End If

        ' Open forms are walked from the last index down to 1, skipping index 0 and Me, and only
        ' those FormLoad accepts are considered. When Breki_electron is set, an open DX_yakurekiF
        ' is brought forward and the close is cancelled.
        For kaunt = (max - 1) To 1 Step -1
            If My.Application.OpenForms.Item(kaunt) Is Me = False And FormLoad(My.Application.OpenForms.Item(kaunt).Name) = True Then
                If Breki_electron = True Then
                    If My.Application.OpenForms.Item(kaunt).Name = "DX_yakurekiF" Then
                        MsgBox("薬歴画面を閉じてから終了してください。")
                        DX_yakurekiF.Show()
                        cancelFLUG = True
                        e.Cancel = cancelFLUG
                        Exit Sub
                    End If
                End If
            End If
        Next

        ' Each source file that exists is copied into Smirror_folder under a fixed name. The
        ' folder string is joined without a separator, so it must already end with one. AllDialogs
        ' shows the copy dialogs, and UICancelOption.DoNothing means a user cancel does not raise.
        If Bmirror = True Then
            If My.Computer.FileSystem.DirectoryExists(Smirror_folder) Then
                If MsgBox("現在のデータベースをミラーデータベースとして保存しますか?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    If My.Computer.FileSystem.FileExists(StyouDB_Sien) Then
                        My.Computer.FileSystem.CopyFile(StyouDB_Sien,
                                Smirror_folder & "Prepare12.mdb",
                                Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If
                    If My.Computer.FileSystem.FileExists(SdrugDB_Sien) Then
                        My.Computer.FileSystem.CopyFile(SdrugDB_Sien,
                                Smirror_folder & "drugDB12.mdb",
                                Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If
                    If My.Computer.FileSystem.FileExists(SrekiDB_Sien) Then
                        My.Computer.FileSystem.CopyFile(SrekiDB_Sien,
                                Smirror_folder & "yakuDB.mdb",
                                Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If
                    If My.Computer.FileSystem.FileExists(SyakusokuDB) Then
                        My.Computer.FileSystem.CopyFile(SyakusokuDB,
                                Smirror_folder & "Yakusoku.mdb",
                                Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If
                    If My.Computer.FileSystem.FileExists(SyouhouDB) Then
                        My.Computer.FileSystem.CopyFile(SyouhouDB,
                                Smirror_folder & "Youhou.mdb",
                                Microsoft.VisualBasic.FileIO.UIOption.AllDialogs,
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                    End If
                End If
            Else
                MsgBox("ミラーデータベース用フォルダが設定されていません。")
            End If
        End If

        ' Closing a form removes it from OpenForms, so walking downward keeps the remaining lower
        ' indexes valid.
        For kaunt = (max - 1) To 1 Step -1
            If My.Application.OpenForms.Item(kaunt) Is Me = False And FormLoad(My.Application.OpenForms.Item(kaunt).Name) = True Then
                My.Application.OpenForms.Item(kaunt).Close()
            End If
        Next
        ' The shared connections are closed here only when BalwaysOpen is set.
        If BalwaysOpen = True Then
            If tyouzaiConnect IsNot Nothing Then
                tyouzaiConnect.Close()
            End If
            If drugConnect IsNot Nothing Then
                drugConnect.Close()
            End If
            If youhouConnect IsNot Nothing Then
                youhouConnect.Close()
            End If
            If rekiConnect IsNot Nothing Then
                rekiConnect.Close()
            End If
            If yakusokuConnect IsNot Nothing Then
                yakusokuConnect.Close()
            End If
            If stockConnect IsNot Nothing Then
                stockConnect.Close()
            End If
        End If
        End

' The normal path ends at End above, so only raised errors reach this label.
err_:
        ' Error 9 is the runtime's subscript-out-of-range error. Errors 9, 58 and 75 are passed
        ' over silently by resuming at the next statement.
        If Err.Number = 9 Then
            Resume Next
        End If
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If
        ' Abort ends the application, Retry reruns the failing statement, and Ignore continues
        ' after it.
        count = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case count
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

        ' This line is reached only when the dialog result matches none of the three cases.
        e.Cancel = cancelFLUG
    End Sub
#End Region

#Region "リサイズ"
    '******************************
    '*　リサイズ
    '******************************
    Private Sub mainF_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' These Static values keep the last handled size between events. They start at 0, so the
        ' first event always passes the check.
        Static Ix_temp As Integer
        Static Iy_temp As Integer
        ' Bmain_winsize set to True suppresses both resize handlers.
        If Bmain_winsize = True Then
            Exit Sub
        End If
        ' A change of 2 pixels or less is ignored. With a stored width of 800, a width of 802 does
        ' nothing, while 803 passes.
        If Ix_temp > Me.Width + 2 Or Ix_temp < Me.Width - 2 Or Iy_temp > Me.Height + 2 Or Iy_temp < Me.Height - 2 Then
            Ix_temp = Me.Width
            Iy_temp = Me.Height

            ' And binds tighter than Or. ControlResize runs when the window is maximized, or
            ' exactly at the original size, or within 2 pixels of the size last recorded in
            ' ResizeEnd.
            If Bmain_winsize = False AndAlso (WindowState = FormWindowState.Maximized Or _
               Ix_original_form = Me.Width And Iy_original_form = Me.Height Or _
               Ix_change_form < Me.Width + 3 And Ix_change_form > Me.Width - 3 And _
               Iy_change_form < Me.Height + 3 And Iy_change_form > Me.Height - 3) Then
                ControlResize()
            End If
        End If

    End Sub
    ''' <summary>
    ''' ResizeEnd records the size the user dragged to, when it differs by more than 2 pixels from
    ''' the last recorded size. That recorded size is what SizeChanged's third condition compares
    ''' against.
    ''' </summary>
    Private Sub mainF_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Bmain_winsize = True Then
            Exit Sub
        End If
        If Ix_change_form > Me.Width + 2 Or Ix_change_form < Me.Width - 2 Or _
           Iy_change_form > Me.Height + 2 Or Iy_change_form < Me.Height - 2 Then
            Ix_change_form = Me.Width
            Iy_change_form = Me.Height
            ControlResize()
        End If
    End Sub
#End Region

#End Region

#Region "フィールド"
#End Region
End Class
