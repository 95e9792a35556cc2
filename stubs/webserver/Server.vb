' Stand-in for the mining pool's and the Minexcoin block explorer's web APIs, which can't be had
' here. The program reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:<port>/), so every
' pool or explorer host that it asks for is answered here, from data.txt beside this program:
'   GET http://<pool host>/api/stats          {"networkHashrate":...,"blockReward":...,"blockTime":...}
'   GET http://<explorer host>/api/address/X  {"address":"X","balance":...}, or 404 for an unknown X
' Usage: webserver.exe [port] (8080 by default).
Module Server
    Sub Main(ByVal args As String())
        Dim port = If(args.Length > 0, args(0), "8080")
        Dim data = IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.txt")).
            Where(Function(line) line.Trim.Length > 0 And Not line.StartsWith("#")).
            Select(Function(line) line.Split(" "c)).ToList()
        Dim figure = Function(name As String) data.First(Function(fields) fields(0) = name)(1)
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("Stand-in pool and explorer listening on port " & port)
        Do
            Dim context = listener.GetContext()
            Dim path = context.Request.Url.AbsolutePath
            Dim status = 200
            Dim body As String
            If path = "/api/stats" Then
                body = "{""networkHashrate"":" & figure("networkHashrate") & ",""blockReward"":" & figure("blockReward") & ",""blockTime"":" & figure("blockTime") & "}"
            ElseIf path.StartsWith("/api/address/") Then
                Dim address = Uri.UnescapeDataString(path.Substring("/api/address/".Length))
                Dim entry = data.FirstOrDefault(Function(fields) fields(0) = "balance" And fields(1) = address)
                If entry Is Nothing Then
                    status = 404
                    body = "{""error"":""Address not found""}"
                Else
                    body = "{""address"":""" & address & """,""balance"":" & entry(2) & "}"
                End If
            Else
                status = 404
                body = "{""error"":""Not found""}"
            End If
            Console.WriteLine(context.Request.HttpMethod & " " & context.Request.Url.ToString & " " & status)
            Dim bytes = Text.Encoding.UTF8.GetBytes(body)
            context.Response.StatusCode = status
            context.Response.ContentType = "application/json"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
