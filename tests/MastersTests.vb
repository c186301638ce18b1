''' <summary>
''' Checks, against the masters shipped with the program, that a first start reports no missing or
''' unreadable master and fills the main window's fee lists. It also checks that InsuB's fee
''' functions give the expected points and that a postcode gives its address. Each InsuB call and
''' each read of a window control runs through AppHost.Ui.
''' </summary>
Public Class MastersTests
    <Fact>
    Public Sub FirstStartFindsEveryMasterAndFillsTheFeeLists()
        Dim main = AppHost.Start()
        ' A message fails the test if it says something was not found and names a file or an .mdb,
        ' or if it reports a failed read.
        Dim missing = AppHost.Messages.Where(Function(m) (m.Contains("見つかりません") AndAlso (m.Contains("ファイル") OrElse m.Contains(".mdb"))) OrElse m.Contains("読み込みに失敗")).ToList()
        Assert.Empty(missing)
        Assert.True(IO.File.Exists(AppHost.Root & "norvinex/tyouV12/TaData/drugDB12.mdb"))
        ' The four item counts are read in one UI call, and none of them may be zero.
        Dim lists = AppHost.Ui(Function() {main.basCO.Items.Count, main.bas_addLI.Items.Count, main.co_addLI.Items.Count, main.dr_addLI.Items.Count})
        Assert.DoesNotContain(0, lists)
        Assert.StartsWith("調剤基本料１", AppHost.Ui(Function() main.basCO.Text))
        Assert.Contains(AppHost.Ui(Function() main.bas_addLI.Items.Cast(Of DictionaryEntry).Select(Function(d) CStr(d.Value)).ToList()), Function(code) code = "450000870")
    End Sub

    <Fact>
    Public Sub FeesAreReckonedFromTheShippedMaster()
        AppHost.Start()
        ' Dispensing fees: per day up to 7 days, 35 plus 4 a day to 14, then a fixed band.
        Assert.Equal(25, AppHost.Ui(Function() InsuB.AcquTyouzaiPointInsu("内服", 5)))
        ' 10 days: 35 plus 4 for each day past 7, so 35 + 4 × 3 = 47.
        Assert.Equal(47, AppHost.Ui(Function() InsuB.AcquTyouzaiPointInsu("内服", 10)))
        Assert.Equal(71, AppHost.Ui(Function() InsuB.AcquTyouzaiPointInsu("内服", 20)))
        Assert.Equal(21, AppHost.Ui(Function() InsuB.AcquTyouzaiPointInsu("屯服", 1)))
        ' Basic fee, a percentage add-on on it, a fixed add-on, and a per-7-days drug add-on.
        Assert.Equal(41, AppHost.Ui(Function() InsuB.AcquKanriPointInsu("410000110", 1)))
        Assert.Equal(57, AppHost.Ui(Function() InsuB.AcquKasanPointInsu("450000570", 41)))
        Assert.Equal(40, AppHost.Ui(Function() InsuB.AcquKasanPointInsu("450000870", 1)))
        ' 14 days are two started weeks at 32 each, so 64.
        Assert.Equal(64, AppHost.Ui(Function() InsuB.AcquKasanPointInsu("430004770", 14)))
    End Sub

    <Fact>
    Public Sub PostcodeGivesTheAddress()
        AppHost.Start()
        Dim address = AppHost.Ui(Function() InsuB.ConvAddYubinInsu(mainB.SinfoDir & "\TaData\address.mdb", "100-0005"))
        Assert.Equal("東京都千代田区丸の内", address)
    End Sub
End Class
