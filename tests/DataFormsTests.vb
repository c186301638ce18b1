''' <summary>
''' The データ処理 windows (患者, 医師・医療機関, 医薬品) and the patient import under メンテナンス,
''' each job opened from the main window's menu and driven through its own buttons and keys.
''' </summary>
Public Class DataFormsTests

    ' Each job starts on a freshly opened window: one left open by another job is closed first, and
    ' answers another job left unused are dropped.
    Private Shared Function Opened(Of T As Form)(menu As ToolStripMenuItem) As T
        ' Clearing here as well as at the end of each job means answers queued for a question that
        ' never came cannot be given to a question in this window.
        AppHost.Answers.Clear()
        AppHost.Ui(Sub()
                       ' ToList takes a snapshot first, because closing a form removes it from
                       ' Application.OpenForms, and changing a collection while it is being
                       ' enumerated throws.
                       For Each old In Application.OpenForms.OfType(Of T)().ToList()
                           old.Close()
                       Next
                       ' The close and the menu click happen inside one AppHost.Ui call. The
                       ' window that First finds afterwards is therefore the one this click
                       ' opened.
                       menu.PerformClick()
                   End Sub)
        ' First throws when no form of type T is open, so a menu item that opened nothing fails
        ' the job here rather than later.
        Return AppHost.Ui(Function() Application.OpenForms.OfType(Of T)().First())
    End Function

    ' A key typed into a control, through its KeyPress handlers.
    Private Shared Sub Key(ctl As Control, ch As Char)
        ' Control.OnKeyPress is protected, so it is reached by reflection with NonPublic and
        ' Instance. Calling it raises KeyPress to the control's handlers exactly as typing would;
        ' the tests pass ChrW(13), the Enter key.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onKeyPress.Invoke(ctl, {New KeyPressEventArgs(ch)})
    End Sub

    ' A click on a control that is not a button (a label here), through its Click handlers.
    Private Shared Sub Click(ctl As Control)
        ' OnClick is protected on Control, and a label has no PerformClick. Invoking OnClick
        ' raises the Click event to every handler on the control.
        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onClick.Invoke(ctl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' drugDb chooses between the two connections mainB opens. The result is whatever
    ''' UsefulDB.SameData reports for a row with that value in that table and field. Each check
    ''' opens its own connection and closes it before returning.
    ''' </summary>
    Private Shared Function Exists(table As String, field As String, value As String, Optional drugDb As Boolean = False) As Boolean
        Return AppHost.Ui(Function()
                              Dim con = If(drugDb, mainB.OpenNewDrugCON(), mainB.OpenNewTyouzaiCON())
                              Dim found = UsefulDB.SameData(con, table, field, value)
                              con.Close()
                              Return found
                          End Function)
    End Function

    ' The saved patient as the program reads it back (DBin_outB.ScustS_* and friends).
    Private Shared Function LoadPatient(name As String) As Boolean
        Return AppHost.Ui(Function()
                              Dim con = mainB.OpenNewTyouzaiCON()
                              ' The load fills the shared DBin_outB fields, and every load
                              ' replaces them. A test must therefore compare those fields right
                              ' after loading the patient it means, before the next LoadPatient.
                              Dim found = DBin_outB.DataCustInOut(con, "", name, "2018/01/10", 2)
                              con.Close()
                              Return found
                          End Function)
    End Function

    ''' <summary>
    ''' Each entry starts with addB, so one open window can take several patients in a row. Besides
    ''' the given values, every patient gets 区分 "1", the kind whose item starts with "2", symbol
    ''' "12", number "345" and burden "30".
    ''' </summary>
    Private Shared Sub EnterPatient(f As CustDataF, tel As String, name As String, kana As String, birth As String, insurer As String, pub As String, recipient As String, Optional more As Action(Of CustDataF) = Nothing)
        AppHost.Ui(Sub()
                       f.addB.PerformClick()
                       f.cust_telT.Text = tel
                       f.cust_nameT.Text = name
                       f.cust_furiganaT.Text = kana
                       f.cust_birthT.Text = birth
                       f.distiRB0.Checked = True
                       f.cust_kubunT.Text = "1"
                       f.insu_noCO.Text = insurer
                       ' The kind is picked from the box's own items by its leading "2".
                       ' TakesTheKindTypedAsItsNumber shows that this item reads "2 本外". First
                       ' throws if no item starts that way.
                       f.cust_kindCO.Text = f.cust_kindCO.Items.Cast(Of String).First(Function(k) k.StartsWith("2"))
                       f.insu_kigouCO.Text = "12"
                       f.insu_bangouT.Text = "345"
                       f.insu_futanT.Text = "30"
                       f.pub1_NoCO.Text = pub
                       f.pub1_zyukyuT.Text = recipient
                       ' more runs after all the standard fields, inside the same call. It can add
                       ' boxes such as an address or a reduction, or overwrite any value set
                       ' above.
                       If more IsNot Nothing Then more(f)
                   End Sub)
        ' The checks on the entry only warn; "No" (いいえ) goes on with the data as entered.
        For Each answer In {"No", "No", "No"}
            ' The answers are queued before okB is clicked, since the warnings come during that
            ' click. There is room for up to three warnings; any answers left over are dropped
            ' just after.
            AppHost.Answers.Enqueue(answer)
        Next
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
    End Sub

    <Fact>
    Public Sub RegistersTwoPatientsWithInsuranceAndPublicExpense()
        Dim main = AppHost.Start()
        ' One window serves both registrations; the second entry starts from addB on the same
        ' form.
        Dim f = Opened(Of CustDataF)(main.data_custM)
        EnterPatient(f, "0312340001", "前田　太郎", "ﾏｴﾀﾞ ﾀﾛｳ", "1960/05/10", "06130017", "21130018", "1234566")
        EnterPatient(f, "0312340002", "佐藤　花子", "ｻﾄｳ ﾊﾅｺ", "1972/11/03", "01130012", "15130016", "7654320")

        Assert.True(LoadPatient("前田　太郎"))
        ' Each patient must read back its own telephone, insurer, public expense and recipient.
        ' This shows the second registration did not overwrite the first.
        Assert.Equal({"0312340001", "06130017", "21130018", "1234566"}, {DBin_outB.ScustS_tel, DBin_outB.SinsuS_no, DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu})
        Assert.True(LoadPatient("佐藤　花子"))
        Assert.Equal({"0312340002", "01130012", "15130016", "7654320"}, {DBin_outB.ScustS_tel, DBin_outB.SinsuS_no, DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu})
    End Sub

    ' An address and an allergy of 50 characters, the most the messages allow, are saved on 登録
    ' and again on 修正. A reduction (減免) entered with an insurance already stored is kept with
    ' it, though another insurance holds the same reduction.
    <Fact>
    Public Sub SavesTextsAtTheirLimitAndAReductionOfAStoredInsurance()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        ' Ten characters of prefix plus 40 repeats gives exactly 50 characters.
        Dim address = "東京都千代田区丸の内" & StrDup(40, "一")
        ' StrDup(50, …) gives 50 characters, the same length as the address.
        Dim allergy = StrDup(50, "卵")
        EnterPatient(f, "0312340006", "長尾　六郎", "ﾅｶﾞｵ ﾛｸﾛｳ", "1966/06/06", "06130017", "21130018", "1234566",
                     Sub(x)
                         x.data_custT0.Text = address
                         x.data_custT2.Text = allergy
                     End Sub)
        Assert.True(LoadPatient("長尾　六郎"))
        Assert.Equal({address, allergy}, {DBin_outB.ScustS_address, DBin_outB.ScustS_allergy})

        ' 10 + 40 = 50 again, so the changed address also sits at the limit.
        Dim changed = "大阪府大阪市北区梅田" & StrDup(40, "二")
        AppHost.Ui(Sub()
                       f.cust_nameCO0.Text = "長尾"
                       ' Typing the surname and Enter looks the patient up. updateB then opens the
                       ' found entry for change, and only after that is the address replaced.
                       Key(f.cust_nameCO0, ChrW(13))
                       f.updateB.PerformClick()
                       f.data_custT0.Text = changed
                   End Sub)
        ' On a change, okB's first question is answered Yes and later ones No. Leftovers are
        ' cleared right after the click.
        For Each answer In {"Yes", "No", "No", "No"}
            AppHost.Answers.Enqueue(answer)
        Next
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        Assert.True(LoadPatient("長尾　六郎"))
        Assert.Equal({changed, allergy}, {DBin_outB.ScustS_address, DBin_outB.ScustS_allergy})

        ' The same reduction is given to the first and third patients, while the second, between
        ' them, has none.
        Dim reduction As Action(Of CustDataF) = Sub(x)
                                                    x.gen_NoT.Text = "5501"
                                                    x.gen_kubunCO.Text = "1"
                                                    x.gen_wariT.Text = "10"
                                                    x.gen_kinT.Text = "0"
                                                End Sub
        EnterPatient(f, "0312340007", "森　七郎", "ﾓﾘ ｼﾁﾛｳ", "1961/07/07", "06130017", "21130018", "1234566", reduction)
        ' The second patient stores the insurer 01130012 without a reduction. The third patient
        ' below then enters that insurer, which is already on file.
        EnterPatient(f, "0312340008", "森　八重", "ﾓﾘ ﾔｴ", "1963/08/08", "01130012", "15130016", "7654320")
        EnterPatient(f, "0312340009", "森　九郎", "ﾓﾘ ｸﾛｳ", "1990/09/09", "01130012", "15130016", "7654320", reduction)
        ' The join keeps only reduction rows attached to an insurance row of the third patient's
        ' telephone. Exactly one row, 5501, means the reduction was saved with that stored
        ' insurance.
        Assert.Equal({"5501"}, Rows("SELECT GE_bangou FROM insu_custs,genmens WHERE genmens.IN_ID=insu_custs.IN_ID AND IC_custTelID=?", "0312340009"))
    End Sub

    ''' <summary>Keeps the pages a print draws, as bitmaps, in place of a printer.</summary>
    Private Class PageController
        Inherits Drawing.Printing.PrintController
        ''' <summary>
        ''' Pages holds one bitmap per page started, in print order. The first print's page is
        ''' therefore Pages(0).
        ''' </summary>
        Public ReadOnly Pages As New List(Of Drawing.Bitmap)

        ''' <summary>
        ''' PrintDocument draws each page on the Graphics that OnStartPage returns. Here that
        ''' Graphics is of a bitmap sized to the page bounds, one pixel per unit, instead of the
        ''' printer's.
        ''' </summary>
        Public Overrides Function OnStartPage(document As Drawing.Printing.PrintDocument, e As Drawing.Printing.PrintPageEventArgs) As Drawing.Graphics
            Dim page As New Drawing.Bitmap(e.PageBounds.Width, e.PageBounds.Height)
            Pages.Add(page)
            Dim g = Drawing.Graphics.FromImage(page)
            ' A new Bitmap starts as transparent black, with red 0 in every pixel. Without this
            ' fill, the ink count would take every pixel as dark.
            g.Clear(Drawing.Color.White)
            Return g
        End Function
    End Class

    ' 薬歴簿表紙印刷: the form alone (項目のみ印刷), then the form with the patient on it.
    <Fact>
    Public Sub PrintsTheDrugHistoryCover()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        EnterPatient(f, "0312340005", "松本　清", "ﾏﾂﾓﾄ ｷﾖｼ", "1950/01/15", "06130017", "21130018", "1234566")
        Dim pages As New PageController
        AppHost.Ui(Sub()
                       f.cust_nameCO0.Text = "松本"
                       ' Enter in the name box looks up the patient just registered; the second
                       ' print draws its data.
                       Key(f.cust_nameCO0, ChrW(13))
                       ' The document's controller is kept so that it can be put back once both
                       ' prints have gone to the bitmaps.
                       Dim printer = mainB.PrinDocu.PrintController
                       mainB.PrinDocu.PrintController = pages
                       ' Checked is the items-only print, so page 0 is the bare form. Unchecked
                       ' follows, so page 1 carries the patient.
                       f.reki_printCH.Checked = True
                       f.reki_printB.PerformClick()
                       f.reki_printCH.Checked = False
                       f.reki_printB.PerformClick()
                       mainB.PrinDocu.PrintController = printer
                   End Sub)
        ' Every second pixel in each direction is sampled, a quarter of the page, and those with
        ' red below 128 count as ink. An 800 by 1000 page is sampled at 400 by 500, or 200,000
        ' points.
        Dim inked = pages.Pages.Select(Function(page) Enumerable.Range(0, page.Width \ 2).Sum(Function(x) Enumerable.Range(0, page.Height \ 2).Count(Function(y) page.GetPixel(x * 2, y * 2).R < 128))).ToList()
        ' Two pages in all means each print drew exactly one page.
        Assert.Equal(2, inked.Count)
        Assert.True(inked(0) > 1000, "the form's rules and item names")
        ' The patient print must exceed the bare form by more than 500 sampled dark points. Equal
        ' pages would fail this assertion.
        Assert.True(inked(1) > inked(0) + 500, "the patient printed on the form")
    End Sub

    <Fact>
    Public Sub ChangesAndDeletesAPatient()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        EnterPatient(f, "0312340003", "石井　一郎", "ｲｼｲ ｲﾁﾛｳ", "1958/02/20", "06130017", "21130018", "1234566")

        ' 修正: find the patient, change the address and save.
        AppHost.Ui(Sub()
                       f.cust_nameCO0.Text = "石井"
                       Key(f.cust_nameCO0, ChrW(13))
                       f.updateB.PerformClick()
                       ' The new address differs from the registered one, so reading it back
                       ' proves the change was written.
                       f.data_custT0.Text = "東京都千代田区丸の内1-1"
                   End Sub)
        For Each answer In {"Yes", "No", "No", "No"}
            AppHost.Answers.Enqueue(answer)
        Next
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        Assert.True(LoadPatient("石井　一郎"))
        Assert.Equal("東京都千代田区丸の内1-1", DBin_outB.ScustS_address)

        ' 削除: find the patient again and delete it, answering both confirmations.
        AppHost.Ui(Sub()
                       f.cust_nameCO0.Text = "石井"
                       Key(f.cust_nameCO0, ChrW(13))
                       f.deleteB.PerformClick()
                   End Sub)
        ' Both queued answers are Yes, so both questions let the delete go ahead.
        AppHost.Answers.Enqueue("Yes")
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        ' The name is looked for in insu_custs by IC_customer. No row left there means the delete
        ' reached that table.
        Assert.False(Exists("insu_custs", "IC_customer", "石井　一郎"))
    End Sub

    ' 種別 typed as its number and Enter: a listed number becomes its item and sets the burden, and
    ' a number the list lacks leaves the box empty to be typed again.
    <Fact>
    Public Sub TakesTheKindTypedAsItsNumber()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        AppHost.Ui(Sub()
                       ' No answers are queued, since this job never clicks okB; it only types
                       ' into the kind box.
                       f.addB.PerformClick()
                       f.cust_birthT.Text = "1960/05/10"
                       f.insu_noCO.Text = "06130017"
                       f.cust_kindCO.Text = "5"
                       ' "5" with Enter must leave the box empty, so a number that is not in the
                       ' list is not kept as text.
                       Key(f.cust_kindCO, ChrW(13))
                   End Sub)
        Assert.Equal("", AppHost.Ui(Function() f.cust_kindCO.Text))
        AppHost.Ui(Sub()
                       f.cust_kindCO.Text = "2"
                       Key(f.cust_kindCO, ChrW(13))
                   End Sub)
        ' "2" turns into its whole item, "2 本外", and the burden box becomes "30".
        Assert.Equal({"2 本外", "30"}, AppHost.Ui(Function() {f.cust_kindCO.Text, f.insu_futanT.Text}))
    End Sub

    <Fact>
    Public Sub FindsAPatientByNameAndByKana()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        EnterPatient(f, "0312340004", "高橋　次郎", "ﾀｶﾊｼ ｼﾞﾛｳ", "1965/07/07", "06130017", "21130018", "1234566")

        ' The patient is stored with a half-width kana reading, yet the full-width katakana is
        ' typed. Both the kanji surname and the katakana must fill the name and telephone boxes.
        For Each typed In {"高橋", "タカハシ"}
            AppHost.Ui(Sub()
                           ' cancelB runs before each search, so both lookups start from the same
                           ' window state.
                           f.cancelB.PerformClick()
                           f.cust_nameCO0.Text = typed
                           Key(f.cust_nameCO0, ChrW(13))
                       End Sub)
            Assert.Equal({"高橋　次郎", "0312340004"}, AppHost.Ui(Function() {f.cust_nameT.Text, f.cust_telT.Text}))
        Next
    End Sub

    ' A name with an apostrophe is looked up by its value.
    <Fact>
    Public Sub FindsAPatientWhoseNameHasAnApostrophe()
        Dim main = AppHost.Start()
        Dim f = Opened(Of CustDataF)(main.data_custM)
        EnterPatient(f, "0312340010", "O'Neil　Anna", "ｵﾆｰﾙ ｱﾝﾅ", "1970/01/01", "06130017", "21130018", "1234566")
        AppHost.Ui(Sub()
                       f.cancelB.PerformClick()
                       ' The typed text holds a single quote, the character that ends a string
                       ' literal in SQL. Finding the patient shows that the quote is taken as part
                       ' of the name.
                       f.cust_nameCO0.Text = "O'Neil"
                       Key(f.cust_nameCO0, ChrW(13))
                   End Sub)
        Assert.Equal({"O'Neil　Anna", "0312340010"}, AppHost.Ui(Function() {f.cust_nameT.Text, f.cust_telT.Text}))
    End Sub

    ''' <summary>
    ''' Unlike a change or a delete, no answers are queued here, and okB follows the fields in a
    ''' separate call.
    ''' </summary>
    Private Shared Sub EnterDoctor(f As DoctDataF, doctor As String, doctorKana As String, hospitalTel As String, hospital As String, hospitalKana As String, department As String)
        AppHost.Ui(Sub()
                       f.addB.PerformClick()
                       f.doct_nameT.Text = doctor
                       f.doct_furiganaT.Text = doctorKana
                       f.hosp_telIDT.Text = hospitalTel
                       f.hosp_nameT.Text = hospital
                       f.hosp_furiganaT.Text = hospitalKana
                       f.hosp_addT.Text = "東京都千代田区丸の内1-1"
                       f.depa_noT.Text = "380"
                       f.depa_nameT.Text = department
                   End Sub)
        AppHost.Ui(Sub() f.okB.PerformClick())
    End Sub

    <Fact>
    Public Sub RegistersADoctorAtAHospitalWithADepartment()
        Dim main = AppHost.Start()
        Dim f = Opened(Of DoctDataF)(main.data_doctM)
        EnterDoctor(f, "中村　健一", "ﾅｶﾑﾗ ｹﾝｲﾁ", "0355550001", "丸の内中央病院", "ﾏﾙﾉｳﾁﾁｭｳｵｳﾋﾞｮｳｲﾝ", "漢方内科")

        ' One add must write four tables: the doctor, the hospital, the department, and the DHDs
        ' row keyed by the hospital telephone in HO_kID.
        Assert.True(Exists("doctors", "DO_name", "中村　健一"))
        Assert.True(Exists("hospitals", "HO_medical", "丸の内中央病院"))
        Assert.True(Exists("departments", "DE_name", "漢方内科"))
        Assert.True(Exists("DHDs", "HO_kID", "0355550001"))
    End Sub

    ' The form numbers a new doctor by the minute (yyMMddhhmm) and refuses a second one within the
    ' same minute, so the doctors the other jobs work on are put in place by the program's own writes.
    Private Shared Sub SeedDoctor(id As String, doctor As String, doctorKana As String, hospitalTel As String, hospital As String, hospitalKana As String)
        AppHost.Ui(Sub()
                       Dim con = mainB.OpenNewTyouzaiCON()
                       ' The DHDs row names the doctor id and the hospital telephone written just
                       ' before it. Each job passes its own id and telephone, so the rows of
                       ' different jobs do not meet.
                       DBin_outB.AddDoctInOut(con, id, doctor, doctorKana)
                       DBin_outB.AddHospInOut(con, hospitalTel, hospital, hospitalKana, "東京都港区芝公園4-2", "13", "1", "1310001")
                       DBin_outB.AddDHDsInOut(con, id, hospitalTel, "0")
                       con.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub ChangesAndDeletesADoctor()
        Dim main = AppHost.Start()
        ' The rows are written before Opened, so the window opened afterwards finds them in the
        ' database.
        SeedDoctor("D00000002", "小林　誠", "ｺﾊﾞﾔｼ ﾏｺﾄ", "0355550002", "芝公園クリニック", "ｼﾊﾞｺｳｴﾝｸﾘﾆｯｸ")
        Dim f = Opened(Of DoctDataF)(main.data_doctM)

        AppHost.Ui(Sub()
                       f.doctorCO0.Text = "小林"
                       Key(f.doctorCO0, ChrW(13))
                       f.updateB.PerformClick()
                       f.doct_furiganaT.Text = "ｺﾊﾞﾔｼ ｾｲ"
                   End Sub)
        ' A doctor change takes a single Yes on OK.
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        ' The new reading is looked for by value, so its presence shows the change was saved.
        Assert.True(Exists("doctors", "DO_furigana", "ｺﾊﾞﾔｼ ｾｲ"))

        AppHost.Ui(Sub()
                       f.doctorCO0.Text = "小林"
                       Key(f.doctorCO0, ChrW(13))
                       f.deleteB.PerformClick()
                   End Sub)
        AppHost.Answers.Enqueue("Yes")
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        Assert.False(Exists("doctors", "DO_name", "小林　誠"))
        ' Deleting the doctor must also leave no DHDs row for that hospital's telephone.
        Assert.False(Exists("DHDs", "HO_kID", "0355550002"))
    End Sub

    <Fact>
    Public Sub FindsADoctorByNameAndByKana()
        Dim main = AppHost.Start()
        SeedDoctor("D00000003", "加藤　裕子", "ｶﾄｳ ﾕｳｺ", "0355550003", "芝浦内科医院", "ｼﾊﾞｳﾗﾅｲｶｲｲﾝ")
        Dim f = Opened(Of DoctDataF)(main.data_doctM)
        For Each typed In {"加藤", "カトウ"}
            AppHost.Ui(Sub()
                           f.cancelB.PerformClick()
                           f.doctorCO0.Text = typed
                           Key(f.doctorCO0, ChrW(13))
                       End Sub)
            ' Full-width katakana is typed, but the reading must show as stored, in half-width
            ' kana.
            Assert.Equal({"加藤　裕子", "ｶﾄｳ ﾕｳｺ", "芝浦内科医院"}, AppHost.Ui(Function() {f.doct_nameT.Text, f.doct_furiganaT.Text, f.hosp_nameT.Text}))
        Next
    End Sub

    Private Shared Sub EnterDrug(f As Drug_DataF, code As String, name As String, kana As String, price As String, yjCode As String)
        AppHost.Ui(Sub()
                       f.addB.PerformClick()
                       f.drugT0.Text = code
                       f.drugnameCO0.Text = name
                       f.furiganaT.Text = kana
                       f.drugT1.Text = price
                       ' Clearing the selection first makes the next line a real change, even when
                       ' 内用薬 was already selected. The box's selection handlers then run on every
                       ' entry.
                       f.zaigataCO.SelectedIndex = -1
                       f.zaigataCO.SelectedItem = "内用薬"
                       f.taniCO.Text = "錠"
                       f.drugT12.Text = yjCode
                       ' okB is clicked in the same call as the fields. Nothing is queued, so an
                       ' add is expected to ask nothing.
                       f.okB.PerformClick()
                   End Sub)
    End Sub

    <Fact>
    Public Sub RegistersThreeDrugsUnderAGenericName()
        Dim main = AppHost.Start()
        Dim f = Opened(Of Drug_DataF)(main.data_drugM)
        ' The generic name first, on the 一般名データ panel.
        AppHost.Ui(Sub()
                       ' DrugGeneB is clicked before and after the generic entry. The drug entries
                       ' that follow are made after this second click.
                       f.DrugGeneB.PerformClick()
                       f.addB.PerformClick()
                       f.generalT0.Text = "1149901F1ZZZ"
                       f.generalT1.Text = "【般】テスプロフェン錠60mg"
                       f.generalT2.Text = "ﾃｽﾌﾟﾛﾌｪﾝ"
                       f.generalT5.Text = "9.8"
                       ' Index 0 picks the first item of the generic's division box.
                       f.geneDividCO.SelectedIndex = 0
                       f.okB.PerformClick()
                       f.DrugGeneB.PerformClick()
                   End Sub)
        ' All three drug codes given as the last argument share their first nine characters,
        ' 1149901F1, with the generic's code 1149901F1ZZZ.
        EnterDrug(f, "620990101", "テスプロフェン錠60mg「A」", "ﾃｽﾌﾟﾛﾌｪﾝ", "9.8", "1149901F1011")
        EnterDrug(f, "620990102", "テスプロフェン錠60mg「B」", "ﾃｽﾌﾟﾛﾌｪﾝ", "9.8", "1149901F1020")
        EnterDrug(f, "620990103", "テスプロフェン錠60mg「C」", "ﾃｽﾌﾟﾛﾌｪﾝ", "10.1", "1149901F1038")

        ' True sends the lookup to the drug database.
        Assert.True(Exists("DrugGenerals", "G_ID", "1149901F1ZZZ", True))
        ' The generic lists the three drugs; 「A」 becomes its preferred drug (G_choiceDr).
        AppHost.Ui(Sub()
                       f.DrugGeneB.PerformClick()
                       ' "ﾃｽﾌﾟﾛ" is a half-width prefix of the kana that the generic and all three
                       ' drugs were given.
                       f.generalCO.Text = "ﾃｽﾌﾟﾛ"
                       Key(f.generalCO, ChrW(13))
                   End Sub)
        ' Three items means one for each drug entered above.
        Assert.Equal(3, AppHost.Ui(Function() f.geneDrLI.Items.Count))
        AppHost.Ui(Sub()
                       ' The list's items are DictionaryEntry values carrying the drug code. The
                       ' one for 「A」 is chosen by its code, not by its position.
                       f.geneDrLI.SelectedItem = f.geneDrLI.Items.Cast(Of DictionaryEntry).First(Function(d) CStr(d.Value) = "620990101")
                       f.geneAddB.PerformClick()
                   End Sub)
        ' G_choiceDr holding 620990101 shows that geneAddB stored the selected drug.
        Assert.True(Exists("DrugGenerals", "G_choiceDr", "620990101", True))
        AppHost.Ui(Sub() f.DrugGeneB.PerformClick())
    End Sub

    <Fact>
    Public Sub ChangesAndDeletesADrug()
        Dim main = AppHost.Start()
        Dim f = Opened(Of Drug_DataF)(main.data_drugM)
        EnterDrug(f, "620990201", "ケシテスト錠5mg", "ｹｼﾃｽﾄ", "12.5", "2149901F1010")
        ' The price goes from 12.5 to 11.2, and the stored D_yakka is compared as the text "11.2".
        ChangePrice(f, "ケシテスト", "11.2")
        Assert.True(Exists("DrugDatas", "D_yakka", "11.2", True))

        AppHost.Ui(Sub()
                       f.drugnameCO0.Text = "ケシテスト"
                       Key(f.drugnameCO0, ChrW(13))
                       f.deleteB.PerformClick()
                   End Sub)
        ' The delete, like the other deletes, is answered Yes twice.
        AppHost.Answers.Enqueue("Yes")
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
        Assert.False(Exists("DrugDatas", "D_name", "ケシテスト錠5mg", True))
    End Sub

    ''' <summary>Finds the drug by the name typed and saves it with a new price (変更, OK, Yes).</summary>
    Private Shared Sub ChangePrice(f As Drug_DataF, name As String, price As String)
        ' The drug is found by the start of its name, put in change mode, and given the new price.
        ' OK then gets one Yes.
        AppHost.Ui(Sub()
                       f.drugnameCO0.Text = name
                       Key(f.drugnameCO0, ChrW(13))
                       f.updateB.PerformClick()
                       f.drugT1.Text = price
                   End Sub)
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub() f.okB.PerformClick())
        AppHost.Answers.Clear()
    End Sub

    <Fact>
    Public Sub FindsADrugByNameAndByKana()
        Dim main = AppHost.Start()
        Dim f = Opened(Of Drug_DataF)(main.data_drugM)
        EnterDrug(f, "620990301", "サガシテスト錠10mg", "ｻｶﾞｼﾃｽﾄ", "5.7", "3149901F1010")
        ' The longer prefix and the shorter one must both land on the same code and full name.
        For Each typed In {"サガシテスト錠", "サガシテスト"}
            AppHost.Ui(Sub()
                           f.cancelB.PerformClick()
                           f.drugnameCO0.Text = typed
                           Key(f.drugnameCO0, ChrW(13))
                       End Sub)
            Assert.Equal({"620990301", "サガシテスト錠10mg"}, AppHost.Ui(Function() {f.drugT0.Text, f.drugnameCO0.Text}))
        Next
    End Sub

    ' A price of 0 is no price: the add and the change are both refused, and nothing is written.
    <Fact>
    Public Sub RefusesADrugPriceOfZero()
        Dim main = AppHost.Start()
        Dim f = Opened(Of Drug_DataF)(main.data_drugM)
        ' A price of "0" on add must leave no row under that code.
        EnterDrug(f, "620990501", "ムリョウテスト錠1mg", "ﾑﾘｮｳﾃｽﾄ", "0", "5149901F1010")
        Assert.False(Exists("DrugDatas", "D_ID", "620990501", True))
        ' After the refused add, cancelB leaves the add before EnterDrug starts the next one.
        AppHost.Ui(Sub() f.cancelB.PerformClick())
        EnterDrug(f, "620990502", "ムリョウテスト錠2mg", "ﾑﾘｮｳﾃｽﾄ", "7.25", "5149901F1020")
        ' The change to "0" is tried on a drug saved at 7.25. Finding 7.25 still stored shows the
        ' change was refused.
        ChangePrice(f, "ムリョウテスト錠2mg", "0")
        Assert.True(Exists("DrugDatas", "D_yakka", "7.25", True))
    End Sub

    ' Enter in the last box of the drug panel (drugT16) and of the generic-name panel (generalT7)
    ' keeps the focus there, as in the box before it, with no error message.
    <Fact>
    Public Sub EnterInTheLastBoxOfAPanelShowsNoError()
        Dim main = AppHost.Start()
        Dim f = Opened(Of Drug_DataF)(main.data_drugM)
        ' Every message recorded during the clicks would raise this count, so an equal count
        ' afterward means none was shown.
        Dim before = AppHost.Messages.Count
        AppHost.Ui(Sub()
                       f.addB.PerformClick()
                       Key(f.drugT16, ChrW(13))
                       f.cancelB.PerformClick()
                       f.DrugGeneB.PerformClick()
                       f.addB.PerformClick()
                       Key(f.generalT7, ChrW(13))
                       f.cancelB.PerformClick()
                       f.DrugGeneB.PerformClick()
                   End Sub)
        Assert.Equal(before, AppHost.Messages.Count)
    End Sub

    ' 医薬品 for the allergy field: a search with one hit lands in the field as a pick does.
    <Fact>
    Public Sub AOneHitDrugSearchLandsInTheAllergyField()
        Dim main = AppHost.Start()
        ' The drug is registered in its own window first, so the search below has exactly one hit.
        EnterDrug(Opened(Of Drug_DataF)(main.data_drugM), "620990401", "ヒトツテスト錠1mg", "ﾋﾄﾂﾃｽﾄ", "5.0", "4149901F1010")
        Dim f = Opened(Of CustDataF)(main.data_custM)
        Dim allergy = AppHost.Ui(Function()
                                     f.addB.PerformClick()
                                     ' OnEnter is protected and is raised by reflection on the
                                     ' allergy box. The picker is read only after the box has been
                                     ' entered.
                                     GetType(Control).GetMethod("OnEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.data_custT3, {EventArgs.Empty})
                                     ' This is the DrugOutF default instance that My.Forms keeps,
                                     ' the form the picker's controls are read from.
                                     Dim picker = Global.調剤支援v12.My.MyProject.Forms.DrugOutF
                                     picker.drug_outCO0.Text = "ﾋﾄﾂﾃｽﾄ"
                                     ' The half-width kana plus Enter searches. With one hit, the
                                     ' test expects the name to reach the allergy box.
                                     Key(picker.drug_outCO0, ChrW(13))
                                     picker.unloadC.PerformClick()
                                     Return f.data_custT3.Text
                                 End Function)
        ' The name arrives followed by vbCrLf, the same ending a pick from the list gives.
        Assert.Equal("ヒトツテスト錠1mg" & vbCrLf, allergy)
    End Sub

    <Fact>
    Public Sub ImportsASmallPatientFile()
        Dim main = AppHost.Start()
        Dim file = IO.Path.Combine(AppHost.Root, "patients.csv")
        ' Code page 932 is Shift_JIS. Every row has 15 comma-separated fields; the third row
        ' leaves fields 11 and 12 empty and fills 13 and 14 with full-width digits.
        IO.File.WriteAllLines(file, {
            "0312350001,伊藤　一郎,ｲﾄｳ ｲﾁﾛｳ,男,1955/04/01,06130017,12,345,30,本人,21130018,1234566,,,東京都千代田区丸の内1-1",
            "0312350002,渡辺　恵子,ﾜﾀﾅﾍﾞ ｹｲｺ,女,1980/08/15,01130012,34,567,30,家族,,,,,東京都港区芝公園4-2",
            "0312350003,山本　三郎,ﾔﾏﾓﾄ ｻﾌﾞﾛｳ,男,1948/10/20,06130017,56,789,30,本人,,,２１１３００１８,７６５４３２８,東京都港区芝公園4-3"}, Text.Encoding.GetEncoding(932))
        AppHost.Ui(Sub()
                       ' Every open form is closed except the main window and the one named
                       ' GuideF. The list is snapshotted first, since closing changes OpenForms.
                       For Each open In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot main AndAlso o.Name <> "GuideF").ToList()
                           open.Close()
                       Next
                       ' The menu is offered while no entry is open.
                       AppHost.Answers.Clear()
                       ' A single-line If covers every statement after Then, so the Yes is queued
                       ' and cancelB clicked only when an entry is open.
                       If main.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : main.cancelB.PerformClick()
                   End Sub)
        ' One Yes is queued for a question the two menu clicks may raise, and it is cleared right
        ' after them.
        AppHost.Answers.Enqueue("Yes")
        AppHost.Ui(Sub()
                       main.mainteM.PerformClick()
                       main.mainte_importM.PerformClick()
                   End Sub)
        AppHost.Answers.Clear()
        ' First throws if the import menu opened no CustImportF.
        Dim f = AppHost.Ui(Function() Application.OpenForms.OfType(Of CustImportF)().First())
        AppHost.Ui(Sub()
                       f.kindOP1.PerformClick()
                       ' The file path is set directly on the dialog's FileName. The label click
                       ' then carries on from that name.
                       f.fileOFD.FileName = file
                       Click(f.imp_dbL)
                   End Sub)
        ' Comma separated, field n of the file into item n, men marked 男; then read and import all.
        AppHost.Ui(Sub()
                       f.divideOP0.PerformClick()
                       ' divideT is a private TextBox array on CustImportF, reached by reflection.
                       ' Box i gets i + 1, so box 0 reads field 1, the telephone, and box 14 reads
                       ' field 15, the address.
                       Dim columns = DirectCast(GetType(CustImportF).GetField("divideT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), TextBox())
                       For i = 0 To 14
                           columns(i).Text = CStr(i + 1)
                       Next
                       ' Rows holding this text in the sex field are taken as men. The assertions
                       ' expect 1 for the 男 row and 2 for the 女 row.
                       f.distiniT.Text = "男"
                       f.setB.PerformClick()
                       f.impAllB.PerformClick()
                       f.Close()
                   End Sub)

        Assert.True(LoadPatient("伊藤　一郎"))
        ' The first row's 男 is read back as ScustS_disti "1", and its address comes from field 15.
        Assert.Equal({"0312350001", "1", "06130017", "21130018", "1234566", "東京都千代田区丸の内1-1"}, {DBin_outB.ScustS_tel, DBin_outB.ScustS_disti, DBin_outB.SinsuS_no, DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu, DBin_outB.ScustS_address})
        Assert.True(LoadPatient("渡辺　恵子"))
        ' The 女 row is read back as "2", and its insurer comes through unchanged.
        Assert.Equal({"0312350002", "2", "01130012"}, {DBin_outB.ScustS_tel, DBin_outB.ScustS_disti, DBin_outB.SinsuS_no})
        ' The second public expense written in full-width digits is stored as half-width, as the first is.
        Assert.True(LoadPatient("山本　三郎"))
        ' The third row has no first public expense. Its full-width fields 13 and 14 are expected
        ' as the second public expense in half-width digits.
        Assert.Equal({"21130018", "7654328"}, {DBin_outB.SpubS2_No, DBin_outB.SpubS2_zyukyu})
    End Sub

End Class
