Imports System.Reflection

''' <summary>
''' The DX windows (medicine bags, dosing table, drug history, standing prescriptions, the helper
''' windows and their settings) on a prescription of 2018/04/10 in the current slot: 袋テスト錠 3錠
''' 1日3回毎食後 14日分 and 袋サンプル散 1ｇ 発熱時 5回分. Each window is opened through its button's
''' handler; printouts go to a preview controller and are counted.
''' </summary>
Public Class DxWindowsTests
    Implements IDisposable

    ''' <summary>The printer before the job's first count, and the counters: put back after each job.</summary>
    Private printer As Drawing.Printing.PrintController
    ''' <summary>
    ''' Each PrintCounter call adds its counting handler here, so Dispose can detach every one at
    ''' the end of the test. xUnit builds a new instance of the class for each test, so the list
    ''' holds only the current test's handlers.
    ''' </summary>
    Private ReadOnly counters As New List(Of Drawing.Printing.PrintPageEventHandler)

    ''' <summary>
    ''' Puts back the print controller saved by the first PrintCounter call and detaches every
    ''' counting handler. After this, the next test prints through the original controller, and old
    ''' counters no longer count its pages.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' If PrintCounter never ran in this test, printer is still Nothing and there is nothing to
        ' put back.
        If printer Is Nothing Then Return
        AppHost.Ui(Sub()
                       ' The tests count the printouts of all the windows on this one document, so
                       ' its controller must be restored here rather than in each window.
                       mainB.PrinDocu.PrintController = printer
                       For Each counter In counters
                           RemoveHandler mainB.PrinDocu.PrintPage, counter
                       Next
                   End Sub)
    End Sub

    ''' <summary>
    ''' Gives the application's My.Forms collection. Its properties create a form's default instance
    ''' on first access, and make a new one after that instance has been closed and disposed. This
    ''' is why the tests read a window again through F() after closing it.
    ''' </summary>
    Private Shared Function F() As Global.調剤支援v12.My.MyProject.MyForms
        Return Global.調剤支援v12.My.MyProject.Forms
    End Function

    ''' <summary>Runs a Private event handler of the form, as its button would.</summary>
    Private Shared Sub Click(target As Object, handler As String, Optional sender As Object = Nothing)
        ' Searches instance methods, public and non-public, because the form's event handlers are
        ' Private. If the handler name is wrong, m is Nothing and the test fails at the Invoke.
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        ' The handler gets sender, which is Nothing unless the caller passes the control, and
        ' EventArgs.Empty. An exception thrown inside the handler comes back wrapped in a
        ' TargetInvocationException.
        m.Invoke(target, New Object() {sender, EventArgs.Empty})
    End Sub

    ''' <summary>Counts the pages the next prints draw, without a printer.</summary>
    Private Function PrintCounter() As Func(Of Integer)
        ' Both the counting lambda and the returned function capture pages, so the returned
        ' function reads the current count each time it is called, not a copy taken here.
        Dim pages As Integer = 0
        ' Adds one per PrintPage event, which is one per page drawn. For example, a job that draws
        ' three bags raises three events and leaves pages at 3.
        Dim counter As Drawing.Printing.PrintPageEventHandler = Sub(s, e) pages += 1
        counters.Add(counter)
        AppHost.Ui(Sub()
                       ' Only the first call in a test saves the controller. PackPage runs
                       ' PrintCounter twice, and this check keeps its second call from saving the
                       ' first call's preview controller as the one to restore.
                       If printer Is Nothing Then printer = mainB.PrinDocu.PrintController
                       ' With a PreviewPrintController the pages are drawn to images instead of a
                       ' printer. PackPage later reads those images through GetPreviewPageInfo on
                       ' this controller.
                       mainB.PrinDocu.PrintController = New Drawing.Printing.PreviewPrintController()
                       ' Counters from earlier calls stay attached until Dispose, so all of them
                       ' count the pages of a later job.
                       AddHandler mainB.PrinDocu.PrintPage, counter
                   End Sub)
        ' Callers read this after the print step, and it returns the number of pages drawn since
        ' this call.
        Return Function() pages
    End Function

    ''' <summary>
    ''' Writes one test drug into DrugDatas. The name goes to both D_name and I_name, tani to
    ''' D_tani, kizyun to D_kizyunCode and sayou to I_cust_sayou. D_color starts empty, and PackPage
    ''' sets it afterwards.
    ''' </summary>
    Private Shared Sub AddDrug(con As Object, id As String, name As String, tani As String, kizyun As String, sayou As String)
        Dim cols = "D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug,D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani,D_yobi"
        ' Deleting by D_ID first means that running LoadPrescription in every test still leaves
        ' exactly one row per drug.
        Sql(con, "DELETE FROM DrugDatas WHERE D_ID=?", id)
        ' The six arguments fill the six ? markers in order: id, name, tani, name, kizyun, sayou.
        ' Every other column gets the literal written in the VALUES list.
        Sql(con, "INSERT INTO DrugDatas (" & cols & ") VALUES (?,0,?,'ﾃｽﾄ',?,10,'','',0,'',?,'','',?,'','','','','',?,'','','','','','','','',0,0,0,1000,'','','','','','','','')", id, name, tani, name, kizyun, sayou)
    End Sub

    ''' <summary>
    ''' Puts the prescription in the current slot as a stored one is loaded, and shows its drug
    ''' information (薬情(F3)), which fills the rows the DX windows copy.
    ''' </summary>
    Private Shared Function LoadPrescription(Optional Szai0 As String = "内服") As mainF
        ' Every test that needs the prescription goes through here. The main form returned by
        ' AppHost.Start is the one whose buttons the tests click.
        Dim main = AppHost.Start()
        ' Clears any queued answers left by an earlier test, so they cannot answer a dialog raised
        ' in this one.
        AppHost.Answers.Clear()
        AppHost.Ui(Sub()
                       ' A bag window still open from an earlier test is closed, so the yakutaiB
                       ' handler later builds a new one from this prescription.
                       If FormLoad("DX_yakutaiF") Then F().DX_yakutaiF.Close()
                       ' The drugs are stored before the slot refers to their IDs, so the drug
                       ' information step below can find them.
                       Dim con As Object = mainB.OpenNewDrugCON()
                       AddDrug(con, "620000021", "袋テスト錠５ｍｇ", "錠", "1149019F1020", "熱を下げます")
                       AddDrug(con, "620000022", "袋サンプル散", "ｇ", "1149019B1020", "痛みをおさえます")
                       mainB.CloseNewDrugCON(con)
                       ' n is the current slot. Every write below goes into that index of the
                       ' InsuDataB arrays.
                       Dim n = InsuDataB.IpresNo
                       ' The slot is cleared first, so rows from a prescription loaded by an
                       ' earlier test do not remain beside these two.
                       InsuDataB.ClearConsPresDataInDa(n)
                       InsuDataB.Scust_pres_name(n) = "山田太郎"
                       ' This ID is what the drug history window shows in yakuT(0) in
                       ' DrugHistoryEntryIsSavedAndReadBack.
                       InsuDataB.Scons_pres_ID(n) = "2018/04/10/10/3000"
                       InsuDataB.Scons_pres_date(n) = "2018/04/10"
                       InsuDataB.Shosp_pres_name(n) = "テスト医院"
                       InsuDataB.Izai_array_suu(n) = 1
                       InsuDataB.Idrug_array_suu(n) = 1
                       ' Each row has nine fields. Field 5 is the count (14 and 5), field 6 the
                       ' form (Szai0 or 屯服) and field 7 the usage text; the tests rewrite fields 6
                       ' and 7 later.
                       Dim zai = {New String() {"0", "", "1", "2018/04/10", "2018/04/10", "14", Szai0, "1日3回毎食後", "3"},
                                  New String() {"1", "", "1", "2018/04/10", "2018/04/10", "5", "屯服", "発熱時", "1"}}
                       For z = 0 To 1
                           For k = 0 To 8
                               ' The field index k comes in the middle and the row z comes last.
                               ' Swapping them would write row data into the wrong fields.
                               InsuDataB.Spres_zai(n, k, z) = zai(z)(k)
                           Next
                       Next
                       ' The first field of each drug row holds the same value as the first field
                       ' of one zai row, so drug 0 goes with row 0 and drug 1 with row 1. The
                       ' second field is the D_ID written by AddDrug, and the third is the amount
                       ' with its unit.
                       InsuDataB.Spres_drug(n, 0, 0) = "0" : InsuDataB.Spres_drug(n, 1, 0) = "620000021" : InsuDataB.Spres_drug(n, 2, 0) = "3錠"
                       InsuDataB.Spres_drug(n, 0, 1) = "1" : InsuDataB.Spres_drug(n, 1, 1) = "620000022" : InsuDataB.Spres_drug(n, 2, 1) = "1ｇ"
                       ' The drug information handler fills the j_ rows, such as j_seibunT and
                       ' j_asaT, that the later tests and the DX windows read. It is run with its
                       ' button as sender.
                       Click(main, "pre_jyouB_Click", main.pre_jyouB)
                   End Sub)
        Return main
    End Function

    <Fact>
    Public Sub WarningRedGoesWithTheWarnedDrugOnly()
        ' The warning is stored before LoadPrescription, so the first drug information showing
        ' already applies it.
        AppHost.Start()
        AppHost.Ui(Sub()
                       Dim con As Object = mainB.OpenNewDrugCON()
                       Sql(con, "INSERT INTO Warnings (W_outline,W_contents,W_yobi) VALUES ('袋注意','','')")
                       ' MAX(W_ID) links the ingredient to the Warnings row just inserted,
                       ' provided IDs grow. The drug name 袋サンプル散 serves as the ingredient, with
                       ' 内用薬 as the form.
                       Sql(con, "INSERT INTO WarnIngres (WI_wID,WI_ingredient,WI_zai,WI_yobi) SELECT MAX(W_ID),'袋サンプル散','内用薬','' FROM Warnings")
                       mainB.CloseNewDrugCON(con)
                   End Sub)
        Dim main = LoadPrescription()
        ' The next prescription has the warned drug in the first row and the other in the second.
        Dim colours = AppHost.Ui(Function()
                                     ' Before the swap, row 1 holds the warned drug 袋サンプル散. The
                                     ' other two entries are filled after the second showing.
                                     Dim shown = {main.j_seibunT(1).ForeColor.ToArgb(), 0, 0}
                                     ' Swapping the two D_IDs moves the warned drug to row 0. If
                                     ' the red from the first showing stayed on row 1, shown(2)
                                     ' would be red instead of WindowText.
                                     InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0) = "620000022" : InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 1) = "620000021"
                                     Click(main, "pre_jyouB_Click", main.pre_jyouB)
                                     shown(1) = main.j_seibunT(0).ForeColor.ToArgb() : shown(2) = main.j_seibunT(1).ForeColor.ToArgb()
                                     Dim con As Object = mainB.OpenNewDrugCON()
                                     ' The ingredient link is removed inside the same step, so
                                     ' later tests do not see red rows. The Warnings row itself
                                     ' stays in the table.
                                     Sql(con, "DELETE FROM WarnIngres WHERE WI_ingredient='袋サンプル散'")
                                     mainB.CloseNewDrugCON(con)
                                     Return shown
                                 End Function)
        ' The expected order is red for row 1 before the swap, red for row 0 after it, and the
        ' normal window text colour for the unwarned row 1.
        Assert.Equal({Drawing.Color.Red.ToArgb(), Drawing.Color.Red.ToArgb(), Drawing.SystemColors.WindowText.ToArgb()}, colours)
    End Sub

    <Fact>
    Public Sub DrugInformationShowsTheDoseWrittenForEachTime()
        Dim main = LoadPrescription()
        Dim doses = AppHost.Ui(Function()
                                   ' Replaces the usage of row 0 with one that names a dose per
                                   ' time of day. Run again, the drug information handler splits
                                   ' it into 2 in the morning, nothing at noon and 1 in the
                                   ' evening.
                                   InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, 0) = "朝2錠夕1錠"
                                   Click(main, "pre_jyouB_Click", main.pre_jyouB)
                                   Return {main.j_asaT(0).Text, main.j_hiruT(0).Text, main.j_yuuT(0).Text}
                               End Function)
        Assert.Equal({"2", "", "1"}, doses)
    End Sub

    Private Shared Function OpenBags() As DX_yakutaiF
        Dim main = LoadPrescription()
        AppHost.Ui(Sub() Click(main, "yakutaiB_Click", main.yakutaiB))
        ' The window is read through DX_yakutaiF.FormInstance, the form as opened by the handler.
        Return AppHost.Ui(Function() DX_yakutaiF.FormInstance)
    End Function

    Private Shared Function Rows(bag As DX_yakutaiF, name As String, i As Integer) As String
        ' The private field named name is cast to a TextBox array and the text of box i is
        ' returned. An index past the array's end throws.
        Return AppHost.Ui(Function() CType(Field(bag, name), TextBox())(i).Text)
    End Function

    <Fact>
    Public Sub BagWindowShowsOneRowPerDrugWithItsBag()
        Dim bag = OpenBags()
        ' The header boxes show the patient name, the prescription date and the hospital that
        ' LoadPrescription wrote into the slot.
        Assert.Equal("山田太郎", AppHost.Ui(Function() bag.kihonT0.Text))
        Assert.Equal("2018/04/10", AppHost.Ui(Function() bag.kihonT1.Text))
        Assert.Equal("テスト医院", AppHost.Ui(Function() bag.kihonT3.Text))
        ' Row 0 copies zai row 0: 内服, the usage, 14 with the unit 日分, and the drug name. Taking 3
        ' tablets three times a day gives 1 in the morning box.
        Assert.Equal({"内服", "1日3回毎食後", "14", "日分", "袋テスト錠５ｍｇ", "1"},
                     {Rows(bag, "y_zaiT", 0), Rows(bag, "y_youhouT", 0), Rows(bag, "y_suuT", 0), Rows(bag, "y_taniT", 0), Rows(bag, "y_drugT", 0), Rows(bag, "y_asaT", 0)})
        ' The as-needed row gets the unit 回分 with its count of 5 instead of 日分.
        Assert.Equal({"屯服", "発熱時", "5", "回分", "袋サンプル散"},
                     {Rows(bag, "y_zaiT", 1), Rows(bag, "y_youhouT", 1), Rows(bag, "y_suuT", 1), Rows(bag, "y_taniT", 1), Rows(bag, "y_drugT", 1)})
        ' 42 tablets fill 4 volume units, the smallest bag by the default table.
        Assert.Equal("5", Rows(bag, "y_sizeT", 0))
    End Sub

    <Fact>
    Public Sub BagPrintAndAllBagPrintDrawOneBagEach()
        Dim bag = OpenBags()
        Dim pages = PrintCounter()
        ' Printing the selected bag must draw exactly one page.
        AppHost.Ui(Sub() Click(bag, "printB_Click", bag.printB))
        Assert.Equal(1, pages())
        ' auto counts the ticked y_autoCH boxes among the first two rows. Printing all bags draws
        ' one page per ticked row; with both rows ticked, the total would be 1 + 2 = 3.
        Dim auto = AppHost.Ui(Function() CType(Field(bag, "y_autoCH"), CheckBox()).Take(2).Count(Function(c) c.Checked))
        ' print_allB_Click can be reached from here, so it is called directly instead of through
        ' Click.
        AppHost.Ui(Sub() bag.print_allB_Click(bag.print_allB, EventArgs.Empty))
        Assert.Equal(1 + auto, pages())
    End Sub

    <Fact>
    Public Sub TimeSplitAddsARowForEachTimeOfTheDay()
        Dim bag = OpenBags()
        ' Splitting row 0 by time appends three rows after the two original ones, at indices 2 to
        ' 4, one for each meal of 1日3回毎食後. Each new row keeps the form 内服.
        AppHost.Ui(Sub() Click(bag, "this_pointB_Click", bag.this_pointB))
        Assert.Equal({"朝食後", "昼食後", "夕食後"}, {Rows(bag, "y_youhouT", 2), Rows(bag, "y_youhouT", 3), Rows(bag, "y_youhouT", 4)})
        Assert.Equal("内服", Rows(bag, "y_zaiT", 2))
        Dim pages = PrintCounter()
        AppHost.Ui(Sub()
                       ' Selects the fourth print choice before printing. The test expects this
                       ' job to draw exactly one page.
                       CType(Field(bag, "printRB"), RadioButton())(3).Checked = True
                       Click(bag, "printB_Click", bag.printB)
                   End Sub)
        Assert.Equal(1, pages())
    End Sub

    <Fact>
    Public Sub OnePackUpdateAddsThePackRowAndReleaseUnticksIt()
        ' With the form 一包 on row 0, the bag window shows the one-pack group houGB.
        Dim main = LoadPrescription("一包")
        AppHost.Ui(Sub() Click(main, "yakutaiB_Click", main.yakutaiB))
        Dim bag = AppHost.Ui(Function() DX_yakutaiF.FormInstance)
        Assert.True(AppHost.Ui(Function() bag.houGB.Visible))
        AppHost.Ui(Sub()
                       bag.houCH1.Checked = True
                       ' With houCH1 ticked, updating appends row 2 as a pack row: form 包,
                       ' morning, 14.
                       Click(bag, "updateB_Click", bag.updateB)
                   End Sub)
        Assert.Equal({"包", "朝食後", "14"}, {Rows(bag, "y_zaiT", 2), Rows(bag, "y_youhouT", 2), Rows(bag, "y_suuT", 2)})
        ' The release handler's name differs from its control's name, hou_kaiC, so the control is
        ' passed as sender explicitly.
        AppHost.Ui(Sub() Click(bag, "hou_kaiB_Click", bag.hou_kaiC))
        ' After the release, the first t_CH box is unticked.
        Assert.False(AppHost.Ui(Function() CType(Field(bag, "t_CH"), CheckBox())(0).Checked))
    End Sub

    ''' <summary>
    ''' The page of the one-pack bag of both drugs, taken in the morning, when the drug master gives
    ''' them these colours ("" = none).
    ''' </summary>
    Private Function PackPage(colour1 As String, colour2 As String) As Drawing.Bitmap
        Dim main = LoadPrescription("一包")
        AppHost.Ui(Sub()
                       Dim con As Object = mainB.OpenNewDrugCON()
                       ' Only D_color changes between the two calls of PackPage, so the two pages
                       ' differ only where a colour is drawn.
                       Sql(con, "UPDATE DrugDatas SET D_color=? WHERE D_ID=?", colour1, "620000021")
                       Sql(con, "UPDATE DrugDatas SET D_color=? WHERE D_ID=?", colour2, "620000022")
                       mainB.CloseNewDrugCON(con)
                       ' Row 1 is also made a one-pack row with the same usage, so both drugs go
                       ' into the same morning pack.
                       InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, 1) = "一包" : InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, 1) = "1日3回毎食後"
                       ' The drug information is run again so its rows take the changed colours
                       ' and row 1 before the bag window copies them.
                       Click(main, "pre_jyouB_Click", main.pre_jyouB)
                       Click(main, "yakutaiB_Click", main.yakutaiB)
                   End Sub)
        Dim bag = AppHost.Ui(Function() DX_yakutaiF.FormInstance)
        ' The count is never read here; the call only puts in the preview controller, so the page
        ' is drawn as an image.
        PrintCounter()
        Return AppHost.Ui(Function()
                              bag.houCH1.Checked = True
                              Click(bag, "updateB_Click", bag.updateB)
                              Click(bag, "hou_kaiB_Click", bag.hou_kaiC)
                              ' Selects the third print choice, which the test uses to print the
                              ' pack bag.
                              CType(Field(bag, "printRB"), RadioButton())(2).Checked = True
                              Click(bag, "printB_Click", bag.printB)
                              ' The cast holds because PrintCounter put in a
                              ' PreviewPrintController just before.
                              Dim pages = CType(mainB.PrinDocu.PrintController, Drawing.Printing.PreviewPrintController).GetPreviewPageInfo()
                              ' Copies the last preview page into a new Bitmap, so it can be read
                              ' pixel by pixel after the step.
                              Return New Drawing.Bitmap(pages(pages.Length - 1).Image)
                          End Function)
    End Function

    <Fact>
    Public Sub PackBagGivesADrugWithNoColourABlankColourCell()
        ' The two pages differ only in the second drug's colour: none on the first page, RED on
        ' the second.
        Dim blank = PackPage("WHITE", "")
        Dim red = PackPage("WHITE", "RED")
        ' The second drug's colour cell is where the two pages differ; on the first it is blank.
        Dim cell As Drawing.Rectangle = Drawing.Rectangle.Empty
        For y = 0 To blank.Height - 1
            For x = 0 To blank.Width - 1
                ' Grows a bounding rectangle over every pixel that differs. For example, differing
                ' pixels at (10,20) and (15,25) give a rectangle with left 10, top 20, width 6 and
                ' height 6.
                If blank.GetPixel(x, y) <> red.GetPixel(x, y) Then cell = If(cell.IsEmpty, New Drawing.Rectangle(x, y, 1, 1), Drawing.Rectangle.Union(cell, New Drawing.Rectangle(x, y, 1, 1)))
            Next
        Next
        ' An empty rectangle would mean the RED colour was not drawn at all, so there would be no
        ' cell to check.
        Assert.False(cell.IsEmpty)
        ' The top-left pixel of the page without a colour is taken as the paper colour.
        Dim background = blank.GetPixel(0, 0)
        Dim drawn = 0
        ' Right and Bottom lie just outside the rectangle, so the loops stop one short of them.
        For y = cell.Top To cell.Bottom - 1
            For x = cell.Left To cell.Right - 1
                If blank.GetPixel(x, y) <> background Then drawn += 1
            Next
        Next
        ' Every pixel in that cell on the page without a colour is paper, so nothing is drawn for
        ' a drug that has no colour.
        Assert.Equal(0, drawn)
    End Sub

    <Fact>
    Public Sub LabelPrintPrintsOneLabelForEachTickedRow()
        Dim bag = OpenBags()
        AppHost.Ui(Sub()
                       bag.l_youyouCH(0).Checked = True
                       bag.l_bunhouCH(1).Checked = True
                       ' Ticks one box in row 0 and a different box in row 1, then opens the label
                       ' window with them.
                       Click(bag, "labelB_Click", bag.labelB)
                   End Sub)
        Dim pages = PrintCounter()
        ' The label window's print handler is run with no sender. Two ticked boxes are expected to
        ' give two pages.
        AppHost.Ui(Sub() Click(F().labelF, "printB_Click"))
        Assert.Equal(2, pages())
    End Sub

    <Fact>
    Public Sub DosingTableShowsTheDaysFromTheStartDate()
        Dim main = LoadPrescription()
        AppHost.ModalHandler = Function(frm)
                                   ' Answers only the calendar window and returns False for any
                                   ' other modal form, leaving it to AppHost.
                                   If frm.Name <> "DX_calendarF" Then Return False
                                   Dim cal = CType(frm, DX_calendarF)
                                   cal.calendarDTP.Value = #4/10/2018#
                                   ' Chooses 2018/04/10 and confirms with OK, so the dosing table
                                   ' starts from that date.
                                   cal.okB.PerformClick()
                                   Return True
                               End Function
        AppHost.Ui(Sub() Click(main, "calendarB_Click", main.calendarB))
        ' Reset at once, so a later modal window in another test is not answered by this handler.
        AppHost.ModalHandler = Nothing
        AppHost.Ui(Sub() Click(main, "yakutaiB_Click", main.yakutaiB))
        Dim bag = AppHost.Ui(Function() DX_yakutaiF.FormInstance)
        AppHost.Ui(Sub() Click(bag, "touyo_gridB_Click", bag.touyo_gridB))
        Dim table = AppHost.Ui(Function() F().DX_touyohyouF)
        ' 14 days from the start date, one tablet each morning.
        Dim mornings = AppHost.Ui(Function() table.touyoDGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(0).Value) = "朝").Sum(Function(r) r.Cells.Cast(Of DataGridViewCell).Count(Function(c) CStr(c.Value) = "1")))
        Assert.Equal(14, mornings)
        ' 2018/04/10 is a Tuesday: the calendar starts on Sunday 4/8, the first dose two columns on.
        Assert.Equal("4月" & vbCrLf & "8" & vbCrLf & "日", AppHost.Ui(Function() CStr(table.touyoDGV.Item(1, 0).Value)))
        ' Column 1 is 4/8, so column 3 is 4/10, the start date, and it holds the first dose.
        Assert.Equal("1", AppHost.Ui(Function() CStr(table.touyoDGV.Item(3, 2).Value)))
        Dim pages = PrintCounter()
        ' The table's print handler is named printC_Click, while its button is printB.
        AppHost.Ui(Sub() Click(table, "printC_Click", table.printB))
        Assert.Equal(1, pages())
    End Sub

    <Fact>
    Public Sub DrugHistoryEntryIsSavedAndReadBack()
        Dim main = LoadPrescription()
        AppHost.Ui(Sub()
                       ' The slot's IpresOUTstate is set to 1 before the window opens. The other
                       ' history tests set it to 0.
                       InsuDataB.IpresOUTstate(InsuDataB.IpresNo) = 1
                       main.considerationT5.Text = "1000"
                       Click(main, "yakurekiB_Click", main.yakurekiB)
                   End Sub)
        Dim reki = AppHost.Ui(Function() F().DX_yakurekiF)
        ' The window copies the slot's prescription ID and the patient name set in
        ' LoadPrescription.
        Assert.Equal("2018/04/10/10/3000", AppHost.Ui(Function() reki.yakuT(0).Text))
        Assert.Equal("山田太郎", AppHost.Ui(Function() reki.yakuT(1).Text))
        Dim pages = PrintCounter()
        AppHost.Ui(Sub() Click(reki, "printB_Click"))
        Assert.Equal(1, pages())
        AppHost.Ui(Sub()
                       reki.sidouT(3).Text = "眠気に注意"
                       ' Saves the guidance text written into sidouT(3). The window is then
                       ' closed, so the next open reads the entry back from the database.
                       Click(reki, "save_clearB_Click")
                       reki.Close()
                   End Sub)
        ' Opened again, the entry comes from yakuDB.mdb as a stored record.
        AppHost.Ui(Sub() Click(main, "yakurekiB_Click", main.yakurekiB))
        ' After Close, F() gives a new instance, built from the stored entry.
        reki = AppHost.Ui(Function() F().DX_yakurekiF)
        Assert.Equal("眠気に注意", AppHost.Ui(Function() reki.sidouT(3).Text))
        ' Reopened on a stored entry, the window's title changes to 閲覧画面.
        Assert.Equal("閲覧画面", AppHost.Ui(Function() reki.Text))
        AppHost.Ui(Sub() reki.Close())
    End Sub

    <Fact>
    Public Sub DrugHistoryListShowsThePatientsEntries()
        AppHost.Start()
        Dim reki = AppHost.Ui(Function()
                                  Dim con As Object = mainB.OpenNewTyouzaiCON()
                                  ' The hospital, the patient and a consideration link the history
                                  ' entries to a hospital name through HO_telID and IC_custTelID.
                                  Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_flugs) VALUES ('0388887777','履歴テスト医院','ﾘﾚｷ',0)")
                                  Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana) VALUES ('0388880001','履歴　花子','ﾘﾚｷ ﾊﾅｺ')")
                                  Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun) VALUES ('2018/04/02/10/0000','0388880001','0388887777','2018/04/02',0)")
                                  mainB.CloseNewTyouzaiCON(con)
                                  con = mainB.OpenNewRekiCON()
                                  ' Two yakurekis rows for the same patient: the second ID adds
                                  ' "_1" and has a later record time. The list shows them as one
                                  ' entry with two versions.
                                  Sql(con, "INSERT INTO yakurekis (YA_ID,YA_custTelID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes,YA_zyouhou) VALUES ('2018/04/02/10/0000','0388880001','薬剤師A','2018/04/02 10:00','相談','新規','眠気がある')")
                                  Sql(con, "INSERT INTO yakurekis (YA_ID,YA_custTelID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes,YA_zyouhou) VALUES ('2018/04/02/10/0000_1','0388880001','薬剤師A','2018/04/03 09:00','相談','変更','眠気がある')")
                                  mainB.CloseNewRekiCON(con)
                                  ' With IpresOUTstate 0, opening the window does not depend on
                                  ' the loaded prescription.
                                  InsuDataB.IpresOUTstate(InsuDataB.IpresNo) = 0
                                  ' AppHost.Start returns the main form here; its handler is run
                                  ' without a sender.
                                  Click(AppHost.Start(), "yakurekiB_Click")
                                  Return F().DX_yakurekiF
                              End Function)
        ' 履歴画面(F10), the patient by name, 薬歴履歴表示; a click on the entry lists its two versions.
        Dim row = AppHost.Ui(Function()
                                 Click(reki, "recordB_Click")
                                 reki.insp_cust_nameCO0.Text = "履歴"
                                 ' OnKeyPress is Protected on Control, so it is reached by
                                 ' reflection. Passing character 13 acts as the Enter key pressed
                                 ' in the name box after typing.
                                 GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(reki.insp_cust_nameCO0, {New KeyPressEventArgs(ChrW(13))})
                                 Click(reki, "insp_showB_Click")
                                 ' Reads the first four columns of the first listed row: head,
                                 ' date, hospital and pharmacist.
                                 Dim shown = Enumerable.Range(0, 4).Select(Function(c) CStr(reki.insp_recordDGV(c, 0).Value)).ToList()
                                 ' The first row is made current before the click handler runs,
                                 ' since the two versions are listed for that row.
                                 reki.insp_recordDGV.CurrentCell = reki.insp_recordDGV(0, 0)
                                 Click(reki, "insp_recordDGV_Click")
                                 ' The number of rows in the version log is appended as the fifth
                                 ' value and is expected to be "2".
                                 shown.Add(CStr(reki.insp_logDGV.RowCount))
                                 Return shown.ToArray()
                             End Function)
        ' 内容印刷 draws the entries on the screen's paper first, then prints them.
        Dim pages = PrintCounter()
        AppHost.Ui(Sub() Click(reki, "insp_printB_Click"))
        ' The window is closed before the asserts, since row and pages already hold what they
        ' check.
        AppHost.Ui(Sub() reki.Close())
        Assert.Equal({"相談", "2018/04/02", "履歴テスト医院", "薬剤師A", "2"}, row)
        Assert.Equal(1, pages())
    End Sub

    <Fact>
    Public Sub DrugHistorySearchFindsAPatientRegisteredWhileTheWindowIsOpen()
        AppHost.Start()
        Dim reki = AppHost.Ui(Function()
                                  InsuDataB.IpresOUTstate(InsuDataB.IpresNo) = 0
                                  ' The window is opened before the patient and the entry below
                                  ' are stored.
                                  Click(AppHost.Start(), "yakurekiB_Click")
                                  Return F().DX_yakurekiF
                              End Function)
        ' The patient and the entry come after the window listed its patients; the name finds one.
        Dim row = AppHost.Ui(Function()
                                 ' These rows are written while the window is already open, after
                                 ' it listed its patients.
                                 Dim con As Object = mainB.OpenNewTyouzaiCON()
                                 Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_flugs) VALUES ('0388887778','後日テスト医院','ｺﾞｼﾞﾂ',0)")
                                 Sql(con, "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana) VALUES ('0388880002','後日　次郎','ｺﾞｼﾞﾂ ｼﾞﾛｳ')")
                                 Sql(con, "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun) VALUES ('2018/04/05/10/0000','0388880002','0388887778','2018/04/05',0)")
                                 mainB.CloseNewTyouzaiCON(con)
                                 con = mainB.OpenNewRekiCON()
                                 Sql(con, "INSERT INTO yakurekis (YA_ID,YA_custTelID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes) VALUES ('2018/04/05/10/0000','0388880002','薬剤師B','2018/04/05 10:00','相談','新規')")
                                 mainB.CloseNewRekiCON(con)
                                 Click(reki, "recordB_Click")
                                 reki.insp_cust_nameCO0.Text = "後日"
                                 GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(reki.insp_cust_nameCO0, {New KeyPressEventArgs(ChrW(13))})
                                 Click(reki, "insp_showB_Click")
                                 ' Returns "" when no row is found, so the assert shows an empty
                                 ' result rather than throwing on a missing row.
                                 Return If(reki.insp_recordDGV.RowCount = 0, "", CStr(reki.insp_recordDGV(2, 0).Value) & "|" & CStr(reki.insp_recordDGV(3, 0).Value))
                             End Function)
        AppHost.Ui(Sub() reki.Close())
        Assert.Equal("後日テスト医院|薬剤師B", row)
    End Sub

    <Fact>
    Public Sub ClosingDrugHistoryClosesItsInputHelperBehindAnotherWindow()
        Dim main = LoadPrescription()
        ' The input helper is opened from the history window, and the bag window after it.
        AppHost.Ui(Sub()
                       InsuDataB.IpresOUTstate(InsuDataB.IpresNo) = 0
                       Click(main, "yakurekiB_Click", main.yakurekiB)
                       ' The input helper is opened from the history window, and then the bag
                       ' window is opened.
                       Click(F().DX_yakurekiF, "zyouhouC_Click")
                       Click(main, "yakutaiB_Click", main.yakutaiB)
                   End Sub)
        ' An error in its closing would reach the window's message loop, so it is caught there.
        Dim failure As Exception = Nothing
        ' Records an exception from the message loop instead of letting it end the test run.
        Dim caught As Threading.ThreadExceptionEventHandler = Sub(s, ev) failure = ev.Exception
        AppHost.Ui(Sub()
                       ' The handler is attached only around the Close, so errors from other steps
                       ' are not recorded here.
                       AddHandler Application.ThreadException, caught
                       F().DX_yakurekiF.Close()
                       RemoveHandler Application.ThreadException, caught
                   End Sub)
        ' The names of the open forms are taken before the bag window is closed, so the bag window
        ' still counts as open.
        Dim open = AppHost.Ui(Function() Application.OpenForms.Cast(Of Form).Select(Function(x) x.Name).ToList())
        ' Closing the bag window before the asserts means it is closed whether or not they pass.
        AppHost.Ui(Sub() DX_yakutaiF.FormInstance.Close())
        Assert.Null(failure)
        Assert.DoesNotContain("DX_zyouhouF", open)
        Assert.Contains("DX_yakutaiF", open)
    End Sub

    <Fact>
    Public Sub ElectronicDrugHistoryLogsThePharmacistInAndOut()
        Dim main = LoadPrescription()
        AppHost.ModalHandler = Function(frm)
                                   If frm.Name <> "PassWordF" Then Return False
                                   Dim login = CType(frm, PassWordF)
                                   ' Picks the first name in the list, which is the single entry
                                   ' set in Sreki_entry_n below, and its password.
                                   login.nameCO.SelectedIndex = 0
                                   login.passT.Text = "pw"
                                   login.okB.PerformClick()
                                   Return True
                               End Function
        ' The three settings are saved here and put back in Finally, since other tests read them.
        Dim electron = IniB.Breki_electron, names = IniB.Sreki_entry_n, words = IniB.Sreki_entry_p
        Try
            IniB.Breki_electron = True
            IniB.Sreki_entry_n = {"薬剤師A"}
            IniB.Sreki_entry_p = {"pw"}
            AppHost.Ui(Sub()
                           InsuDataB.IpresOUTstate(InsuDataB.IpresNo) = 0
                           Click(main, "yakurekiB_Click", main.yakurekiB)
                       End Sub)
            ' After a successful login, VDbasB.Breki_open is True.
            Assert.True(VDbasB.Breki_open)
            Assert.Equal("薬剤師A", AppHost.Ui(Function() F().DX_yakurekiF.yakuzaisiCO.Text))
            ' Closing the window is what writes the logout line checked below.
            AppHost.Ui(Sub() F().DX_yakurekiF.Close())
            ' The log is read as shift_jis, the encoding this test expects the log to be in.
            Dim log = IO.File.ReadAllText(VDbasB.RekiLogFilename(), Text.Encoding.GetEncoding("shift_jis"))
            Assert.Contains("ログイン,薬剤師A", log)
            Assert.Contains("ログアウト,薬剤師A", log)
        Finally
            IniB.Breki_electron = electron
            IniB.Sreki_entry_n = names
            IniB.Sreki_entry_p = words
            AppHost.ModalHandler = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub StandingPrescriptionIsRegisteredAndCalledBack()
        LoadPrescription()
        Dim yakusoku = AppHost.Ui(Function()
                                      ' Show creates or reuses the default instance, and that same
                                      ' instance is returned for the later steps.
                                      F().DX_yakusokuF.Show()
                                      Return F().DX_yakusokuF
                                  End Function)
        AppHost.Ui(Sub()
                       ' Add mode starts a new set, and okB saves the name, form, usage, count and
                       ' grid row together.
                       Click(yakusoku, "addB_Click")
                       yakusoku.yakunameCO.Text = "かぜ薬セット"
                       yakusoku.zaigataCO.Text = "内服"
                       yakusoku.yakuT0.Text = "1日3回毎食後"
                       yakusoku.yakuT1.Text = "3"
                       yakusoku.yakusokuDGV.Item(0, 0).Value = "袋テスト錠５ｍｇ"
                       yakusoku.yakusokuDGV.Item(1, 0).Value = "3"
                       Click(yakusoku, "okB_Click")
                       ' After Close, the next access through F() gets a new instance, so the set
                       ' below comes from storage.
                       yakusoku.Close()
                   End Sub)
        yakusoku = AppHost.Ui(Function()
                                  F().DX_yakusokuF.Show()
                                  ' Typing an existing set name is enough to fill the grid and the
                                  ' boxes with that set.
                                  F().DX_yakusokuF.yakunameCO.Text = "かぜ薬セット"
                                  Return F().DX_yakusokuF
                              End Function)
        Assert.Equal("袋テスト錠５ｍｇ", AppHost.Ui(Function() CStr(yakusoku.yakusokuDGV.Item(0, 0).Value)))
        Assert.Equal("1日3回毎食後", AppHost.Ui(Function() yakusoku.yakuT0.Text))
        AppHost.Ui(Sub() yakusoku.Close())
    End Sub

    ''' <summary>Registers a standing prescription of 袋テスト錠５ｍｇ 3, then opens the window again on it.</summary>
    Private Shared Function SavedSet(name As String) As DX_yakusokuF
        LoadPrescription()
        AppHost.Ui(Sub()
                       F().DX_yakusokuF.Show()
                       ' Add mode comes before the name and the grid row are filled in, as in the
                       ' window's own use.
                       Click(F().DX_yakusokuF, "addB_Click")
                       F().DX_yakusokuF.yakunameCO.Text = name
                       F().DX_yakusokuF.yakusokuDGV.Item(0, 0).Value = "袋テスト錠５ｍｇ"
                       F().DX_yakusokuF.yakusokuDGV.Item(1, 0).Value = "3"
                       Click(F().DX_yakusokuF, "okB_Click")
                       F().DX_yakusokuF.Close()
                   End Sub)
        Return AppHost.Ui(Function()
                              F().DX_yakusokuF.Show()
                              F().DX_yakusokuF.yakunameCO.Text = name
                              Return F().DX_yakusokuF
                          End Function)
    End Function

    ''' <summary>The drug lines of the set as the window loads it again: name and amount of the first two rows.</summary>
    Private Shared Function SetLines(name As String) As String
        Return AppHost.Ui(Function()
                              F().DX_yakusokuF.Show()
                              F().DX_yakusokuF.yakunameCO.Text = name
                              Dim g = F().DX_yakusokuF.yakusokuDGV
                              ' Joins the name and amount of row 0 and the name of row 1; an empty
                              ' cell adds nothing. For one saved drug the result is 袋テスト錠５ｍｇ|3|.
                              Dim r = g.Item(0, 0).Value & "|" & g.Item(1, 0).Value & "|" & g.Item(0, 1).Value
                              F().DX_yakusokuF.Close()
                              Return r
                          End Function)
    End Function

    <Fact>
    Public Sub StandingPrescriptionNameWithASpaceIsRefusedAsTheSameName()
        Dim yakusoku = SavedSet("風邪薬セット")
        AppHost.Ui(Sub()
                       Click(yakusoku, "addB_Click")
                       ' The new name differs from the saved one only by a trailing space.
                       yakusoku.yakunameCO.Text = "風邪薬セット "
                       yakusoku.yakusokuDGV.Item(0, 0).Value = "袋サンプル散"
                       yakusoku.yakusokuDGV.Item(1, 0).Value = "1"
                       ' Clearing the messages first means that only the messages raised by this
                       ' OK are checked.
                       AppHost.Messages.Clear()
                       Click(yakusoku, "okB_Click")
                       yakusoku.Close()
                   End Sub)
        Assert.Contains(AppHost.Messages, Function(t) t.Contains("同じ名前の約束処方が存在します"))
        ' The saved set still holds its single original drug with amount 3.
        Assert.Equal("袋テスト錠５ｍｇ|3|", SetLines("風邪薬セット"))
    End Sub

    <Fact>
    Public Sub StandingPrescriptionUpdateDeclinedOnceIsSavedOnTheNextOk()
        Dim yakusoku = SavedSet("胃薬セット")
        AppHost.Ui(Sub()
                       Click(yakusoku, "updateB_Click")
                       yakusoku.yakusokuDGV.Item(1, 0).Value = "2"
                       ' The first OK is answered No, so the change must not be saved at that
                       ' point.
                       AppHost.Answers.Enqueue("No")
                       Click(yakusoku, "okB_Click")
                       ' The second OK, answered Yes, saves the amount 2 that is still in the
                       ' grid.
                       AppHost.Answers.Enqueue("Yes")
                       Click(yakusoku, "okB_Click")
                       yakusoku.Close()
                   End Sub)
        Assert.Equal("袋テスト錠５ｍｇ|2|", SetLines("胃薬セット"))
    End Sub

    <Fact>
    Public Sub StandingPrescriptionIsNotRenamedToAnotherSetsName()
        SavedSet("湿布セット")
        Dim yakusoku = SavedSet("目薬セット")
        AppHost.Ui(Sub()
                       Click(yakusoku, "updateB_Click")
                       ' Renames the set being updated to the name of the other saved set.
                       yakusoku.yakunameCO.Text = "湿布セット"
                       yakusoku.yakusokuDGV.Item(1, 0).Value = "2"
                       AppHost.Messages.Clear()
                       Click(yakusoku, "okB_Click")
                       yakusoku.Close()
                   End Sub)
        Assert.Contains(AppHost.Messages, Function(t) t.Contains("同じ名前の約束処方が存在します"))
        ' The set keeps its original amount of 3, so nothing was written under either name.
        Assert.Equal("袋テスト錠５ｍｇ|3|", SetLines("目薬セット"))
    End Sub

    <Fact>
    Public Sub StandingPrescriptionNameOfNoSetCannotBeDeleted()
        Dim yakusoku = SavedSet("頭痛薬セット")
        AppHost.Ui(Sub()
                       ' The name typed here belongs to no saved set.
                       yakusoku.yakunameCO.Text = "頭痛薬"
                       Click(yakusoku, "deleteB_Click")
                       AppHost.Answers.Enqueue("Yes")
                       ' The confirming OK is pressed only if the delete handler put the window
                       ' into delete mode, shown by its title.
                       If yakusoku.Text = "削 除" Then Click(yakusoku, "okB_Click")
                       ' Clears the Yes left unused when OK was not pressed, so it cannot answer a
                       ' later dialog.
                       AppHost.Answers.Clear()
                       yakusoku.Close()
                   End Sub)
        Assert.Equal("袋テスト錠５ｍｇ|3|", SetLines("頭痛薬セット"))
    End Sub

    <Fact>
    Public Sub InteractionInTheLastRowOfTheTableIsShown()
        LoadPrescription()
        Dim shown = AppHost.Ui(Function()
                                   ' Both drugs are of 1149019, the last code of the table; the symptom table has one row.
                                   DX_BasB.Sinteraction = New String(,) {{"0000001", "0000002", "1149019"}, {"0000002", "0000001", "1149019"}, {"S09", "S09", "S01"}}
                                   ' Linter_suu counts the three entries along the table's second
                                   ' dimension. The last entry pairs 1149019 with itself and
                                   ' points to symptom S01.
                                   DX_BasB.Linter_suu = 3
                                   ' The symptom table's rows hold the code, the text and an empty
                                   ' third field. Its single entry, S01, gives 作用が重なる.
                                   DX_BasB.Ssymptom = New String(,) {{"S01"}, {"作用が重なる"}, {""}}
                                   DX_BasB.Lsymp_suu = 1
                                   Dim con = mainB.OpenNewDrugCON()
                                   ' The check runs on a drug database connection of its own,
                                   ' which is closed right after.
                                   DX_BasB.KinkiDrugCheckDX(con)
                                   mainB.CloseNewDrugCON(con)
                                   ' Keeps the hit count and, when there is a hit, the first hit's
                                   ' two drug names (joined by a line break) and its symptom text.
                                   Dim r = {CStr(DX_BasB.Ihit_suu), If(DX_BasB.Ihit_suu > 0, DX_BasB.hitT_ctr(0).Text & "|" & DX_BasB.syouzyouT_ctr(0).Text, "")}
                                   ' The shared tables and their counts are reset, so later tests
                                   ' do not see this table.
                                   DX_BasB.Sinteraction = Nothing : DX_BasB.Ssymptom = Nothing : DX_BasB.Linter_suu = 0 : DX_BasB.Lsymp_suu = 0
                                   ' If the interaction window was opened by the check, it is
                                   ' closed through its end handler.
                                   If FormLoad("DX_sougoF") Then Click(F().DX_sougoF, "endC_Click")
                                   Return r
                               End Function)
        Assert.Equal({"1", "袋テスト錠５ｍｇ" & vbCrLf & "袋サンプル散|作用が重なる"}, shown)
    End Sub

    <Fact>
    Public Sub InputHelperShowsTheDrugsEffects()
        Dim main = LoadPrescription()
        AppHost.Ui(Sub() Click(main, "no_assistantB_Click", main.no_assistantB))
        ' sayouRT shows the I_cust_sayou that AddDrug wrote for 袋テスト錠５ｍｇ.
        Assert.Contains("熱を下げます", AppHost.Ui(Function() F().DX_zyouhouF.sayouRT.Text))
        AppHost.Ui(Sub() F().DX_zyouhouF.Close())
    End Sub

    <Fact>
    Public Sub BagAndDxSettingsAreWrittenToTheirFiles()
        AppHost.Start()
        ' The settings and their files are put back after, for the other jobs.
        Dim files = {"DX_tai.dat", "DXInit.dat"}.Select(Function(n) AppHost.Root & "norvinex/tyouV12/TaData/Initial/" & n).ToArray()
        ' A missing file is kept as Nothing, so Finally deletes the file this test created instead
        ' of writing bytes back.
        Dim saved = files.Select(Function(p) If(IO.File.Exists(p), IO.File.ReadAllBytes(p), Nothing)).ToArray()
        ' The two values changed below are saved here and restored in Finally.
        Dim size = IniB.Syakuseki(0), name = IniB.Szaisi_name(0)
        Try
            AppHost.Ui(Sub()
                           F().DX_taisetF.Show()
                           F().DX_taisetF.t_noT0.Text = "4"
                           ' The closing handler stores the value in IniB.Syakuseki(0) and writes
                           ' it to DX_tai.dat, where "4," is expected.
                           Click(F().DX_taisetF, "t_owariC_Click")
                       End Sub)
            Assert.Equal("4", IniB.Syakuseki(0))
            Assert.Contains("4,", IO.File.ReadAllText(files(0), Text.Encoding.GetEncoding("shift_jis")))
            AppHost.Ui(Sub()
                           F().DX_iniF.Show()
                           F().DX_iniF.yakuzaisiT0.Text = "設定　次郎"
                           ' The closing handler stores the pharmacist name and writes it to
                           ' DXInit.dat.
                           Click(F().DX_iniF, "set_closeC_Click")
                       End Sub)
            Assert.Equal("設定　次郎", IniB.Szaisi_name(0))
            Assert.Contains("設定　次郎", IO.File.ReadAllText(files(1), Text.Encoding.GetEncoding("shift_jis")))
        Finally
            IniB.Syakuseki(0) = size
            IniB.Szaisi_name(0) = name
            For i = 0 To 1
                ' Each file is deleted or rewritten, depending on whether it existed before the
                ' test.
                If saved(i) Is Nothing Then IO.File.Delete(files(i)) Else IO.File.WriteAllBytes(files(i), saved(i))
            Next
        End Try
    End Sub
End Class
