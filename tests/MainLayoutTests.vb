Public Class MainLayoutTests
    ''' <summary>
    ''' The 用法 option buttons bring forward the 飲み方 list of the same number, a pick in a list
    ''' writes the usage, and the account panel finds its point boxes in pointGB: all by Name.
    ''' </summary>
    <Fact>
    Public Sub UsageListsAndPointBoxesAreFoundByTheirNames()
        Dim main = AppHost.Start()
        AppHost.Answers.Clear()
        AppHost.Ui(Sub()
                       ' The entry is offered while no other job's window or entry is open.
                       For Each open In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot main AndAlso o.Name <> "GuideF").ToList()
                           open.Close()
                       Next
                       If main.cancelB.Enabled Then AppHost.Answers.Enqueue("Yes") : main.cancelB.PerformClick()
                       Dim con = mainB.OpenNewYouhouCON()
                       ' The program's own OleDb types share their names with System.Data's.
                       Dim cmd As Object = Activator.CreateInstance(GetType(mainF).Assembly.GetType("System.Data.OleDb.OleDbCommand"))
                       cmd.Connection = con
                       cmd.CommandText = "INSERT INTO naifukus (NA_naiyou, NA_sort) VALUES (?, ?)"
                       cmd.Parameters.AddWithValue("?", "１日３回毎食後")
                       cmd.Parameters.AddWithValue("?", 1)
                       cmd.ExecuteNonQuery()
                       mainB.CloseNewYouhouCON(con)
                       main.NOMIKATA_UPDET()
                   End Sub)
        ' The entry goes to the 調剤データの入力 window, not the 処方箋入力 one.
        Dim style = IniB.Binput_style
        IniB.Binput_style = False
        Try
            AppHost.Ui(Sub() main.cons_nyuB.PerformClick())
            AppHost.Ui(Sub()
                           main.youhouOP3.Checked = True
                           Assert.Equal(0, main.prep_drugPA.Controls.GetChildIndex(main.cons_nomikataLI3))
                           main.youhouOP0.Checked = True
                           Assert.Equal(0, main.prep_drugPA.Controls.GetChildIndex(main.cons_nomikataLI0))
                           main.cons_nomikataLI0.SelectedIndex = main.cons_nomikataLI0.FindStringExact("１日３回毎食後")
                           Assert.Equal("１日３回毎食後", main.cons_dr_youhouT.Text)
                           main.AccountTensuuClear()
                           Assert.NotNull(main.pointGB.Controls("pointT0"))
                       End Sub)
        Finally
            AppHost.Ui(Sub() main.cancelB.PerformClick())
            IniB.Binput_style = style
        End Try
    End Sub

    ''' <summary>The patient pop-up, counting its losses of focus; only the first reaches its handler.</summary>
    Private Class CountedPopUp
        Inherits AddressF
        Public Losses As Integer

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Losses += 1
            ' A loss of focus from a close started again inside the first would recur without end.
            If Losses = 1 Then MyBase.OnLostFocus(e)
        End Sub
    End Class

    ''' <summary>Delete in the patient pop-up closes it, and the close's own loss of focus closes nothing again.</summary>
    <Fact>
    Public Sub PatientPopUpClosesOnceOnDelete()
        AppHost.Start()
        Dim pop = AppHost.Ui(Function() New CountedPopUp())
        AppHost.Ui(Sub()
                       pop.Show()
                       pop.Focus()
                       Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       onKeyDown.Invoke(pop, {New KeyEventArgs(Keys.Delete)})
                   End Sub)
        Assert.True(pop.IsDisposed)
        Assert.Equal(1, pop.Losses)
    End Sub

    ''' <summary>
    ''' The WM_KILLFOCUS (&H8) Mono sends the pop-up while it keeps the focus (the main window
    ''' losing the desktop's focus to it) leaves it open; the focus moving to the main window
    ''' closes it.
    ''' </summary>
    <Fact>
    Public Sub PatientPopUpClosesWhenTheFocusLeavesIt()
        Dim main = AppHost.Start()
        Dim pop = AppHost.Ui(Function() New AddressF())
        AppHost.Ui(Sub()
                       pop.Show()
                       pop.Focus()
                       Dim wndProc = GetType(Form).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       wndProc.Invoke(pop, {Message.Create(pop.Handle, &H8, IntPtr.Zero, IntPtr.Zero)})
                   End Sub)
        Assert.False(pop.IsDisposed)
        AppHost.Ui(Sub() main.Focus())
        Assert.True(pop.IsDisposed)
    End Sub
End Class
