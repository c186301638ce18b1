''' <summary>
''' Starts the application through AppHost, reads the main window's title and top-level menu texts
''' through AppHost.Ui, and checks that Prepare12.mdb exists under AppHost.Root; a second test marks
''' slot 1 busy and expects a closing message about unsaved data.
''' </summary>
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

    <Fact>
    Public Sub ClosingWarnsOfUnsavedDataInAnotherSlot()
        Dim main = AppHost.Start()
        ' An entry is in progress in slot 1 while slot 0 is the current one.
        Dim slots = DirectCast(AppHost.Field(main, "I_ii_continue"), Integer())
        AppHost.Ui(Sub() InsuDataB.IpresNo = 0)
        slots(1) = 1
        ' Both answers are queued before Close; the test checks only the message, not how each
        ' answer is used.
        AppHost.Answers.Enqueue("Yes")
        AppHost.Answers.Enqueue("No")
        AppHost.Ui(Sub() main.Close())
        ' slots holds the form's own array, so slot 1 is reset after closing.
        slots(1) = 0
        Assert.Contains(AppHost.Messages, Function(m) m.Contains("保存していない調剤データがあります"))
    End Sub
End Class
