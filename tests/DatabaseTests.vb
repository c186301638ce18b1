''' <summary>
''' What the jobs ask of the databases, through the program's own routines: the files a first start
''' builds, the patient's share summed in SQL, a doctor's new ID carried into the rows that point at
''' it, a reader left open while another connection writes, the 来局予定表 found with Jet's date
''' functions, and names compared as Jet's Japanese sort order compares them.
''' </summary>
Public Class DatabaseTests
    ' The program's own OleDb types share their names with System.Data's.
    ''' <summary>The column V of the first row, or Nothing.</summary>
    Private Shared Function Value(con As Object, text As String, ParamArray values() As Object) As Object
        ' The reader is late bound, so the query must name its column V. Only the first row is
        ' read, and the result is Nothing when no row comes back. The reader is closed before
        ' returning so the caller can run further commands on the same connection.
        Dim r As Object = Cmd(con, text, values).ExecuteReader()
        Value = If(r.Read(), r("V"), Nothing)
        r.Close()
    End Function

    ''' <summary>Patient T{key} of doctor D{key} at hospital H{key}, with prescription C{key}.</summary>
    Private Shared Sub Seed(con As Object, key As String, name As String, day As String, days As Integer, point As Integer, wari As Integer)
        ' The rows go in an order where every key a row points at is already there: the doctor and
        ' the hospital before the DHDs link, and the patient before the consideration and its
        ' registration.
        Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs) VALUES (?,?,?,0)", "D" & key, name & "医師", "ｲｼ")
        Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_flugs) VALUES (?,?,?,0)", "H" & key, name & "医院", "ｲｲﾝ")
        Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES (?,?,0,0)", "D" & key, "H" & key)
        Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana) VALUES (?,?,?)", "T" & key, name, "ｶﾝｼﾞｬ")
        Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_point,CO_wari,CO_hutan_wari) VALUES (?,?,?,?,1,?,?,0)",
            "C" & key, "T" & key, "H" & key, day, point, wari)
        ' The subquery finds the DHDs row by its hospital, so each key may be seeded only once per
        ' database. A second run with the same key would give the subquery several rows. The day
        ' is used as both the prescription date and the consultation date, and days becomes
        ' CR_duringday.
        Sql(con, "INSERT INTO cons_regis (CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday,CR_kata,CR_nomikata,CR_kaisuu) " &
            "VALUES (?,'1','1',(SELECT DHD_ID FROM DHDs WHERE HO_kID=?),?,?,?,'内服','1日3回毎食後',3)", "C" & key, "H" & key, day, day, days)
    End Sub

    <Fact>
    Public Sub FirstStartBuildsItsFourDatabases()
        AppHost.Start()
        Dim tables = AppHost.Ui(Function()
                                    Dim names As New List(Of String)
                                    ' The tables of all four databases go into one list, so the
                                    ' assertion below doesn't care which database holds a table.
                                    ' These connections are closed with Close itself, not the
                                    ' program's close routines.
                                    For Each con As Object In {mainB.OpenNewTyouzaiCON(), mainB.OpenNewYouhouCON(), mainB.OpenNewRekiCON(), mainB.OpenNewYakusokuCON()}
                                        For Each row As System.Data.DataRow In con.GetSchema("Tables").Rows
                                            names.Add(CStr(row("TABLE_NAME")))
                                        Next
                                        con.Close()
                                    Next
                                    Return names
                                End Function)
        ' Except keeps only the expected names that are missing from the list. An empty result
        ' means every one exists, and extra tables don't matter.
        Assert.Empty({"considerations", "drug_regis", "comments", "dispensings", "naifukus", "hous", "yakurekis", "yakumeis", "syohous"}.Except(tables))
        ' CopyKamokuMain's departments, which every DHDs row points at.
        Dim departments = AppHost.Ui(Function()
                                         Dim con = mainB.OpenNewTyouzaiCON()
                                         Dim n = CInt(Value(con, "SELECT COUNT(*) AS V FROM departments"))
                                         mainB.CloseNewTyouzaiCON(con)
                                         Return n
                                     End Function)
        ' A lower bound is checked instead of an exact count. The reader test further down also
        ' needs more than one department row.
        Assert.True(departments > 30)
    End Sub

    <Fact>
    Public Sub ShareIsSummedWithRealDivision()
        AppHost.Start()
        Dim share = AppHost.Ui(Function()
                                   Dim con = mainB.OpenNewTyouzaiCON()
                                   ' With 123 points and a 30 percent share, the only rounding
                                   ' that can differ is the division, which the assertion below
                                   ' checks.
                                   Seed(con, "DB01", "割合　一郎", "2017/10/05", 14, 123, 30)
                                   Dim points, wari, futan As Long
                                   ' The month "2017/10" covers the seeded day 2017/10/05. The
                                   ' test reads wari after the call, so the routine returns the
                                   ' sums through its arguments.
                                   SqlB.MonthHospPointSQL(con, "TDB01", "2017/10", "HDB01", points, wari, futan)
                                   mainB.CloseNewTyouzaiCON(con)
                                   Return wari
                               End Function)
        ' Int(123 * 30 / 100 + 0.5) * 10; dividing in integers would give 360.
        Assert.Equal(370L, share)
    End Sub

    <Fact>
    Public Sub DoctorsNewIdIsCarriedIntoItsHospitalLinks()
        AppHost.Start()
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       Seed(con, "DB02", "改番　二郎", "2017/10/06", 7, 50, 30)
                       ' The arguments are the new ID, name and furigana, then the doctor's
                       ' current ID. The seeded link still holds DDB02.
                       Assert.True(DBin_outB.UpdateDoctInOut(con, "DDB02X", "改番　二郎医師", "ｲｼ", "DDB02"))
                       ' The DHDs row seeded with DO_kID DDB02 must now hold the new ID.
                       Assert.Equal("DDB02X", Value(con, "SELECT DO_kID AS V FROM DHDs WHERE HO_kID=?", "HDB02"))
                       ' A name over twice DO_name's 30 characters is refused, and nothing changes.
                       Assert.False(DBin_outB.UpdateDoctInOut(con, "DDB02Y", StrDup(61, "名"), "ｲｼ", "DDB02X"))
                       ' The link keeps DDB02X, so the refused update left no partial change
                       ' behind.
                       Assert.Equal("DDB02X", Value(con, "SELECT DO_kID AS V FROM DHDs WHERE HO_kID=?", "HDB02"))
                       mainB.CloseNewTyouzaiCON(con)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ReaderLeftOpenDoesNotHoldUpAnotherConnectionsWrite()
        AppHost.Start()
        AppHost.Ui(Sub()
                       Dim reading = mainB.OpenNewTyouzaiCON()
                       ' The reader reads one row and stays open on its own connection while a
                       ' second connection writes.
                       Dim r As Object = Cmd(reading, "SELECT DE_ID FROM departments", {}).ExecuteReader()
                       r.Read()
                       ' The stopwatch starts before the second connection opens, so the time
                       ' covers opening, inserting and closing.
                       Dim watch = Diagnostics.Stopwatch.StartNew()
                       Dim writing = mainB.OpenNewTyouzaiCON()
                       Assert.True(DBin_outB.AddDepaInOut(writing, 990, "読込科", "ﾖﾐｺﾐｶ"))
                       mainB.CloseNewTyouzaiCON(writing)
                       ' A write that had to wait for the open reader would show here as more than
                       ' five seconds.
                       Assert.InRange(watch.ElapsedMilliseconds, 0L, 5000L)
                       ' The reader can still move to its next row after the other connection's
                       ' write.
                       Assert.True(r.Read())
                       r.Close()
                       mainB.CloseNewTyouzaiCON(reading)
                   End Sub)
    End Sub

    <Fact>
    Public Sub NameFoundAnywhereIgnoresWidthCaseAndKanaKind()
        AppHost.Start()
        Dim found = AppHost.Ui(Function()
                                   Dim con = mainB.OpenNewTyouzaiCON()
                                   ' The stored name uses full-width capitals, an ideographic
                                   ' space and hiragana. The search text uses half-width lowercase
                                   ' letters and katakana.
                                   Seed(con, "DB04", "ＡＢＣ　たろう", "2017/10/07", 7, 50, 30)
                                   mainB.CloseNewTyouzaiCON(con)
                                   ' The search anywhere in the name (Bitti_combo) runs instr(IC_customer,?).
                                   Dim combo As New ComboBox
                                   DataHyouziB.SetCustComboDaHy(combo, False, True, True, 5, "bc タロウ")
                                   Return combo.Items.Cast(Of String).ToList()
                               End Function)
        ' Exactly one item is expected: the patients seeded by the other tests must not match "bc
        ' タロウ".
        Assert.Equal({"ＡＢＣ　たろう"}, found)
    End Sub

    <Fact>
    Public Sub VisitPlanListsThePatientWhoseDrugsRunOutToday()
        AppHost.Start()
        ' The plan is built around today's date, whatever it is.
        Dim started = Format(Today.AddDays(-14), "yyyy/MM/dd")
        Dim plan = AppHost.Ui(Function()
                                   Dim con = mainB.OpenNewTyouzaiCON()
                                   Seed(con, "DB03", "予定　三郎", started, 14, 60, 30)
                                   mainB.CloseNewTyouzaiCON(con)
                                   ' The form is the program's default instance from My.Forms, so
                                   ' Show builds the plan just as the program would.
                                   Dim f = Global.調剤支援v12.My.MyProject.Forms.DX_expectF
                                   f.Show()
                                   ' Range(1, RowCount - 1) reads rows 1 through RowCount - 1, so
                                   ' row 0 is never read.
                                   Dim cells = Enumerable.Range(1, f.planDGV.RowCount - 1).Select(Function(j) CStr(f.planDGV(IniB.SHexpect_suu, j).Value)).ToList()
                                   f.Close()
                                   Return cells
                               End Function)
        ' Some cells are Nothing, so the check tests for that before calling StartsWith.
        Assert.Contains(plan, Function(c) c IsNot Nothing AndAlso c.StartsWith("予定　三郎 様"))
    End Sub

    <Fact>
    Public Sub TodaysDrugsAddTheSameDrugOfTwoRegistrations()
        AppHost.Start()
        Dim started = Format(Today.AddDays(-14), "yyyy/MM/dd")
        Dim amounts = AppHost.Ui(Function()
                                     Dim con = mainB.OpenNewTyouzaiCON()
                                     Seed(con, "DB05", "予定　五郎", started, 14, 60, 30)
                                     ' A second registration of the prescription: the same drug, count and days in both.
                                     Sql(con, "INSERT INTO cons_regis (CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday,CR_kata,CR_nomikata,CR_kaisuu) " &
                                         "VALUES (?,'2','1',(SELECT DHD_ID FROM DHDs WHERE HO_kID=?),?,?,14,'内服','1日3回毎食後',3)", "CDB05", "HDB05", started, started)
                                     ' Both registrations' IDs are collected first. The reader is
                                     ' closed before the inserts run on the same connection.
                                     Dim r As Object = Cmd(con, "SELECT CR_ID FROM cons_regis WHERE CO_ID=?", {"CDB05"}).ExecuteReader()
                                     Dim ids As New List(Of Integer)
                                     While r.Read()
                                         ids.Add(CInt(r("CR_ID")))
                                     End While
                                     r.Close()
                                     For Each id In ids
                                         ' The same drug with a count of 3 goes into each
                                         ' registration.
                                         Sql(con, "INSERT INTO drug_regis (CR_ID,D_ID,DR_yakka,DR_kosuu) VALUES (?,'620000051',10,3)", id)
                                     Next
                                     mainB.CloseNewTyouzaiCON(con)
                                     Dim f = Global.調剤支援v12.My.MyProject.Forms.DX_expectF
                                     f.Show()
                                     f.todayDrugB.PerformClick()
                                     ' Only column 2 of every row is read. With just one
                                     ' registration this column would show 42 instead of 84.
                                     Dim cells = Enumerable.Range(0, f.consDGV.RowCount).Select(Function(j) CStr(f.consDGV(2, j).Value)).ToList()
                                     f.Close()
                                     Return cells
                                 End Function)
        ' 14 days × 3 tablets in each registration.
        Assert.Contains("84", amounts)
    End Sub
End Class
