' Stand-in for the vendor's drug-data download server (drugdata.example, drugupdate.example and
' drugupdate-mirror.example), which can't be had. A plain HTTP file server: GET /a/b/c answers
' with the file files/a/b/c beside this program, or 404 when there is none.
' Usage: DrugServer [port] [folder]   (defaults: 80 and the files folder beside the program)
Module Program
    Function Main(args As String()) As Integer
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 80)
        Dim root As String = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "files")))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("Serving " & root & " on port " & port)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context, root)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                context.Response.Close()
            End Try
        Loop
    End Function

    Private Sub Answer(context As HttpListenerContext, root As String)
        Dim file As String = Path.GetFullPath(Path.Combine(root, Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c)))
        Console.WriteLine(context.Request.HttpMethod & " " & context.Request.Url.ToString())
        If Not file.StartsWith(root & Path.DirectorySeparatorChar) OrElse Not IO.File.Exists(file) Then
            context.Response.StatusCode = 404
            Return
        End If
        Dim data As Byte() = IO.File.ReadAllBytes(file)
        context.Response.ContentType = "application/octet-stream"
        context.Response.ContentLength64 = data.Length
        If context.Request.HttpMethod <> "HEAD" Then context.Response.OutputStream.Write(data, 0, data.Length)
    End Sub
End Module
