Imports System.Reflection

''' <summary>
''' The main window's dispensing jobs, run through its own handlers as a user would: 処方　テスト
''' (協会けんぽ 01130012, 本人, 3割) at 処方テスト医院 with 処方　医師, テスト錠Ａ (10 yen a tablet, 11
''' in the demo) 3 tablets a day, dispensed on 2018/04/10.
''' </summary>
Public Class PrescriptionTests
    ''' <summary>
    ''' The stored name has a full-width space; Start types it unless a test passes other text.
    ''' </summary>
    Private Const Patient As String = "処方　テスト"
    ''' <summary>
    ''' The patient's key in insu_custs, used again when the tests insert stored visits.
    ''' </summary>
    Private Const Tel As String = "0399990001"
    ''' <summary>
    ''' Registered as 620009901 with D_kizyunCode 1149019F9020.
    ''' </summary>
    Private Const Drug As String = "テスト錠Ａ"
    ''' <summary>
    ''' Registered as 620009902 with D_kizyunCode 2149001F9020.
    ''' </summary>
    Private Const Drug2 As String = "テスト錠Ｂ"

    Private Shared Sub Click(target As Object, handler As String, Optional sender As Object = Nothing)
        ' Searches public and non-public instance methods, so the form's Private handlers can be
        ' reached; a name that matches no method gives Nothing, and Invoke then fails.
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' The sender is passed as given, Nothing by default, together with EventArgs.Empty.
        m.Invoke(target, New Object() {sender, EventArgs.Empty})
    End Sub

    Private Shared Sub Key(target As Object, handler As String, sender As Object, k As Char)
        ' Uses the same lookup as Click; the tests pass ChrW(13) to act as Enter.
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        m.Invoke(target, New Object() {sender, New KeyPressEventArgs(k)})
    End Sub

    ''' <summary>開始 in the prescription-form style (初期設定's 入力スタイル) opens 処方箋様入力; the main-window style is set again.</summary>
    Private Shared Function PrescriptionForm(m As mainF) As PrescriptionF
        ' An entry left open by an earlier test is abandoned first, and the queued Yes answers the
        ' question the cancel asks.
        If m.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : Click(m, "cancelB_Click", m.cancelB)
        ' The style is set only around the 開始 click and put back at once, so later tests get the
        ' main window's own entry.
        IniB.Binput_style = True
        Click(m, "cons_nyuB_Click", m.cons_nyuB)
        IniB.Binput_style = False
        ' Returns the default instance from My.Forms, which the callers fill and close.
        Return Global.調剤支援v12.My.MyProject.Forms.PrescriptionF
    End Function

    ''' <summary>
    ''' The hospital, doctor, department, insurance and patient rows are inserted without deleting
    ''' earlier ones. This shared flag keeps them to one set per run of the class.
    ''' </summary>
    Private Shared Prepared As Boolean

    ''' <summary>Starts the program and registers the patient, the doctor and the drug once.</summary>
    Private Shared Function Main() As mainF
        ' AppHost.Start runs on every call, and its window is returned whether or not the data is
        ' already in place.
        Dim m = AppHost.Start()
        If Prepared Then Return m
        AppHost.Ui(Sub()
                       Dim dcon As Object = mainB.OpenNewDrugCON()
                       Dim cols = "D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug,D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani,D_yobi"
                       ' テスト錠Ｄ has a generic of the same standard, テスト錠Ｅ (6th D_data character 1).
                       For Each d In {New String() {"620009901", Drug, "1149019F9020", ""}, New String() {"620009902", Drug2, "2149001F9020", ""},
                                      New String() {"620009903", "テスト錠Ｄ", "3149001F1020", ""}, New String() {"620009904", "テスト錠Ｅ", "3149001F1030", "000001"}}
                           ' Each test drug is deleted by D_ID before it is inserted, so a
                           ' database left from an earlier run ends up with one row per drug.
                           Sql(dcon, "DELETE FROM DrugDatas WHERE D_ID=?", d(0))
                           ' All four drugs share D_yakka 10 and the same I_cust_sayou text; only
                           ' D_ID, D_name, D_kizyunCode and D_data differ.
                           Sql(dcon, "INSERT INTO DrugDatas (" & cols & ") VALUES (?,0,?,'ﾃｽﾄ',?,10,'','',0,'',?,'','',?,?,'','','','',?,'','','','','','','','',0,0,0,1000,'','','','','','','','')", d(0), d(1), "033", "テスト", d(2), d(3), "熱を下げます")
                       Next
                       ' The drug connection is closed before the dispensing one is opened.
                       mainB.CloseNewDrugCON(dcon)
                       Dim con As Object = mainB.OpenNewTyouzaiCON()
                       ' HO_telID 0399998888 and HO_code 7654321 are the values that the stored
                       ' visits and the QR text use.
                       Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs,HO_reserve) VALUES ('0399998888','処方テスト医院','ｼｮﾎｳﾃｽﾄｲｲﾝ','東京都千代田区２','13','1','7654321','',0,'')")
                       Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES ('D991','処方　医師','ｼｮﾎｳ ｲｼ',0,'')")
                       Sql(con, "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (991,'処方テスト科','ｼｮﾎｳﾃｽﾄｶ','')")
                       ' DHDs ties D991 to this hospital and to department 991; the hospital
                       ' search test expects this to be the hospital's only doctor.
                       Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES ('D991','0399998888',991,0)")
                       ' IN_rate 30 is the 3割 share that the fee tests reckon with.
                       Sql(con, "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES ('01130012','1234','568',30,'','','','')")
                       ' MAX(IN_ID) is taken as the row just inserted, so that the patient can be
                       ' linked to it.
                       Dim r As Object = Cmd(con, "SELECT MAX(IN_ID) AS M FROM insurances", {}).ExecuteReader()
                       ' The reader is closed before the next command runs on the same connection.
                       r.Read() : Dim inId = CInt(r("M")) : r.Close()
                       ' The patient is keyed by Tel; PU_1ID to PU_4ID and LO_ID are 0, so no
                       ' public subsidy is attached.
                       Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana,IC_distinction,IC_birthdate,IC_kind,IC_kubun,IN_ID,PU_1ID,PU_2ID,PU_3ID,PU_4ID,LO_ID,IC_mode,IC_flugs) VALUES (?,?,'ｼｮﾎｳ ﾃｽﾄ','1','1960/05/10','2','0',?,0,0,0,0,0,'0000000000',0)", Tel, Patient, inId)
                       mainB.CloseNewTyouzaiCON(con)
                       ' A drug registered after the start is listed again, as the drug maintenance does.
                       DataHyouziB.SetDrugComboDaHy(m.cons_drugCO0, False, False, True, InsuB.Bitti_combo, 1, False, False, False, "")
                   End Sub)
        ' Set only after every insert has run inside the UI call.
        Prepared = True
        Return m
    End Function

    ''' <summary>
    ''' F1 開始, the dates, the patient and the doctor, then Enter in 処方日 opens the drug panel.
    ''' An earlier prescription at this hospital is not taken over.
    ''' </summary>
    Private Shared Sub Start(m As mainF, day As String, Optional typed As String = Patient)
        ' Runs as one UI call, so each handler sees the state that the one before it left.
        AppHost.Ui(Sub()
                       If m.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : Click(m, "cancelB_Click", m.cancelB)
                       ' Answers left over from earlier steps are dropped, so that no queued
                       ' answer reaches a dialog it was not meant for.
                       AppHost.Answers.Clear()
                       ' The main window's own entry, not the prescription-form style.
                       IniB.Binput_style = False
                       Click(m, "cons_nyuB_Click", m.cons_nyuB)
                       ' 夜間・休日等加算 is offered by the clock; it is left out.
                       For i = 0 To m.bas_addLI.Items.Count - 1
                           ' Only the row with code 450000870 is deselected; the other rows keep
                           ' whatever 開始 selected.
                           If CStr(CType(m.bas_addLI.Items(i), DictionaryEntry).Value) = "450000870" Then m.bas_addLI.SetSelected(i, False)
                       Next
                       ' The consultation date is committed with Enter here, while the
                       ' prescription date below is only typed.
                       m.cons_co_dateT.Text = day
                       Key(m, "cons_co_dateT_KeyPress", m.cons_co_dateT, ChrW(13))
                       ' Its Enter comes last in this method, and that Enter opens the drug panel.
                       m.cons_pr_dateT.Text = day
                       m.cons_custCO0.Text = typed
                       ' Enter looks up the typed name, which may differ from the stored name, as
                       ' the half-width space test shows.
                       Key(m, "cons_custCO_KeyPress", m.cons_custCO0, ChrW(13))
                       ' The No answers the offer to take over the last prescription at this
                       ' hospital; DoctorChoiceOffersTheLastPrescriptionThere answers Yes instead.
                       AppHost.Answers.Enqueue("No")
                       m.cons_doctCO0.Text = "処方　医師"
                       Key(m, "cons_doctCO_KeyPress", m.cons_doctCO0, ChrW(13))
                       ' Cleared again, so that an offer that was never made leaves no stray No
                       ' for the next steps.
                       AppHost.Answers.Clear()
                       ' The handler is called directly rather than through Key.
                       m.cons_pr_dateT_KeyPress(m.cons_pr_dateT, New KeyPressEventArgs(ChrW(13)))
                   End Sub)
    End Sub

    ''' <summary>One drug line in the drug panel, committed with Enter in 1日量.</summary>
    Private Shared Sub DrugLine(m As mainF, days As String, amount As String, Optional name As String = Drug, Optional addOn As String = "")
        AppHost.Ui(Sub()
                       m.cons_drugCO0.Text = name
                       ' SelectionChangeCommitted is raised by hand, because setting Text does not
                       ' raise it.
                       m.cons_drugCO_SelectionChangeCommitted(m.cons_drugCO0, EventArgs.Empty)
                       For i = 0 To m.dr_addLI.Items.Count - 1
                           ' Items whose code equals addOn are selected; no item is deselected
                           ' here.
                           If CStr(CType(m.dr_addLI.Items(i), DictionaryEntry).Value) = addOn Then m.dr_addLI.SetSelected(i, True)
                       Next
                       ' For DrugLine(m, "14", "3"), Grid shows these values as 内服, 14日分, 1日3回毎食後,
                       ' 3回 and 3錠.
                       m.cons_dr_zaiCO.Text = "内服"
                       m.cons_dr_suuT.Text = days
                       m.cons_dr_youhouT.Text = "1日3回毎食後"
                       m.cons_dr_bunT.Text = "3"
                       m.cons_dr_ryouT.Text = amount
                       ' Enter in the daily amount commits the line to the grid.
                       m.cons_dr_ryouT_KeyPress(m.cons_dr_ryouT, New KeyPressEventArgs(ChrW(13)))
                   End Sub)
    End Sub

    ''' <summary>F5 入力終了; the boxes considerationT0 to T8, joined by ",".</summary>
    Private Shared Function Calculate(m As mainF) As String
        ' 入力終了 runs the reckoning, and the nine boxes are read right after it. From the tests: 0
        ' is the basic fee, 1 the 薬学管理料, 2 the drug add-ons, 3 the drug fee, 4 the dispensing fee,
        ' 5 the total points and 7 保険外. Boxes 6 and 8 both show the 440 yen share in the plain
        ' case.
        Return AppHost.Ui(Function()
                              Click(m, "cons_dr_syuB_Click", m.cons_dr_syuB)
                              ' Boxes are found by Name in preparePA; a name that is not found
                              ' gives Nothing, and the .Text read then fails.
                              Return String.Join(",", Enumerable.Range(0, 9).Select(Function(i) m.preparePA.Controls("considerationT" & i).Text))
                          End Function)
    End Function

    ''' <summary>Enter in 保険外, then F10 処理終了; returns the CO_ID stored.</summary>
    Private Shared Function Save(m As mainF) As String
        Return AppHost.Ui(Function()
                              ' The CO_ID is read before F10, so the returned id is the one the
                              ' save used.
                              Dim id = m.cons_idT.Text
                              ' Enter in considerationT7 comes before F10, as it would when
                              ' leaving 保険外.
                              Key(m, "considerationT7_KeyPress", m.considerationT7, ChrW(13))
                              Click(m, "cons_syuB_Click", m.cons_syuB)
                              Return id
                          End Function)
    End Function

    ''' <summary>A prescription of the given days entered, calculated and saved.</summary>
    Private Shared Function Saved(m As mainF, day As String, days As String) As String
        Start(m, day)
        ' One 内服 line of Drug, 3 tablets a day, for the given days.
        DrugLine(m, days, "3")
        Calculate(m)
        Return Save(m)
    End Function

    Private Shared Function Continuing(m As mainF) As Integer
        ' Reads the array at the current prescription slot IpresNo. The tests see 0 with no entry
        ' open, 2 after a history record is loaded and 0 again after F4.
        Return CType(Field(m, "I_ii_continue"), Integer())(InsuDataB.IpresNo)
    End Function

    ''' <summary>
    ''' The patient's history (歴 with no entry open, Do with one) and a click on the date cell of
    ''' the record, answered Yes.
    ''' </summary>
    Private Shared Sub History(m As mainF, coId As String)
        AppHost.Ui(Sub()
                       ' With no entry open the patient is chosen first, so that the history lists
                       ' this patient's records.
                       If Continuing(m) = 0 Then
                           m.cons_custCO0.Text = Patient
                           Key(m, "cons_custCO_KeyPress", m.cons_custCO0, ChrW(13))
                       End If
                       Click(m, "doB_Click", m.doB)
                       ' The row whose first cell equals coId becomes the current cell; if no row
                       ' matches, the current cell stays where it was.
                       For r = 0 To m.historyDGV.RowCount - 1
                           If Usefle.StrCheck(m.historyDGV(0, r).Value) = coId Then m.historyDGV.CurrentCell = m.historyDGV(0, r) : Exit For
                       Next
                       ' The Yes answers the question the click asks before it loads the record.
                       AppHost.Answers.Enqueue("Yes")
                       Click(m, "historyDGV_Click", m.historyDGV)
                   End Sub)
    End Sub

    ''' <summary>A left click on a cell of the dispensing grid.</summary>
    Private Shared Sub ClickGrid(m As mainF, col As Integer, row As Integer)
        ' The current cell is set first and the MouseUp is sent at 0,0, so which cell is clicked
        ' is carried by CurrentCell alone.
        m.prepareDGV.CurrentCell = m.prepareDGV(col, row)
        ' prepareDGV_MouseUp is non-public, so it is reached by reflection with a single left
        ' click.
        m.GetType().GetMethod("prepareDGV_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, New Object() {m.prepareDGV, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    Private Shared Function Grid(m As mainF) As List(Of String)
        Return AppHost.Ui(Function()
                              Dim list As New List(Of String)
                              For r = 0 To m.prepareDGV.RowCount - 1
                                  ' r is copied into row, so the lambda in Select closes over this
                                  ' iteration's value.
                                  Dim row = r
                                  ' Each cell goes through Usefle.StrCheck and the cells are
                                  ' joined by |, so empty cells leave bars side by side, as in
                                  ' 3錠|||1|.
                                  list.Add(String.Join("|", Enumerable.Range(0, m.prepareDGV.ColumnCount).Select(Function(c) Usefle.StrCheck(m.prepareDGV(c, row).Value))))
                              Next
                              Return list
                          End Function)
    End Function

    <Fact>
    Public Sub F1StartsAPrescriptionAndADrugLineAppearsInTheGrid()
        Dim m = Main()
        Start(m, "2018/04/01")
        ' Start leaves the current slot in state 2 before any drug line is entered.
        Assert.Equal(2, AppHost.Ui(Function() InsuDataB.IpresINstate(InsuDataB.IpresNo)))
        DrugLine(m, "14", "3")
        Dim g = Grid(m)
        ' Row 1 is the drug row: group 1, the doctor, 内服, the drug and 3錠 from the amount 3.
        Assert.Equal("1|処方　医師|内服|テスト錠Ａ|3錠|||1|", g(1))
        ' Row 2 is the same group's usage row, with 3回 from the 分 box and 14日分 from the days.
        Assert.Equal("1|処方　医師|1日3回毎食後|3回|14日分|||", g(2))
    End Sub

    <Fact>
    Public Sub PatientTypedWithAHalfWidthSpaceIsFound()
        Dim m = Main()
        ' The stored name keeps its full-width space; ChrCndA makes the typed one half-width.
        Start(m, "2018/04/02", "処方 テスト")
        ' The box ends up with the stored name, full-width space included, not with the typed
        ' text.
        Assert.Equal(Patient, AppHost.Ui(Function() m.cons_custCO0.Text))
    End Sub

    <Fact>
    Public Sub DrugTypedInFullIsFoundInThePrescriptionForm()
        Dim m = Main()
        Dim found = AppHost.Ui(Function()
                                   Dim f = PrescriptionForm(m)
                                   ' ChrCndA makes the typed Ａ half-width; the stored name keeps its full-width one.
                                   f.drugCO.Text = Drug
                                   Key(f, "drugCO_KeyPress", f.drugCO, ChrW(13))
                                   ' The text is read before Close, while the form is still open.
                                   Dim text = f.drugCO.Text
                                   ' Closed in the same UI call, so later tests start without the
                                   ' form open.
                                   f.Close()
                                   Return text
                               End Function)
        Assert.Equal(Drug, found)
    End Sub

    <Fact>
    Public Sub F5CalculatesThePointsAndTheShare()
        Dim m = Main()
        Start(m, "2018/04/02")
        ' 3 tablets at 10 yen is 3 points a day, so 42 for 14 days; the dispensing fee is 35 + 4 ×
        ' 7 = 63. The total is 146 points, 3割 of 1460 yen is 438, and the boxes show 440.
        DrugLine(m, "14", "3")
        ' 基本料41, 薬剤料 3点×14日, 調剤料63; 146点の3割 440円.
        Assert.Equal("41,0,0,42,63,146,440,0,440", Calculate(m))
    End Sub

    <Fact>
    Public Sub AStoredVisitWithoutAShareLeavesTheMonthTotalOfTheOthers()
        Dim m = Main()
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       ' This visit leaves CO_hutan_wari out of the column list, while the next
                       ' one stores 300 in it.
                       Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_memo) VALUES ('2018/01/05/10/0000',?,'0399998888','2018/01/05',0,'')", Tel)
                       Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_memo,CO_hutan_wari) VALUES ('2018/01/06/10/0000',?,'0399998888','2018/01/06',0,'',300)", Tel)
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
        ' The entry falls in the same month as both stored visits, so they count toward its month
        ' total.
        Start(m, "2018/01/10")
        DrugLine(m, "14", "3")
        Calculate(m)
        ' 今月のお支払い: the visit of the 5th has no share stored; the 6th's 300 yen still counts.
        Assert.Equal("300", AppHost.Ui(Function() m.m_receT.Text))
    End Sub

    <Fact>
    Public Sub F10SavesThePrescriptionWithItsDrugRows()
        Dim m = Main()
        ' Saved enters 14 days of Drug, reckons and saves; the returned id is the CO_ID the visit
        ' was stored under.
        Dim id = Saved(m, "2018/04/03", "14")
        ' 146 total points, with CO_hutan_wari and CO_bear both 440 yen, match positions 5, 6 and
        ' 8 of Calculate.
        Assert.Equal({"146|440|440|2018/04/03"}, Rows("SELECT CO_point,CO_hutan_wari,CO_bear,CO_consdate FROM considerations WHERE CO_ID=?", id).ToArray())
        ' One cons_regis row per group: the days, the form, the usage, dispensing fee 63 and drug
        ' fee 42.
        Assert.Equal({"14|内服|1日3回毎食後|63|42"}, Rows("SELECT CR_duringday,CR_kata,CR_nomikata,CR_C_charge,CR_D_charge FROM cons_regis WHERE CO_ID=?", id).ToArray())
        ' drug_regis rows are reached through their group's CR_ID; they hold the drug's D_ID and 3
        ' tablets.
        Assert.Equal({"620009901|3"}, Rows("SELECT D_ID,DR_kosuu FROM drug_regis WHERE CR_ID IN (SELECT CR_ID FROM cons_regis WHERE CO_ID=?)", id).ToArray())
        ' After F10, 開始 is enabled again for the next entry.
        Assert.True(AppHost.Ui(Function() m.cons_nyuB.Enabled))
    End Sub

    <Fact>
    Public Sub DoListsTheHistoryAndAClickLoadsThePrescriptionBack()
        Dim m = Main()
        ' A 21-day visit is stored, a new entry is opened, and that visit is loaded into it
        ' through the history.
        Dim id = Saved(m, "2018/04/04", "21")
        Start(m, "2018/04/05")
        History(m, id)
        Dim g = Grid(m)
        ' The loaded group keeps the stored 21 days.
        Assert.Equal("1|処方　医師|1日3回毎食後|3回|21日分|||", g(2))
        ' Continuing is 2 once a record is loaded.
        Assert.Equal(2, AppHost.Ui(Function() Continuing(m)))
    End Sub

    <Fact>
    Public Sub F2CorrectsAStoredPrescriptionAndSavesItAgain()
        Dim m = Main()
        Dim id = Saved(m, "2018/04/06", "14")
        History(m, id)
        AppHost.Ui(Sub()
                       ' 訂正 opens the loaded record for correction, and Enter in 処方日 then opens
                       ' the drug panel as in Start.
                       Click(m, "teiseiB_Click", m.teiseiB)
                       m.cons_pr_dateT_KeyPress(m.cons_pr_dateT, New KeyPressEventArgs(ChrW(13)))
                       ' The days of the group are changed in the grid (日数 of its usage row).
                       AppHost.Answers.Enqueue("7")
                       ' Column 4 of row 2 is the 日数 cell of the first group's usage row, and the
                       ' queued 7 answers the prompt the click brings up.
                       ClickGrid(m, 4, 2)
                   End Sub)
        Calculate(m)
        Save(m)
        ' The stored group now has 7 days.
        Assert.Equal({"7"}, Rows("SELECT CR_duringday FROM cons_regis WHERE CO_ID=?", id).ToArray())
        ' Only one considerations row has the id, so the correction replaced the visit instead of
        ' adding a second one.
        Assert.Equal(1, Rows("SELECT CO_ID FROM considerations WHERE CO_ID=?", id).Count)
    End Sub

    <Fact>
    Public Sub F3DeletesAStoredPrescriptionWithItsDrugRows()
        Dim m = Main()
        Dim id = Saved(m, "2018/04/07", "14")
        ' The group's CR_ID is read before the delete, because afterwards no cons_regis row leads
        ' to it.
        Dim cr = Rows("SELECT CR_ID FROM cons_regis WHERE CO_ID=?", id)(0)
        History(m, id)
        ' With a stored record loaded, 削除 removes the visit; the checks below cover the visit, its
        ' groups and their drug rows.
        AppHost.Ui(Sub() Click(m, "cons_deleteB_Click", m.cons_deleteB))
        Assert.Empty(Rows("SELECT CO_ID FROM considerations WHERE CO_ID=?", id))
        Assert.Empty(Rows("SELECT CR_ID FROM cons_regis WHERE CO_ID=?", id))
        ' Rows returns text, so the id is turned back into a number with CInt for the comparison.
        Assert.Empty(Rows("SELECT DR_ID FROM drug_regis WHERE CR_ID=?", CInt(cr)))
    End Sub

    <Fact>
    Public Sub F4AbandonsTheEntry()
        Dim m = Main()
        Start(m, "2018/04/08")
        DrugLine(m, "14", "3")
        ' The id is read while the entry is still open.
        Dim id = AppHost.Ui(Function() m.cons_idT.Text)
        AppHost.Ui(Sub()
                       AppHost.Answers.Enqueue("Yes")
                       Click(m, "cancelB_Click", m.cancelB)
                   End Sub)
        ' The first drug slot of the current prescription is emptied.
        Assert.Equal("", AppHost.Ui(Function() InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)))
        Assert.Equal(0, AppHost.Ui(Function() Continuing(m)))
        ' No visit was stored under that id.
        Assert.Empty(Rows("SELECT CO_ID FROM considerations WHERE CO_ID=?", id))
    End Sub

    <Fact>
    Public Sub DoctorChoiceOffersTheLastPrescriptionThere()
        Dim m = Main()
        ' This 28-day visit is the last one at this hospital when the next entry starts.
        Saved(m, "2018/04/09", "28")
        AppHost.Ui(Sub()
                       ' Saved leaves no entry open, so 開始 is clicked without a cancel first, and
                       ' the dates and patient are entered as in Start.
                       Click(m, "cons_nyuB_Click", m.cons_nyuB)
                       m.cons_co_dateT.Text = "2018/04/11"
                       Key(m, "cons_co_dateT_KeyPress", m.cons_co_dateT, ChrW(13))
                       m.cons_pr_dateT.Text = "2018/04/11"
                       m.cons_custCO0.Text = Patient
                       Key(m, "cons_custCO_KeyPress", m.cons_custCO0, ChrW(13))
                       ' The Yes takes over the last prescription at this hospital when the doctor
                       ' is chosen.
                       AppHost.Answers.Enqueue("Yes")
                       m.cons_doctCO0.Text = "処方　医師"
                       Key(m, "cons_doctCO_KeyPress", m.cons_doctCO0, ChrW(13))
                   End Sub)
        Dim g = Grid(m)
        ' The usage row shows the 28 days of the stored visit.
        Assert.Equal("1|処方　医師|1日3回毎食後|3回|28日分|||", g(2))
    End Sub

    <Fact>
    Public Sub QrTextReadInThePrescriptionFormBringsTheDrugsToTheMainWindow()
        Dim m = Main()
        AppHost.Ui(Sub()
                       ' QrForm reads QrText into the prescription form; only the consultation
                       ' date is added before 入力終了.
                       Dim f = QrForm(m, QrText)
                       f.dateConsT.Text = "2018年4月12日"
                       ' 入力終了 on the form hands the drugs over to the main window's grid.
                       Click(f, "inputSyuB_Click", f.inputSyuB)
                   End Sub)
        Dim g = Grid(m)
        ' Row 1 matches the row DrugLine gives for the same drug and amount.
        Assert.Equal("1|処方　医師|内服|テスト錠Ａ|3錠|||1|", g(1))
    End Sub

    ''' <summary>A prescription of one drug for a stored patient, as its QR code reads.</summary>
    Private Shared ReadOnly QrText As String = String.Join(vbCrLf, {"JAHIS5", "1,1,7654321,13,処方テスト医院", "5,,,処方 医師", "11,,処方 テスト,ｼｮﾎｳ ﾃｽﾄ", "12,1", "13,19600510",
                                     "22,01130012", "23,1234,568,1", "51,20180412", "101,1,1,,10", "111,1,,,１日３回毎食後", "201,1,1,1,2,620009901,テスト錠Ａ,3,1,錠"})

    ''' <summary>The prescription form filled from QR text, as 処方箋様入力's QR読込 does.</summary>
    Private Shared Function QrForm(m As mainF, qr As String) As PrescriptionF
        ' Any open entry is abandoned, and the main-window style is set before the QR menu item is
        ' clicked.
        If m.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : Click(m, "cancelB_Click", m.cancelB)
        IniB.Binput_style = False
        Click(m, "QRcodeM_Click", m.QRcodeM)
        Dim f = Global.調剤支援v12.My.MyProject.Forms.PrescriptionF
        ' The text goes into qrT directly, and qrReadB then reads it.
        f.qrT.Text = qr
        Click(f, "qrReadB_Click", f.qrReadB)
        Return f
    End Function

    <Fact>
    Public Sub QrTextNamingADoctorWithAnApostropheFillsInThatDoctor()
        Dim m = Main()
        Dim kana = AppHost.Ui(Function()
                                  Dim con As Object = mainB.OpenNewTyouzaiCON()
                                  ' The name has an apostrophe and a full-width space; as a
                                  ' parameter, the apostrophe stays out of the SQL text.
                                  Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES ('D992',?,'ｵﾊﾗ ｹﾝ',0,'')", "O'Hara　Ken")
                                  mainB.CloseNewTyouzaiCON(con)
                                  ' The QR line names the doctor with a half-width space.
                                  Dim f = QrForm(m, QrText.Replace("5,,,処方 医師", "5,,,O'Hara Ken"))
                                  Dim r = f.doctFuriT.Text
                                  f.Close()
                                  Return r
                              End Function)
        ' The kana of the inserted doctor shows that this doctor was matched.
        Assert.Equal("ｵﾊﾗ ｹﾝ", kana)
    End Sub

    <Fact>
    Public Sub AnUnreadableDateInThePrescriptionFormIsReportedAndTheFormStaysInUse()
        Dim m = Main()
        Dim usable = AppHost.Ui(Function()
                                    Dim f = QrForm(m, QrText)
                                    ' 4月31日 is no date; leaving the box keeps the text.
                                    f.datePresT.Text = "2018年4月31日"
                                    Click(f, "datePresT_Leave", f.datePresT)
                                    ' Messages are cleared, so that only what 入力終了 reports is
                                    ' checked.
                                    AppHost.Messages.Clear()
                                    Click(f, "inputSyuB_Click", f.inputSyuB)
                                    ' And evaluates both sides: the button must still be enabled
                                    ' and the slot number must still be 3.
                                    Dim r = f.inputSyuB.Enabled And InsuDataB.IpresNo = 3
                                    f.Close()
                                    Return r
                                End Function)
        Assert.Contains(AppHost.Messages, Function(t) t.Contains("日付が認識できません"))
        Assert.True(usable)
    End Sub

    <Fact>
    Public Sub AStoredThirdPublicSubsidyKeepsItsOwnFlagWhenThePrescriptionFormSavesThePatient()
        Dim m = Main()
        ' A separate patient with a second insurance row (569), so the first patient stays
        ' unchanged.
        Const tel3 = "0399990003"
        AppHost.Ui(Sub()
                       Dim con As Object = mainB.OpenNewTyouzaiCON()
                       Sql(con, "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES ('01130012','1234','569',30,'','','','')")
                       Dim ids As New List(Of Integer)
                       ' Each entry is a number and a PU_nini value separated by |; only the first
                       ' subsidy has PU_nini 1.
                       For Each p In {"10131019|1", "12131018|0", "15131017|0"}
                           Sql(con, "INSERT INTO publics (PU_No,PU_bangou,PU_rate,PU_nini,PU_itibu,PU_recerve) VALUES (?,'1234567',0,?,0,'')", Split(p, "|")(0), Split(p, "|")(1))
                       Next
                       Dim r As Object = Cmd(con, "SELECT MAX(IN_ID) AS M FROM insurances", {}).ExecuteReader()
                       r.Read() : Dim inId = CInt(r("M")) : r.Close()
                       ' The three PU_IDs are taken as the maximum and the two before it, which
                       ' takes the three inserts to have got consecutive ids; they become PU_1ID,
                       ' PU_2ID and PU_3ID.
                       r = Cmd(con, "SELECT MAX(PU_ID) AS M FROM publics", {}).ExecuteReader()
                       r.Read() : Dim pu = CInt(r("M")) : r.Close()
                       Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana,IC_distinction,IC_birthdate,IC_kind,IC_kubun,IN_ID,PU_1ID,PU_2ID,PU_3ID,PU_4ID,LO_ID,IC_mode,IC_flugs) VALUES (?,'公費　テスト','ｺｳﾋ ﾃｽﾄ','1','1950/02/03','2','0',?,?,?,?,0,0,'0000000000',0)", tel3, inId, pu - 2, pu - 1, pu)
                       mainB.CloseNewTyouzaiCON(con)
                       ' The QR text names no public subsidy, so the stored ones are written back.
                       Dim f = QrForm(m, String.Join(vbCrLf, {"JAHIS5", "1,1,7654321,13,処方テスト医院", "5,,,処方 医師", "11,,公費 テスト,ｺｳﾋ ﾃｽﾄ", "12,1", "13,19500203",
                                     "22,01130012", "23,1234,569,1", "51,20180412", "101,1,1,,10", "111,1,,,１日３回毎食後", "201,1,1,1,2,620009901,テスト錠Ａ,3,1,錠"}))
                       ' Only the consultation date is added before 入力終了 saves the patient.
                       f.dateConsT.Text = "2018年4月12日"
                       Click(f, "inputSyuB_Click", f.inputSyuB)
                   End Sub)
        ' The third subsidy keeps its own number and PU_nini 0, not the 1 of the first subsidy.
        Assert.Equal({"15131017|0"}, Rows("SELECT PU_No,PU_nini FROM publics WHERE PU_ID IN (SELECT PU_3ID FROM insu_custs WHERE IC_custTelID=?)", tel3).ToArray())
    End Sub

    <Fact>
    Public Sub HospitalSearchInThePrescriptionFormFillsInItsOneDoctor()
        Dim m = Main()
        Dim doctor = AppHost.Ui(Function()
                                    Dim f = PrescriptionForm(m)
                                    f.hospNameCO.Text = "処方テスト医院"
                                    ' The test hospital has only D991 linked in DHDs, and the
                                    ' search fills that doctor in.
                                    Click(f, "hospSeekB_Click", f.hospSeekB)
                                    Dim name = f.doctNameCO.Text
                                    f.Close()
                                    Return name
                                End Function)
        Assert.Equal("処方　医師", doctor)
    End Sub

    <Fact>
    Public Sub F3OnAClickedGridLineDeletesThatLineOnly()
        Dim m = Main()
        ' Two groups: 14 days of 3 tablets, then 7 days of 2.
        Start(m, "2018/04/13")
        DrugLine(m, "14", "3")
        DrugLine(m, "7", "2")
        AppHost.Ui(Sub()
                       ' Row 3 is the drug of the second group (row 0 heads the grid).
                       ClickGrid(m, 0, 3)
                   End Sub)
        ' 削除 with a grid line clicked removes that line, not the whole visit.
        AppHost.Ui(Sub() Click(m, "cons_deleteB_Click", m.cons_deleteB))
        Dim g = Grid(m)
        ' Four rows remain, and the first group's usage row is unchanged.
        Assert.Equal(4, g.Count)
        Assert.Equal("1|処方　医師|1日3回毎食後|3回|14日分|||", g(2))
    End Sub

    <Fact>
    Public Sub TaperingTakesNoGroupAboveTheOneBefore()
        Dim m = Main()
        Start(m, "2018/03/30")
        DrugLine(m, "14", "3")
        DrugLine(m, "7", "2")
        AppHost.Ui(Sub()
                       ' 漸減療法開始: the second group first, then the first one; the warning is answered No.
                       For Each a In {"2", "1", "No"}
                           AppHost.Answers.Enqueue(a)
                       Next
                       ' zengenB runs the tapering, and each prompt takes the next queued answer
                       ' in order.
                       Click(m, "zengenB_Click", m.zengenB)
                   End Sub)
        ' Only the second group gets an entry in slot 11 of the zai data; the first group's stays
        ' empty.
        Assert.Equal("", AppHost.Ui(Function() InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, 0)))
        Assert.StartsWith("3t_", AppHost.Ui(Function() InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, 1)))
    End Sub

    <Fact>
    Public Sub SaveOfATakenIdFailsAndLeavesNoPartOfThePrescription()
        Dim m = Main()
        Start(m, "2018/04/14")
        DrugLine(m, "14", "3")
        Calculate(m)
        ' The id shown for the entry is read after the reckoning, before anything is stored.
        Dim id = AppHost.Ui(Function() m.cons_idT.Text)
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       ' A visit is stored under that same id, so the save's own insert of the
                       ' visit fails.
                       Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun) VALUES (?,?,'0399998888','2018/04/14',0)", id, Tel)
                       mainB.CloseNewTyouzaiCON(con)
                       ' Cleared, so that only the save's failure message is checked.
                       AppHost.Messages.Clear()
                   End Sub)
        Save(m)
        Assert.Contains(AppHost.Messages, Function(t) t.Contains("データベースの処理に失敗しました"))
        ' No group row is left under the id, so the failed save kept no part of the prescription.
        Assert.Empty(Rows("SELECT CR_ID FROM cons_regis WHERE CO_ID=?", id))
        ' After the failure both 処理終了 and 開始 stay disabled.
        Assert.True(AppHost.Ui(Function() m.cons_syuB.Enabled = False And m.cons_nyuB.Enabled = False))
    End Sub

    <Fact>
    Public Sub DrugAddOnsArePricedAndAddedToTheDrugAddOnPoints()
        Dim m = Main()
        Start(m, "2018/04/15")
        ' 一包化加算 (42日分以下), chosen in the drug add-on list: 32点 per started 7 days.
        DrugLine(m, "14", "3", Drug, "430004770")
        ' 41 + 64 + 42 + 63 = 210 points, and 3割 of 2100 yen is 630 yen.
        Assert.Equal("41,0,64,42,63,210,630,0,630", Calculate(m))
        ' The add-on is recorded in slot 9 of the group, with its 64 points after the y.
        Assert.Equal("1x430004770y64,", AppHost.Ui(Function() InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, 0)))
    End Sub

    <Fact>
    Public Sub ADrugAddOnWhoseMasterRowHasNoUpperAgeStaysChosen()
        Dim m = Main()
        Start(m, "2018/04/14")
        ' The master row is found by its code in column index 2.
        Dim row = AppHost.Ui(Function() Enumerable.Range(0, ReseB.StyouMaster.GetLength(1)).First(Function(r) ReseB.StyouMaster(2, r) = "430004770"))
        Dim chosen = AppHost.Ui(Function()
                                    ' 一包化加算 with its upper age (column 54) left empty, clicked for a drug line of 内服.
                                    ReseB.StyouMaster(53, row) = ""
                                    m.cons_drugCO0.Text = Drug
                                    m.cons_drugCO_SelectionChangeCommitted(m.cons_drugCO0, EventArgs.Empty)
                                    m.cons_dr_zaiCO.Text = "内服"
                                    ' dr_addLI_Enter is raised as it would be when the focus
                                    ' enters the list.
                                    Click(m, "dr_addLI_Enter", m.dr_addLI)
                                    Dim i = m.dr_addLI.Items.Cast(Of DictionaryEntry).ToList().FindIndex(Function(d) CStr(d.Value) = "430004770")
                                    ' TopIndex scrolls the item into view, so GetItemRectangle
                                    ' gives a point on a visible item.
                                    m.dr_addLI.TopIndex = i
                                    m.dr_addLI.SetSelected(i, True)
                                    Dim r = m.dr_addLI.GetItemRectangle(i)
                                    ' The MouseUp is sent one pixel inside the item's rectangle,
                                    ' so its position falls on the item.
                                    m.GetType().GetMethod("dr_addLI_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, New Object() {m.dr_addLI, New MouseEventArgs(MouseButtons.Left, 1, r.X + 1, r.Y + 1, 0)})
                                    ' The master value is put back before the result is read,
                                    ' because StyouMaster is shared with every later test.
                                    ReseB.StyouMaster(53, row) = "0"
                                    Return m.dr_addLI.GetSelected(i)
                                End Function)
        Assert.True(chosen)
    End Sub

    <Fact>
    Public Sub AFeeThatTheComprehensiveFeeIncludesAddsNoPoints()
        Dim m = Main()
        Start(m, "2018/03/20")
        DrugLine(m, "14", "3")
        AppHost.Ui(Sub()
                       ' かかりつけ薬剤師包括管理料 (270点, with 基本料 and 調剤料 in it) and 薬剤服用歴管理指導料１, which it
                       ' includes too, clicked in 薬学管理料: 270点 in all.
                       Click(m, "co_addLI_Enter", m.co_addLI)
                       ' The comprehensive fee is clicked first, then the fee it includes;
                       ' co_addLI_Enter has already been raised.
                       For Each code In {"440004510", "440000110"}
                           Dim i = m.co_addLI.Items.Cast(Of DictionaryEntry).ToList().FindIndex(Function(d) CStr(d.Value) = code)
                           ' Each code is scrolled to, selected and then clicked one pixel inside
                           ' its rectangle.
                           m.co_addLI.TopIndex = i
                           m.co_addLI.SetSelected(i, True)
                           Dim r = m.co_addLI.GetItemRectangle(i)
                           m.GetType().GetMethod("co_addLI_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, New Object() {m.co_addLI, New MouseEventArgs(MouseButtons.Left, 1, r.X + 1, r.Y + 1, 0)})
                       Next
                   End Sub)
        ' Positions 0 and 4 are 0 because those fees are included; 270 + 42 = 312 points, 3割 of
        ' 3120 yen is 936, and the boxes show 940.
        Assert.Equal("0,270,0,42,0,312,940,0,940", Calculate(m))
    End Sub

    <Fact>
    Public Sub PrintOnTheAccountPanelBeforeTheCalculationLeavesTheOutputButtonsOn()
        Dim m = Main()
        Start(m, "2018/03/21")
        DrugLine(m, "14", "3")
        Dim buttons = AppHost.Ui(Function()
                                     ' 会計 during the entry, then 印刷 with no payment yet.
                                     Click(m, "pre_accoB_Click", m.pre_accoB)
                                     AppHost.Messages.Clear()
                                     ' 印刷 is pressed before any payment has been decided.
                                     Click(m, "printB_Click", m.printB)
                                     Return {m.printB.Enabled, m.medi_receiveB.Enabled, m.yakurekiB.Enabled}
                                 End Function)
        ' Printing before the payment is decided gives this message.
        Assert.Contains(AppHost.Messages, Function(t) t.Contains("患者支払金額を決定してください"))
        ' printB, medi_receiveB and yakurekiB all stay enabled.
        Assert.Equal({True, True, True}, buttons)
    End Sub

    <Fact>
    Public Sub AnAddOnWithoutAPriceHereAddsNoPointsOfTheOneBefore()
        Main()
        ' 430004770 is priced by the days (14日分: 64点); the master gives 450000470 no price here.
        Dim priced = AppHost.Ui(Function()
                                    ' s is read again after the call, so the & shows it as the
                                    ' call left it, with y and the points added to each entry; the
                                    ' result, 64, is 64 + 0.
                                    Dim s = "1x430004770,1x450000470,"
                                    Return InsuB.ConvDrugKasanInsu(s, 0, 14, 4) & "|" & s
                                End Function)
        Assert.Equal("64|1x430004770y64,1x450000470y0,", priced)
    End Sub

    <Fact>
    Public Sub InteractingDrugsAreShownAfterTheCalculation()
        Dim m = Main()
        Start(m, "2018/04/12")
        DrugLine(m, "14", "3")
        DrugLine(m, "14", "1", Drug2)
        AppHost.Ui(Sub()
                       ' interaction.TAB and symptom.TAB as ReadKinkiDrugDX loads them, sorted by code.
                       DX_BasB.Sinteraction = New String(,) {{"1149019", "2149001", "9999999"}, {"2149001", "1149019", "0000000"}, {"S02", "S02", "S01"}}
                       DX_BasB.Linter_suu = 3
                       ' Only S02 has a text, 眠気が強まる.
                       DX_BasB.Ssymptom = New String(,) {{"S01", "S02", "S03"}, {"", "眠気が強まる", ""}, {"", "作用が重なる", ""}}
                       DX_BasB.Lsymp_suu = 3
                   End Sub)
        Calculate(m)
        Dim shown = AppHost.Ui(Function()
                                   Dim r = {String.Join(",", DX_BasB.hitT_ctr.Select(Function(t) t.Text)), DX_BasB.syouzyouT_ctr(0).Text, CStr(DX_BasB.Ihit_suu), CStr(FormLoad("DX_sougoF"))}
                                   ' The shared tables are reset to Nothing with their counts at
                                   ' 0, so later tests reckon with no interactions.
                                   DX_BasB.Sinteraction = Nothing : DX_BasB.Ssymptom = Nothing : DX_BasB.Linter_suu = 0 : DX_BasB.Lsymp_suu = 0
                                   ' 閉じる gives the main window back.
                                   Click(Global.調剤支援v12.My.MyProject.Forms.DX_sougoF, "endC_Click")
                                   Return r
                               End Function)
        ' Both drug names in the hit box, the text of S02, one hit, and the interaction window
        ' loaded.
        Assert.Equal({Drug & vbCrLf & Drug2, "眠気が強まる", "1", "True"}, shown)
    End Sub

    <Fact>
    Public Sub RightClickOnABrandWithAGenericOffersItInThePickerCell()
        Dim m = Main()
        Start(m, "2018/04/10")
        DrugLine(m, "14", "3", "テスト錠Ｄ")
        AppHost.Ui(Sub()
                       ' The drug cell of テスト錠Ｄ, a brand with a generic of the same standard, is
                       ' shaded.
                       Assert.Equal(Drawing.Color.FromArgb(255, 255, 255, 200), m.prepareDGV(2, 1).Style.BackColor)
                       ' A right click on that cell goes through prepareDGV_CellMouseClick, and
                       ' then the cell is edited and its picker used.
                       m.GetType().GetMethod("prepareDGV_CellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, New Object() {m.prepareDGV, New DataGridViewCellMouseEventArgs(2, 1, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))})
                       m.prepareDGV.CurrentCell = m.prepareDGV(2, 1)
                       m.prepareDGV.BeginEdit(True)
                       Dim picker = CType(m.prepareDGV.EditingControl, ComboBox)
                       ' The picker lists the generic テスト錠Ｅ.
                       picker.SelectedIndex = picker.Items.IndexOf("テスト錠Ｅ")
                   End Sub)
        ' Pump lets the UI handle the change of selection before the checks run.
        AppHost.Pump()
        ' The drug slot now holds テスト錠Ｅ's D_ID.
        Assert.Equal("620009904", AppHost.Ui(Function() InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)))
        Assert.Equal("1|処方　医師|内服|テスト錠Ｅ|3錠|||1|", Grid(m)(1))
    End Sub

    <Fact>
    Public Sub ALinkedFileFindsItsDrugsByYjCodeAndEachGroupTakesItsOwnUsage()
        Dim m = Main()
        Start(m, "2018/03/22")
        AppHost.Ui(Sub()
                       ' Lines RP (days), YO (usage) and DR (YJ code, amount); both drugs are made 内服 (14th D_data character 1) meanwhile.
                       TT_insu.SHconnectCode = 3 : TT_insu.SHconnectDivide = 1 : TT_insu.SHconnectYouhou = 1
                       ' The signs name the RP, YO and DR lines; days, usage and code sit in field
                       ' 1 and the amount in field 2, as in the lines written below.
                       TT_insu.SconnectSign = {"RP", "YO", "DR", ""}
                       TT_insu.SHconnectSuuIti = 1 : TT_insu.SHconnectYouIti = 1 : TT_insu.SHconnectDrCodeIti = 1 : TT_insu.SHconnectDrRyouIti = 2
                       TT_insu.SconnectName = AppHost.Root & "link.csv"
                       ' Written in shift_jis: 14 days of 1149019F9020 at 3 a day, then 3 times of
                       ' 2149001F9020 with the usage 頭痛時.
                       IO.File.WriteAllLines(TT_insu.SconnectName, {"RP,14", "YO,1日3回毎食後", "DR,1149019F9020,3", "RP,3", "YO,頭痛時", "DR,2149001F9020,1"}, Text.Encoding.GetEncoding("shift_jis"))
                       Dim dcon As Object = mainB.OpenNewDrugCON(), con = mainB.OpenNewTyouzaiCON()
                       Sql(dcon, "UPDATE DrugDatas SET D_data='00000000000001' WHERE D_ID IN ('620009901','620009902')")
                       ' The file is read on the open dispensing connection while both drugs count
                       ' as 内服.
                       m.TaTo_ReadGaibu(con)
                       ' D_data is set back to empty afterwards.
                       Sql(dcon, "UPDATE DrugDatas SET D_data='' WHERE D_ID IN ('620009901','620009902')")
                       mainB.CloseNewTyouzaiCON(con) : mainB.CloseNewDrugCON(dcon)
                   End Sub)
        Dim g = Grid(m)
        ' Rows 2 to 4: group 1's usage row, group 2's drug row as 屯服 with 1錠, and its usage row
        ' 頭痛時 with 3回分.
        Assert.Equal({"1|処方　医師|1日3回毎食後|3回|14日分|||", "2|処方　医師|屯服|テスト錠Ｂ|1錠|||1|", "2|処方　医師|頭痛時|1回|3回分|||"}, g.Skip(2).Take(3).ToArray())
    End Sub
End Class
