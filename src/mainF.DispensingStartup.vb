' Prepares the main dispensing form at startup through FormLoadTyou, which runs as one long
' sequence. It creates the data folders and copies any missing master files into place. It then
' sets the demo or licensed state from keep.dat and loads the settings files that the edition
' grade Igrade calls for. On request it imports data from the previous version's TaData folder. It
' then creates missing databases, repairs existing ones and, when BalwaysOpen is set, opens the
' shared connections. Finally it loads the master tables, hides menus by grade and fills the
' form's combos and lists, moving progressF's indicator forward at each stage. Any runtime error
' jumps to the vererr handler at the end.
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    Public Sub FormLoadTyou()
        Dim FileNum As Integer
        Dim wMsgValue As Short
        Dim Sbit As String
        Dim SendevirFlag As Boolean

        Dim StemYaku As String
        Dim StempPath As String
        Dim StemArray(4) As String
        StemYaku = ""
        StempPath = ""
        '相互作用ルーチンでエラーが発生した時の処理
        On Error GoTo vererr

        '調剤データベースファイルの場所を設定
        SinfoDir = sRoot & "norvinex\tyouV12"

        ' Each folder is created only when it is missing, so repeat starts leave existing data
        ' alone. CreateDirectory also creates missing parent folders, so TaData exists before its
        ' subfolders are checked.
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\TaData") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\TaData")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\TaData\Temporary") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\TaData\Temporary")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\TaData\Initial") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\TaData\Initial")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\TaData\State") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\TaData\State")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe\HenBackup") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe\HenBackup")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe\Syaho") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe\Syaho")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe\Kokuho") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe\Kokuho")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe\SyahoSAH") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe\SyahoSAH")
        End If
        If FileIO.FileSystem.DirectoryExists(SinfoDir & "\HenOpe\KokuhoSAH") = False Then
            FileIO.FileSystem.CreateDirectory(SinfoDir & "\HenOpe\KokuhoSAH")
        End If
        If FileIO.FileSystem.DirectoryExists(sRoot & "norvinex\レセプト\国保") = False Then
            FileIO.FileSystem.CreateDirectory(sRoot & "norvinex\レセプト\国保")
        End If
        If FileIO.FileSystem.DirectoryExists(sRoot & "norvinex\レセプト\社保") = False Then
            FileIO.FileSystem.CreateDirectory(sRoot & "norvinex\レセプト\社保")
        End If

        ' A first start puts the masters shipped in the application folder's TaData in place.
        For Each Smaster As String In New String() {"tyou12.dat", "public.dat", "address.mdb", "guide.mdb"}
            ' A master is copied only when the target is missing and the shipped copy exists, so a
            ' master the user already has is not overwritten.
            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\" & Smaster) = False And FileIO.FileSystem.FileExists(sApplication & "\TaData\" & Smaster) Then
                FileIO.FileSystem.CopyFile(sApplication & "\TaData\" & Smaster, SinfoDir & "\TaData\" & Smaster)
            End If
        Next

        'インストールフォルダ内の設定ファイル、mainini.datアクセスルーチンを行う
        If ReseB.ReadTyouMasterRese() = False Then
            ' Choosing No lets startup continue even though the master read reported failure.
            If MsgBox("プログラムを終了しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'プログラム終了
                Me.Close()
            End If
        End If
        C_position = "薬剤師"
        '基本情報設定
        NoPrivate = False
        ' When BoolKaidokuCodePriv returns False the program runs as a demo. It fills the pharmacy
        ' fields with placeholders, uses a fixed code, runs at grade 4 and sets NoPrivate, so the
        ' licensed keep.dat check below is skipped.
        If PrivateB7.BoolKaidokuCodePriv() = False Then
            C_addres = "-----------------------------"
            C_tenmei = "------------"
            C_tel = "------------"
            C_yakuzai = "調剤支援"
            C_kaisetu = "---------"
            ' The prefecture entry is padded to two digits by prefixing "00" and keeping the right
            ' two characters. An entry of "7" becomes "007" and then "07", and "13" becomes "0013"
            ' and then "13".
            C_ken = Strings.Right("00" & ChrCndA(InputBox("デモ版のため、都道府県番号を入力してください。", "都道府県番号")), 2)
            C_code = "9876543"
            NoPrivate = True
            Igrade = 4

            Slimit_date = "2018/04/15"
            'デモ版限定

            If FileIO.FileSystem.FileExists(SinfoDir & "\keep.dat") Then
                ' keep.dat is read as Shift_JIS and passed through ShareFile mode 3. Bnot_use is
                ' set only when the result equals the same value that the expiry step further down
                ' writes.
                StemYaku = FileIO.FileSystem.ReadAllText(SinfoDir & "\keep.dat", System.Text.Encoding.GetEncoding("shift_jis"))
                StemYaku = ShareFile(StemYaku, "", 3)
                If StemYaku = "128549637026" Then
                    Bnot_use = True
                Else
                    Bnot_use = False
                End If
            Else
                ' On a first demo start there is no keep.dat yet. ShareFile modes 1 and 2 build
                ' its contents from the demo value, and the file is written. The main-PC check
                ' further down looks for this same value.
                StemYaku = ShareFile(StemYaku, "", 1)
                StemYaku = ShareFile(StemYaku, "862019465927", 2)
                FileIO.FileSystem.WriteAllText(SinfoDir & "\keep.dat", StemYaku, False, System.Text.Encoding.GetEncoding("shift_jis"))
            End If
            'デモ版

        End If
        ' The licensed path uses the same keep.dat logic, but a first start writes a different
        ' value from the demo path.
        If NoPrivate = False Then
            If FileIO.FileSystem.FileExists(SinfoDir & "\keep.dat") Then
                StemYaku = FileIO.FileSystem.ReadAllText(SinfoDir & "\keep.dat", System.Text.Encoding.GetEncoding("shift_jis"))
                StemYaku = ShareFile(StemYaku, "", 3)
                If StemYaku = "128549637026" Then
                    Bnot_use = True
                Else
                    Bnot_use = False
                End If
            Else
                StemYaku = ShareFile(StemYaku, "", 1)
                StemYaku = ShareFile(StemYaku, "358749162876", 2)
                FileIO.FileSystem.WriteAllText(SinfoDir & "\keep.dat", StemYaku, False, System.Text.Encoding.GetEncoding("shift_jis"))
            End If

            ' DateDiff counts days from today to Slimit_date and turns negative once that date has
            ' passed (three days past gives -3). keep.dat is then rewritten with the Bnot_use
            ' value, so later starts also read it as blocked.
            If DateDiff(DateInterval.Day, Now, CDate(Slimit_date)) < 0 Then
                StemYaku = ShareFile(StemYaku, "128549637026", 2)
                FileIO.FileSystem.WriteAllText(SinfoDir & "\keep.dat", StemYaku, False, System.Text.Encoding.GetEncoding("shift_jis"))
                Bnot_use = True
            End If
        End If
        progressF.Show()
        ' The indicator's Left starts at minus the bar width, so it starts fully off to the left.
        ' Later steps move it right by a fraction of baseP.Width.
        progressF.indicateP.Left = -progressF.baseP.Width
        '追加
        progressF.memoL.Text = "初期設定ファイル作成中、しばらくお待ちください。"
        '初期設定
        If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\Init.dat") Then
            ' If Init.dat exists it is read. Otherwise defaults are set and written at once, so
            ' the next start takes the read branch.
            INI_I_READ(FileNum)
        Else
            INI_I_RESET(True)
            INI_I_WRITE()
        End If
        ' Grades above 1 load the DX and DX_tai settings, each created with defaults if missing.
        ' Lower grades get fixed values instead: five print scales of 100 and Icu_data(0) of 10.
        If Igrade > 1 Then
            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\DXInit.dat") = False Then
                INI_DX_RESET()
            End If
            ' The default printer name of PrinDocu is stored before INI_DX_READ runs.
            Spr_nameM = PrinDocu.PrinterSettings.PrinterName
            INI_DX_READ()

            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\DX_tai.dat") = False Then
                INI_TAI_RESET()
                INI_TAI_WRITE()
            Else
                INI_TAI_READ()
            End If

        Else
            SIpr_bairitu(0) = 100
            SIpr_bairitu(1) = 100
            SIpr_bairitu(2) = 100
            SIpr_bairitu(3) = 100
            SIpr_bairitu(4) = 100
            Icu_data(0) = 10
        End If
        'NET版設定
        If Igrade > 2 Then
            ' The NET settings dialog is optional, and DefaultButton2 makes No the default answer.
            If MsgBox("「NET設定」画面を表示しますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                Dim Bguide As Boolean
                Bguide = False
                ' IniB.Bguide is cleared while NET_iniF is shown. The local copy then restores it
                ' to its earlier value.
                If IniB.Bguide Then
                    IniB.Bguide = False
                    Bguide = True
                End If
                NET_iniF.ShowDialog()
                IniB.Bguide = Bguide
            End If
            ' NETini.dat may be created here by the dialog above, or else by the reset and write
            ' below.
            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\NETini.dat") Then
                INI_NET_READ()
            Else
                INI_NET_RESET()
                INI_NET_WRITE()
            End If
        Else
            INI_NET_RESET()
        End If

        'VD版初期設定
        If Igrade = 4 Then
            ' Grade 4 creates VDini.dat with defaults when missing and then reads it. Other grades
            ' get fixed fonts, automatic printing turned off, empty strings for Spr_co_mozi,
            ' SHexpect_suu of 7 and mirroring switched off.
            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\VDini.dat") = False Then
                INI_VD_RESET()
                INI_VD_WRITE()
            End If
            INI_VD_READ()
        Else
            Spr_font(0) = "標準明朝"
            Spr_font(1) = "標準明朝"
            Spr_font(2) = "標準明朝"
            Spr_font(3) = "標準明朝"
            Spr_font(4) = "標準明朝"
            Spr_font(5) = "ＭＳ Ｐゴシック"
            Spr_font(6) = "ＭＳ Ｐゴシック"
            Bpr_auto(0) = False
            Bpr_auto(1) = False
            Bpr_auto(2) = False
            Bpr_auto(3) = False
            Spr_co_mozi(0) = ""
            Spr_co_mozi(1) = ""
            '追加
            SHexpect_suu = 7

            Bmirror = False
            Smirror_folder = ""

        End If

        '追加
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the progress form and wait cursor repaint before the long steps.
        System.Windows.Forms.Application.DoEvents()

        SendevirFlag = False

        ' The import offer appears only before a fixed cutoff date. Answering Yes sets
        ' SendevirFlag, which forces the import branch below even when Init.dat exists.
        If Now < "2016/4/16" Then
            If MsgBox("「調剤支援v11」をご使用の場合、「調剤支援v11」のデータを読み込むことができます。" & vbNewLine _
               & "この操作は、2016年4月15日まで、何回も行うことができます。" & vbNewLine _
               & "3月31日にこの操作を行い、「調剤支援v11」のデータを読み込むと、「調剤支援v11」のデータを引き継げます。" & vbNewLine _
               & "「調剤支援v11」のデータを読み込みますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SendevirFlag = True
            End If
        End If

        If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\Init.dat") = False Or SendevirFlag = True Then
            ' When SendevirFlag is set, OrElse skips the question, so the folder dialog comes back
            ' until a folder is confirmed. Otherwise answering No jumps to skipcopy.
            Do
                If SendevirFlag OrElse MsgBox("「調剤支援v11」をご使用の場合、「調剤支援v11」のデータを読み込むことができます。" &
                                              "「調剤支援v11」で使用していたデータを使用しますか。" & vbNewLine & vbNewLine &
                                              "「はい」・・・「調剤支援v11」のデータを使用します。" & vbNewLine & vbNewLine & vbNewLine &
                                              "「いいえ」・・・「調剤支援」を始めて使用するか、「調剤支援v11」のデータを使用しません。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    With folderFBD
                        .Description = "「調剤支援v11」 のデーターフォルダを指定してください。(「TaData」フォルダ)" & vbNewLine & "一般的には「C:\norvinex\tyouV11\TaData」です。"
                        .SelectedPath = "C:\norvinex\tyouV11\TaData"
                        .ShowNewFolderButton = False

                        'OKボタンがクリックされたとき、選択されたディレクトリを取得する 
                        If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            StempPath = .SelectedPath
                            ' Exit Do runs only on OK. Cancel loops back to the question, or
                            ' straight to the dialog when SendevirFlag is set.
                            Exit Do
                        End If
                    End With
                Else
                    GoTo skipcopy
                End If
            Loop
            ' The old settings are copied from the chosen folder's Initial subfolder before
            ' NETini.dat is checked, so the check can see a file that came from the old version.
            CopyMainIni(StempPath & "\Initial")

            If FileIO.FileSystem.FileExists(SinfoDir & "\TaData\Initial\NETini.dat") Then
                INI_NET_READ()
                ' If the imported NET settings still name the old databases, those five paths are
                ' kept in StemArray as import sources. The NET settings are then reset to this
                ' version's defaults and saved.
                If InStr(StyouDB_Sien, "Prepare11") > 0 Or InStr(StyouDB_Sien, "調剤DB11") > 0 Then
                    StemArray(0) = StyouDB_Sien
                    StemArray(1) = SdrugDB_Sien
                    StemArray(2) = SrekiDB_Sien
                    StemArray(3) = SyakusokuDB
                    StemArray(4) = SyouhouDB
                    INI_NET_RESET()
                    INI_NET_WRITE()
                End If
            End If

            ' StemArray elements start as Nothing, and Len(Nothing) is 0. Without paths from the
            ' NET settings, the sources default to the old file names inside the chosen folder.
            If Len(StemArray(0)) < 1 Then
                StemArray(0) = StempPath & "\Prepare11.mdb"
                StemArray(1) = StempPath & "\drugDB11.mdb"
                StemArray(2) = StempPath & "\yakuDB.mdb"
                StemArray(3) = StempPath & "\Yakusoku.mdb"
                StemArray(4) = StempPath & "\Youhou.mdb"
            End If

            ' The old main, history, promise and usage databases are copied from the StemArray
            ' paths when they name Prepare11. Otherwise they come from the chosen folder, but only
            ' when a folder was chosen.
            If InStr(StemArray(0), "Prepare11") > 0 Then
                CopyMainDBmain(StemArray(0), StemArray(2), StemArray(3), StemArray(4))
            Else
                If Len(StempPath) > 0 Then

                    CopyMainDBmain(StempPath & "\Prepare11.mdb",
                               StempPath & "\yakuDB.mdb", StempPath & "\Yakusoku.mdb", StempPath & "\Youhou.mdb")
                End If
            End If
            CopyDrugDatabase(StempPath, StemArray(0))
            If FileIO.FileSystem.FileExists(StempPath & "\public.dat") Then
                If MsgBox("公費マスタファイルをコピーしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The public master is copied only after the user confirms, and CopyFile with
                    ' True overwrites the copy made at first start.
                    FileIO.FileSystem.CopyFile(StempPath & "\public.dat", SinfoDir & "\TaData\public.dat", True)
                End If
            End If

            If FileIO.FileSystem.DirectoryExists(LeftStr(StempPath, "\TaData") & "\Label") Then
                If MsgBox("ラベルデータをコピーしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The Label folder is looked for using the path that LeftStr derives from
                    ' StempPath. It is copied into SinfoDir with overwrite set to True, replacing
                    ' files of the same name.
                    FileIO.FileSystem.CopyDirectory(LeftStr(StempPath, "\TaData") & "\Label", SinfoDir & "\Label", True)
                End If
            End If
        End If

skipcopy:
        '薬品データベースファイルのフォント設定
        IndiFontYomi()

        ' Randomize seeds the VB random number generator from the system timer.
        Randomize()
        '乱数発生

        If progressF Is Form.ActiveForm = False Then
            progressF.Show()
        End If
        ' The indicator's Left is the negative bar width plus a fraction of it. With a 500-pixel
        ' bar and 0.2 it is -500 + 100 = -400, so one fifth of the indicator shows.
        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.2
        '追加

        progressF.memoL.Text = "調剤データベースファイル検索中"
        System.Windows.Forms.Application.DoEvents()

        ' A missing mirror database only produces a warning, and startup carries on.
        If Bmirror = True Then
            If FileIO.FileSystem.FileExists(Smirror_folder & "\Prepare12.mdb") = False Then
                MsgBox("ミラーデータベースが設定されていますが、ミラーデータベースファイルが見つかりません。")
            End If
        End If

        If BmainPC = True Then
            StemYaku = FileIO.FileSystem.ReadAllText(SinfoDir & "\keep.dat", System.Text.Encoding.GetEncoding("shift_jis"))
            StemYaku = ShareFile(StemYaku, "", 3)
            ' This runs only on the main PC, on a licensed start, when keep.dat still holds the
            ' demo value and the main database exists. keep.dat is rewritten with the licensed
            ' value before the prompts appear, so the question about keeping demo data comes up
            ' only once.
            If NoPrivate = False And StemYaku = "862019465927" And FileIO.FileSystem.FileExists(StyouDB_Sien) Then
                StemYaku = ShareFile(StemYaku, "358749162876", 2)
                FileIO.FileSystem.WriteAllText(SinfoDir & "\keep.dat", StemYaku, False, System.Text.Encoding.GetEncoding("shift_jis"))
                If MsgBox("現在の、調剤に関するデータベースのデータに関する処理を行います。" &
                          vbNewLine & "デモ版時に入力した、調剤に関するデータベースのデータをこのまま使用しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    If MsgBox("「はい」又は「いいえ」を選択することにより、次のような処理がなされます。" & vbNewLine & vbNewLine &
                              "「はい」・・・現在の、患者・医師・医療機関・調剤に関するデータベースのデータをすべて破棄して、新規に開始する。" &
                              vbNewLine & "「いいえ」・・・患者・医師・医療機関のデータは残し、調剤に関するデータは削除する。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Yes sends the whole main database to the Recycle Bin, and it is
                        ' recreated further down because the file is then missing. No empties the
                        ' dispensing records through ConsAllDelete on a separate connection and
                        ' keeps patients, doctors and institutions.
                        FileIO.FileSystem.DeleteFile(StyouDB_Sien, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
                    Else
                        Dim TnewConnect As OleDb.OleDbConnection
                        TnewConnect = OpenNewTyouzaiCON()
                        ConsAllDelete(TnewConnect)
                        CloseNewTyouzaiCON(TnewConnect)
                    End If

                    ' The history database is removed in both cases once the user declines to keep
                    ' the demo data.
                    If FileIO.FileSystem.FileExists(SrekiDB_Sien) Then
                        FileIO.FileSystem.DeleteFile(SrekiDB_Sien, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
                    End If
                End If
                MsgBox("ソフトが起動したら、「初期設定」画面と「DX設定」画面の薬剤師名、及び「初期設定」画面の保険薬局名称を設定してください。")
            End If
        End If

        '追加
        If Strings.Left(StyouDB_Sien, 2) <> "\\" And FileIO.FileSystem.FileExists(StyouDB_Sien) = False Then
            '調剤用データベースファイル、"Prepare.mdb"の作成
            MakePrepareDbMain(StyouDB_Sien)
            If FileIO.FileSystem.FileExists(StyouDB_Sien) Then
                ' The shared connections controlled by BalwaysOpen are opened only further down.
                ' The flag is cleared while CopyKamokuMain runs and then restored.
                If BalwaysOpen Then
                    BalwaysOpen = False
                    CopyKamokuMain()
                    BalwaysOpen = True
                Else
                    CopyKamokuMain()
                End If
            End If
        End If
        If Strings.Left(SyouhouDB, 2) <> "\\" And FileIO.FileSystem.FileExists(SyouhouDB) = False Then
            MakeYouhouDbMain()
        End If
        If Strings.Left(SdrugDB_Sien, 2) <> "\\" And FileIO.FileSystem.FileExists(SdrugDB_Sien) = False Then
            MAKE_DRUGDATA()
        End If
        ' The history and promise databases exist only for grades above 1.
        If Igrade > 1 Then
            'ファイル存在確認
            If Strings.Left(SrekiDB_Sien, 2) <> "\\" And FileIO.FileSystem.FileExists(SrekiDB_Sien) = False Then
                MakeYakuDbDX(False)
            End If
            'ファイル存在確認
            If Strings.Left(SyakusokuDB, 2) <> "\\" And FileIO.FileSystem.FileExists(SyakusokuDB) = False Then
                MakeYakusokuDbDX()
            End If
        End If

        ' Each repair routine runs only on a database file that exists, whether it is local or on
        ' a share.
        If FileIO.FileSystem.FileExists(StyouDB_Sien) Then
            FixDatabase()
        End If
        If FileIO.FileSystem.FileExists(SrekiDB_Sien) Then
            FixRekiDatabase()
        End If
        If FileIO.FileSystem.FileExists(SdrugDB_Sien) Then
            FixDrugDatabase(SdrugDB_Sien)
        End If
        If FileIO.FileSystem.FileExists(SyouhouDB) Then
            FixYouhouDatabase()
        End If

        ' Bkaisei is True only when today is later than a fixed date.
        If DateValue(Now) > DateValue("2016/03/31") Then
            Bkaisei = True
        Else
            Bkaisei = False
        End If

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.3
        '追加

        progressF.memoL.Text = "調剤データベースファイルオープン中"
        System.Windows.Forms.Application.DoEvents()

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.4
        '追加

        System.Windows.Forms.Application.DoEvents()


        '「常時オープン」にした場合
        If BalwaysOpen Then
            '調剤データベースファイル「Prepare.mdb」のオープン
            If FileIO.FileSystem.FileExists(StyouDB_Sien) Then
                tyouzaiConnect.ConnectionString = ReadConnectDbMain(StyouDB_Sien, "")
                tyouzaiConnect.Open()
            End If

            '医薬品データベースファイル「drugDB.mdb」のオープン
            If FileIO.FileSystem.FileExists(SdrugDB_Sien) Then
                drugConnect.ConnectionString = ReadConnectDbMain(SdrugDB_Sien, C_drug_pass)
                drugConnect.Open()
            End If
            '処方データベースファイル「Youhou.mdb」のオープン
            If FileIO.FileSystem.FileExists(SyouhouDB) Then
                youhouConnect.ConnectionString = ReadConnectDbMain(SyouhouDB, "")
                youhouConnect.Open()
            End If

            '履歴データベースファイルオープン
            If FileIO.FileSystem.FileExists(SrekiDB_Sien) Then
                rekiConnect.ConnectionString = ReadConnectDbMain(SrekiDB_Sien, Sreki_db_p)
                rekiConnect.Open()
            End If

            If FileIO.FileSystem.FileExists(SyakusokuDB) Then
                yakusokuConnect.ConnectionString = ReadConnectDbMain(SyakusokuDB, "")
                yakusokuConnect.Open()
            End If

            '在庫データベースファイルの有無確認
            If Igrade > 1 Then
                ' Stock is opened only for grades above 1 and only if SstockFile exists.
                If FileIO.FileSystem.FileExists(SstockFile) Then
                    stockConnect.ConnectionString = ReadConnectDbMain(SstockFile, "")
                    stockConnect.Open()
                End If
            End If
        End If
        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.45
        '追加

        progressF.memoL.Text = "相互作用データファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()

        ' Interaction data is loaded only for grades above 1 running under a license.
        If Igrade > 1 And NoPrivate = False Then
            ReadKinkiDrugDX()
        End If

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.5
        '追加

        progressF.memoL.Text = "マスタファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()

        ReadKounouDX()
        ReadKikimeDX()
        '公費マスタの読み込み
        If ReseB.ReadLocalMasterRese() = False Then
            MsgBox("公費マスタの読み込みに失敗しました。")
        End If
        ReseB.ReadZaikeiRese()
        ReseB.ReadMasterZaikeiRese()
        ReseB.ReadKiseiDrugRese()

        ReseB.ReadHaihanRese()
        ReseB.ReadKongouRese()
        ReseB.ReadHiRiskDrugRese()
        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.55
        '追加
        System.Windows.Forms.Application.DoEvents()

        '都道府県コード一覧表のデータの読み込み
        ReseB.ReadTodoufukenRese()
        '点数マスタのデータの読み込み
        ReseB.ReadTensuuRese()
        ReseB.ReadSyokumuRese()
        ReseB.ReadTokkiRese()
        ReseB.ReadFutanRese()
        ReseB.ReadSanteiRese()
        ReseB.ReadRouGenRese()
        ReseB.ReadKokuGenRese()

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.6
        '追加
        System.Windows.Forms.Application.DoEvents()

        If ReseB.ReadTaniRese() = False Then
            MsgBox("単位データファイル、tani.dat　が見つかりません。")
        End If
        If ReseB.ReadKigouRese() = False Then
            MsgBox("レセプト用記号データファイル、kigou.dat　が見つかりません。")
        End If

        If FileIO.FileSystem.FileExists(StyouDB_Sien) Then
            Dim Tyouzai As OleDb.OleDbConnection
            ' The comment master gets its own short-lived connection, which is closed whether or
            ' not the read succeeds.
            Tyouzai = OpenNewTyouzaiCON()
            If ReseB.ReadCommMasterRese(Tyouzai) = False Then
                MsgBox("レセプト用コメントデータファイル、comment.dat　が見つかりません。")
            End If
            CloseNewTyouzaiCON(Tyouzai)
        End If

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.7
        '追加
        System.Windows.Forms.Application.DoEvents()


        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.8
        '追加
        progressF.memoL.Text = "設定ファイル読み込み中"
        System.Windows.Forms.Application.DoEvents()

        Cursor.Current = Cursors.Default

        '追加

        '在庫データベースファイルの有無確認
        If Igrade > 1 Then
            ' The stock file must exist and its path must contain "Stock.mdb". BdbStock and the
            ' adoption data are set only when the stock connection opened, and the refresh of
            ' unregistered stock runs only above grade 3.
            If FileIO.FileSystem.FileExists(SstockFile) And InStr(SstockFile, "Stock.mdb") > 0 Then
                Dim OleDbDrugCON As OleDb.OleDbConnection
                Dim OleDbStockCON As OleDb.OleDbConnection
                OleDbDrugCON = OpenNewDrugCON()
                OleDbStockCON = OpenNewStockCON()
                If OleDbStockCON IsNot Nothing Then
                    BdbStock = True
                    ReadAdoptDX(OleDbDrugCON, OleDbStockCON)
                    If Igrade > 3 Then
                        If Stock_Reflect_No_Entry(OleDbStockCON) = False Then
                            MsgBox("在庫未登録医薬品ファイルの更新ができませんでした。")
                        End If
                    End If
                End If
                CloseNewDrugCON(OleDbDrugCON)
                CloseNewStockCON(OleDbStockCON)
            End If
        End If
        'ドラッグチェック
        Sbit = ""
        ' IntPtr.Size gives the bitness of the running process, 4 bytes for 32-bit and 8 for
        ' 64-bit. The result is placed in the version caption.
        If IntPtr.Size = 4 Then
            Sbit = "32"
        ElseIf IntPtr.Size = 8 Then
            Sbit = "64"
        End If

        ' Each grade sets the caption and hides the menus it lacks, and lower grades hide more.
        ' Grades 1 and 2 also force BmainPC to True and BalwaysOpen to False.
        If Igrade = 4 Then
            Sversion = "調剤支援VD " & Sbit & " Ver12.2"
            If NoPrivate Then Sversion = "調剤支援VD デモ " & Sbit & " Ver12.2"
        ElseIf Igrade = 3 Then
            Sversion = "調剤支援NET " & Sbit & " Ver12.2"
            QRcodeM.Visible = False
            set_vdM.Visible = False
            set_engM.Visible = False
            no_memoT.Visible = False
        ElseIf Igrade = 2 Then
            Sversion = "調剤支援DX " & Sbit & " Ver12.2"
            QRcodeM.Visible = False
            set_vdM.Visible = False
            set_engM.Visible = False
            set_netM.Visible = False
            no_memoT.Visible = False
            BmainPC = True
            BalwaysOpen = False
        ElseIf Igrade = 1 Then
            Sversion = "調剤支援MD " & Sbit & " Ver12.2"
            insu_expectM.Visible = False
            queryM.Visible = False
            QRcodeM.Visible = False
            set_vdM.Visible = False
            set_engM.Visible = False
            set_netM.Visible = False
            set_dxM.Visible = False
            set_taiM.Visible = False
            rece_mainteM.Visible = False
            mainte_drug_updateM.Visible = False
            mainte_ini_dxM.Visible = False
            mainte_ini_taiM.Visible = False
            no_memoT.Visible = False
            yakurekiB.Visible = False
            yakutaiB.Visible = False
            dr_generalB.Visible = False
            BmainPC = True
            BalwaysOpen = False
        End If
        ' Backup, rollback and drug maintenance are available only on the main PC.
        If BmainPC = False Then
            mainte_backM.Visible = False
            mainte_rollbackM.Visible = False
            mainte_drugM.Visible = False
        End If
        J_ControleLoad(79)
        '共通メニュー

        progressF.indicateP.Left = -progressF.baseP.Width + progressF.baseP.Width * 0.9
        '追加
        progressF.memoL.Text = "データ展開中"
        System.Windows.Forms.Application.DoEvents()

        ' Format with "yyyy年 M月 d日" drops leading zeros in month and day, so the fifth day of the
        ' third month shows as 3月 5日.
        dateT.Text = Format(Now, "yyyy年 M月 d日")
        ComboSet(no_baiCO, 95, 105, 0.1, "###.0")
        ' The default text of 100.0 lies within the 95 to 105 range passed to ComboSet.
        no_baiCO.Text = "100.0"
        ComboSet(no_FontSizeCO, 6, 20, 1, "##")
        no_FontSizeCO.Text = Format(I_fontsize, "")

        ' Customer and doctor combos need the main database, and the drug combos need the drug
        ' database. A missing file is reported, and its combos are left unfilled.
        If FileIO.FileSystem.FileExists(StyouDB_Sien) Then
            SetCustComboDaHy(cons_custCO0, False, False, Bitti_combo, 1, "", 0)
            SetDoctComboDaHy(cons_doctCO0, False, False, Bitti_combo, Bdoct_sort, 1, "", "")
        Else
            MsgBox("調剤データベースファイル、Prepare.mdb　が見つかりません。")
        End If
        If FileIO.FileSystem.FileExists(SdrugDB_Sien) Then
            SetDrugComboDaHy(cons_drugCO0, False, False, True, Bitti_combo, 1, False, False, False, "")

            ' Bitti_combo selects which search-mode option button starts checked.
            If Bitti_combo Then
                drugseekOP1.Checked = True
            Else
                drugseekOP0.Checked = True
            End If
            SetDrugSeibunComboDaHy(cons_drugCO2, Bitti_combo, 1, "")
            SetDrugGeneralComboDaHy(cons_drugCO3, Bitti_combo, 1, "")
        Else
            MsgBox("医薬品データベースファイル、" & SdrugDB_Sien & "　が見つかりません。")
        End If

        SetTyouComboDaHy(basCO, 1, 2, True, "", "")
        ' ComboKey looks up the entry for the stored base code Sbase_code, and that entry is shown
        ' as the combo's text.
        basCO.Text = ComboKey(basCO, Sbase_code)
        SetTyouListDaHy(bas_addLI, 5, 2, True, "", "")
        SetTyouListDaHy(co_addLI, 4, 2, True, "", "")
        SetTyouListDaHy(dr_addLI, 3, 2, True, "", "")
        'ドロップダウンリストに入れる項目を定義してもうまくいかない場合には、以下のコードを記述して下さい。
        '処方オーダー時の薬品追加（コンボボックス）
        cons_dr_zaiCO.DisplayMember = "Key"
        cons_dr_zaiCO.ValueMember = "Value"
        cons_dr_zaiCO.Items.Clear()
        cons_dr_zaiCO.BeginUpdate()
        ' The first entry has an empty key and value 100. Szaigata is then read from index 1, with
        ' RightStr of each entry as the display text and Val of it as the value. Val stops at the
        ' first non-numeric character, so "12,x" gives 12.
        cons_dr_zaiCO.Items.Add(New DictionaryEntry("", 100))
        For Inum As Integer = 1 To UBound(Szaigata)
            cons_dr_zaiCO.Items.Add(New DictionaryEntry(RightStr(Szaigata(Inum), ","), Val(Szaigata(Inum))))
        Next
        cons_dr_zaiCO.EndUpdate()

        '記入区分コンボボックス
        kubunCO.Items.Clear()
        kubunCO.Items.Add("0-保険・公費")
        kubunCO.Items.Add("4-自費")

        '保険者名と、記号・番号表のインデックス
        cust_kindCO.Items.Clear()
        ' The list is built from today's date formatted as yyyy/MM/dd. Index 0 to 4 follow the
        ' order of the codes 2, 4, 6, 8 and 0 here.
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "2"))   '社会保険
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "4"))   '国民健康保険
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "6"))   '共済組合
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "8"))   '後期高齢者
        cust_kindCO.Items.Add(AcquGairaiInsu(Format(Now, "yyyy/MM/dd"), "0"))   '勧奨

        '変更後医薬品に対する患者さんの意向

        tekiyouCO.Items.Clear()
        tekiyouCO.Items.Add("")
        tekiyouCO.Items.Add("1=患者の意向")
        tekiyouCO.Items.Add("2=保険薬局の備蓄")
        tekiyouCO.Items.Add("3=後発医薬品なし")
        tekiyouCO.Items.Add("4=その他")

        ComboSet(dispeCO0, 1, 10, 1, "###")
        dispeCO0.Text = ""
        ComboSet(dispeCO1, 1, 10, 1, "###")
        dispeCO1.Text = ""

        '内服薬一覧表リストボックスの読み込み
        SetYouhouNaifukuListDaHy(cons_nomikataLI0, 2, 0, 0, True)
        SetYouhouYoutaiListDaHy(cons_nomikataLI1, True)
        SetYouhouBuiListDaHy(cons_nomikataLI2, True)
        SetYouhouRyouListDaHy(cons_nomikataLI3, True)
        SetYouhouKaisuuListDaHy(cons_nomikataLI4, True)
        SetYouhouHouComboDaHy(cons_nomikataLI5, True)
        '        お気に入り読み込みルーチン
        pre_custB.PerformClick()
        '処方オーダー表示テーブルの最上段＝０番目のオーダーオブジェクトを手前へ
        BdrP_zorder(IpresNo) = False
        cons_drugCO0.BringToFront()
        dr_seibunB.Text = "成分名"
        dr_generalB.Text = "一般名"

        Idr_choice = 0
        'DX追加
        IdrLI_zorder = 0
        VisibleDrugAdd(False)
        cons_hospCO.Visible = False

        If Igrade > 1 Then
            SetYakuzaisiComboDaHy(yakuzaisiCO, False)
            ' Above grade 1 the first pharmacist listed is selected and stored in S_yakuzai. If
            ' the list is empty the combo stays as it was.
            If yakuzaisiCO.Items.Count > 0 Then
                yakuzaisiCO.Text = Me.yakuzaisiCO.Items(0)
                S_yakuzai = Trim(yakuzaisiCO.Text)
                yakuzaisiCO.Visible = True
            End If
            sougoB.Visible = True
            yakusokuB.Visible = True
            dr_saiyouB.Visible = True
        Else
            yakuzaisiCO.Visible = False
            sougoB.Visible = False
            yakusokuB.Visible = False
            dr_saiyouB.Visible = False
        End If
        doB.Visible = False
        do2B.Visible = False
        rikikaT.Visible = False
        rikikaL.Visible = False
        ENABLED_Control(IpresNo, 0)
        ENABLED_InCmmand(IpresNo, 0)
        ResetAllDaHy(False, True)

        cust_selectL0.Text = ""
        cust_selectL1.Text = ""
        cust_selectL2.Text = ""
        cust_selectL0.BackColor = Color.FromArgb(255, 230, 230, 230)
        cust_selectL1.BackColor = Color.FromArgb(255, 230, 230, 230)
        cust_selectL2.BackColor = Color.FromArgb(255, 230, 230, 230)

        '追加後記
        If Igrade < 3 Then
            CUST_SELECT(0)
        End If
        ColorSet()
        ConsColor()
        ' Exit Sub keeps a successful run from falling into the error handler below.
        Exit Sub
        '追加
vererr:
        ' エラーがあった時の処理
        If Err.Number = 5 Then

            ' レジストリ破損時
            If IntPtr.Size = 4 Then
                ' Error 5 sends the user to InitialF (IformShow 41 with B_db_error set).
                ' I_db_connect is chosen by process bitness, 1 for 32-bit and 2 for 64-bit. The
                ' settings are then saved and the main form closed.
                I_db_connect = 1
            ElseIf IntPtr.Size = 8 Then
                I_db_connect = 2
            End If
            'VD版とDX版の同時起動に関するエラーチェック
            If progressF IsNot Nothing Then
                progressF.Close()
            End If
            IformShow = 41
            B_db_error = True
            InitialF.ShowDialog()
            Cursor.Current = Cursors.Default
            INI_I_WRITE()
            If Me IsNot Nothing Then Me.Close()
            Exit Sub

        ElseIf Err.Number = 13 Then
            '変数の型が正しくない時の処理
            MsgBox("設定ファイルが初期化されました")
            ' Error 13 (type mismatch) is treated as a corrupt settings file. The file opened
            ' under FileNum is closed, defaults are reset and written, and execution resumes at
            ' the next statement.
            Dim stemp(0) As Integer
            stemp(0) = FileNum
            FileClose(stemp)
            INI_I_RESET(True)
            INI_I_WRITE()
            Resume Next
        ElseIf Err.Number = 438 Or Err.Number = 393 Then
            ' Errors 438 and 393 are skipped, and error 53 (file not found) is skipped as well, so
            ' a missing file or unsupported member does not stop startup.
            Resume Next
        ElseIf Err.Number = 53 Then
            'ファイルが見つからなかった場合
            Resume Next
        ElseIf Err.Number = 32755 Then
            ' Error 32755 ends startup without a message.
            Exit Sub
        End If

        ' Other errors show their number and text. Abort ends the application with End, Retry
        ' re-runs the failing statement, and Ignore continues with the next one.
        wMsgValue = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case wMsgValue
            Case MsgBoxResult.Abort
                'アプリケーションの強制終了
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
        '追加
    End Sub
End Class
