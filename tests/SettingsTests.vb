Imports System.Reflection

''' <summary>
''' The 設定 and メンテナンス menus: each settings window is changed and saved, the file is read
''' back as the start reads it, and the value is seen where the program uses it.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' Takes the first open form of type T on the UI thread; First throws when none is open,
    ''' failing the test at the step that should have opened it.
    ''' </summary>
    Private Shared Function Opened(Of T As Form)() As T
        Return AppHost.Ui(Function() Application.OpenForms.OfType(Of T)().First())
    End Function

    Private Shared Function Initial(name As String) As String
        ' Full path of a settings file in the Initial folder under the test root.
        Return AppHost.Root & "norvinex/tyouV12/TaData/Initial/" & name
    End Function

    Private Shared Sub Run(target As Object, name As String, ParamArray args() As Object)
        ' Finds a handler by name whether public or not and calls it on target with args; an
        ' exception it throws comes wrapped in TargetInvocationException.
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>Presses Enter in a box whose KeyPress handler acts on it.</summary>
    Private Shared Sub Enter(form As Form, handler As String, box As Control)
        ' ChrW(13) is the carriage return an Enter key press gives, so the handler sees Enter
        ' without a real key event.
        Run(form, handler, box, New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Shared Function PatientName(tel As String) As String
        ' Opens and closes its own connection around the lookup; the tests call it on the UI
        ' thread.
        Dim con = mainB.OpenNewTyouzaiCON()
        Dim name = UsefulDB.RefData(con, "insu_custs", "IC_custTelID", tel, "IC_customer")
        mainB.CloseNewTyouzaiCON(con)
        Return name
    End Function

    <Fact>
    Public Sub InitialSettingsAreKeptOverARestart()
        Dim main = AppHost.Start()
        ' PerformClick on the menu item opens the window as a click would.
        AppHost.Ui(Sub() main.set_initialM.PerformClick())
        Dim f = Opened(Of InitialF)()
        AppHost.Ui(Sub()
                       f.nameT.Text = "設定　花子"
                       f.pharmacyT.Text = "みどり薬局"
                       f.font_liT.Text = "12"
                       f.infoT.Text = "お薬は子供の手の届かない所に保管してください。"
                       f.set_closeC.PerformClick()
                   End Sub)
        ' The window is hidden once its values are saved.
        Assert.False(AppHost.Ui(Function() f.Visible))
        AppHost.Ui(Sub()
                       ' The values are blanked in memory first, so after INI_I_READ(0) the
                       ' asserted ones can only have come from the file.
                       IniB.S_yakuzai = "" : IniB.S_YakkyokuName = "" : IniB.I_li_fontsize = 9 : IniB.Sj_info = ""
                       IniB.INI_I_READ(0)
                   End Sub)
        Assert.Equal("設定　花子", IniB.S_yakuzai)
        Assert.Equal("みどり薬局", IniB.S_YakkyokuName)
        ' CInt lets the font size compare with 12 whatever numeric type the setting has.
        Assert.Equal(12, CInt(IniB.I_li_fontsize))
        Assert.Equal("お薬は子供の手の届かない所に保管してください。", IniB.Sj_info)
    End Sub

    <Fact>
    Public Sub NetSettingsAreKept()
        Dim main = AppHost.Start()
        AppHost.Ui(Sub() main.set_netM.PerformClick())
        Dim f = Opened(Of NET_iniF)()
        ' A double-click on a path box opens the file dialog; it is cancelled.
        AppHost.ModalHandler = Function(dialog)
                                   dialog.Close()
                                   Return True
                               End Function
        Try
            ' The double-click handler is run directly with fileT0 as sender; the dialog it opens
            ' goes to ModalHandler.
            AppHost.Ui(Sub() Run(f, "fileT_DoubleClick", f.fileT0, EventArgs.Empty))
        Finally
            ' Cleared in Finally so later modal windows are not closed by this handler.
            AppHost.ModalHandler = Nothing
        End Try
        AppHost.Ui(Sub()
                       f.always_openCH.Checked = True
                       f.set_closeC.PerformClick()
                   End Sub)
        AppHost.Ui(Sub()
                       ' Set False in memory so that True after INI_NET_READ can only come from
                       ' the saved file.
                       IniB.BalwaysOpen = False
                       IniB.INI_NET_READ()
                   End Sub)
        Assert.True(IniB.BalwaysOpen)
        ' The database path still ends in Prepare12.mdb, showing the cancelled dialog left it as
        ' it was.
        Assert.EndsWith("Prepare12.mdb", IniB.StyouDB_Sien)
        AppHost.Ui(Sub()
                       ' Written back as False so later tests start with the setting off.
                       IniB.BalwaysOpen = False
                       IniB.INI_NET_WRITE()
                   End Sub)
    End Sub

    <Fact>
    Public Sub EnglishSettingsGiveTheEnglishNames()
        Dim main = AppHost.Start()
        AppHost.Ui(Sub() main.set_engM.PerformClick())
        Dim f = Opened(Of EnglishIniF)()
        AppHost.Ui(Sub()
                       ' Pharmacist names go in pairs, Japanese and English, which ConvPrivEngInsu
                       ' maps between below.
                       f.nameT.Text = "Midori Pharmacy"
                       f.PharmacistT1.Text = "設定　花子"
                       f.PharmacistEnT1.Text = "Hanako Settei"
                       f.JcommentT.Text = "Keep out of reach of children." & vbCrLf & "Ask us anything."
                       f.closeB.PerformClick()
                   End Sub)
        ' ConvPrivEngInsu maps the key NAME to the pharmacy's English name, a Japanese pharmacist
        ' name to its English one, and COM to the comment.
        Assert.Equal("Midori Pharmacy", AppHost.Ui(Function() InsuB.ConvPrivEngInsu("NAME", False)))
        Assert.Equal("Hanako Settei", AppHost.Ui(Function() InsuB.ConvPrivEngInsu("設定　花子", False)))
        ' The two comment lines come back with a CRLF after each, the last included.
        Assert.Equal("Keep out of reach of children." & vbCrLf & "Ask us anything." & vbCrLf, AppHost.Ui(Function() InsuB.ConvPrivEngInsu("COM", False)))
        ' Opening the window again loads the saved values, so the English name shows in its box.
        AppHost.Ui(Sub() main.set_engM.PerformClick())
        f = Opened(Of EnglishIniF)()
        Assert.Equal("Hanako Settei", AppHost.Ui(Function() f.PharmacistEnT1.Text))
        AppHost.Ui(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub VdSettingsMirrorTheDatabasesAndKeepTheRecorders()
        Dim main = AppHost.Start()
        Dim mirror = AppHost.Root & "mirror"
        ' The mirror folder exists before it is chosen.
        IO.Directory.CreateDirectory(mirror)
        AppHost.Ui(Sub() main.set_vdM.PerformClick())
        Dim f = Opened(Of VDiniF)()
        AppHost.Ui(Sub()
                       f.mirrorCB.Checked = True
                       f.mirrorT.Text = mirror
                       f.reki_electronCB.Checked = True
                       ' Setting Checked in code does not raise Click, so the Click handler is run
                       ' by hand to act on the change.
                       Run(f, "reki_electronCB_Click", f.reki_electronCB, EventArgs.Empty)
                       f.entryT1.Text = "記録　一郎"
                       ' Enter in the entry box adds the recorder, which INI_VD_READ later returns
                       ' as the only entry.
                       Enter(f, "entryT1_KeyPress", f.entryT1)
                       ' The database password is set through dbPassEdite.
                       f.reki_dbRB.Checked = True
                       f.reki_passB1.PerformClick()
                       f.reki_passT.Text = "abc123"
                       ' Enter in the password box applies abc123, the password read back below.
                       Enter(f, "reki_passT_KeyPress", f.reki_passT)
                       f.set_closeC.PerformClick()
                   End Sub)
        AppHost.Ui(Sub()
                       ' Each setting is cleared and the recorder array erased, so the asserted
                       ' values come only from the file INI_VD_READ reads.
                       IniB.Bmirror = False : IniB.Smirror_folder = "" : IniB.Sreki_db_p = "" : Erase IniB.Sreki_entry_n
                       IniB.INI_VD_READ()
                   End Sub)
        Assert.True(IniB.Bmirror)
        ' The folder is stored with a trailing backslash.
        Assert.Equal(mirror & "\", IniB.Smirror_folder)
        Assert.Equal("abc123", IniB.Sreki_db_p)
        Assert.Equal({"記録　一郎"}, IniB.Sreki_entry_n)
        ' Each of the five databases is copied into the mirror folder.
        For Each db In {"Prepare12.mdb", "drugDB12.mdb", "yakuDB.mdb", "Yakusoku.mdb", "Youhou.mdb"}
            Assert.True(IO.File.Exists(mirror & "/" & db), db)
        Next
        ' The history database still opens with the password.
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewRekiCON()
                       mainB.CloseNewRekiCON(con)
                       ' Every recorder setting is switched off or cleared and written back, so
                       ' the settings file keeps none of this test's values.
                       IniB.Breki_electron = False : IniB.Bmirror = False : IniB.Sreki_db_p = "" : Erase IniB.Sreki_entry_n : Erase IniB.Sreki_entry_p
                       IniB.INI_VD_WRITE()
                   End Sub)
    End Sub

    <Fact>
    Public Sub VdSettingsRefuseALongExpectCountAndReopenTheAdministratorMenu()
        Dim main = AppHost.Start()
        AppHost.Ui(Sub() main.set_vdM.PerformClick())
        Dim f = Opened(Of VDiniF)()
        ' A count far above 30 is refused like any other outside 3 to 30.
        AppHost.Ui(Sub()
                       ' 40000 is far past 30; LostFocus runs the check a user leaving the box
                       ' would trigger, and the box goes back to 7.
                       f.expectPeriodT.Text = "40000"
                       Run(f, "expectPeriodT_LostFocus", f.expectPeriodT, EventArgs.Empty)
                   End Sub)
        Assert.Equal("7", AppHost.Ui(Function() f.expectPeriodT.Text))
        ' Menu 3 changes the administrator password; the menu then opens with the new one.
        Dim before = AppHost.Messages.Count
        ' Three answers for the prompts the password steps raise, taken in queue order; left being
        ' 0 below shows each one was used.
        For Each answer In {"3", "Yes", "1"}
            AppHost.Answers.Enqueue(answer)
        Next
        AppHost.Ui(Sub()
                       ' Known passwords are set in memory so that the first entry, admin1,
                       ' matches the stored administrator password.
                       IniB.Sreki_db_p = "dbpass1" : IniB.Sreki_admini_p = "admin1"
                       For Each pass In {"admin1", "admin2", "admin2"}
                           f.reki_admini_passT.Text = pass
                           Enter(f, "reki_admini_passT_KeyPress", f.reki_admini_passT)
                       Next
                   End Sub)
        Dim left = AppHost.Answers.Count
        ' Unused answers are dropped after counting them, so none reach later tests.
        AppHost.Answers.Clear()
        AppHost.Ui(Sub()
                       ' The shared passwords go back to empty before the window closes, leaving
                       ' them as the other tests expect.
                       IniB.Sreki_db_p = "" : IniB.Sreki_admini_p = ""
                       f.set_closeC.PerformClick()
                   End Sub)
        Assert.Equal(0, left)
        ' One of the messages shows the database password set at the start of this sequence.
        Assert.Contains(AppHost.Messages.Skip(before), Function(m) m.Contains("データベースパスワード・・・dbpass1"))
    End Sub

    ''' <summary>Opens 公費マスタの編集 and chooses its first region.</summary>
    Private Shared Function PublicExpensesOfTheFirstRegion() As public_iniF
        Dim main = AppHost.Start()
        AppHost.Ui(Sub() main.mainte_publicM.PerformClick())
        Dim f = Opened(Of public_iniF)()
        AppHost.Ui(Sub()
                       f.areaCO.SelectedIndex = 0
                       ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                       ' the handler is run by hand to act on the choice.
                       Run(f, "areaCO_SelectionChangeCommitted", f.areaCO, EventArgs.Empty)
                   End Sub)
        Return f
    End Function

    <Fact>
    Public Sub PublicExpenseEntryIsAddedAndReachesThePatientWindow()
        Dim f = PublicExpensesOfTheFirstRegion()
        Dim file = AppHost.Root & "norvinex/tyouV12/TaData/public.dat"
        ' The master file is kept as bytes to be written back after the test, with the master
        ' reread so memory matches it again.
        Dim original = IO.File.ReadAllBytes(file)
        AppHost.Ui(Sub()
                       ' addB starts a new entry that okB stores; syuryouB then ends editing,
                       ' after which the lookups below see the entry.
                       f.addB.PerformClick()
                       f.bangouT.Text = "51"
                       f.orderT.Text = "9"
                       f.nameT.Text = "特定疾患治療研究事業"
                       f.short_nameT.Text = "特疾"
                       f.age_lowT.Text = "0"
                       f.age_upT.Text = "120"
                       f.tensuuT.Text = "0"
                       f.futanT.Text = "2500"
                       f.checkCH.Checked = True
                       f.positionRB0.Checked = True
                       f.kubunRB0.Checked = True
                       f.heiyouRB1.Checked = True
                       f.seikyuRB0.Checked = True
                       f.sisyaRB0.Checked = True
                       f.futanRB1.Checked = True
                       f.hyouziRB0.Checked = True
                       f.okB.PerformClick()
                   End Sub)
        ' The list shows each entry as number, short name and order, joined with an underscore and
        ' two spaces.
        Assert.Contains("51_  特疾_  9", AppHost.Ui(Function() f.pubLI.Items.Cast(Of String).ToList()))
        AppHost.Ui(Sub() f.syuryouB.PerformClick())
        ' Field 2 of the looked-up entry gives the full name and field 13 the amount typed into
        ' futanT.
        Assert.Equal("特定疾患治療研究事業", AppHost.Ui(Function() InsuB.AcquKouhiDataInsu("51136018", 2)))
        Assert.Equal("2500", AppHost.Ui(Function() InsuB.AcquKouhiDataInsu("51136018", 13)))
        IO.File.WriteAllBytes(file, original)
        ' ReadLocalMasterRese reloads the restored file so later tests see the shipped entries.
        AppHost.Ui(Sub() ReseB.ReadLocalMasterRese())
    End Sub

    <Fact>
    Public Sub PublicExpenseNameWithACommaLeavesTheFileWhole()
        Dim f = PublicExpensesOfTheFirstRegion()
        Dim file = AppHost.Root & "norvinex/tyouV12/TaData/public.dat"
        Dim original = IO.File.ReadAllBytes(file)
        AppHost.Ui(Sub()
                       f.pubLI.SelectedIndex = 0
                       ' updateB opens the first entry of the list for editing.
                       f.updateB.PerformClick()
                       ' A name with a comma inside it is tried on that entry.
                       f.nameT.Text = "感染症法（結核,一般）"
                       f.okB.PerformClick()
                       f.syuryouB.PerformClick()
                   End Sub)
        ' Read before restoring, so the bytes compared are the ones the window left.
        Dim saved = IO.File.ReadAllBytes(file)
        IO.File.WriteAllBytes(file, original)
        AppHost.Ui(Sub() ReseB.ReadLocalMasterRese())
        ' Equal bytes mean the edit with a comma changed nothing in the file.
        Assert.Equal(original, saved)
    End Sub

    <Fact>
    Public Sub BackupBringsTheOldPatientBack()
        Dim main = AppHost.Start()
        Dim backup = AppHost.Root & "backup"
        IO.Directory.CreateDirectory(backup)
        ' The backup folder is set in the 初期設定 window.
        AppHost.Ui(Sub() main.set_initialM.PerformClick())
        Dim f = Opened(Of InitialF)()
        AppHost.Ui(Sub()
                       ' Closing the window saves the backup folder before any backup runs.
                       f.backup_dirT.Text = backup
                       f.set_closeC.PerformClick()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       ' A patient is added under a known key so its name can be looked up before
                       ' and after the rollback.
                       Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana) VALUES (?,?,?)", "BK0001", "復帰　太郎", "ﾌｯｷ ﾀﾛｳ")
                       mainB.CloseNewTyouzaiCON(con)
                       main.mainte_backM.PerformClick()
                       ' A second backup replaces the first.
                       main.mainte_backM.PerformClick()
                       con = mainB.OpenNewTyouzaiCON()
                       ' This change comes after the backup, so it is what the rollback has to
                       ' undo.
                       Sql(con, "UPDATE insu_custs SET IC_customer=? WHERE IC_custTelID=?", "変更　太郎", "BK0001")
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
        Assert.Equal("変更　太郎", AppHost.Ui(Function() PatientName("BK0001")))
        Assert.True(IO.File.Exists(backup & "/Prepare12.mdb"))
        ' The rollback brings back the backed-up database, so the name is the one inserted before
        ' the backups.
        AppHost.Ui(Sub() main.mainte_rollbackM.PerformClick())
        Assert.Equal("復帰　太郎", AppHost.Ui(Function() PatientName("BK0001")))
        ' The backup folder setting is cleared and written so later tests have none.
        AppHost.Ui(Sub()
                       IniB.Sback_dir = ""
                       IniB.INI_I_WRITE()
                   End Sub)
    End Sub

    <Fact>
    Public Sub SettingsFilesAreReset()
        Dim main = AppHost.Start()
        ' The three files are kept as bytes, to be put back after the resets so later tests read
        ' the shipped settings.
        Dim saved = {"Init.dat", "DXInit.dat", "DX_tai.dat"}.ToDictionary(Function(n) n, Function(n) IO.File.ReadAllBytes(Initial(n)))
        AppHost.Ui(Sub()
                       IniB.S_yakuzai = "変更" : IniB.INI_I_WRITE()
                       IniB.Itai_blank = 9 : IniB.INI_TAI_WRITE()
                       ' DXInit.dat is overwritten directly with a changed line, which the reset
                       ' must replace.
                       IO.File.WriteAllText(Initial("DXInit.dat"), "YA,変更,,,,,," & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
                       ' Each menu item resets one settings file.
                       main.mainte_ini_M.PerformClick()
                       main.mainte_ini_dxM.PerformClick()
                       main.mainte_ini_taiM.PerformClick()
                       ' Memory is blanked before reading, so the asserted values come from the
                       ' reset files.
                       IniB.S_yakuzai = "" : IniB.Itai_blank = 0 : IniB.Szaisi_name(0) = ""
                       IniB.INI_I_READ(0)
                       IniB.INI_DX_READ()
                       IniB.INI_TAI_READ()
                   End Sub)
        ' After the reset, S_yakuzai and the first Szaisi_name both hold the default C_yakuzai
        ' instead of 変更, and Itai_blank is 2 instead of 9.
        Assert.Equal(PrivateB7.C_yakuzai, IniB.S_yakuzai)
        Assert.Equal(PrivateB7.C_yakuzai, IniB.Szaisi_name(0))
        Assert.Equal(2, CInt(IniB.Itai_blank))
        For Each kv In saved
            IO.File.WriteAllBytes(Initial(kv.Key), kv.Value)
        Next
        ' Reread after restoring so the shared settings in memory match the files again.
        AppHost.Ui(Sub()
                       IniB.INI_I_READ(0)
                       IniB.INI_DX_READ()
                       IniB.INI_TAI_READ()
                   End Sub)
    End Sub

    <Fact>
    Public Sub MissingSettingsFilesAreReadWithoutHanging()
        AppHost.Start()
        ' Only files that exist are saved, so restoring writes back exactly those that were
        ' deleted.
        Dim saved = {"DXInit.dat", "TTInit.dat"}.Where(Function(n) IO.File.Exists(Initial(n))).ToDictionary(Function(n) n, Function(n) IO.File.ReadAllBytes(Initial(n)))
        For Each kv In saved
            IO.File.Delete(Initial(kv.Key))
        Next
        Try
            ' Read off the UI thread, so that a read that never ends fails the test instead of the run.
            Dim reader As New Threading.Thread(Sub()
                                                   IniB.INI_DX_READ()
                                                   IniB.INI_TaTo_READ()
                                               End Sub) With {.IsBackground = True}
            reader.Start()
            ' Join returns False when the reader is still running after 10 seconds, failing the
            ' test while the background thread is left to end with the process.
            Assert.True(reader.Join(10000))
        Finally
            For Each kv In saved
                ' Put back even when the wait fails.
                IO.File.WriteAllBytes(Initial(kv.Key), kv.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub UsageListsAndFeeOrderAreEdited()
        Dim main = AppHost.Start()
        AppHost.Ui(Sub() main.set_youM.PerformClick())
        Dim f = Opened(Of sentenceF)()
        AppHost.Ui(Sub()
                       ' youhouC shows the usage list, so addC and okC below create a usage entry.
                       f.youhouC.PerformClick()
                       f.addC.PerformClick()
                       f.youhouT.Text = "散歩の後"
                       f.sortT.Text = "90"
                       f.englishT.Text = "after a walk"
                       f.okC.PerformClick()
                       ' The order of a fee is kept in tyou12.dat.
                       f.kasanC.PerformClick()
                       ' The fee is found by its code in each item's Value; FindIndex gives -1
                       ' when it is missing, which leaves nothing selected.
                       f.youhouLI.SelectedIndex = f.youhouLI.Items.Cast(Of DictionaryEntry).ToList().FindIndex(Function(d) CStr(d.Value) = "430004770")
                       f.updateC.PerformClick()
                       f.sortT.Text = "3"
                       f.okC.PerformClick()
                       f.owariC.PerformClick()
                   End Sub)
        ' The new usage is read by key from the main window's list, showing the change reaches it
        ' without a restart.
        Assert.Contains("散歩の後", AppHost.Ui(Function() main.cons_nomikataLI5.Items.Cast(Of DictionaryEntry).Select(Function(d) CStr(d.Key)).ToList()))
        ' The fee's line in the working tyou12.dat ends with the new order 3.
        Assert.EndsWith(",3,", IO.File.ReadAllLines(AppHost.Root & "norvinex/tyouV12/TaData/tyou12.dat", Text.Encoding.Default).First(Function(l) l.Contains(",430004770,")))
        ' The other fees are written back as they were shipped.
        Dim shipped = IO.File.ReadAllLines(IO.Path.Combine(mainB.sApplication, "TaData/tyou12.dat"), Text.Encoding.Default)
        ' Compared with the copy in the program's own folder, mainB.sApplication, an untouched
        ' fee's line is the same.
        Assert.Equal(shipped.First(Function(l) l.Contains(",420000110,")), IO.File.ReadAllLines(AppHost.Root & "norvinex/tyouV12/TaData/tyou12.dat", Text.Encoding.Default).First(Function(l) l.Contains(",420000110,")))
    End Sub

    <Fact>
    Public Sub GuideShowsTopicsSearchesAndStaysOnTop()
        AppHost.Start()
        ' GuideIndicateGu opens the guide on the topic DaMaDrIm1.
        AppHost.Ui(Sub() GuideB7.GuideIndicateGu("DaMaDrIm1", 1))
        Dim g = Opened(Of GuideF)()
        Assert.Equal("新薬価品インポート", AppHost.Ui(Function() g.titleL.Text))
        Assert.Contains("配信先", AppHost.Ui(Function() g.guideT.Text))
        ' That topic has a single link.
        Assert.Equal({"業務の選択"}, AppHost.Ui(Function() g.linkLI.Items.Cast(Of DictionaryEntry).Select(Function(d) CStr(d.Key)).ToArray()))
        AppHost.Ui(Sub()
                       g.seekT.Text = "データベース"
                       ' Searching fills linkLI with results; setting SelectedIndex to 0 raises
                       ' SelectedIndexChanged and shows the first.
                       g.seekB.PerformClick()
                       g.linkLI.SelectedIndex = 0
                   End Sub)
        Assert.Equal("医薬品データベース更新", AppHost.Ui(Function() g.titleL.Text))
        ' Back goes to the topic shown before.
        AppHost.Ui(Sub() g.backB.PerformClick())
        Assert.Equal("新薬価品インポート", AppHost.Ui(Function() g.titleL.Text))
        ' A click on the box turns its CheckState, as here.
        AppHost.Ui(Sub() g.zorderCH.CheckState = CheckState.Unchecked)
        ' Unchecked clears TopMost and Checked sets it again.
        Assert.False(AppHost.Ui(Function() g.TopMost))
        AppHost.Ui(Sub() g.zorderCH.CheckState = CheckState.Checked)
        Assert.True(AppHost.Ui(Function() g.TopMost))
    End Sub

    <Fact>
    Public Sub GuideHistoryPickAndCollapsedCloseKeepTheirPlace()
        AppHost.Start()
        AppHost.Ui(Sub() GuideB7.GuideIndicateGu("DaMaDrIm1", 1))
        Dim g = Opened(Of GuideF)()
        AppHost.Ui(Sub()
                       g.seekT.Text = "データベース"
                       g.seekB.PerformClick()
                       g.linkLI.SelectedIndex = 0
                   End Sub)
        ' The history list is newest first; picking the entry before the newest shows it and lets
        ' forward go on.
        AppHost.Ui(Sub()
                       g.historyB.PerformClick()
                       g.linkLI.SelectedIndex = 1
                   End Sub)
        Assert.Equal("新薬価品インポート", AppHost.Ui(Function() g.titleL.Text))
        Assert.True(AppHost.Ui(Function() g.previousB.Enabled))
        ' Closed while collapsed to its button, the guide opens again whole on the screen.
        AppHost.Ui(Sub()
                       g.historyB.PerformClick()
                       g.closeB.PerformClick()
                       ' Close disposes the window, so Opened below finds the guide opened afresh
                       ' by GuideIndicateGu.
                       g.Close()
                       GuideB7.GuideIndicateGu("DaMaDrIm1", 1)
                   End Sub)
        g = Opened(Of GuideF)()
        ' The reopened window's bottom edge is within the primary screen's height.
        Assert.True(AppHost.Ui(Function() g.Bottom <= Screen.PrimaryScreen.Bounds.Height))
    End Sub

    <Fact>
    Public Sub SynchroPickerCopiesTheSuccessorsDrugInformation()
        AppHost.Start()
        ' Filled by the handler with the picker's items, to be checked after the window closes.
        Dim picked As New List(Of String)
        AppHost.ModalHandler = Function(form)
                                   Dim s = TryCast(form, synchroF)
                                   If s Is Nothing Then Return False
                                   ' A second showing of the picker adds no items, so picked holds
                                   ' only the first list.
                                   If picked.Count > 0 Then Return True
                                   picked.AddRange(s.synchroLI.Items.Cast(Of String))
                                   ' Picked once the picker runs its own loop, which answers the question it asks.
                                   s.BeginInvoke(Sub() s.synchroLI.SelectedIndex = 0)
                                   Return True
                               End Function
        Try
            AppHost.Ui(Sub()
                           Dim con = mainB.OpenNewDrugCON()
                           Dim cols = "D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_data,D_kizyunCode,I_name,I_cust_sayou,D_picture,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug"
                           ' Two drugs with the same name stem and unit; the old one has empty
                           ' information fields and the new one holds the text expected after the
                           ' copy.
                           Sql(con, "INSERT INTO DrugDatas (" & cols & ") VALUES ('620000031',0,'アセトアミノフェン錠２００ｍｇ「旧」','ｱｾﾄｱﾐﾉﾌｪﾝ','033',8.5,'','1141007F1010','','','',0,0,0,0)")
                           Sql(con, "INSERT INTO DrugDatas (" & cols & ") VALUES ('620000032',0,'アセトアミノフェン錠２００ｍｇ「新」','ｱｾﾄｱﾐﾉﾌｪﾝ','033',8.5,'','1141007F1029','解熱鎮痛薬','熱を下げ、痛みを和らげます。','',0,0,0,0)")
                           ' The old drug is synchronised with its own name and code, which brings
                           ' up the picker of candidates.
                           DBin_outB.SynchroDrugDataInOut(con, "620000031", "アセトアミノフェン錠２００ｍｇ「旧」", "1141007F1010", "")
                           mainB.CloseNewDrugCON(con)
                       End Sub)
        Finally
            AppHost.ModalHandler = Nothing
        End Try
        ' Exactly one candidate, the new drug, was offered.
        Assert.Single(picked)
        Assert.StartsWith("アセトアミノフェン錠２００ｍｇ「新」", picked(0))
        ' The old drug's I_cust_sayou now holds the new drug's text, read back through a new
        ' connection.
        Assert.Equal("熱を下げ、痛みを和らげます。", AppHost.Ui(Function()
                                                    Dim con = mainB.OpenNewDrugCON()
                                                    Dim text = UsefulDB.RefData(con, "DrugDatas", "D_ID", "620000031", "I_cust_sayou")
                                                    mainB.CloseNewDrugCON(con)
                                                    Return text
                                                End Function))
    End Sub

    <Fact>
    Public Sub DepartmentListDropsDownForADoctorInTwoDepartments()
        Dim m = AppHost.Start()
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       ' One doctor is linked to one hospital through two DHDs rows, one per
                       ' department, so choosing the doctor leaves two departments to pick from.
                       Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs,HO_reserve) VALUES ('0355554444','二科医院','ﾆｶｲｲﾝ','','13','1','7654322','',0,'')")
                       Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES ('D881','二科　医師','ﾆｶ ｲｼ',0,'')")
                       Sql(con, "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (881,'二科内科','ﾆｶﾅｲｶ','')")
                       Sql(con, "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (882,'二科外科','ﾆｶｹﾞｶ','')")
                       Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES ('D881','0355554444',881,0)")
                       Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES ('D881','0355554444',882,0)")
                       mainB.CloseNewTyouzaiCON(con)
                       ' In a single-line If every statement after Then belongs to it, so the Yes
                       ' answer is queued and the cancel run only when an entry is open.
                       If m.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : Run(m, "cancelB_Click", m.cancelB, EventArgs.Empty)
                       AppHost.Answers.Clear()
                       IniB.Binput_style = False
                       ' cons_nyuB starts a new entry; the doctor's name then goes in with Enter,
                       ' as typed.
                       Run(m, "cons_nyuB_Click", m.cons_nyuB, EventArgs.Empty)
                       m.cons_doctCO0.Text = "二科　医師"
                       Enter(m, "cons_doctCO_KeyPress", m.cons_doctCO0)
                   End Sub)
        Try
            Assert.Equal(2, AppHost.Ui(Function() m.cons_depaCO.Items.Count))
            Assert.True(AppHost.Ui(Function() m.cons_depaCO.DroppedDown))
        Finally
            AppHost.Ui(Sub()
                           ' The drop-down is closed and the entry cancelled with a Yes answer
                           ' even when the asserts fail, so later tests find the window idle.
                           m.cons_depaCO.DroppedDown = False
                           AppHost.Answers.Enqueue("Yes")
                           Run(m, "cancelB_Click", m.cancelB, EventArgs.Empty)
                           AppHost.Answers.Clear()
                       End Sub)
        End Try
    End Sub
End Class
