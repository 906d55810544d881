' Stand-in for the outside servers that Free MovieDB talks to, for local runs and tests: an HTTP
' proxy on 127.0.0.1 that answers every request itself, by host and path, from the made-up
' catalogue (catalogue.txt). Nothing is forwarded anywhere.
' Start: mono StandIn.exe [port] [catalogue file]; port 8877 and the catalogue beside the exe by default.

''' <summary>A request as the proxy gets it: "GET http://host/path?query HTTP/1.1".</summary>
Public Class Request
    Public Method, Host As String
    Public Path As String = "/"
    Public Query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>A query parameter, "" when missing.</summary>
    Public Function Param(my_Name As String) As String
        Return If(Query.ContainsKey(my_Name), Query(my_Name), "")
    End Function
End Class

Public Class Reply
    Public Status As String = "200 OK"
    Public ContentType As String = "text/plain; charset=utf-8"
    Public Body As Byte()

    Public Shared Function Text(my_Text As String, Optional my_Status As String = "200 OK") As Reply
        Return New Reply With {.Status = my_Status, .Body = Encoding.UTF8.GetBytes(my_Text & vbLf)}
    End Function

    Public Shared Function NotFound(my_What As String) As Reply
        Return Text("Not found: " & my_What, "404 Not Found")
    End Function

    Public Shared Function Html(my_Page As String) As Reply
        Return New Reply With {.ContentType = "text/html; charset=utf-8", .Body = Encoding.UTF8.GetBytes(my_Page)}
    End Function

    Public Shared Function Json(my_Value As Object) As Reply
        Return New Reply With {.ContentType = "application/json; charset=utf-8",
                               .Body = Encoding.UTF8.GetBytes(New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}.Serialize(my_Value))}
    End Function
End Class

Public Module Server

    Public Function Main(my_Args As String()) As Integer
        Dim my_Port As Integer = 8877
        If my_Args.Length > 0 AndAlso Not Integer.TryParse(my_Args(0), my_Port) Then
            Console.Error.WriteLine("usage: StandIn.exe [port] [catalogue file]")
            Return 2
        End If
        Dim my_File As String = If(my_Args.Length > 1, my_Args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalogue.txt"))
        Try
            Catalogue.Load(my_File)
        Catch ex As Exception
            Console.Error.WriteLine("cannot read the catalogue " & my_File & ": " & ex.Message)
            Return 1
        End Try
        Dim my_Listener As New TcpListener(IPAddress.Loopback, my_Port)
        my_Listener.Start()
        Console.WriteLine("stand-in proxy on 127.0.0.1:" & my_Port & ", " & Movies.Count & " movies and " & People.Count & " people from " & my_File)
        Do
            Dim my_Client As TcpClient = my_Listener.AcceptTcpClient()
            Dim my_Thread As New Thread(Sub() Serve(my_Client)) With {.IsBackground = True}
            my_Thread.Start()
        Loop
    End Function

    ''' <summary>Reads one request, answers it, logs one line and closes the connection.</summary>
    Private Sub Serve(my_Client As TcpClient)
        Dim my_Line As String = ""
        Try
            my_Client.ReceiveTimeout = 10000
            my_Client.SendTimeout = 10000
            Dim my_Stream As NetworkStream = my_Client.GetStream()
            ' the request line and headers end with an empty line
            Dim my_Head As New StringBuilder
            Do
                Dim b As Integer = my_Stream.ReadByte()
                If b < 0 Then Exit Do
                my_Head.Append(ChrW(b))
            Loop Until my_Head.Length > 65536 OrElse my_Head.ToString.EndsWith(vbLf & vbLf) OrElse my_Head.ToString.EndsWith(vbLf & vbCr & vbLf)
            Dim my_Lines As String() = my_Head.ToString.Replace(vbCr, "").Split(ChrW(10))
            my_Line = my_Lines(0)
            If my_Line = "" Then Exit Sub
            Dim my_Request As Request = ParseRequest(my_Lines)
            Dim my_Reply As Reply
            If my_Request Is Nothing Then
                my_Reply = Reply.Text("Bad request", "400 Bad Request")
            ElseIf my_Request.Method <> "GET" And my_Request.Method <> "HEAD" Then
                my_Reply = Reply.Text("Only GET and HEAD are served", "405 Method Not Allowed")
            Else
                my_Reply = Answer(my_Request)
            End If
            ' Mono's web client, going through a proxy, reads Proxy-Connection rather than Connection:
            ' without it, it would send its next request on this closed connection and fail.
            Dim my_Out As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & my_Reply.Status & vbCrLf & "Content-Type: " & my_Reply.ContentType & vbCrLf &
                                                           "Content-Length: " & my_Reply.Body.Length & vbCrLf & "Connection: close" & vbCrLf &
                                                           "Proxy-Connection: close" & vbCrLf & vbCrLf)
            ' Every reply carries Connection: close and the socket is closed after it, so this
            ' stub serves one request per connection, unlike an HTTP/1.1 proxy, which keeps
            ' connections open by default.
            my_Stream.Write(my_Out, 0, my_Out.Length)
            If my_Request Is Nothing OrElse my_Request.Method <> "HEAD" Then my_Stream.Write(my_Reply.Body, 0, my_Reply.Body.Length)
            my_Stream.Flush()
            my_Client.Client.Shutdown(SocketShutdown.Send)
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & my_Line & " -> " & my_Reply.Status.Split(" "c)(0) & " " &
                              my_Reply.ContentType.Split(";"c)(0) & " " & my_Reply.Body.Length & " bytes")
        Catch ex As Exception
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & my_Line & " -> error: " & ex.Message)
        Finally
            my_Client.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Host, path and query of "GET http://host[:port]/path?query HTTP/1.1"; for a plain
    ''' "GET /path" the host comes from the Host header. Nothing when it cannot be read.
    ''' </summary>
    Public Function ParseRequest(my_Lines As String()) As Request
        Dim my_Parts As String() = my_Lines(0).Split(" "c)
        If my_Parts.Length < 3 Then Return Nothing
        Dim my_Request As New Request With {.Method = my_Parts(0).ToUpperInvariant, .Host = ""}
        Dim my_Rest As String = my_Parts(1)
        If my_Rest.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            my_Rest = my_Rest.Substring(7)
            Dim my_Slash As Integer = my_Rest.IndexOfAny("/?".ToCharArray)
            If my_Slash < 0 Then my_Slash = my_Rest.Length
            my_Request.Host = my_Rest.Substring(0, my_Slash)
            my_Rest = my_Rest.Substring(my_Slash)
        ElseIf my_Rest.StartsWith("/") Then
            For Each my_Header In my_Lines
                If my_Header.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then my_Request.Host = my_Header.Substring(5).Trim
            Next
        Else
            Return Nothing
        End If
        my_Request.Host = my_Request.Host.Split(":"c)(0).ToLowerInvariant
        Dim my_Mark As Integer = my_Rest.IndexOf("?"c)
        If my_Mark >= 0 Then
            For Each my_Pair In my_Rest.Substring(my_Mark + 1).Split(New Char() {"&"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim my_KV As String() = (my_Pair & "=").Split("="c)
                my_Request.Query(Unescape(my_KV(0))) = Unescape(my_KV(1))
            Next
            my_Rest = my_Rest.Substring(0, my_Mark)
        End If
        my_Request.Path = If(my_Rest = "", "/", Uri.UnescapeDataString(my_Rest))
        Return my_Request
    End Function

    Private Function Unescape(my_Text As String) As String
        Return Uri.UnescapeDataString(my_Text.Replace("+", " "))
    End Function

    ''' <summary>One handler per host.</summary>
    Public Function Answer(my_Request As Request) As Reply
        Try
            Select Case my_Request.Host
                Case "api.themoviedb.org"
                    Return TMDb.Api(my_Request)
                Case "image.tmdb.org", "d3gtl9l2a4fn1j.cloudfront.net"
                    Return TMDb.Image(my_Request)
                Case "www.imdb.com"
                    Return IMDb.Page(my_Request)
                Case "ia.media-imdb.com"
                    Return IMDb.Image(my_Request)
                Case "www.youtube.com"
                    Return Videos.YouTube(my_Request)
                Case "i.ytimg.com", "i1.ytimg.com", "i2.ytimg.com", "i3.ytimg.com", "i4.ytimg.com"
                    Return Videos.Thumbnail(my_Request)
                Case "api.traileraddict.com"
                    Return Videos.TrailerAddict(my_Request)
                Case "downloads.example", "www.freemoviedb.example", "www.google-analytics.com"
                    Return HomeSite.Answer(my_Request)
                Case Else
                    Return Reply.NotFound("unknown host " & my_Request.Host)
            End Select
        Catch ex As Exception
            Return Reply.Text("Stand-in error: " & ex.Message, "500 Internal Server Error")
        End Try
    End Function

End Module
