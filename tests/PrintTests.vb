Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' The five documents the main window prints from the current prescription: 山田　太郎's two
''' drugs of 2018/04/10 at プリント医院 (印刷錠５ｍｇ 3錠 1日3回毎食後 14日分, 印刷散 1ｇ 発熱時
''' 5回分). Each job prints through its handler into pages drawn at 300 dpi, as a printer's
''' preview draws them.
''' </summary>
Public Class PrintTests
    ''' <summary>Keeps every page a print draws, as 300 dpi bitmaps.</summary>
    Private Class PageController
        Inherits PrintController
        ''' <summary>
        ''' One bitmap per page, added in the order the print starts them; Print hands this list
        ''' back, so index 0 is the first page.
        ''' </summary>
        Public ReadOnly Pages As New List(Of Bitmap)

        Public Overrides Function OnStartPage(document As PrintDocument, e As PrintPageEventArgs) As Graphics
            ' PageBounds is in hundredths of an inch, so three times it gives pixels at 300 dpi:
            ' an A4 page of 827 × 1169 becomes 2481 × 3507 pixels. SetResolution makes the
            ' Graphics map page units onto those pixels, so drawing lands where it would on paper.
            Dim page As New Bitmap(e.PageBounds.Width * 3, e.PageBounds.Height * 3)
            page.SetResolution(300, 300)
            Pages.Add(page)
            Dim g = Graphics.FromImage(page)
            ' A new bitmap starts transparent black, which GetBrightness reads as dark; clearing
            ' to white keeps Ink from counting an empty page as ink.
            g.Clear(Color.White)
            ' The print handler draws on this Graphics, while the page itself stays in Pages for
            ' the assertions.
            Return g
        End Function
    End Class

    Private Shared Sub AddDrug(con As Object, id As String, name As String, tani As String)
        ' Deleting first lets the row be inserted again on a later run without a duplicate D_ID.
        Sql(con, "DELETE FROM DrugDatas WHERE D_ID=?", id)
        Dim cols = "D_ID,D_kounou,D_name,D_kana,D_tani,D_yakka,D_tyusya,D_syouhinCode,D_oldYakka,D_company,I_name,D_henkouDate,D_haisiDate,D_kizyunCode,D_data,D_kouhyouNo,D_keikaDate,D_picture,D_youhou,I_cust_sayou,I_cust_tyuui,I_cust_sougo,D_color,D_flug,D_kikaku_tani,D_kihon_name,D_rese_code,D_division,D_touyo_suu,D_taiRevise,D_saiyou,DataFlug,D_engl_name,I_engl_name,I_engl_sayou,I_engl_tyuui,I_engl_sougo,D_engl_color,D_engl_tani,D_yobi"
        ' Every listed column gets a value; the four ? marks take id, name, tani and name again,
        ' the last going into I_name, and I_cust_sayou gets the same fixed text for each drug
        ' added here.
        Sql(con, "INSERT INTO DrugDatas (" & cols & ") VALUES (?,0,?,'ﾃｽﾄ',?,10,'','',0,'',?,'','','1149019F1020','','','','','','熱を下げます','','','','','','','','',0,0,0,1000,'','','','','','','','')", id, name, tani, name)
    End Sub

    ''' <summary>
    ''' DHD_ID of the doctor and hospital row made by the first Prescription call; while it is 0 the
    ''' drugs, hospital, doctor and link are inserted, and since the field is Shared they are
    ''' inserted once per test run and reused after that.
    ''' </summary>
    Private Shared Dhd As Integer
    ''' <summary>The messages shown before the current job.</summary>
    Private Shared Seen As Integer

    ''' <summary>Puts the prescription in the current slot, as a stored one is loaded.</summary>
    Private Shared Function Prescription() As mainF
        Dim main = AppHost.Start()
        ' Answers queued by an earlier test would otherwise be taken by a prompt raised here.
        AppHost.Answers.Clear()
        AppHost.Ui(Sub()
                       If Dhd = 0 Then
                           Dim con As Object = mainB.OpenNewDrugCON()
                           AddDrug(con, "620000011", "印刷錠５ｍｇ", "033")
                           AddDrug(con, "620000012", "印刷散", "013")
                           mainB.CloseNewDrugCON(con)
                           con = mainB.OpenNewTyouzaiCON()
                           Sql(con, "INSERT INTO hospitals (HO_telID,HO_medical,HO_furigana,HO_address,HO_ken,HO_tensuu,HO_code,HO_division,HO_flugs,HO_reserve) VALUES ('0322223333','プリント医院','ﾌﾟﾘﾝﾄｲｲﾝ','','13','1','7650001','',0,'')")
                           Sql(con, "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES ('P001','印刷　一郎','ｲﾝｻﾂ ｲﾁﾛｳ',0,'')")
                           Sql(con, "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES ('P001','0322223333',10,0)")
                           ' The command is made and used late-bound through Object; MAX(DHD_ID)
                           ' reads back the id of the DHDs row just inserted, which both RP rows
                           ' below carry.
                           Dim c As Object = Activator.CreateInstance(GetType(mainF).Assembly.GetType("System.Data.OleDb.OleDbCommand"))
                           c.Connection = con
                           c.CommandText = "SELECT MAX(DHD_ID) AS M FROM DHDs"
                           Dim r As Object = c.ExecuteReader()
                           r.Read()
                           Dhd = CInt(r("M"))
                           r.Close()
                           mainB.CloseNewTyouzaiCON(con)
                       End If
                       ' IpresNo picks the slot the window shows; clearing it first keeps fields
                       ' left by an earlier test out of this prescription.
                       Dim n = InsuDataB.IpresNo
                       InsuDataB.ClearConsPresDataInDa(n)
                       InsuDataB.Scust_pres_name(n) = "山田　太郎"
                       InsuDataB.Scust_pres_furigana(n) = "ﾔﾏﾀﾞ ﾀﾛｳ"
                       InsuDataB.Scust_pres_disti(n) = "1"
                       InsuDataB.Scust_pres_birth(n) = "1960/05/10"
                       InsuDataB.Scons_pres_ID(n) = "2018/04/10/10/3000"
                       InsuDataB.Scons_pres_date(n) = "2018/04/10"
                       InsuDataB.Shosp_pres_name(n) = "プリント医院"
                       ' These counts hold the last index, not the number of entries: 1 means two
                       ' RPs and two drugs, at indexes 0 and 1, as the loops below fill them.
                       InsuDataB.Izai_array_suu(n) = 1
                       InsuDataB.Idrug_array_suu(n) = 1
                       ' Each row is the nine fields of one RP; field 2 of both rows is Dhd, so
                       ' both RPs share the prescriber row made above.
                       Dim zai = {New String() {"0", "", CStr(Dhd), "2018/04/10", "2018/04/10", "14", "内服", "1,1日3回毎食後", "3"},
                                  New String() {"1", "", CStr(Dhd), "2018/04/10", "2018/04/10", "5", "屯服", "発熱時", "1"}}
                       For z = 0 To 1
                           For k = 0 To 8
                               ' Spres_zai is indexed (slot, field, RP), so row z of zai fills RP
                               ' z field by field.
                               InsuDataB.Spres_zai(n, k, z) = zai(z)(k)
                           Next
                       Next
                       ' Spres_drug is indexed (slot, field, drug): field 0 names the drug's RP,
                       ' field 1 the D_ID added above, field 2 the amount with its unit, so drug 0
                       ' belongs to RP 0 and drug 1 to RP 1.
                       InsuDataB.Spres_drug(n, 0, 0) = "0" : InsuDataB.Spres_drug(n, 1, 0) = "620000011" : InsuDataB.Spres_drug(n, 2, 0) = "3錠"
                       InsuDataB.Spres_drug(n, 0, 1) = "1" : InsuDataB.Spres_drug(n, 1, 1) = "620000012" : InsuDataB.Spres_drug(n, 2, 1) = "1ｇ"
                       main.cons_pr_dateT.Text = "2018/04/10"
                       main.cons_co_dateT.Text = "2018/04/10"
                       main.considerationT5.Text = "440"
                       main.considerationT6.Text = "440"
                   End Sub)
        ' Messages shown up to here are skipped by AssertPrinted, so only those raised by the
        ' print are checked.
        Seen = AppHost.Messages.Count
        Return main
    End Function

    Private Shared Sub Run(target As Object, name As String, ParamArray args() As Object)
        ' Handlers are found by name whether public or not and called through reflection; an
        ' exception they throw arrives wrapped in a TargetInvocationException, and a name with
        ' overloads makes GetMethod throw.
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>Runs a print job and returns the pages it drew; the printer is put back after.</summary>
    Private Shared Function Print(job As Action) As List(Of Bitmap)
        Dim pages As New PageController
        AppHost.Ui(Sub()
                       ' The document's own controller is kept so it can be put back; while pages
                       ' is set, each page goes to a bitmap instead of a printer.
                       Dim printer = mainB.PrinDocu.PrintController
                       mainB.PrinDocu.PrintController = pages
                       Try
                           job()
                       Finally
                           ' Restored even when the job throws, so later tests and prints reach
                           ' the real controller.
                           mainB.PrinDocu.PrintController = printer
                       End Try
                   End Sub)
        Return pages.Pages
    End Function

    ''' <summary>Dark pixels on a page, counted on every fourth row and column.</summary>
    Private Shared Function Ink(page As Bitmap) As Integer
        Dim n = 0
        ' Sampling every fourth row and column reads one pixel in sixteen: a 2481 × 3507 page
        ' gives 621 × 877 samples, so the threshold of 50 in AssertPrinted is a tiny fraction of a
        ' page.
        For y = 0 To page.Height - 1 Step 4
            For x = 0 To page.Width - 1 Step 4
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then n += 1
            Next
        Next
        Return n
    End Function

    Private Shared Sub AssertPrinted(pages As List(Of Bitmap))
        ' Passes only when at least one page was drawn, the first holds more than 50 dark samples,
        ' and no message since Seen speaks of a failure or an error.
        Assert.NotEmpty(pages)
        Assert.True(Ink(pages(0)) > 50, "the page stayed blank")
        Assert.DoesNotContain(AppHost.Messages.Skip(Seen), Function(m) m.Contains("失敗") OrElse m.Contains("エラー"))
    End Sub

    <Fact>
    Public Sub DrugInformationSheetPrints()
        Dim main = Prescription()
        ' The window's button is pressed first, as a user does before printing; the print then
        ' runs through Print with the handler called directly.
        AppHost.Ui(Sub() Run(main, "pre_jyouB_Click", main.pre_jyouB, EventArgs.Empty))
        AssertPrinted(Print(Sub() main.JyouhouHandlerPrint(mainB.PrinDocu, False)))
    End Sub

    <Fact>
    Public Sub NotesTallerThanThePageLeftGoOnOneMorePage()
        Dim main = Prescription()
        AppHost.Ui(Sub() Run(main, "pre_jyouB_Click", main.pre_jyouB, EventArgs.Empty))
        ' The notes are a shared setting, so they are kept here and put back in Finally for the
        ' tests after.
        Dim notes = IniB.Sj_info
        ' 100 lines of 初期設定's notes are more than what is left below the drugs, and more than a page.
        IniB.Sj_info = String.Join(vbCrLf, Enumerable.Range(1, 100).Select(Function(i) "薬局からのお知らせ " & i))
        ' A print that asks for pages without end is stopped at the tenth.
        Dim count = 0
        ' Counts each PrintPage raised while it is attached and cancels at the tenth, so a handler
        ' that keeps asking for pages ends the job instead of hanging the test.
        Dim stopper As PrintPageEventHandler = Sub(s, e)
                                                   count += 1
                                                   If count >= 10 Then e.Cancel = True
                                               End Sub
        Dim pages As List(Of Bitmap)
        Try
            pages = Print(Sub()
                              ' Added inside the job so the handler is attached on the UI thread
                              ' just before the print starts.
                              AddHandler mainB.PrinDocu.PrintPage, stopper
                              main.JyouhouHandlerPrint(mainB.PrinDocu, False)
                          End Sub)
        Finally
            ' Detached on the UI thread even when the print throws, so later prints in the same
            ' run are not cut short by it.
            AppHost.Ui(Sub() RemoveHandler mainB.PrinDocu.PrintPage, stopper)
            IniB.Sj_info = notes
        End Try
        AssertPrinted(pages)
        ' Two pages: the notes that do not fit below the drugs take exactly one further page, well
        ' before the stopper's tenth.
        Assert.Equal(2, pages.Count)
    End Sub

    <Fact>
    Public Sub NotebookStickerPrints()
        Dim main = Prescription()
        AppHost.Ui(Sub() Run(main, "pre_noteB_Click", main.pre_noteB, EventArgs.Empty))
        ' Called through Run, which finds the method whether or not it is public, with its four
        ' arguments passed in order.
        AssertPrinted(Print(Sub() Run(main, "NotebookHandlerPrint", mainB.PrinDocu, Nothing, True, False)))
    End Sub

    <Fact>
    Public Sub DispensingRecordPrints()
        Dim main = Prescription()
        AppHost.Ui(Sub() Run(main, "pre_accoB_Click", main.pre_accoB, EventArgs.Empty))
        AssertPrinted(Print(Sub() main.AccountKirokuHandlerPrint(mainB.PrinDocu, False)))
    End Sub

    <Fact>
    Public Sub PlainReceiptPrintsWithoutAFailureMessage()
        Dim main = Prescription()
        ' receRB0 picks the plain receipt; Finally checks receRB1 again so later tests start from
        ' that choice.
        AppHost.Ui(Sub() main.receRB0.Checked = True)
        Try
            AssertPrinted(Print(Sub() Run(main, "medi_receiveB_Click", main.medi_receiveB, EventArgs.Empty)))
        Finally
            AppHost.Ui(Sub() main.receRB1.Checked = True)
        End Try
    End Sub

    <Fact>
    Public Sub GenericChangeReportPrints()
        Dim main = Prescription()
        AppHost.Ui(Sub() Run(main, "pre_accoB_Click", main.pre_accoB, EventArgs.Empty))
        AssertPrinted(Print(Sub() Run(main, "kouhatuPrintB_Click", main.kouhatuPrintB, EventArgs.Empty)))
    End Sub

    <Fact>
    Public Sub StatementQrCodeHoldsThePrescriptionAsJahisText()
        Dim main = Prescription()
        ' The QR switch is a shared setting, saved here and restored in Finally once the print is
        ' done.
        Dim qr = IniB.Brece_qr
        AppHost.Ui(Sub()
                       main.receRB1.Checked = True
                       IniB.Brece_qr = True
                   End Sub)
        Dim pages As List(Of Bitmap)
        Try
            pages = Print(Sub() Run(main, "medi_receiveB_Click", main.medi_receiveB, EventArgs.Empty))
        Finally
            IniB.Brece_qr = qr
        End Try
        AssertPrinted(pages)
        Dim reader As New ZXing.BarcodeReader
        ' Shift_JIS makes the decoder read the code's bytes as Japanese text, and TryHarder makes
        ' it search the page more thoroughly.
        reader.Options.CharacterSet = "Shift_JIS"
        reader.Options.TryHarder = True
        reader.Options.PossibleFormats = New List(Of ZXing.BarcodeFormat) From {ZXing.BarcodeFormat.QR_CODE}
        Dim decoded = reader.Decode(pages(0))
        Assert.NotNull(decoded)
        ' The expected text comes from the program's own export over the same databases, so
        ' equality shows the printed code carries exactly that output; the fixed lines after it
        ' pin parts of the format.
        Dim expected = AppHost.Ui(Function()
                                      Dim yr = mainB.OpenNewTyouzaiCON()
                                      Dim dr = mainB.OpenNewDrugCON()
                                      Dim text = FileOutB.JAHISTC_OUT(yr, dr, 2, 1)
                                      mainB.CloseNewTyouzaiCON(yr)
                                      mainB.CloseNewDrugCON(dr)
                                      Return text
                                  End Function)
        Assert.Equal(expected, decoded.Text)
        ' Splitting on CRLF leaves an empty last element when the text ends with a line break,
        ' which is the empty string closing the expected tail below.
        Dim lines = Split(decoded.Text, vbCrLf)
        Assert.Equal("JAHISTC02,1", lines(0))
        ' The birth date 1960/05/10 is written as 19600510, with the name first and the furigana
        ' last.
        Assert.Equal("1,山田　太郎,1,19600510,,,,,,,ﾔﾏﾀﾞ ﾀﾛｳ", lines(1))
        ' The prescription date 2018/04/10 becomes 20180410.
        Assert.Equal("5,20180410,1", lines(2))
        ' One prescriber for both RPs: the hospital and doctor come once, before the drugs.
        Assert.Equal({"51,プリント医院,13,1,7650001,1",
                      "55,印刷　一郎,内科,1",
                      "201,1,印刷錠５ｍｇ,3,錠,2,620000011,1",
                      "301,1,1日3回毎食後,14,日分,1,1,,1",
                      "201,2,印刷散,1,ｇ,2,620000012,1",
                      "301,2,発熱時,5,回分,3,1,,1",
                      ""}, lines.Skip(lines.Length - 7).ToArray())
    End Sub

    <Fact>
    Public Sub ChangeReportSumsUpTheDrugsPastTheTenthWhenTheLastIsUnchanged()
        Dim main = Prescription()
        Dim dark = AppHost.Ui(Function()
                                  ' Eleven changed drugs, then one unchanged: the eleventh is counted on the summary line.
                                  Dim n = InsuDataB.IpresNo
                                  ' 11 is the last index, so the loop fills drugs 0 to 11, twelve
                                  ' in all; field 12 is filled for the first eleven and left empty
                                  ' for the last.
                                  InsuDataB.Idrug_array_suu(n) = 11
                                  For i = 0 To 11
                                      InsuDataB.Spres_drug(n, 1, i) = "620000011"
                                      InsuDataB.Spres_drug(n, 12, i) = If(i < 11, "620000012", "")
                                  Next
                                  Using bmp As New Bitmap(827, 1169), g = Graphics.FromImage(bmp)
                                      g.Clear(Color.White)
                                      g.PageUnit = GraphicsUnit.Millimeter
                                      ' With page units in millimetres on a 96 dpi bitmap, 106 +
                                      ' 94.4 = 200.4 mm lands at 200.4 × 96 / 25.4 ≈ 757 pixels,
                                      ' inside the band from 750 to 774 cut out below.
                                      main.KouhatuHenkouDrugPrint(Page(g), 15, 4, 1)
                                      ' The eleventh slot, 94.4 mm into the drug box 106 mm down, at 96 dpi.
                                      Return Ink(bmp.Clone(New Rectangle(64, 750, 180, 24), bmp.PixelFormat))
                                  End Using
                              End Function)
        ' Any dark sample in that band means the line past the tenth drug was drawn.
        Assert.True(dark > 0, "the drugs past the tenth are not on the report")
    End Sub

    <Fact>
    Public Sub StatementDrawsNothingForAGroupWhollyPastTheSummaryLine()
        Dim main = Prescription()
        Dim dark = AppHost.Ui(Function()
                                  ' 24 drugs in the first group and 2 in the second: row 23 sums up all three past row 22.
                                  Dim n = InsuDataB.IpresNo
                                  ' 25 is the last index: drugs 0 to 25, 26 in all, with 0 to 23
                                  ' in RP 0 and 24 and 25 in RP 1.
                                  InsuDataB.Idrug_array_suu(n) = 25
                                  For i = 0 To 25
                                      InsuDataB.Spres_drug(n, 0, i) = If(i < 24, "0", "1")
                                      InsuDataB.Spres_drug(n, 1, i) = "620000011"
                                      InsuDataB.Spres_drug(n, 2, i) = "3錠"
                                  Next
                                  ' The page with the second group is the page without it.
                                  Return Enumerable.Range(0, 2).Select(Function(z)
                                                                           ' With 0 only RP 0 is in the prescription, with 1 RP
                                                                           ' 1 is added; the same ink on both pages shows RP 1
                                                                           ' draws nothing.
                                                                           InsuDataB.Izai_array_suu(n) = z
                                                                           Using bmp As New Bitmap(827, 1169), g = Graphics.FromImage(bmp)
                                                                               g.Clear(Color.White)
                                                                               g.PageUnit = GraphicsUnit.Millimeter
                                                                               main.ReceiveDetailNewPrint(Nothing, Nothing, Page(g), 10, 4, 1)
                                                                               Return Ink(bmp)
                                                                           End Using
                                                                       End Function).ToArray()
                              End Function)
        Assert.Equal(dark(0), dark(1))
    End Sub

    ''' <summary>An A4 page of 827 × 1169 pixels, for the routines that draw on any page.</summary>
    Private Shared Function Page(g As Graphics) As PrintPageEventArgs
        ' Margin bounds of 748 × 1090 and page bounds of 827 × 1169, both at the origin, in
        ' hundredths of an inch; 827 × 1169 is A4, about 210 × 297 mm.
        Return New PrintPageEventArgs(g, New Rectangle(0, 0, 748, 1090), New Rectangle(0, 0, 827, 1169), Nothing)
    End Function

    <Fact>
    Public Sub TextWrapsInAColumnNarrowerThanOneCharacter()
        ' Each line takes at least one character, so the text ends, one character a line.
        Dim bottom As Single = -1
        ' The print runs on its own background thread, so a loop that never ends cannot hold up
        ' the run: Join gives up after 20 seconds and the thread ends with the process.
        Dim job As New Threading.Thread(Sub()
                                            Using bmp As New Bitmap(827, 1169), g = Graphics.FromImage(bmp), f As New Font("ＭＳ Ｐゴシック", 20)
                                                bottom = PrintB.PrintTextYmm(Page(g), "発熱時", f, Brushes.Black, 10, 10, 12, 0, 0, 300)
                                            End Using
                                        End Sub) With {.IsBackground = True}
        job.Start()
        Assert.True(job.Join(20000), "the text never finished printing")
        ' Starting at 10, three lines of the three-character text must end lower than 10 + 2 × 20
        ' = 50.
        Assert.True(bottom > 10 + 2 * 20, "three lines were not printed")
    End Sub

    <Fact>
    Public Sub GridTotalsRowWithItsLabelInTheFirstColumnPrints()
        ' Ssum "1,2," sums columns 1 and 2, so 合計 goes in column 0, the left edge of the table.
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        ' The grid is built in code with three columns and two rows; AllowUserToAddRows is off so
        ' no blank new row is printed or summed.
        grid.Columns.Add("name", "品名")
        grid.Columns.Add("count", "数量")
        grid.Columns.Add("price", "金額")
        grid.Rows.Add("印刷錠５ｍｇ", "3", "30")
        grid.Rows.Add("印刷散", "1", "10")
        Dim row = 0, pageNo = 1, rowNo = 1
        ' One running sum per column, indexes 0 to 2.
        Dim sums(2) As Double
        Using bmp As New Bitmap(827, 1169), g = Graphics.FromImage(bmp)
            ' The call returns True when the table and its totals row are printed without an
            ' error.
            Assert.True(PrintB.PrintDataGridViewSetHirei(Page(g), grid, row, pageNo, rowNo, sums, 0.1, 10, 10, 20, 190, 270, 0, 0, 2, 1, 0.5, 2, 2, False, "1,2,", False, False, False),
                        "the totals row stopped with an error")
        End Using
    End Sub
End Class
