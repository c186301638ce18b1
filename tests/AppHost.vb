Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program once, on its own UI thread, the way its start does (My.Forms.mainF shown,
''' so mainF_Load runs FormLoadTyou), under a fresh data root. Message boxes and other modal
''' windows that the jobs open are answered by a timer on the UI thread.
''' </summary>
Friend Module AppHost
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Button texts to press on the next message boxes, in order; empty = the first button.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>Called with each modal program window; return True when it was handled.</summary>
    Public ModalHandler As Func(Of Form, Boolean)
    Public ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), "v12test-" & Guid.NewGuid().ToString("N")) & "/"

    Private exiting As Boolean
    Private uiThread As Thread
    Private context As SynchronizationContext
    Private main As mainF

    Public Function Start() As mainF
        SyncLock Messages
            If main IsNot Nothing Then Return main
            Dim ready As New ManualResetEvent(False)
            uiThread = New Thread(Sub()
                                      Application.EnableVisualStyles()
                                      context = New WindowsFormsSynchronizationContext()
                                      SynchronizationContext.SetSynchronizationContext(context)
                                      Dim timer As New Windows.Forms.Timer With {.Interval = 100}
                                      AddHandler timer.Tick, AddressOf AnswerDialogs
                                      timer.Start()
                                      ready.Set()
                                      Application.Run()
                                  End Sub)
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() exiting = True
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() exiting = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
            ready.WaitOne()
            Ui(Sub()
                   IO.Directory.CreateDirectory(Root)
                   mainB.sRoot = Root
                   mainB.sApplication = IO.Path.GetDirectoryName(New Uri(GetType(mainF).Assembly.CodeBase).LocalPath)
                   ' The default instance that the program's start makes its main form (My.Forms.mainF).
                   Dim myProject = GetType(mainF).Assembly.GetType("調剤支援v12.My.MyProject")
                   Dim forms = myProject.GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
                   main = DirectCast(forms.GetType().GetProperty("mainF").GetValue(forms), mainF)
                   main.Show()
               End Sub)
            Return main
        End SyncLock
    End Function

    ''' <summary>Runs a step of a job on the UI thread and waits for it.</summary>
    Public Sub Ui(action As Action)
        Dim failure As Exception = Nothing
        context.Send(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                     End Sub, Nothing)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Function Ui(Of T)(fn As Func(Of T)) As T
        Dim result As T
        Ui(Sub() result = fn())
        Return result
    End Function

    ''' <summary>Lets the UI thread handle pending events (timers, invalidations).</summary>
    Public Sub Pump()
        Ui(Sub() Application.DoEvents())
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim buttons = f.Controls.OfType(Of Button).ToList()
                Dim text = String.Join(" ", f.Controls.OfType(Of Control).Select(Function(c) c.Text)) & " " & MessageText(f)
                Messages.Add(text)
                Dim wanted = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                Dim target = buttons.FirstOrDefault(Function(b) wanted IsNot Nothing AndAlso b.Text.Contains(wanted))
                ' When the test host ends, the program asks whether to quit: No, so that its End
                ' does not run inside the ending host.
                If exiting Then target = buttons.FirstOrDefault(Function(b) b.DialogResult = DialogResult.No OrElse b.DialogResult = DialogResult.Cancel)
                If target Is Nothing Then target = buttons.OrderBy(Function(b) b.Left).FirstOrDefault()
                If target IsNot Nothing Then target.PerformClick() Else f.Close()
            ElseIf f.Modal Then
                If ModalHandler IsNot Nothing AndAlso ModalHandler(f) Then Continue For
                If f.GetType().Assembly IsNot GetType(mainF).Assembly AndAlso TypeOf f.AcceptButton Is Button Then
                    ' VB's InputBox: the next answer, if any, is typed into it.
                    Dim box = f.Controls.OfType(Of TextBox).FirstOrDefault()
                    If box IsNot Nothing AndAlso Answers.Count > 0 Then box.Text = Answers.Dequeue()
                    DirectCast(f.AcceptButton, Button).PerformClick()
                Else
                    ' The program's own dialogs and print previews are closed.
                    f.Close()
                End If
            End If
        Next
    End Sub

    Private Function MessageText(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>A command of the program's database layer (its OleDb types can't be named here).</summary>
    Public Function Cmd(con As Object, text As String, values() As Object) As Object
        Dim c As Object = Activator.CreateInstance(GetType(mainF).Assembly.GetType("System.Data.OleDb.OleDbCommand"))
        c.Connection = con
        c.CommandText = text
        For Each v In values
            c.Parameters.AddWithValue("?", v)
        Next
        Return c
    End Function

    Public Sub Sql(con As Object, text As String, ParamArray values() As Object)
        Cmd(con, text, values).ExecuteNonQuery()
    End Sub

    ''' <summary>The rows of a query on Prepare12.mdb, each as its columns joined by "|".</summary>
    Public Function Rows(text As String, ParamArray values() As Object) As List(Of String)
        Return Ui(Function()
                      Dim con = mainB.OpenNewTyouzaiCON()
                      Dim list As New List(Of String)
                      ' The columns are the names listed between SELECT and FROM.
                      Dim names = Split(Mid(text, 8, InStr(text, " FROM ") - 8), ",")
                      Dim r As Object = Cmd(con, text, values).ExecuteReader()
                      While r.Read()
                          list.Add(String.Join("|", names.Select(Function(n) Usefle.StrCheck(r(Trim(n))))))
                      End While
                      r.Close()
                      mainB.CloseNewTyouzaiCON(con)
                      Return list
                  End Function)
    End Function
End Module
