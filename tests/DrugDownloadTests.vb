''' <summary>
''' Starts the drug server stand-in (stubs/drugserver) on port 80 when nothing answers there yet;
''' the vendor's host names reach it through the hosts file.
''' </summary>
Public Class DrugServerFixture
    Implements IDisposable
    Private ReadOnly server As Diagnostics.Process

    Public Sub New()
        If Listening() Then Return
        Dim dir = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until dir Is Nothing OrElse IO.Directory.Exists(IO.Path.Combine(dir.FullName, "stubs", "drugserver"))
            dir = dir.Parent
        Loop
        If dir Is Nothing Then Return
        Dim project = IO.Path.Combine(dir.FullName, "stubs", "drugserver")
        Dim exe = IO.Path.Combine(project, "bin", "Debug", "net48", "DrugServer.exe")
        If Not IO.File.Exists(exe) Then Diagnostics.Process.Start("dotnet", "build """ & project & """").WaitForExit()
        server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        For i = 1 To 100
            If Listening() Then Exit For
            Threading.Thread.Sleep(100)
        Next
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using client As New Net.Sockets.TcpClient("127.0.0.1", 80)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
    End Sub
End Class

Public Class DrugDownloadTests
    Implements IClassFixture(Of DrugServerFixture)

    Private Shared Function Import(main As mainF) As String
        Return AppHost.Ui(Function()
                              main.mainte_drug_newM.PerformClick()
                              Dim form = Application.OpenForms.OfType(Of DrugImportF)().Single()
                              form.auto_hensyuB.PerformClick()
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
                              Dim cmd As Object = Activator.CreateInstance(con.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand"))
                              cmd.Connection = con
                              cmd.CommandText = sql
                              Dim value As Object = Nothing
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
        DrugSql("DELETE FROM DrugDatas WHERE D_ID IN ('699990001','699990002','699990003')")
        Dim result = Import(main)
        Assert.Contains("追加 　699990001 アセトアミノフェン錠200mg", result)
        Assert.Contains("追加 　699990003 ファモチジン錠20mg", result)
        Dim drugs = DrugList(main)
        For Each name In {"アセトアミノフェン錠200mg", "アムロジピン錠5mg", "ファモチジン錠20mg"}
            Assert.Contains(name, drugs)
        Next
        Assert.Equal(13.3, CDbl(DrugSql("SELECT D_yakka FROM DrugDatas WHERE D_ID='699990003'", "D_yakka")), 3)
    End Sub

    <Fact>
    Public Sub UpdateChangesAPriceAndAddsADrug()
        Dim main = AppHost.Start()
        Import(main)
        Dim result = AppHost.Ui(Function()
                                    main.mainte_drug_updateM.PerformClick()
                                    Dim form = Application.OpenForms.OfType(Of DrugUpdateF)().Single()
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
        Import(main)
        Dim result = AppHost.Ui(Function()
                                    main.mainte_drug_updateM.PerformClick()
                                    Dim form = Application.OpenForms.OfType(Of DrugUpdateF)().Single()
                                    form.general_downB.PerformClick()
                                    form.kousinB.PerformClick()
                                    Dim generals = form.dataRT.Text
                                    form.cancelB.PerformClick()
                                    form.Engl_downB.PerformClick()
                                    form.kousinB.PerformClick()
                                    Dim english = form.dataRT.Text
                                    form.Close()
                                    Return generals & vbLf & english
                                End Function)
        Assert.Contains("1141007F1ZZZ 【般】アセトアミノフェン錠200mg", result)
        Assert.Contains("英語説明文インポート　　 699990002 アムロジピン錠5mg", result)
        Assert.Equal("Amlodipine Tablets 5mg", DrugSql("SELECT D_engl_name FROM DrugDatas WHERE D_ID='699990002'", "D_engl_name"))
    End Sub
End Class
