' Runs the startup sequence for the main form and holds the database repair routines.
' TaTo_FormLoad builds the data paths under sRoot and creates any missing folders, settings files
' and support databases. It then reads ttkeep.dat and pass.dat to set NoPrivate and loads master
' data while moving progressF's indicator, before it fills the form's combos and lists and hides
' many menus and controls. Its On Error handler picks, by error number, between resetting
' settings, skipping the statement, or asking the user to abort, retry or ignore. FixDatabase adds
' a missing table and columns to the patient database, and ConsAllDelete removes CO_ID-keyed rows
' over a connection its caller supplies.
Option Strict Off
Option Explicit On

#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返しません
#Disable Warning BC42105 ' 関数はすべてのコード パスで値を返しません
Imports System.IO
Imports System.Data.OleDb
Imports ADOX
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form
#Region "関数"
    ''' <summary>
    ''' Everything below depends on SinfoDir, so its assignment comes first. Folders are created
    ''' before any file inside them is read or written, and the settings files are read before the
    ''' form controls are set up. After the On Error line, any run-time error jumps to err_, and
    ''' most cases resume at the statement after the one that failed, so startup normally runs
    ''' through to the end.
    ''' </summary>
    Public Sub TaTo_FormLoad()


        '起動時処理

        Dim i, result As Short
        Dim n As Integer
        Dim Sakujo_pass As String
        Dim Sput_name As String
        Dim Sdark As String

        Sakujo_pass = ""
        Sdark = ""
        Sput_name = ""

        ' From here on, errors go to the err_ block instead of leaving the method. With Resume
        ' Next, a failed step is skipped and the steps after it still run.
        On Error GoTo err_

        SinfoDir = sRoot + "norvinex\TaTo"

        'データディレクトリの作成
        If Not My.Computer.FileSystem.DirectoryExists(SinfoDir & "\TaData") Then
            My.Computer.FileSystem.CreateDirectory(SinfoDir & "\TaData")
        End If

        'Tamplaryディレクトリの作成
        If Not My.Computer.FileSystem.DirectoryExists(SinfoDir & "\TaData\Temporary") Then
            My.Computer.FileSystem.CreateDirectory(SinfoDir & "\TaData\Temporary")
        End If

        'Initialディレクトリの作成
        If Not My.Computer.FileSystem.DirectoryExists(SinfoDir & "\TaData\Initial") Then
            My.Computer.FileSystem.CreateDirectory(SinfoDir & "\TaData\Initial")
        End If

        'Stateディレクトリの作成
        If Not My.Computer.FileSystem.DirectoryExists(SinfoDir & "\TaData\State") Then
            My.Computer.FileSystem.CreateDirectory(SinfoDir & "\TaData\State")
        End If

        '患者データベースファイル（TaTo）定義
        StyouDB_Sien = SinfoDir + "\TaData\TaTo.mdb"

        '医薬品データベースファイル（drugDB）存在チェック
        SdrugDB_Sien = SinfoDir + "\TaData\drugDB.mdb"

        '約束データベースファイル（support）定義
        SyakusokuDB = SinfoDir + "\TaData\Yakusoku.mdb"

        '用法データベースファイル（support）定義
        SyouhouDB = SinfoDir + "\TaData\Youhou.mdb"

        ' Only the drug database is checked here. Choosing Yes closes the form, and choosing No
        ' carries on with startup.
        If Not My.Computer.FileSystem.FileExists(SdrugDB_Sien) Then

            MsgBox("医薬品データベースファイル、が見つかりません。" + vbCrLf + vbCrLf + _
                  "「TaTo」インストール時にインストールドライブを変更した場合は、「c」ドライブに作成されている「norvinex」フォルダをそのままインストールしたドライブにコピーしてください。" + vbCrLf + vbCrLf + _
                  "その他の場合は、再インストールしてください。")
            If MsgBox("プログラムを終了しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.Close()
            End If
        End If

        '初期設定ファイルチェック
        If Not My.Computer.FileSystem.FileExists(SinfoDir + "\TaData\Initial\TTInit.dat") Then
            ' With no TTInit.dat, the defaults are reset and then written, so the next start takes
            ' the Else branch and reads the file.
            INI_TaTo_RESET()
            INI_TaTo_WRITE()
        Else
            INI_TaTo_READ()

        End If

        ' Igrade is set after INI_TaTo_READ. The later Igrade > 1 checks therefore see 4 unless a
        ' call in between changes it.
        Igrade = 4
        ' NoPrivate starts True and becomes False only when both ttkeep.dat and pass.dat exist and
        ' the text of pass.dat equals MAKE_8_PASS of the name taken from ttkeep.dat.
        NoPrivate = True

        If My.Computer.FileSystem.FileExists(SinfoDir + "\ttkeep.dat") Then
            Sdark = My.Computer.FileSystem.ReadAllText(SinfoDir + "\ttkeep.dat", System.Text.Encoding.GetEncoding("shift_jis"))
            Sput_name = ShareFile(Sdark, "", 4)

            If My.Computer.FileSystem.FileExists(SinfoDir + "\pass.dat") Then
                Sakujo_pass = My.Computer.FileSystem.ReadAllText(SinfoDir + "\pass.dat", System.Text.Encoding.GetEncoding("shift_jis"))

                If Sakujo_pass = MAKE_8_PASS(Sput_name) Then
                    NoPrivate = False
                End If
            End If

        Else

            ' On a first start, ttkeep.dat is built through ShareFile from a timestamp and written
            ' out. The name is then read back from that text, the same way the If branch reads it
            ' from the file.
            Sdark = ShareFile(Sdark, "", 1)
            Sdark = ShareFile(Sdark, Format(Now, "yyyyMMddhhmm"), 2)
            My.Computer.FileSystem.WriteAllText(SinfoDir + "\ttkeep.dat", Sdark, False, System.Text.Encoding.GetEncoding("shift_jis"))


            Sput_name = ShareFile(Sdark, "", 4)

        End If

        ' The title shows the serial name only while NoPrivate is still True and a name was found.
        ' An empty name or a matching pass.dat gives the plain title.
        If Len(Sput_name) > 0 And NoPrivate = True Then
            Sversion = "TaTo Ver4 デモ版  [ シリアルNo " & Sput_name & " ]"

        Else
            Sversion = "TaTo Ver4"

        End If

        'フォント関連初期化
        I_li_fontsize = 9
        I_co_fontsize = 9
        I_gr_fontsize = 9
        Binput_style = False
        Bguide = False
        Bsort = False
        Bmsgbox = False
        Bmain_winsize = True

        cust_selectL0.Visible = False
        cust_selectL1.Visible = False
        cust_selectL2.Visible = False

        insu_expectM.Visible = False
        insuM.Visible = False
        queryM.Visible = False
        receM.Visible = False
        data_custM.Text = "患者名・処方名"
        data_doctM.Visible = False
        set_dxM.Visible = False
        set_netM.Visible = False
        set_vdM.Visible = False
        mainte_iniM.Visible = False
        mainte_backM.Visible = False
        mainte_rollbackM.Visible = False
        mainte_publicM.Visible = False
        QRcodeM.Visible = False
        mainte_ini_dxM.Visible = False
        mainte_ini_taiM.Visible = False

        TaToPA.BringToFront()
        BmainPC = True

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        progressF.Show()
        ' The indicator starts one full baseP width to the left, and each later step moves it
        ' right by a fraction of that width. For example, with a width of 200, the 0.3 step gives
        ' -200 + 60 = -140.
        progressF.indicateP.Left = 0 - progressF.baseP.Width
        progressF.memoL.Text = "初期設定ファイル作成中、しばらくお待ちください。"
        ' DoEvents lets the progress form repaint between the long loading steps, because they all
        ' run on the UI thread.
        System.Windows.Forms.Application.DoEvents()

        '相互作用フォント読み込み
        IndiFontYomi()

        ' Seeds VB's Rnd from the system timer, so later Rnd calls differ from run to run.
        Call Randomize()

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.2
        progressF.memoL.Text = "データベースファイル検索中"

        System.Windows.Forms.Application.DoEvents()


        'データベースファイル存在チェック
        If Not My.Computer.FileSystem.FileExists(StyouDB_Sien) Then

        End If

        '用法データベースファイルチェック
        If Not My.Computer.FileSystem.FileExists(SyouhouDB) Then
            ' Each support database is created only when its file is missing. Existing files are
            ' left as they are, and the drug database is passed to FixDrugDatabase only when it
            ' exists.
            MakeYouhouDbMain()

        End If

        If Igrade > 1 Then

            If Not My.Computer.FileSystem.FileExists(SyakusokuDB) Then

                MakeYakusokuDbDX()
            End If
        End If


        If My.Computer.FileSystem.FileExists(SdrugDB_Sien) Then
            'データベース修正     

            FixDrugDatabase(SdrugDB_Sien)
        End If

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.3
        progressF.memoL.Text = "調剤データベースファイルオープン中"
        System.Windows.Forms.Application.DoEvents()

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.4

        System.Windows.Forms.Application.DoEvents()

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.45
        progressF.memoL.Text = "相互作用データファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()
        'レベルチェック
        If Igrade > 1 And NoPrivate = False Then
            '相互作用データファイル読み込み

            If ReadKinkiDrugDX() = False Then

            End If


        End If


        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.5
        progressF.memoL.Text = "マスタファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()

        ReadKounouDX()

        '薬の記名ファイル読み込み〜院内採用リストのため



        ReadKikimeDX()

        ReadZaikeiRese()
        ReadMasterZaikeiRese()

        Call ReadKiseiDrugRese()
        Call ReadHiRiskDrugRese()

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.55

        System.Windows.Forms.Application.DoEvents()

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.6

        System.Windows.Forms.Application.DoEvents()

        ' A missing unit file is reported, and startup still continues.
        If ReadTaniRese() = False Then
            MsgBox("単位データファイル、tani.dat　が見つかりません。")

        End If

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.7

        System.Windows.Forms.Application.DoEvents()


        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.8
        progressF.memoL.Text = "設定ファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()

        Cursor.Current = Cursors.Default


        ' Works the same way as the TTInit.dat check above: reset and write the defaults when
        ' DX_tai.dat is missing, otherwise read it.
        If Not My.Computer.FileSystem.FileExists(SinfoDir + "\TaData\Initial\DX_tai.dat") Then
            INI_TAI_RESET()
            INI_TAI_WRITE()

        Else
            INI_TAI_READ()

        End If

        ' All five print scale entries, indexes 0 through 4, start at 100 percent.
        SIpr_bairitu(0) = 100.0

        SIpr_bairitu(1) = 100.0

        SIpr_bairitu(2) = 100.0

        SIpr_bairitu(3) = 100.0

        SIpr_bairitu(4) = 100.0

        Call J_ControleLoad(79)

        progressF.indicateP.Left = (0 - progressF.baseP.Width) + progressF.baseP.Width * 0.9
        progressF.memoL.Text = "データ展開中"
        System.Windows.Forms.Application.DoEvents()

        '日付
        dateT.Text = Format(Now, "yyyy年 M月 d日")

        Call Usefle.ComboSet(no_baiCO, 95, 105, 0.1, "###.0")
        ' The text is set after the combo is filled, so 100.0 is shown whatever ComboSet selected.
        no_baiCO.Text = "100.0"

        Call SetCustComboDaHy(tato_custCO0, False, True, Bitti_combo, 1)

        '第１コンボへ薬剤データ挿入


        Call SetDrugComboDaHy(cons_drugCO0, False, False, True, Bitti_combo)
        ' The search option buttons follow Bitti_combo as it stands after the drug combo has been
        ' filled.
        If Bitti_combo = True Then

            drugseekOP1.Checked = True
        Else
            drugseekOP0.Checked = True
        End If


        '第2コンボへ薬剤データ挿入


        Call SetDrugSeibunComboDaHy(cons_drugCO2, Bitti_combo, 1)

        '残量コンボへセット

        cons_dr_zaiCO.DisplayMember = "Key"
        ' Items are DictionaryEntry objects, so the combo shows Key and returns Value. BeginUpdate
        ' and EndUpdate stop the list from repainting once per item.
        cons_dr_zaiCO.ValueMember = "Value"
        cons_dr_zaiCO.Items.Clear()

        cons_dr_zaiCO.BeginUpdate()

        ' The first entry has an empty label and the value 100, which gives a blank choice that
        ' stands for the full amount.
        cons_dr_zaiCO.Items.Add(New System.Collections.DictionaryEntry("", 100))

        ' The loop starts at 1, so Szaigata(0) is never listed.
        For n = 1 To UBound(Szaigata)

            ' Val reads only the leading number of the string, so an entry such as "50,xyz" gets
            ' the value 50.
            cons_dr_zaiCO.Items.Add(New System.Collections.DictionaryEntry(RightStr(Szaigata(n), ","), Val(Szaigata(n))))

        Next

        cons_dr_zaiCO.EndUpdate()

        Call SetYouhouNaifukuListDaHy(cons_nomikataLI0, 2, 0, 0, True)
        Call SetYouhouYoutaiListDaHy(cons_nomikataLI1, True)
        Call SetYouhouBuiListDaHy(cons_nomikataLI2, True)
        Call SetYouhouRyouListDaHy(cons_nomikataLI3, True)
        Call SetYouhouKaisuuListDaHy(cons_nomikataLI4, True)
        Call SetYouhouHouComboDaHy(cons_nomikataLI5, True)

        ' The click handler runs while pre_custB is still visible. The button is hidden a few
        ' lines further down.
        pre_custB.PerformClick()

        BdrP_zorder(IpresNo) = False

        cons_drugCO0.BringToFront()

        dr_seibunB.Text = "成分名"
        dr_generalB.Text = "一般名"

        Idr_choice = 0

        IdrLI_zorder = 0

        Call VisibleDrugAdd(False)

        cons_hospCO.Visible = False

        '選択された病院、ユーザの薬剤師コンボへセット
        Call SetYakuzaisiComboDaHy(yakuzaisiCO, False)

        '主コンボの先頭選択
        If yakuzaisiCO.Items.Count > 0 Then
            ' With Option Strict Off, the first item is converted to text implicitly. S_yakuzai
            ' takes the trimmed name.
            yakuzaisiCO.Text = yakuzaisiCO.Items.Item(0)
            S_yakuzai = Trim(yakuzaisiCO.Text)
            yakuzaisiCO.Visible = True
        End If

        ' Only in the NoPrivate state is cons_nyuB kept, relabelled パス. Otherwise it is hidden.
        If NoPrivate = True Then
            cons_nyuB.Text = "パス"
        Else
            cons_nyuB.Visible = False
        End If
        teiseiB.Visible = False
        yakurekiB.Visible = False
        medi_receiveB.Visible = False
        cons_syuB.Visible = False

        cons_dr_syuB.Text = "保存(F5)"
        pre_custB.Visible = False
        pre_accoB.Visible = False
        doB.Visible = False
        do2B.Visible = False
        rikikaT.Visible = False
        rikikaL.Visible = False
        considerationL17.Visible = False
        considerationL11.Visible = False
        considerationL14.Visible = False
        considerationL4.Visible = False
        considerationL8.Visible = False
        considerationL1.Visible = False
        considerationL3.Visible = False
        kubunCO.Visible = False

        cons_pr_dateT.Visible = False
        cons_doctT.Visible = False
        cons_depaCO.Visible = False
        cons_hospT0.Visible = False
        cons_hospCO.Visible = False

        'timer定義
        TaToReadTI = New System.Windows.Forms.Timer
        ' The timer is created and wired up on every start, but only its interval is set here.
        ' Nothing in this method starts it.
        AddHandler TaToReadTI.Tick, New System.EventHandler(AddressOf TaTo_ReadTI_Tick)


        '連携モード
        If TT_insu.BconnectAuto = True Then
            If TT_insu.ReadRenYouhou = False Then
                MsgBox("自動入力連動用の用法データファイル、RendouYou.dat　が見つかりません。")

            End If

            ' An interval of 5000 ms fires Tick every 5 seconds once the timer is running.
            TaToReadTI.Interval = 5000
            TaToTimerB.Enabled = True

        Else

            TaToTimerB.Enabled = False

        End If

        Call ENABLED_Control(IpresNo, 0)
        Call ENABLED_InCmmand(IpresNo, 0)


        Call ResetAllDaHy(False, True)
        Call CUST_SELECT(0)

        ColorSet()
        ConsColor()

        Call pre_drugB_Click(pre_drugB, New System.EventArgs)

        Exit Sub
err_:

        If Err.Number = 13 Then

            MsgBox("設定ファイルが初期化されました")
            FileClose(i)
            INI_I_RESET(True)
            INI_I_WRITE()
            Resume Next
        End If
        ' Errors 438, 393 and 53 are skipped silently, with execution going on at the next
        ' statement.
        If Err.Number = 438 Or Err.Number = 393 Then
            Resume Next
        End If
        If Err.Number = 53 Then
            Resume Next
        End If


        ' Any other error is shown with its number and text. Abort ends the whole program with
        ' End, Retry runs the failed statement again, and Ignore skips it.
        result = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        '操作の選択 
        Select Case result
            Case MsgBoxResult.Abort
                '中止
                Cursor.Current = System.Windows.Forms.Cursors.Default
                End
            Case MsgBoxResult.Retry
                '再試行 
                Resume
            Case MsgBoxResult.Ignore
                'スキップ 
                Resume Next

        End Select

    End Sub

    ''' <summary>
    ''' Clears every record tied to a CO_ID found in cons_regis. The caller must pass a connection
    ''' that is already open, and the connection is left open afterwards. Errors are caught and
    ''' discarded, so the caller does not learn whether the deletes finished.
    ''' </summary>
    Private Sub ConsAllDelete(ByRef yr_cadCON As OleDbConnection)
        Dim rowsaffected As Integer
        Dim objCmdSelectFor As New OleDbCommand
        Dim objCmdDeleteFor As New OleDbCommand
        Dim objReader As OleDbDataReader

        Try

            '■1．OleDbConnectionオブジェクトの初期化
            objCmdSelectFor.Connection = yr_cadCON

            '■2．CommandTextプロパティに、更新ステートメントを設定
            objCmdDeleteFor.Connection = yr_cadCON
            ' OLE DB matches parameters by position, not by name. The single parameter therefore
            ' fills the one ? in each DELETE text assigned below.
            objCmdDeleteFor.Parameters.Add("@CO_ID", OleDbType.VarWChar)
            objCmdSelectFor.CommandText = "SELECT DISTINCT CO_ID FROM cons_regis"

            objReader = objCmdSelectFor.ExecuteReader


            While objReader.Read

                ' One command object is reused: only its parameter value and CommandText change.
                ' For each CO_ID, seven DELETE statements run in turn on the same parameter.
                objCmdDeleteFor.Parameters("@CO_ID").Value = CStr(objReader("CO_ID"))

                objCmdDeleteFor.CommandText = "DELETE * FROM cons_regis WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery

                objCmdDeleteFor.CommandText = "DELETE * FROM kouhi1s WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery

                objCmdDeleteFor.CommandText = "DELETE * FROM kouhi2s WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery

                objCmdDeleteFor.CommandText = "DELETE * FROM kouhi3s WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery
                objCmdDeleteFor.CommandText = "DELETE * FROM kouhi4s WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery

                objCmdDeleteFor.CommandText = "DELETE * FROM hokens WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery
                objCmdDeleteFor.CommandText = "DELETE * FROM considerations WHERE CO_ID= ?"

                '■3．ExecuteNonQueryメソッドの戻り値として返された、
                '処理に影響した行数をrowsAffectedに領収し表示する
                rowsaffected = objCmdDeleteFor.ExecuteNonQuery

            End While

            If Not objReader.IsClosed Then
                objReader.Close()
            End If

        Catch ex As Exception

        Finally
            'オブジェクトを破棄する

            If objCmdSelectFor IsNot Nothing Then objCmdSelectFor.Dispose()

            If objCmdDeleteFor IsNot Nothing Then objCmdDeleteFor.Dispose()

        End Try


    End Sub

#End Region

#Region "データベース修正"

    ''' <summary>
    ''' Called by nothing in this file.
    ''' </summary>
    Private Sub Fix_7_Database()

    End Sub

    ''' <summary>
    ''' Called from TaTo_FormLoad with SdrugDB_Sien, and only after that file has been found to
    ''' exist.
    ''' </summary>
    Private Sub FixDrugDatabase(ByVal SdrugDBname As String)


    End Sub

    ''' <summary>
    ''' Brings the patient database at StyouDB_Sien up to the expected layout. It adds the
    ''' dispensings table and the IC_yakkyoku, IC_kakari_ya and CO_data columns only where they are
    ''' missing, so running it again changes no structure. The Finally block closes the connection
    ''' on every path out of the outer Try.
    ''' </summary>
    Private Sub FixDatabase()


        Dim curren As Integer
        Dim DISPENSINGS_TAB As Boolean

        Dim objCon As New OleDbConnection
        Dim RR As DataTable

        Dim objCmd2 As OleDbCommand
        Dim objCmd_pre2 As OleDbCommand
        Dim rowsAffected_pre2 As Integer

        objCon.ConnectionString = ReadConnectDbMain(StyouDB_Sien, "")
        Try

        objCon.Open()

        Dim schemaTable As DataTable = objCon.GetSchema("Tables")


        RR = objCon.GetSchema("Columns", New String() {Nothing, Nothing, "insu_custs"})
        DISPENSINGS_TAB = False

        ' Table names are compared exactly, with the default binary compare, so a table whose name
        ' differs only in case would not count as found.
        For curren = 0 To schemaTable.Rows.Count - 1

            ' DISPENSINGS_TAB records whether the dispensings table exists.
            If schemaTable.Rows(curren).Item("TABLE_NAME").ToString = "dispensings" Then
                DISPENSINGS_TAB = True
                Exit For
            End If

        Next


        If DISPENSINGS_TAB = False Then

            If Not UsefulDB.TableAdd(objCon, "dispensings") Then
                MsgBox("dispensingsテーブルの作成に失敗しました。")
            End If

        End If
        Dim YAKKYOKU_FIELD As Boolean = False
        ' The column list is fetched again before each check, so it reflects the database as it
        ' now stands.
        RR = objCon.GetSchema("Columns", New String() {Nothing, Nothing, "insu_custs"})


        For curren = 0 To RR.Rows.Count - 1

            If RR.Rows(curren).Item("COLUMN_NAME").ToString = "IC_yakkyoku" Then
                YAKKYOKU_FIELD = True
                Exit For
            End If
        Next

        If YAKKYOKU_FIELD = False Then


            ' Type 202 is ADO's adVarWChar, here with a length of 50. A failed add is reported in
            ' a message box, and the remaining checks still run.
            If Not UsefulDB.FieldAdd(objCon, "insu_custs", "IC_yakkyoku", True, 202, 50, True, False) Then

                MsgBox("IC_yakkyokuフィールドの作成に失敗しました。")
            Else

                objCmd2 = New OleDbCommand
                Dim rowsaffected2 As Integer = 0

                objCmd2.Connection = objCon
                ' New columns are filled with empty strings, so existing rows read '' rather than
                ' Null.
                objCmd2.CommandText = "UPDATE insu_custs SET IC_yakkyoku=''"
                rowsaffected2 = objCmd2.ExecuteNonQuery()

                If objCmd2 IsNot Nothing Then objCmd2.Dispose()

            End If

        End If

        Dim KAKARI_YA_FIELD As Boolean = False

        RR = objCon.GetSchema("Columns", New String() {Nothing, Nothing, "insu_custs"})

        For curren = 0 To RR.Rows.Count - 1

            If RR.Rows(curren).Item("COLUMN_NAME").ToString = "IC_kakari_ya" Then
                KAKARI_YA_FIELD = True
                Exit For
            End If
        Next

        If KAKARI_YA_FIELD = False Then


            ' Same steps as IC_yakkyoku, with a length of 30.
            If Not UsefulDB.FieldAdd(objCon, "insu_custs", "IC_kakari_ya", True, 202, 30, True, False) Then
                MsgBox("IC_kakari_yaフィールドの作成に失敗しました。")
            Else

                objCmd2 = New OleDbCommand
                Dim rowsaffected2 As Integer = 0

                objCmd2.Connection = objCon
                objCmd2.CommandText = "UPDATE insu_custs SET IC_kakari_ya=''"
                rowsaffected2 = objCmd2.ExecuteNonQuery()

                If objCmd2 IsNot Nothing Then objCmd2.Dispose()

            End If
        End If

        Dim cododata_FIELD As Boolean = False




        RR = objCon.GetSchema("Columns", New String() {Nothing, Nothing, "considerations"})

        For curren = 0 To RR.Rows.Count - 1

            If RR.Rows(curren).Item("COLUMN_NAME").ToString = "CO_data" Then

                cododata_FIELD = True
                Exit For
            End If
        Next

        If cododata_FIELD = False Then


            ' Same steps on the considerations table, with a length of 10.
            If Not UsefulDB.FieldAdd(objCon, "considerations", "CO_data", True, 202, 10, True, False) Then
                MsgBox("CO_dataフィールドの作成に失敗しました。")
            Else

                objCmd2 = New OleDbCommand
                Dim rowsaffected2 As Integer = 0

                objCmd2.Connection = objCon
                objCmd2.CommandText = "UPDATE considerations SET CO_data=''"
                rowsaffected2 = objCmd2.ExecuteNonQuery()

                If objCmd2 IsNot Nothing Then objCmd2.Dispose()

            End If
        End If

        ' Failures of this update are discarded by its own Catch, so they never reach the outer
        ' Try.
        Try

            objCmd_pre2 = New OleDbCommand
            rowsAffected_pre2 = 0

            objCmd_pre2.Connection = objCon

            ' Every S in CR_bunkatu becomes D on every row. A later run changes only values that
            ' have gained an S since the last one.
            objCmd_pre2.CommandText = "UPDATE cons_regis SET CR_bunkatu=REPLACE(CR_bunkatu,'S','D')"
            rowsAffected_pre2 = objCmd_pre2.ExecuteNonQuery()
            If objCmd_pre2 IsNot Nothing Then objCmd_pre2.Dispose()
        Catch ex As Exception

        End Try


        Finally
            ' Closing here runs on both success and failure.
            If objCon IsNot Nothing Then objCon.Close()
        End Try


    End Sub

#End Region

#Region "数量入力一括"



#End Region
    ''' <summary>
    ''' Called by nothing in this file.
    ''' </summary>
    Private Sub FixRekiDatabase()

    End Sub

    ''' <summary>
    ''' Called by nothing in this file.
    ''' </summary>
    Private Sub FixYouhouDatabase()

    End Sub

End Class
