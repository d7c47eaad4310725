' A stand-in for the licence server, which can't be had here. It listens on this machine, prints the
' form each request posts, and always refuses: it issues no licence and accepts none.

Module Program
    Sub Main()
        Using listener As New HttpListener()
            listener.Prefixes.Add("http://localhost:8765/")
            listener.Start()
            Console.WriteLine("Licence server stand-in listening on http://localhost:8765/")
            Do
                Dim context = listener.GetContext()
                Dim form = HttpUtility.ParseQueryString(New StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd())
                Console.WriteLine(context.Request.Url.AbsolutePath & " " & String.Join(" ", form.AllKeys.Select(Function(k) k & "=" & form(k))))
                Dim answer As New JObject From {{"status", "refused"}}
                Select Case context.Request.Url.AbsolutePath
                    Case "/demande"
                        answer("message") = "No licence is issued for " & form("logiciel") & " here."
                    Case "/verification"
                        answer("message") = "No licence is valid here."
                    Case Else
                        context.Response.StatusCode = 404
                End Select
                Dim body = Encoding.UTF8.GetBytes(answer.ToString())
                context.Response.ContentType = "application/json"
                context.Response.OutputStream.Write(body, 0, body.Length)
                context.Response.Close()
            Loop
        End Using
    End Sub
End Module
