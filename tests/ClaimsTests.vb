Imports System.Reflection

''' <summary>
''' The billing menu's windows (まとめとレセプト発行, レセプトメンテナンス, 請求書, 集計処理) on March 2018
''' holding two patients' prescriptions at テスト医院: 山田　太郎 (協会けんぽ 01130012, 本人, 30%) on
''' 3/5, テスト錠 3錠 14日分, 146点 440円; 鈴木　花子 (組合 06132013, 家族, 30%) on 3/12, テスト錠
''' 2錠 7日分, 90点 270円.
''' </summary>
Public Class ClaimsTests
    ''' <summary>
    ''' An xUnit test class that drives the program's billing windows the way a user would: it opens
    ''' forms through the program's default form instances, sets their controls, and calls their
    ''' private event handlers by reflection. Each step runs on AppHost's UI thread through
    ''' AppHost.Ui. Month seeds the two patients' prescriptions once per test run, and the database
    ''' persists across tests, so every test builds on that seed. Claims groups the seeded month
    ''' into claims, and Inspect, WriteReceipty, Mainte and Query all start from there. Tests that
    ''' add rows for other months delete them again in Finally blocks, so later tests see only the
    ''' seed.
    ''' </summary>
    Private Shared Function F() As Global.調剤支援v12.My.MyProject.MyForms
        Return Global.調剤支援v12.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Finds the handler by name, public or not, and invokes it with EventArgs.Empty. A misspelled
    ''' name leaves m as Nothing and fails at Invoke. An exception inside the handler reaches
    ''' AppHost.Ui wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Sub Click(target As Object, handler As String, Optional sender As Object = Nothing)
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        m.Invoke(target, New Object() {sender, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Returns a reader of a page count that starts at zero when this is called. The closure keeps
    ''' the counter alive, and the handler stays attached to the shared PrintDocument after the call
    ''' returns.
    ''' </summary>
    Private Shared Function PrintCounter() As Func(Of Integer)
        Dim pages As Integer = 0
        AppHost.Ui(Sub()
                       ' A PreviewPrintController renders pages in memory, so the print jobs that
                       ' follow raise PrintPage without reaching a printer.
                       mainB.PrinDocu.PrintController = New Drawing.Printing.PreviewPrintController()
                       AddHandler mainB.PrinDocu.PrintPage, Sub(s, e) pages += 1
                   End Sub)
        Return Function() pages
    End Function

    ''' <summary>
    ''' Stores one patient with one prescription of one drug line. Every "?" is positional under
    ''' OleDb, so the values after the SQL must keep the order of the placeholders. The drug
    ''' quantity goes in as tablets × days, for example 3 × 14 = 42.
    ''' </summary>
    Private Shared Sub AddPatient(con As Object, dhd As Integer, tel As String, name As String, kana As String, sex As String, birth As String, insurer As String, kind As String, coId As String, day As String, tablets As Integer, days As Integer, tyouzai As Integer, point As Integer, futan As Integer)
        Sql(con, "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES (?,'1234','567',30,'','','','')", insurer)
        ' MAX(IN_ID) is read as the key of the row just inserted. That holds only because the
        ' tests run one at a time.
        Dim r As Object = Cmd(con, "SELECT MAX(IN_ID) AS M FROM insurances", {}).ExecuteReader()
        r.Read() : Dim inId = CInt(r("M")) : r.Close()
        Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana,IC_distinction,IC_birthdate,IC_kind,IC_kubun,IN_ID,PU_1ID,PU_2ID,PU_3ID,PU_4ID,LO_ID,IC_mode,IC_flugs) VALUES (?,?,?,?,?,?,'',?,0,0,0,0,0,'0000000000',0)", tel, name, kana, sex, birth, kind, inId)
        ' The first ten characters of coId are the consultation day. addFeb and February rely on
        ' that layout.
        Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub,CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai,CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou,CO_reserve,RE_ID,CO_data) VALUES (?,?,'0311112222',?,1,?,0,30,'1','410000110',0,0,?,?,'','',?,?,0,?,0,?,'',0,'','','','')",
            coId, tel, day, inId, tablets * days, tyouzai, point, futan, futan, kind)
        Sql(con, "INSERT INTO cons_regis (CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday,CR_kata,CR_nomikata,CR_kaisuu,CR_C_kubun,CR_C_charge,CR_D_charge,CR_add,CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_kouhi4,CR_hoken,CR_bunkatu,CR_reserve) VALUES (?,'1','1',?,?,?,?,'内服','1日3回毎食後',3,'11',?,?,'','','','','','1','','')",
            coId, dhd, day, day, days, tyouzai, tablets * days)
        r = Cmd(con, "SELECT MAX(CR_ID) AS M FROM cons_regis", {}).ExecuteReader()
        r.Read() : Dim crId = CInt(r("M")) : r.Close()
        ' Each drug line is priced at 10 per unit. This is where the 42 × 10 = 420.00 checked in
        ' the February test comes from.
        Sql(con, "INSERT INTO drug_regis (CR_ID,D_ID,DR_yakka,DR_kosuu,DR_futan,DR_data,DR_asa,DR_syohou) VALUES (?,'620000001',10,?,'1','000','','')", crId, tablets)
    End Sub

    ''' <summary>
    ''' Set once the seed rows exist. The flag lives for the whole test process, like the database
    ''' under AppHost.Root.
    ''' </summary>
    Private Shared Prepared As Boolean

    ''' <summary>Starts the program and stores the month's two prescriptions once.</summary>
    Private Shared Function Month() As mainF
        ' AppHost.Start returns the same main form on every call, so calling Month again only
        ' repeats the seeding check.
        Dim main = AppHost.Start()
        If Prepared Then Return main
        AppHost.Ui(Sub()
                       Dim dcon As Object = mainB.OpenNewDrugCON()
                       Dim cols = "D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug,D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani,D_yobi"
                       ' The drug database is not under the fresh root, so an earlier run's row
                       ' with this key is deleted before the insert.
                       Sql(dcon, "DELETE FROM DrugDatas WHERE D_ID=?", "620000001")
                       Sql(dcon, "INSERT INTO DrugDatas (" & cols & ") VALUES (?,0,?,'ﾃｽﾄ',?,10,'','',0,'',?,'','',?,'','','','','',?,'','','','','','','','',0,0,0,1000,'','','','','','','','')", "620000001", "テスト錠５ｍｇ", "033", "テスト錠", "1149019F1020", "")
                       mainB.CloseNewDrugCON(dcon)
                       Dim con As Object = mainB.OpenNewTyouzaiCON()
                       Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs,HO_reserve) VALUES ('0311112222','テスト医院','ﾃｽﾄｲｲﾝ','東京都千代田区１','13','1','1234567','',0,'')")
                       Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES ('D001','医師　一郎','ｲｼ ｲﾁﾛｳ',0,'')")
                       Sql(con, "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (901,'調剤テスト科','ﾃｽﾄｶ','')")
                       Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES ('D001','0311112222',901,0)")
                       ' The DHD row just added links the doctor, the clinic and the department.
                       ' Both patients' prescriptions point to it.
                       Dim r As Object = Cmd(con, "SELECT MAX(DHD_ID) AS M FROM DHDs", {}).ExecuteReader()
                       r.Read() : Dim dhd = CInt(r("M")) : r.Close()
                       ' First patient: 3 tablets for 14 days (42 units), 146 points, 440 yen
                       ' paid. The second call below stores 2 tablets for 7 days (14 units), 90
                       ' points and 270 yen. The totals 56, 236 and 710 checked by later tests are
                       ' the sums of these two.
                       AddPatient(con, dhd, "0311110001", "山田　太郎", "ﾔﾏﾀﾞ ﾀﾛｳ", "1", "1960/05/10", "01130012", "12", "2018/03/05/10/3000", "2018/03/05", 3, 14, 63, 146, 440)
                       AddPatient(con, dhd, "0311110002", "鈴木　花子", "ｽｽﾞｷ ﾊﾅｺ", "2", "1985/08/20", "06132013", "16", "2018/03/12/11/0000", "2018/03/12", 2, 7, 35, 90, 270)
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
        Prepared = True
        Return main
    End Function

    ''' <summary>Runs one statement on Prepare12.mdb, on the UI thread.</summary>
    Private Shared Sub Db(text As String, values() As Object)
        ' Opens and closes its own connection per statement, so a failing statement cannot leave a
        ' connection held across tests.
        AppHost.Ui(Sub()
                       Dim con As Object = mainB.OpenNewTyouzaiCON()
                       Sql(con, text, values)
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
    End Sub

    ''' <summary>Opens まとめとレセプト発行 on March 2018 and groups the month (answering Yes).</summary>
    Private Shared Function Claims() As InsuranceF
        ' Month comes first because grouping needs the seed rows.
        Dim main = Month()
        AppHost.Ui(Sub() main.rece_meisaiM_Click(main.rece_meisaiM, EventArgs.Empty))
        ' The default instance that the menu handler just showed. Later calls to Claims reuse the
        ' same form.
        Dim ins = AppHost.Ui(Function() F().InsuranceF)
        AppHost.Ui(Sub()
                       ' Cancel first resets the form before year and month are set. A message box
                       ' raised by 実行 is answered by AppHost, which presses the leftmost button
                       ' when no answer is queued.
                       Click(ins, "cancelB_Click", ins.cancelB)
                       ins.yearCO.Text = "2018"
                       ins.monthCO.Text = "03"
                       Click(ins, "matomeB_Click", ins.matomeB)
                   End Sub)
        Return ins
    End Function

    <Fact>
    Public Sub MatomeGroupsTheMonthIntoOneReceptPerPatient()
        Claims()
        ' The claim numbers sort by kana, so the second patient gets _S_1 and the first patient
        ' _S_2. The mapping from each CO_ID to its RE_ID on the next line checks the same pairing.
        Dim recepts = Rows("SELECT RE_ID,RE_No FROM recepts WHERE left(RE_ID,6)=? ORDER BY RE_ID", "201803")
        Assert.Equal({"201803_S_1|33", "201803_S_2|18"}, recepts.ToArray())
        Assert.Equal({"2018/03/05/10/3000|201803_S_2", "2018/03/12/11/0000|201803_S_1"}, Rows("SELECT CO_ID,RE_ID FROM considerations ORDER BY CO_ID").ToArray())
    End Sub

    ''' <summary>
    ''' 再まとめ of February: 山田's claim keeps the remark saved since the first まとめ, and 鈴木's
    ''' prescription, new since then and carrying addition 450000470, gets its own remark.
    ''' </summary>
    <Fact>
    Public Sub RematomeKeepsSavedRemarksAndBuildsThoseOfANewClaim()
        ' The February rows are copies of each patient's seeded row. They carry a new CO_ID, a
        ' consultation day taken from that ID's first ten characters, the given addition, and
        ' empty CO_reserve and RE_ID.
        Dim ins = Claims()
        ' A February prescription like the patient's March one, with the given addition.
        Dim addFeb = Sub(tel As String, coId As String, basAdd As String) Db("INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub,CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai,CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou,CO_reserve,RE_ID,CO_data) " &
            "SELECT ?,IC_custTelID,HO_telID,?,CO_kubun,CO_insu,CO_lo_pub,CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai,CO_tyouzai,?,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou,'','',CO_data FROM considerations WHERE IC_custTelID=? AND left(CO_consdate,7)='2018/03'", {coId, Left(coId, 10), basAdd, tel})
        ' Re-runs まとめ with the month switched to 02 on the same form each time it is called.
        Dim matome = Sub() AppHost.Ui(Sub()
                                          ins.monthCO.Text = "02"
                                          Click(ins, "matomeB_Click", ins.matomeB)
                                      End Sub)
        Try
            ' Only the first patient has a February prescription for the first まとめ, which yields a
            ' single claim.
            addFeb("0311110001", "2018/02/05/10/3000", "")
            matome()
            ' Stands in for a remark saved after the first まとめ. The second まとめ must keep it rather
            ' than rebuild it.
            Db("UPDATE recepts SET RE_tekiyou='820000167;,' WHERE left(RE_ID,6)='201802'", {})
            addFeb("0311110002", "2018/02/12/11/0000", "450000470")
            matome()
            ' After the second patient's row joins, the kana order makes that patient _S_1 with a
            ' newly built remark, while the first patient becomes _S_2 and keeps the saved one.
            Assert.Equal({"201802_S_1|840000028;02121100,", "201802_S_2|820000167;,"}, Rows("SELECT RE_ID,RE_tekiyou FROM recepts WHERE left(RE_ID,6)=? ORDER BY RE_ID", "201802").ToArray())
        Finally
            ' Removes the February rows whatever the asserts did, so the billing and query tests
            ' never see a second month.
            Db("DELETE FROM considerations WHERE left(CO_consdate,7)='2018/02'", {})
            Db("DELETE FROM recepts WHERE left(RE_ID,6)='201802'", {})
        End Try
    End Sub

    ''' <summary>閲覧 lists the patients; a patient's claim fills the screen and its 明細書 preview.</summary>
    Private Shared Function Inspect(ins As InsuranceF, patient As String) As InsuranceF
        AppHost.Ui(Sub()
                       Click(ins, "inspectB_Click", ins.inspectB)
                       ' Clearing first stops a selection left by an earlier Inspect call from
                       ' staying selected next to the new one.
                       ins.det_custLI.ClearSelected()
                       ' FindStringExact returns -1 when the name is not listed, and the click
                       ' handler then runs with no patient selected.
                       ins.det_custLI.SelectedIndex = ins.det_custLI.FindStringExact(patient)
                       Click(ins, "det_custLI_Click", ins.det_custLI)
                       ins.det_mediLI.SelectedIndex = 0
                       ' ClickDetMediLI is private, so it is reached by reflection with the list
                       ' box as its argument, after the first prescription is selected.
                       ins.GetType().GetMethod("ClickDetMediLI", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ins, New Object() {ins.det_mediLI})
                   End Sub)
        Return ins
    End Function

    <Fact>
    Public Sub MeisaiPreviewsAndPrintsEachPatientsClaim()
        ' insuranceT1 shows the claim's points: 146 for the first patient here and 90 for the
        ' second below.
        Dim ins = Inspect(Claims(), "山田　太郎")
        Assert.Equal("146", AppHost.Ui(Function() ins.insuranceT1.Text))
        Assert.Equal("山田　太郎", AppHost.Ui(Function() ins.detailsT0.Text))
        ' paperP is a private array of picture boxes. Its first element holds the 明細書 preview
        ' page.
        Dim page = AppHost.Ui(Function() CType(Field(ins, "paperP"), PictureBox())(0))
        Assert.NotNull(page)
        Dim shot = AppHost.Ui(Function()
                                  Dim b As New Drawing.Bitmap(page.Width, page.Height)
                                  page.DrawToBitmap(b, New Drawing.Rectangle(0, 0, b.Width, b.Height))
                                  Return b
                              End Function)
        ' Samples every fourth pixel on rows 40 and 200. One pixel darker than half brightness is
        ' taken as proof that something was drawn on the page.
        Assert.True(Enumerable.Range(0, shot.Width \ 4).Any(Function(x) shot.GetPixel(x * 4, 40).GetBrightness() < 0.5 OrElse shot.GetPixel(x * 4, 200).GetBrightness() < 0.5))
        Dim pages = PrintCounter()
        AppHost.Ui(Sub() Click(ins, "printB_Click", ins.printB))
        Assert.Equal(1, pages())
        ' Reuses the same form for the second patient, so switching patients refreshes the fields
        ' without reopening the window.
        Inspect(ins, "鈴木　花子")
        Assert.Equal("90", AppHost.Ui(Function() ins.insuranceT1.Text))
    End Sub

    ''' <summary>
    ''' 全データの出力 in 磁気・社保 mode: the submission month is asked, no older claims are added, the
    ''' file is for submission, and the save dialog keeps its offered name.
    ''' </summary>
    Private Shared Function WriteReceipty(ins As InsuranceF) As String
        ' The path is kept with backslashes as the program builds it. Each file access converts
        ' them to "/" for the local file system.
        Dim file = AppHost.Ui(Function() IniB.Sreceipty_dirS & "\Receipty.cyo")
        ' Deleting the old file first makes the tests read only what this job wrote.
        IO.File.Delete(file.Replace("\", "/"))
        ' The three answers are used in order by the next dialogs: the submission month, No for
        ' adding older claims, then Yes.
        AppHost.Answers.Enqueue("2018年4月")
        AppHost.Answers.Enqueue("No")
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub()
                       ins.mgRB1.Checked = True
                       ins.payRB1.Checked = True
                       Click(ins, "all_printB_Click", ins.all_printB)
                   End Sub)
        Return file
    End Function

    <Fact>
    Public Sub ReceiptyFileIsWrittenAndReadBackByReseB()
        ' The file comes from a fresh まとめ of the seeded month, so its totals are exactly the two
        ' claims.
        Dim file = WriteReceipty(Claims())
        ' The claim file is in Shift_JIS.
        Dim lines = IO.File.ReadAllLines(file.Replace("\", "/"), Text.Encoding.GetEncoding("shift_jis"))
        Assert.StartsWith("YK,1,", lines(0))
        ' The closing record holds the claim count, 2, and the point total, 146 + 90 = 236.
        Assert.Equal("GO,2,236,99", lines.Last())
        ' The first claim is 鈴木　花子's (sorted by kana): read back as ReseB reads a returned file.
        Dim record = Function(tag As String) lines.First(Function(l) l.StartsWith(tag & ","))
        AppHost.Ui(Sub()
                       ' Shrinks the shared arrays to one column, so Read_SH and Read_CZ write
                       ' column 0 with nothing left over from earlier tests.
                       ReDim ReseB.SSH(9, 0) : ReDim ReseB.SCZ(20, 0)
                       ReseB.Read_RE(record("RE"))
                       ReseB.Read_HO(record("HO"))
                       ReseB.Read_SH(record("SH"), 0)
                       ReseB.Read_CZ(record("CZ"), 0, 0)
                   End Sub)
        Assert.Equal("鈴木　花子", AppHost.Ui(Function() DBin_outB.ScustS_name))
        Assert.Equal("2018/03", AppHost.Ui(Function() ReseB.Schoice_month))
        Assert.Equal("1985/08/20", AppHost.Ui(Function() DBin_outB.ScustS_birth))
        Assert.Equal("06132013", AppHost.Ui(Function() DBin_outB.SinsuS_no))
        Assert.Equal(90, AppHost.Ui(Function() ReseB.Ipoint_r(0)))
        Assert.Equal({"内服", "2"}, AppHost.Ui(Function() {ReseB.SSH(1, 0), ReseB.SSH(3, 0)}))
        ' Day, days (7), tyouzai (35) and quantity (2 tablets × 7 days = 14), as AddPatient stored
        ' them for the second patient.
        Assert.Equal({"2018/03/12", "7", "35", "14"}, AppHost.Ui(Function() {ReseB.SCZ(4, 0), ReseB.SCZ(5, 0), ReseB.SCZ(8, 0), ReseB.SCZ(9, 0)}))
        ' The file is for submission, so each claim's prescriptions carry their mark.
        Assert.Equal({"S80300311110001", "S80300311110002"}, Rows("SELECT CO_reserve FROM considerations ORDER BY CO_reserve").ToArray())
    End Sub

    <Fact>
    Public Sub ReceiptyFileWidensAPharmacyNameInHalfWidthKana()
        Dim ins = Claims()
        ' The pharmacy name is a shared setting. It is saved here and put back after the file is
        ' written, so later tests see the original name.
        Dim name = AppHost.Ui(Function() IniB.S_YakkyokuName)
        AppHost.Ui(Sub() IniB.S_YakkyokuName = "ﾐﾄﾞﾘ ﾊﾟｰｸ薬局")
        Dim file = WriteReceipty(ins)
        AppHost.Ui(Sub() IniB.S_YakkyokuName = name)
        ' The voiced kana become one full-width character each.
        Dim lines = IO.File.ReadAllLines(file.Replace("\", "/"), Text.Encoding.GetEncoding("shift_jis"))
        ' Field 5 of the first record is the pharmacy name after the half-width kana have been
        ' widened.
        Assert.Equal("ミドリ　パーク薬局", lines(0).Split(","c)(5))
    End Sub

    <Fact>
    Public Sub ReturnedFileIsReadAndItsReasonsShown()
        Dim ins = Claims()
        ' The YK and GO records are dropped, so the returned file starts with the claims' own
        ' records.
        Dim lines = IO.File.ReadAllLines(WriteReceipty(ins).Replace("\", "/"), Text.Encoding.GetEncoding("shift_jis")).Where(Function(l) l.StartsWith("YK,") = False And l.StartsWith("GO,") = False).ToList()
        ' The 審査支払機関 returns 鈴木　花子's claim with its reason after the RE record.
        lines.Insert(1, "HR,1,,,A1,保険者番号不備")
        ' HR was inserted at index 1 before HY went to index 0, so HR still follows the first
        ' claim record after the shift.
        lines.Insert(0, "HY,1,43003,9876543")
        Dim dir = AppHost.Root & "henrei"
        IO.Directory.CreateDirectory(dir)
        ' Written in Shift_JIS, like the file the program produces, so the import reads the
        ' Japanese text unchanged.
        IO.File.WriteAllLines(dir & "/RECEIPTY.HEN", lines, Text.Encoding.GetEncoding("shift_jis"))
        AppHost.Ui(Sub()
                       ins.henRB0.Checked = True
                       ins.fileOpenOFD.InitialDirectory = dir
                       Click(ins, "henFileImportB_Click", ins.henFileImportB)
                       Click(ins, "henFileInspectB_Click", ins.henFileInspectB)
                   End Sub)
        ' The expected count of three entries comes from the returned file with its header and
        ' reason lines inserted.
        Assert.Equal(3, AppHost.Ui(Function() ins.henraiLI.Items.Count))
        AppHost.Ui(Sub()
                       ' ClickHenraiLI is private. Selecting entry 0 shows the returned claim's
                       ' patient and points, and sends its reason to MessageF.
                       ins.henraiLI.SelectedIndex = 0
                       ins.GetType().GetMethod("ClickHenraiLI", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ins, New Object() {ins.henraiLI})
                   End Sub)
        Assert.Equal("鈴木　花子", AppHost.Ui(Function() ins.detailsT0.Text))
        Assert.Equal("90", AppHost.Ui(Function() ins.insuranceT1.Text))
        Assert.Contains("保険者番号不備", AppHost.Ui(Function() F().MessageF.messageRT.Text))
    End Sub

    ''' <summary>
    ''' Importing the working copy itself (返戻ファイルの読込み offered on HenOpe\RECEIPTY.HEN) keeps it
    ''' and its backup.
    ''' </summary>
    <Fact>
    Public Sub ImportingTheWorkingCopyAgainKeepsTheReturnedFile()
        Dim ins = Claims()
        Dim sjis = Text.Encoding.GetEncoding("shift_jis")
        ' A minimal returned file: a header, one claim record and its reason.
        Dim lines = {"HY,1,43003,9876543", "RE,1,1127,43003,鈴木　花子", "HR,1,,,A1,保険者番号不備"}
        Dim dir = AppHost.Root & "henrei2"
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllLines(dir & "/RECEIPTY.HEN", lines, sjis)
        Dim work = AppHost.Ui(Function() mainB.SinfoDir.Replace("\", "/") & "/HenOpe")
        ' The order matters. The first pass copies the file into the working folder, and the
        ' second imports that working copy onto itself, so both the copy and its HenBackup must
        ' survive the self-import.
        For Each folder In {dir, work}
            AppHost.Ui(Sub()
                           ins.henRB0.Checked = True
                           ins.fileOpenOFD.InitialDirectory = folder
                           Click(ins, "henFileImportB_Click", ins.henFileImportB)
                       End Sub)
        Next
        ' After both passes, the working copy and its backup must equal the three lines that were
        ' written.
        Assert.Equal(lines, IO.File.ReadAllLines(work & "/RECEIPTY.HEN", sjis))
        Assert.Equal(lines, IO.File.ReadAllLines(work & "/HenBackup/RECEIPTY.HEN", sjis))
    End Sub

    ''' <summary>Opens レセプトメンテナンス and runs 実行 on March 2018's claims (mode 0, 表示 0, No 01).</summary>
    Private Shared Function Mainte() As ReseMainteF
        Dim main = Month()
        ' Claims ensures the month's claims exist before the maintenance window lists them. Its
        ' own call to Month does nothing new.
        Claims()
        AppHost.Ui(Sub() main.rece_mainteM_Click(main.rece_mainteM, EventArgs.Empty))
        Dim mt = AppHost.Ui(Function() F().ReseMainteF)
        AppHost.Ui(Sub()
                       mt.yearCO.Text = "2018"
                       mt.monthCO.Text = "03"
                       mt.modeRB0.Checked = True
                       mt.showRB0.Checked = True
                       mt.noCO0.Text = "01"
                       Click(mt, "practiceB_Click", mt.practiceB)
                   End Sub)
        Return mt
    End Function

    <Fact>
    Public Sub MaintenanceEditsTheInsurerAndTheRemarks()
        Dim mt = Mainte()
        Dim grid = AppHost.Ui(Function() mt.mainteDGV)
        ' With this listing, row 0 is the first patient's claim. Columns 0, 1 and 3 hold the claim
        ' number, the name and the insurer number.
        Assert.Equal({"201803_S_2", "山田　太郎", "01130012"}, AppHost.Ui(Function() {CStr(grid(0, 0).Value), CStr(grid(1, 0).Value), CStr(grid(3, 0).Value)}))
        ' A new insurer number is typed into the double-clicked cell; the check digit and the
        ' save are confirmed.
        AppHost.Ui(Sub()
                       ' The handler reads CurrentCell, so the cell is set before the double-click
                       ' is simulated.
                       grid.CurrentCell = grid(3, 0)
                       Click(mt, "mainteDGV_CellDoubleClick", grid)
                       ' Setting Value ends the edit. The confirmations that follow are answered
                       ' by AppHost's default of the leftmost button.
                       grid(3, 0).Value = "01130020"
                   End Sub)
        Assert.Equal({"01130020"}, Rows("SELECT IN_insurance FROM insurances,insu_custs WHERE insurances.IN_ID=insu_custs.IN_ID AND IC_customer=?", "山田　太郎").ToArray())
        ' 摘要: a comment is chosen and written in the 摘要欄編集 window.
        Dim code = ""
        ' Only the KubunF window is handled here. Any other modal window returns False and falls
        ' through to AppHost's default handling.
        AppHost.ModalHandler = Function(f)
                                   If f.Name <> "KubunF" Then Return False
                                   Dim k = CType(f, KubunF)
                                   k.kubunCO0.SelectedIndex = 0
                                   ' The chosen comment's code is the text before the first comma
                                   ' of the selected item. It prefixes the remark saved below.
                                   code = LeftStr(k.kubunCO0.Text, ",")
                                   k.kubunT2.Text = "残薬調整"
                                   Click(k, "okB_Click", k.okB)
                                   Return True
                               End Function
        AppHost.Ui(Sub()
                       ' 表示 1 lists the remarks, and the same double-clicked cell then opens the
                       ' 摘要欄編集 window.
                       mt.showRB1.Checked = True
                       Click(mt, "practiceB_Click", mt.practiceB)
                       grid.CurrentCell = grid(3, 0)
                       Click(mt, "mainteDGV_CellDoubleClick", grid)
                   End Sub)
        ' Cleared before the asserts, so a failed assert cannot leave this handler active for
        ' other tests.
        AppHost.ModalHandler = Nothing
        Assert.NotEqual("", code)
        Assert.Equal({code & ";残薬調整,"}, Rows("SELECT RE_tekiyou FROM recepts WHERE RE_ID=?", "201803_S_2").ToArray())
    End Sub

    <Fact>
    Public Sub MaintenanceRerunAfterADoubleClickedCellLeftAsItWasAsksNothing()
        ' Messages is shared by every test, so only the messages added after this count are
        ' checked.
        Dim before = AppHost.Messages.Count
        Dim mt = Mainte()
        AppHost.Ui(Sub()
                       mt.mainteDGV.CurrentCell = mt.mainteDGV(3, 0)
                       Click(mt, "mainteDGV_CellDoubleClick", mt.mainteDGV)
                       Click(mt, "practiceB_Click", mt.practiceB)
                   End Sub)
        Assert.DoesNotContain(AppHost.Messages.Skip(before), Function(m) m.Contains("変更を保存"))
    End Sub

    <Fact>
    Public Sub SeikyuFormTotalsTheMonthsShahoClaimsAndPrintsBothSheets()
        Dim main = Month()
        Claims()
        AppHost.Ui(Sub() main.rece_seikyuM_Click(main.rece_seikyuM, EventArgs.Empty))
        Dim sf = AppHost.Ui(Function() F().DX_seikyuF)
        Dim grid = AppHost.Ui(Function()
                                  sf.yearCO.Text = "2018"
                                  sf.monthCO.Text = "03"
                                  Click(sf, "makeB_Click", sf.makeB)
                                  Return sf.seikyuDGV
                              End Function)
        ' Reads columns 3 to 5 of one grid row joined by "|", for example "1|1|146" for the first
        ' patient's claim.
        Dim cells = Function(r As Integer) AppHost.Ui(Function() String.Join("|", {3, 4, 5}.Select(Function(c) CStr(grid(c, r).Value))))
        ' 協会 本人 (row 21), 組 家族 (row 38) and the ① 合計 count (row 50).
        Assert.Equal("1|1|146", cells(21))
        ' The second patient's row holds 90 points. The count row below holds 2, one per patient.
        Assert.Equal("1|1|90", cells(38))
        Assert.Equal("2", AppHost.Ui(Function() CStr(grid(3, 50).Value)))
        ' A fresh controller per job lets GetPreviewPageInfo count only that job's pages.
        Dim preview As New Drawing.Printing.PreviewPrintController()
        AppHost.Ui(Sub()
                       mainB.PrinDocu.PrintController = preview
                       Click(sf, "printB_Click", sf.printB)
                   End Sub)
        Dim pages = AppHost.Ui(Function() preview.GetPreviewPageInfo())
        Assert.Equal(2, pages.Length)
    End Sub

    <Fact>
    Public Sub SeikyuPrintAfterACancelledClaimDateStillPrintsBothSheets()
        Dim main = Month()
        Claims()
        AppHost.Ui(Sub() main.rece_seikyuM_Click(main.rece_seikyuM, EventArgs.Empty))
        Dim sf = AppHost.Ui(Function() F().DX_seikyuF)
        AppHost.Ui(Sub()
                       sf.yearCO.Text = "2018"
                       sf.monthCO.Text = "03"
                       Click(sf, "makeB_Click", sf.makeB)
                   End Sub)
        ' The claim date is cancelled: the job ends with its message.
        AppHost.Answers.Enqueue("")
        ' The empty answer queued above is typed into the claim-date input box and accepted, which
        ' gives the same empty result as cancelling.
        Dim preview As New Drawing.Printing.PreviewPrintController()
        AppHost.Ui(Sub()
                       mainB.PrinDocu.PrintController = preview
                       Click(sf, "printB_Click", sf.printB)
                   End Sub)
        ' The next job prints the two sheets on two pages, not overlaid on one.
        preview = New Drawing.Printing.PreviewPrintController()
        ' A fresh controller again, so the two pages counted belong only to the second job.
        AppHost.Ui(Sub()
                       mainB.PrinDocu.PrintController = preview
                       Click(sf, "printB_Click", sf.printB)
                   End Sub)
        Assert.Equal(2, AppHost.Ui(Function() preview.GetPreviewPageInfo()).Length)
    End Sub
    ''' <summary>Opens 集計処理 on March 2018 (月次).</summary>
    Private Shared Function Query() As QueryF
        Dim main = Month()
        Claims()
        Return QueryMonth(main, "2018")
    End Function

    ''' <summary>Opens 集計処理 and presses 月次 with the given year and month 03.</summary>
    Private Shared Function QueryMonth(main As mainF, year As String) As QueryF
        AppHost.Ui(Sub()
                       ' A QueryF left open by an earlier test is closed first, so the menu opens
                       ' a new form with its default choices.
                       If FormLoad("QueryF") Then F().QueryF.Close()
                       Click(main, "queryM_Click", main.queryM)
                   End Sub)
        Dim q = AppHost.Ui(Function() F().QueryF)
        AppHost.Ui(Sub()
                       q.date_yearCO.Text = year
                       q.date_monthCO.Text = "03"
                       Click(q, "monthB_Click", q.monthB)
                   End Sub)
        Return q
    End Function

    ''' <summary>Runs one kind: its radio buttons' Click handlers in order, then 実行; the grid as text.</summary>
    Private Shared Function Run(q As QueryF, ParamArray steps() As String) As List(Of String)
        Return AppHost.Ui(Function()
                              ' steps come in pairs: the name of a Click handler, then the
                              ' radio-button property it belongs to. An odd count fails at steps(i
                              ' + 1).
                              For i = 0 To steps.Length - 1 Step 2
                                  ' The radio button is read as a property, because the designer's
                                  ' controls in a Visual Basic form are WithEvents properties.
                                  Dim rb = CType(q.GetType().GetProperty(steps(i + 1), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(q), RadioButton)
                                  rb.Checked = True
                                  Click(q, steps(i), rb)
                              Next
                              Click(q, "practiceB_Click", q.practiceB)
                              Dim g = q.queryDGV
                              ' Each grid row becomes its cell texts joined by "|". Empty cells
                              ' give empty fields, which is why the expected strings start with
                              ' several "|".
                              Return Enumerable.Range(0, g.RowCount).Select(Function(r) String.Join("|", Enumerable.Range(0, g.ColumnCount).Select(Function(c) CStr(g(c, r).Value)))).ToList()
                          End Function)
    End Function

    <Fact>
    Public Sub QueryMonthWithoutAYearChoosesNoPeriod()
        Dim q = QueryMonth(Month(), "")
        ' With no year entered, 月次 leaves the month panel disabled.
        Assert.False(AppHost.Ui(Function() q.monthPA.Enabled))
    End Sub

    <Fact>
    Public Sub QueryBillingAndCrossTablesTotalTheStoredPrescriptions()
        Dim q = Query()
        ' Two claims, 56 units (42 + 14), 236 points (146 + 90) and 710 yen (440 + 270). The next
        ' check expects both patients' points on one row, with the padded total 236.
        Assert.Contains("|||医療保険　合 計|2|2|56|236|710", Run(q, "insuRB_Click", "moSyaRB", "formRB_Click", "moDetailsRB"))
        ' 医療機関別 月間点数: 山田 146 and 鈴木 90 in one row of 236.
        Assert.Equal("146|90|         236", Run(q, "moCuRB_Click", "moHoPointRB")(0))
        Dim pages = PrintCounter()
        AppHost.Ui(Sub() Click(q, "printB_Click", q.printB))
        Assert.Equal(1, pages())
        ' The CSV keeps the day columns and leaves out the total column and row.
        Dim csv = AppHost.Root & "QUERY.csv"
        ' The CSV goes to the data root as QUERY.csv. It is deleted first so the read below sees
        ' only this export.
        IO.File.Delete(csv)
        AppHost.Ui(Sub() Click(q, "csvB_Click", q.csvB))
        ' The last line still has the two day values, 146 and 90, with the total row and total
        ' column left out.
        Assert.Contains("146,90", IO.File.ReadAllLines(csv, Text.Encoding.Default).Last())
    End Sub

    <Fact>
    Public Sub QueryTargetsDetailsAndMastersListTheMonth()
        Dim q = Query()
        AppHost.Ui(Sub() q.quCustCO0.Text = "山田　太郎")
        ' The name typed into the combo box picks the patient whose payments are listed. 440 is
        ' the first patient's stored payment.
        Assert.Contains(Run(q, "queryRB_Click", "quCustRB", "quCustRB_Click", "quCustFutanRB"), Function(r) r.Contains("440"))
        AppHost.Ui(Sub() q.quDrugCO0.Text = "テスト錠５ｍｇ")
        Assert.Contains(Run(q, "queryRB_Click", "quDrugRB", "quDrugRB_Click", "quDrugCustRB"), Function(r) r.Contains("鈴木　花子"))
        ' The same totals of 56, 236 and 710 must appear both per patient and per clinic.
        Assert.Contains("||||||   合    計|2|56|236||710||||", Run(q, "detailsRB_Click", "deCustRB"))
        Assert.Contains("||   合    計|2|56|236||710||||", Run(q, "detailsRB_Click", "deHospRB"))
        Assert.Contains(Run(q, "detailsRB_Click", "deDrugRB"), Function(r) r.StartsWith("1|テスト錠５ｍｇ|") And r.Contains("|56|"))
        Dim customers = Run(q, "masterRB_Click", "maCustRB")
        Assert.Contains(customers, Function(r) r.Contains("山田　太郎"))
        Assert.Contains(customers, Function(r) r.Contains("鈴木　花子"))
        ' The only DHD row links doctor D001, the clinic's phone ID and department 901, as Month
        ' stored them.
        Assert.Equal({"1|1|D001|0311112222|901"}, Run(q, "masterRB_Click", "maJoinRB").ToArray())
    End Sub

    ''' <summary>
    ''' 山田　太郎 twice in February 2018 at テスト医院: on 2/5 テスト錠 3錠 14日分 with the 時間外加算
    ''' (450000470), on 2/19 テスト錠 2錠 7日分 entered with no dosage form. Removed again after the check.
    ''' </summary>
    Private Shared Sub February(check As Action(Of QueryF))
        Month()
        ' Each CO_ID also gives the consultation day through its first ten characters, and both
        ' IDs are used again in the cleanup.
        Dim visits = {"2018/02/05/10/0000", "2018/02/19/10/0000"}
        AppHost.Ui(Sub()
                       Dim con As Object = mainB.OpenNewTyouzaiCON()
                       ' The DHD row is found by doctor, since Month's MAX lookup is not repeated
                       ' here.
                       Dim r As Object = Cmd(con, "SELECT DHD_ID FROM DHDs WHERE DO_kID=?", {"D001"}).ExecuteReader()
                       r.Read() : Dim dhd = CInt(r("DHD_ID")) : r.Close()
                       For i = 0 To 1
                           ' i = 0 gives 3 tablets for 14 days, and i = 1 gives 2 tablets for 7
                           ' days.
                           Dim day = visits(i).Substring(0, 10), tablets = 3 - i, days = 14 - 7 * i
                           ' CO_yakuzai and CO_point both get tablets × days. Only the first visit
                           ' carries the addition 450000470.
                           Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub,CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai,CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou,CO_reserve,RE_ID,CO_data) VALUES (?,'0311110001','0311112222',?,1,0,0,30,'1','410000110',0,0,?,0,?,'',?,30,0,0,0,'12','',0,'','','','')",
                               visits(i), day, tablets * days, If(i = 0, "450000470", ""), tablets * days)
                           Sql(con, "INSERT INTO cons_regis (CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday,CR_kata,CR_nomikata,CR_kaisuu,CR_C_kubun,CR_C_charge,CR_D_charge,CR_add,CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_kouhi4,CR_hoken,CR_bunkatu,CR_reserve) VALUES (?,'1','1',?,?,?,?,?,'1日3回毎食後',3,'11',0,?,'','','','','','1','','')",
                               visits(i), dhd, day, day, days, If(i = 0, "内服", ""), tablets * days)
                           r = Cmd(con, "SELECT MAX(CR_ID) AS M FROM cons_regis", {}).ExecuteReader()
                           r.Read() : Dim crId = CInt(r("M")) : r.Close()
                           Sql(con, "INSERT INTO drug_regis (CR_ID,D_ID,DR_yakka,DR_kosuu,DR_futan,DR_data,DR_asa,DR_syohou) VALUES (?,'620000001',10,?,'1','000','','')", crId, tablets)
                       Next
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
        Dim q = Query()
        Try
            AppHost.Ui(Sub()
                           q.date_monthCO.Text = "02"
                           Click(q, "monthB_Click", q.monthB)
                       End Sub)
            ' The check runs while February is shown, and the rows are removed in Finally even
            ' when it fails.
            check(q)
        Finally
            AppHost.Ui(Sub()
                           Dim con As Object = mainB.OpenNewTyouzaiCON()
                           ' cons_regis rows go before their considerations rows. The drug_regis
                           ' rows are not deleted.
                           Sql(con, "DELETE FROM cons_regis WHERE CO_ID IN (?,?)", visits(0), visits(1))
                           Sql(con, "DELETE FROM considerations WHERE CO_ID IN (?,?)", visits(0), visits(1))
                           mainB.CloseNewTyouzaiCON(con)
                       End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub QueryCountsEachVisitOnceAndARowWithNoFormAsNothing()
        February(Sub(q)
                     ' 時間外加算等 in input order: a row for each visit, its own count and add-ons.
                     Dim rows = Run(q, "detailsRB_Click", "deCustRB", "indicateRB_Click", "indiKouhatuRB", "deCuSortRB_Click", "deCuInpRB")
                     ' The total row sums the two visits' 42 + 14 = 56 units.
                     Assert.Equal("||||||   合    計|56||2|1||||1", rows.Last())
                     ' 使用医薬品 of 医師　一郎: the row with no dosage form adds no quantity (42 = 3 x 14).
                     AppHost.Ui(Sub() q.quDoctCO0.Text = "医師　一郎")
                     ' The visit with no dosage form adds nothing, so only 42 units are counted:
                     ' 42 × 10 = 420.00.
                     Assert.Contains(Run(q, "queryRB_Click", "quDoctRB", "quDoctRB_Click", "quDoctDrugRB"), Function(r) r.StartsWith("テスト錠５ｍｇ|") And r.EndsWith("|42.00|420.00"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub MeisaiLongerThanAPageGoesOnToMorePages()
        Dim ins = Inspect(Claims(), "山田　太郎")
        ' 30 copies of the prescription take two lines each, 28 lines to a page.
        AppHost.Ui(Sub()
                       ' ReDim Preserve may change only the last dimension, so each array keeps
                       ' its row count and grows to 30 columns, with column 0 kept.
                       ReDim Preserve ReseB.SSH(9, 29) : ReDim Preserve ReseB.SCZ(20, 29) : ReDim Preserve ReseB.SDR(9, 29)
                       For i = 1 To 29
                           For k = 0 To 9 : ReseB.SSH(k, i) = ReseB.SSH(k, 0) : ReseB.SDR(k, i) = ReseB.SDR(k, 0) : Next
                           For k = 0 To 20 : ReseB.SCZ(k, i) = ReseB.SCZ(k, 0) : Next
                           ' Columns 1 to 29 copy column 0, and each one's index 0 is set to its
                           ' own number.
                           ReseB.SCZ(0, i) = CStr(i) : ReseB.SDR(0, i) = CStr(i)
                       Next
                   End Sub)
        Dim pages = PrintCounter()
        AppHost.Ui(Sub() Click(ins, "printB_Click", ins.printB))
        ' 30 prescriptions × 2 lines = 60 lines. At 28 lines a page that gives 28, 28 and 4, so 3
        ' pages.
        Assert.Equal(3, pages())
    End Sub

    ''' <summary>
    ''' 田中　一夫 (協会けんぽ 30% and 難病 54136015 at 20%, no third programme) on 2018/01/10, 146点
    ''' stored as 440円 to the insurer and 290円 to 難病; 難病's レセプト負担金額 is 四捨五入しない.
    ''' </summary>
    <Fact>
    Public Sub InsurerChargeFollowsTheFirstProgrammesRounding()
        Dim ins = Claims()
        ' Finds the column of the public-expense table whose row 1 is "54". An unknown code would
        ' make First throw.
        Dim i = AppHost.Ui(Function() Enumerable.Range(0, UBound(InsuB.SKouhiData, 2) + 1).First(Function(k) InsuB.SKouhiData(1, k) = "54"))
        Dim co = "2018/01/10/10/0000"
        Try
            AppHost.Ui(Sub()
                           Dim con As Object = mainB.OpenNewTyouzaiCON()
                           Dim r As Object = Cmd(con, "SELECT MAX(DHD_ID) AS M FROM DHDs", {}).ExecuteReader()
                           r.Read() : Dim dhd = CInt(r("M")) : r.Close()
                           ' The third patient is stored with 290 yen, the public programme's
                           ' share, rather than the insurer's 440.
                           AddPatient(con, dhd, "0311110003", "田中　一夫", "ﾀﾅｶ ｶｽﾞｵ", "1", "1960/05/10", "01130012", "12", co, "2018/01/10", 3, 14, 63, 146, 290)
                           mainB.CloseNewTyouzaiCON(con)
                           ' Row 10 of that column is changed to "2" for this test. Finally sets
                           ' it back to "1".
                           InsuB.SKouhiData(10, i) = "2"
                       End Sub)
            Db("INSERT INTO publics (PU_No,PU_bangou,PU_rate,PU_nini,PU_itibu,PU_recerve) VALUES ('54136015','1234567',20,'',0,'')", {})
            Db("UPDATE insu_custs SET PU_1ID=(SELECT MAX(PU_ID) FROM publics) WHERE IC_custTelID='0311110003'", {})
            ' Each of the two insert-selects links the prescription to the newest publics row or
            ' to the patient's insurance, with 146 points.
            Db("INSERT INTO kouhi1s (CO_ID,PU_ID,K1_point,K1_hutan_wari,K1_memo) SELECT ?,MAX(PU_ID),146,290,'' FROM publics", {co})
            Db("INSERT INTO hokens (CO_ID,IH_ID,HK_point,HK_hutan_wari,HK_memo) SELECT ?,IN_ID,146,440,'' FROM insu_custs WHERE IC_custTelID='0311110003'", {co})
            AppHost.Ui(Sub()
                           ins.monthCO.Text = "01"
                           Click(ins, "matomeB_Click", ins.matomeB)
                       End Sub)
            ' 146 points × 10 yen = 1460 yen. 20% of that is 292 and 30% is 438, both kept
            ' unrounded, whereas the stored charge is rounded to 440.
            Inspect(ins, "田中　一夫")
            ' 146 × 30% unrounded, as 難病's own charge is (146 × 20% = 292).
            Assert.Equal({"292", "438"}, AppHost.Ui(Function() {ins.kouhiT2.Text, ins.ihoT2.Text}))
        Finally
            ' The table value is restored before the rows are deleted, so a failed delete cannot
            ' leave it changed.
            AppHost.Ui(Sub() InsuB.SKouhiData(10, i) = "1")
            ' Rows that point to the CO_ID go first, and the considerations row itself goes last.
            For Each t In {"kouhi1s", "hokens", "cons_regis", "considerations"}
                Db("DELETE FROM " & t & " WHERE CO_ID=?", {co})
            Next
            Db("DELETE FROM insu_custs WHERE IC_custTelID='0311110003'", {})
            Db("DELETE FROM recepts WHERE left(RE_ID,6)='201801'", {})
        End Try
    End Sub

    <Fact>
    Public Sub ReturnedHoRecordKeepsTheOccupationalCode()
        AppHost.Start()
        ' 職務上の事由 1 (職上) in field 7 of a HO record.
        AppHost.Ui(Sub() ReseB.Read_HO("HO,01130012,1234,567,1,146,,1,,,,,,"))
        ' Split by commas, index 7 of the HO line is "1". It must reach the occupational field of
        ' the current prescription.
        Assert.Equal("1", AppHost.Ui(Function() InsuDataB.Sinsu_pres_syoku(InsuDataB.IpresNo)))
    End Sub

    <Fact>
    Public Sub EraDigitsOfAnUnreadableDateAreEmpty()
        ' The blank era text of the box must give an empty result rather than digits.
        AppHost.Start()
        ' The 対象調剤日 box's own text, confirmed as it stands.
        Assert.Equal("", AppHost.Ui(Function() MG_reseB7.ConvNengetuMG(True, "平成 年 月 日", 2)))
    End Sub
End Class
