' Stand-in for the project's update server, which Form_About.CheckUpdate asks for UPDATE_CHECK
' and which cannot be reached here. It serves the files of a folder over HTTP on a port of this
' machine, whatever host name a request names, and answers 404 for a missing file. The program
' started with http_proxy=http://127.0.0.1:<port> reaches it through its WebClient.
' Usage: mono UpdateServer.exe <folder> <port>
Module Program
    Sub Main(ByVal args As String())
        Dim root As String = Path.GetFullPath(args(0))
        Dim listener As New HttpListener()
        listener.Prefixes.Add(String.Format("http://*:{0}/", args(1)))
        listener.Start()
        Console.WriteLine("Serving {0} on port {1}", root, args(1))
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Dim local As String = Path.Combine(root, Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c))
            If File.Exists(local) Then
                Dim body As Byte() = File.ReadAllBytes(local)
                context.Response.ContentLength64 = body.Length
                context.Response.OutputStream.Write(body, 0, body.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        End While
    End Sub
End Module
