''' <summary>
''' Stand-in for the maker's web server (the program's urlHome), which can't be had here.
''' Serves the pages the program reads (download page, release notes, updater) from files under a
''' root folder, and answers every licence, trial, purchase, charge and count request
''' (/interaction_tad/*.asp, /interaction/*.asp) with a refusal, always. Each request is written
''' to standard output as "GET path?query -> status".
''' Usage: mono TadServer.exe [prefix [root]]; defaults http://127.0.0.1:8321/ and www beside
''' the program.
''' </summary>
Public Module TadServer

    Public Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://127.0.0.1:8321/")
        Dim root = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("TadServer listening on " & prefix & " serving " & root)
        Do
            Dim ctx = listener.GetContext()
            Dim req = ctx.Request
            Dim resp = ctx.Response
            Dim body As Byte()
            If req.Url.AbsolutePath.StartsWith("/interaction_tad/") OrElse req.Url.AbsolutePath.StartsWith("/interaction/") Then
                body = Text.Encoding.UTF8.GetBytes(Refusal(Path.GetFileNameWithoutExtension(req.Url.AbsolutePath)))
            Else
                Dim file = Path.Combine(root, Uri.UnescapeDataString(req.Url.AbsolutePath).TrimStart("/"c))
                If file.StartsWith(root) AndAlso IO.File.Exists(file) Then
                    body = IO.File.ReadAllBytes(file)
                Else
                    resp.StatusCode = 404
                    body = Text.Encoding.UTF8.GetBytes("Not found")
                End If
            End If
            Console.WriteLine(req.HttpMethod & " " & req.RawUrl & " -> " & resp.StatusCode)
            resp.ContentLength64 = body.Length
            resp.OutputStream.Write(body, 0, body.Length)
            resp.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The reply each check reads as a refusal: "0" (serial not valid, nothing charged, count not
    ''' decremented, no success text), except CheckSn4Purch, where "1" (already activated) refuses.
    ''' </summary>
    Private Function Refusal(page As String) As String
        Return If(page = "CheckSn4Purch", "1", "0")
    End Function

End Module
