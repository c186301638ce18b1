''' <summary>
''' Starts the drug server stand-in (stubs/drugserver) on port 80 when nothing serves the drug files
''' there yet; the vendor's host names reach it through the hosts file.
''' </summary>
Public Class DrugServerFixture
    Implements IDisposable
    ''' <summary>
    ''' The field stays Nothing when a server already answered at construction, and Dispose relies
    ''' on that.
    ''' </summary>
    Private ReadOnly server As Diagnostics.Process

    Public Sub New()
        If Serving() Then Return
        ' The repository is found from this file's path: the test binaries may be built elsewhere
        ' (dotnet test --artifacts-path).
        Dim project = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetDirectoryName(SourceFile())), "stubs", "drugserver")
        ' DrugServer.exe is built only when the file is missing, so an existing build is never
        ' rebuilt.
        Dim exe = IO.Path.Combine(project, "bin", "Debug", "net48", "DrugServer.exe")
        If Not IO.File.Exists(exe) Then Diagnostics.Process.Start("dotnet", "build """ & project & """").WaitForExit()
        ' The quotes keep a path with spaces as one argument to mono.
        server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        ' Polls for at most 100 × 100 ms, about ten seconds, before giving up.
        For i = 1 To 100
            If Serving() Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New InvalidOperationException("The drug server stand-in does not serve http://drugdata.example/: is port 80 held by another program, or the hosts line missing?")
    End Sub

    ''' <summary>
    ''' CallerFilePath fills in the compile-time path of this source file. Two GetDirectoryName
    ''' calls go from tests/DrugDownloadTests.vb up to the repository root.
    ''' </summary>
    Private Shared Function SourceFile(<Runtime.CompilerServices.CallerFilePath> Optional path As String = "") As String
        Return path
    End Function

    ''' <summary>True when the host the program downloads from answers with a drug file.</summary>
    Private Shared Function Serving() As Boolean
        Try
            Using client As New Net.WebClient
                ' Any page on port 80 isn't enough: the downloaded text must contain "TADR".
                Return client.DownloadString("http://drugdata.example/cgi-bin/ReseDown/drug/drug1.txt").Contains("TADR")
            End Using
        Catch ex As Net.WebException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The fixture kills only a process it started itself that is still running.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
    End Sub
End Class

''' <summary>
''' xUnit builds one DrugServerFixture for all tests of this class and disposes it after the last
''' one.
''' </summary>
Public Class DrugDownloadTests
    Implements IClassFixture(Of DrugServerFixture)

    Private Shared Function Import(main As mainF) As String
        AppHost.Answers.Clear()
        Return AppHost.Ui(Function()
                              ' Single throws unless exactly one DrugImportF is open after the
                              ' menu click.
                              main.mainte_drug_newM.PerformClick()
                              Dim form = Application.OpenForms.OfType(Of DrugImportF)().Single()
                              form.auto_hensyuB.PerformClick()
                              ' The result is the log text from dataRT, read before the form
                              ' closes.
                              Dim result = form.dataRT.Text
                              form.Close()
                              Return result
                          End Function)
    End Function

    ' Runs SQL on the drug master through the program's connection (late bound: the program's
    ' OleDb types share their names with System.Data's); with a column, returns its first value.
    Private Shared Function DrugSql(sql As String, Optional column As String = Nothing) As Object
        Return AppHost.Ui(Function()
                              Dim con As Object = mainB.OpenNewDrugCON()
                              ' The command type is looked up in the connection's own assembly, so
                              ' it is the program's OleDbCommand and not System.Data's.
                              Dim cmd As Object = Activator.CreateInstance(con.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand"))
                              cmd.Connection = con
                              cmd.CommandText = sql
                              Dim value As Object = Nothing
                              ' With a column, the first row's value is returned, or Nothing if
                              ' there is no row. Without one, ExecuteNonQuery's affected-row count
                              ' is returned.
                              If column IsNot Nothing Then
                                  Dim reader As Object = cmd.ExecuteReader()
                                  If reader.Read() Then value = reader(column)
                                  reader.Close()
                              Else
                                  value = cmd.ExecuteNonQuery()
                              End If
                              mainB.CloseNewDrugCON(con)
                              Return value
                          End Function)
    End Function

    Private Shared Function DrugList(main As mainF) As List(Of String)
        Return AppHost.Ui(Function() main.cons_drugCO0.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList())
    End Function

    <Fact>
    Public Sub ImportAddsTheServedDrugsToTheMainDrugList()
        Dim main = AppHost.Start()
        ' Deleting the three IDs first makes the import report them as added, even when an earlier
        ' test already imported them.
        DrugSql("DELETE FROM DrugDatas WHERE D_ID IN ('699990001','699990002','699990003')")
        Dim result = Import(main)
        Assert.Contains("追加 　699990001 アセトアミノフェン錠200mg", result)
        Assert.Contains("追加 　699990003 ファモチジン錠20mg", result)
        Dim drugs = DrugList(main)
        For Each name In {"アセトアミノフェン錠200mg", "アムロジピン錠5mg", "ファモチジン錠20mg"}
            Assert.Contains(name, drugs)
        Next
        ' The price is compared to three decimal places.
        Assert.Equal(13.3, CDbl(DrugSql("SELECT D_yakka FROM DrugDatas WHERE D_ID='699990003'", "D_yakka")), 3)
    End Sub

    <Fact>
    Public Sub UpdateChangesAPriceAndAddsADrug()
        Dim main = AppHost.Start()
        ' Importing first gives 699990001 a row to update, whichever order the tests run in.
        Import(main)
        Dim result = AppHost.Ui(Function()
                                    main.mainte_drug_updateM.PerformClick()
                                    Dim form = Application.OpenForms.OfType(Of DrugUpdateF)().Single()
                                    ' The download must come before kousinB, which applies it.
                                    form.drug_downB.PerformClick()
                                    form.kousinB.PerformClick()
                                    Dim text = form.dataRT.Text
                                    form.Close()
                                    Return text
                                End Function)
        Assert.Contains("更新　　　 699990001 アセトアミノフェン錠200mg", result)
        Assert.Contains("追加　　　 699990004 ロキソプロフェンナトリウム錠60mg", result)
        Assert.Equal(5.9, CDbl(DrugSql("SELECT D_yakka FROM DrugDatas WHERE D_ID='699990001'", "D_yakka")), 3)
        Assert.Contains("ロキソプロフェンナトリウム錠60mg", DrugList(main))
    End Sub

    <Fact>
    Public Sub GenericAndEnglishUpdatesFillTheirColumns()
        Dim main = AppHost.Start()
        ' Importing first gives 699990002 a row for the English text.
        Import(main)
        Dim result = AppHost.Ui(Function()
                                    main.mainte_drug_updateM.PerformClick()
                                    Dim form = Application.OpenForms.OfType(Of DrugUpdateF)().Single()
                                    form.general_downB.PerformClick()
                                    form.kousinB.PerformClick()
                                    Dim generals = form.dataRT.Text
                                    ' cancelB is clicked between the two runs, before the English
                                    ' download.
                                    form.cancelB.PerformClick()
                                    form.Engl_downB.PerformClick()
                                    form.kousinB.PerformClick()
                                    Dim english = form.dataRT.Text
                                    form.Close()
                                    ' Both logs are joined so a single Contains can search either
                                    ' one.
                                    Return generals & vbLf & english
                                End Function)
        Assert.Contains("1141007F1ZZZ 【般】アセトアミノフェン錠200mg", result)
        Assert.Contains("英語説明文インポート　　 699990002 アムロジピン錠5mg", result)
        Assert.Equal("Amlodipine Tablets 5mg", DrugSql("SELECT D_engl_name FROM DrugDatas WHERE D_ID='699990002'", "D_engl_name"))
    End Sub
End Class
