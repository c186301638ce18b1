Public Class StartTests
    <Fact>
    Public Sub MainWindowStartsAsDemoWithItsMenus()
        Dim main = AppHost.Start()
        Dim title = AppHost.Ui(Function() main.Text)
        Assert.Contains("デモ", title)
        Dim menus = AppHost.Ui(Function() main.MainMenu1.Items.Cast(Of ToolStripItem).Select(Function(m) m.Text).ToList())
        Assert.Contains("設定(&E)", menus)
        Assert.Contains("メンテナンス(&F)", menus)
        Assert.True(IO.File.Exists(AppHost.Root & "norvinex/tyouV12/TaData/Prepare12.mdb"))
    End Sub
End Class
