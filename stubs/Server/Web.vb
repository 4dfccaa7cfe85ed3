' Stand-in for the web servers the client calls: serves the update files under www/ as a web server
' would (http, port 80), and the two web functions musikwunsch.php and meldung.php (https, port 443,
' certificate set up by start.sh). A function checks its fields, prints what arrived and answers
' 1000, or its own error code when a field is missing.
Module Web
    Sub Start()
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:80/")
        listener.Prefixes.Add("https://*:443/")
        listener.Start()
        Server.Start(Sub()
                         Do
                             Dim ctx = listener.GetContext()
                             Try
                                 Answer(ctx)
                             Catch ex As Exception
                                 Console.WriteLine("Web: " & ex.Message)
                             End Try
                             ctx.Response.Close()
                         Loop
                     End Sub)
    End Sub

    Sub Answer(ctx As HttpListenerContext)
        Dim path = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath)
        Dim q = ctx.Request.QueryString
        Select Case path
            Case "/Programme/Leitstelle/Functions/musikwunsch.php"
                Reply(ctx, Check(q, {"nick", "interpret", "title"}, 1001, "Musikwunsch"))
            Case "/Programme/Leitstelle/Functions/meldung.php"
                Reply(ctx, Check(q, {"nick", "type", "lst", "msg"}, 2001, "Meldung"))
            Case Else
                Dim file = IO.Path.Combine("www", path.TrimStart("/"c))
                If Not path.Contains("..") AndAlso IO.File.Exists(file) Then
                    Dim data = IO.File.ReadAllBytes(file)
                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                Console.WriteLine("Web: " & path & " -> " & ctx.Response.StatusCode)
        End Select
    End Sub

    ''' <summary>1000 when every field is filled, else firstCode plus the index of the first empty one.</summary>
    Function Check(q As Collections.Specialized.NameValueCollection, fields As String(), firstCode As Integer, what As String) As String
        For i = 0 To fields.Length - 1
            If String.IsNullOrWhiteSpace(q(fields(i))) Then
                Console.WriteLine(what & " abgelehnt, Feld fehlt: " & fields(i))
                Return CStr(firstCode + i)
            End If
        Next
        Console.WriteLine(what & ": " & String.Join(", ", q.AllKeys.Select(Function(k) k & "=" & q(k))))
        Return "1000"
    End Function

    Sub Reply(ctx As HttpListenerContext, text As String)
        Dim data = Encoding.UTF8.GetBytes(text)
        ctx.Response.OutputStream.Write(data, 0, data.Length)
    End Sub
End Module
