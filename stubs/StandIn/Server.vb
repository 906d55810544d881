' Stand-in for the outside servers that Free MovieDB talks to, for local runs and tests: an HTTP
' proxy on 127.0.0.1 that answers every request itself, by host and path, from the made-up
' catalogue in catalogue.txt. Nothing is forwarded anywhere.
' Start: mono StandIn.exe [port] [catalogue file]   (port 8877 and the catalogue beside the exe
' by default). The program reaches it through its proxy setting 127.0.0.1:port.

''' <summary>One request as the proxy got it: "GET http://host/path?query HTTP/1.1".</summary>
Public Class Request
    Public Method As String = ""
    Public Host As String = ""
    Public Path As String = "/"
    Public Query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>A query parameter, or "" when it is missing.</summary>
    Public Function Param(my_Name As String) As String
        Dim my_Value As String = Nothing
        If Query.TryGetValue(my_Name, my_Value) Then Return my_Value
        Return ""
    End Function
End Class

''' <summary>An answer: status line, content type and body.</summary>
Public Class Reply
    Public Status As String = "200 OK"
    Public ContentType As String = "text/plain; charset=utf-8"
    Public Body As Byte() = New Byte() {}

    Public Shared Function Text(my_Text As String, Optional my_Status As String = "200 OK") As Reply
        Return New Reply With {.Status = my_Status, .Body = Encoding.UTF8.GetBytes(my_Text & vbLf)}
    End Function

    Public Shared Function NotFound(my_What As String) As Reply
        Return Text("Not found: " & my_What, "404 Not Found")
    End Function

    Public Shared Function Json(my_Value As Object) As Reply
        Dim my_Serializer As New JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}
        Return New Reply With {.ContentType = "application/json; charset=utf-8",
                               .Body = Encoding.UTF8.GetBytes(my_Serializer.Serialize(my_Value))}
    End Function
End Class

Public Module Server

    Public Function Main(my_Args As String()) As Integer
        Dim my_Port As Integer = 8877
        If my_Args.Length > 0 AndAlso Not Integer.TryParse(my_Args(0), my_Port) Then
            Console.Error.WriteLine("usage: StandIn.exe [port] [catalogue file]")
            Return 2
        End If
        Dim my_File As String = If(my_Args.Length > 1, my_Args(1),
                                   IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalogue.txt"))
        Try
            Catalogue.Load(my_File)
        Catch ex As Exception
            Console.Error.WriteLine("cannot read the catalogue " & my_File & ": " & ex.Message)
            Return 1
        End Try

        Dim my_Listener As New TcpListener(IPAddress.Loopback, my_Port)
        my_Listener.Start()
        Console.WriteLine("stand-in proxy on 127.0.0.1:" & my_Port & " - " & Catalogue.Movies.Count & " movies, " &
                          Catalogue.People.Count & " people from " & my_File)
        Do
            Dim my_Client As TcpClient = my_Listener.AcceptTcpClient()
            Dim my_Thread As New Thread(Sub() Serve(my_Client))
            my_Thread.IsBackground = True
            my_Thread.Start()
        Loop
    End Function

    ''' <summary>Reads one request from the client, answers it and closes the connection.</summary>
    Private Sub Serve(my_Client As TcpClient)
        Dim my_Line As String = ""
        Try
            my_Client.ReceiveTimeout = 10000
            my_Client.SendTimeout = 10000
            Dim my_Stream As NetworkStream = my_Client.GetStream()
            Dim my_Head As String = ReadHead(my_Stream)
            Dim my_Request As Request = Nothing
            Dim my_Reply As Reply
            my_Line = my_Head.Split(ChrW(13), ChrW(10))(0)
            If my_Line = "" Then Exit Sub
            my_Request = ParseRequest(my_Head)
            If my_Request Is Nothing Then
                my_Reply = Reply.Text("Bad request", "400 Bad Request")
            ElseIf my_Request.Method <> "GET" And my_Request.Method <> "HEAD" Then
                my_Reply = Reply.Text("Only GET and HEAD are served", "405 Method Not Allowed")
            Else
                my_Reply = Answer(my_Request)
            End If
            Dim my_Out As New StringBuilder
            my_Out.Append("HTTP/1.1 " & my_Reply.Status & vbCrLf)
            my_Out.Append("Content-Type: " & my_Reply.ContentType & vbCrLf)
            my_Out.Append("Content-Length: " & my_Reply.Body.Length & vbCrLf)
            my_Out.Append("Connection: close" & vbCrLf & vbCrLf)
            Dim my_Bytes As Byte() = Encoding.ASCII.GetBytes(my_Out.ToString)
            my_Stream.Write(my_Bytes, 0, my_Bytes.Length)
            If my_Request Is Nothing OrElse my_Request.Method <> "HEAD" Then
                my_Stream.Write(my_Reply.Body, 0, my_Reply.Body.Length)
            End If
            my_Stream.Flush()
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & my_Line & " -> " & my_Reply.Status.Split(" "c)(0) &
                              " " & my_Reply.ContentType.Split(";"c)(0) & " " & my_Reply.Body.Length & " bytes")
            my_Client.Client.Shutdown(SocketShutdown.Send)
        Catch ex As Exception
            Console.WriteLine(Now.ToString("HH:mm:ss") & " " & my_Line & " -> error: " & ex.Message)
        Finally
            my_Client.Close()
        End Try
    End Sub

    ''' <summary>The request line and headers, up to the empty line.</summary>
    Private Function ReadHead(my_Stream As NetworkStream) As String
        Dim my_Head As New List(Of Byte)
        Dim my_Byte As Integer
        Do
            my_Byte = my_Stream.ReadByte()
            If my_Byte < 0 Then Exit Do
            my_Head.Add(CByte(my_Byte))
            Dim n As Integer = my_Head.Count
            If n >= 4 AndAlso my_Head(n - 4) = 13 AndAlso my_Head(n - 3) = 10 AndAlso my_Head(n - 2) = 13 AndAlso my_Head(n - 1) = 10 Then Exit Do
            If n >= 2 AndAlso my_Head(n - 2) = 10 AndAlso my_Head(n - 1) = 10 Then Exit Do
        Loop While my_Head.Count < 65536
        Return Encoding.ASCII.GetString(my_Head.ToArray)
    End Function

    ''' <summary>
    ''' Splits "GET http://host[:port]/path?query HTTP/1.1" into host, path and query. A plain
    ''' "GET /path" takes the host from the Host header instead. Nothing when it cannot be read.
    ''' </summary>
    Public Function ParseRequest(my_Head As String) As Request
        Dim my_Lines As String() = my_Head.Replace(vbCr, "").Split(ChrW(10))
        Dim my_Parts As String() = my_Lines(0).Split(" "c)
        If my_Parts.Length < 3 Then Return Nothing
        Dim my_Request As New Request With {.Method = my_Parts(0).ToUpperInvariant}
        Dim my_Target As String = my_Parts(1)
        Dim my_Rest As String
        If my_Target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            my_Target = my_Target.Substring(7)
            Dim my_Slash As Integer = my_Target.IndexOfAny(New Char() {"/"c, "?"c})
            If my_Slash < 0 Then my_Slash = my_Target.Length
            my_Request.Host = my_Target.Substring(0, my_Slash)
            my_Rest = my_Target.Substring(my_Slash)
        ElseIf my_Target.StartsWith("/") Then
            For Each my_Header In my_Lines.Skip(1)
                If my_Header.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then my_Request.Host = my_Header.Substring(5).Trim
            Next
            my_Rest = my_Target
        Else
            Return Nothing
        End If
        If my_Request.Host.Contains(":") Then my_Request.Host = my_Request.Host.Substring(0, my_Request.Host.IndexOf(":"c))
        my_Request.Host = my_Request.Host.ToLowerInvariant
        Dim my_Mark As Integer = my_Rest.IndexOf("?"c)
        If my_Mark >= 0 Then
            For Each my_Pair In my_Rest.Substring(my_Mark + 1).Split("&"c)
                If my_Pair = "" Then Continue For
                Dim my_Eq As Integer = my_Pair.IndexOf("="c)
                Dim my_Key As String = Unescape(If(my_Eq < 0, my_Pair, my_Pair.Substring(0, my_Eq)))
                my_Request.Query(my_Key) = If(my_Eq < 0, "", Unescape(my_Pair.Substring(my_Eq + 1)))
            Next
            my_Rest = my_Rest.Substring(0, my_Mark)
        End If
        my_Request.Path = If(my_Rest = "", "/", Uri.UnescapeDataString(my_Rest))
        Return my_Request
    End Function

    Private Function Unescape(my_Text As String) As String
        Return Uri.UnescapeDataString(my_Text.Replace("+", " "))
    End Function

    ''' <summary>
    ''' One handler per host. Hosts of other outside servers (IMDb, YouTube, TrailerAddict, the
    ''' program's data files) get their own Case here.
    ''' </summary>
    Public Function Answer(my_Request As Request) As Reply
        Try
            Select Case my_Request.Host
                Case "api.themoviedb.org"
                    Return TMDb.Api(my_Request)
                Case "image.tmdb.org", "d3gtl9l2a4fn1j.cloudfront.net"
                    Return TMDb.Image(my_Request)
                Case Else
                    Return Reply.NotFound("unknown host " & my_Request.Host)
            End Select
        Catch ex As Exception
            Return Reply.Text("Stand-in error: " & ex.Message, "500 Internal Server Error")
        End Try
    End Function

End Module
