' Stand-in for the outside servers, for local runs and tests: the program's own web site
' (www.freemoviedb.example: version, md5 list, registration check, donation pages), its data files
' on downloads.example (the parser rules and the bloopers list, zipped) and the statistics image of
' www.google-analytics.com, made from the catalogue and the request.

Public Module HomeSite

    Public Function Answer(r As Request) As Reply
        Select Case r.Host & r.Path
            Case "downloads.example/data/freemoviedb-data.txt"
                Return Reply.Text(DataFile())
            Case "downloads.example/data/freemoviedb-data.zip"
                Return New Reply With {.ContentType = "application/zip", .Body = BloopersZip()}
            Case "www.freemoviedb.example/version.txt"
                Return Reply.Text(Site.Value("version"))
            Case "www.freemoviedb.example/md5.txt"
                Return Reply.Text(String.Join(vbLf, Site.Values("md5").Select(Function(v) Entry.Parts(v)(0) & "=" & Entry.Parts(v)(1))))
            Case "www.freemoviedb.example/donate.txt"
                Return Reply.Text("NOT REGISTERED") ' the stand-in registers nobody, whatever the id
            Case "www.freemoviedb.example/", "www.freemoviedb.example/index.html", "www.freemoviedb.example/donate-paypal.html", "www.freemoviedb.example/donate-sms.html"
                Return SitePage(r.Path)
            Case "www.google-analytics.com/__utm.gif"
                Return New Reply With {.ContentType = "image/gif", .Body = New Byte() {}}
        End Select
        Return Reply.NotFound(r.Path)
    End Function

    Private Function SitePage(my_Path As String) As Reply
        Dim my_Title As String = If(my_Path.Contains("paypal"), "Donate with PayPal", If(my_Path.Contains("sms"), "Donate by SMS", "Free MovieDB"))
        Return Reply.Html("<html><head><title>" & my_Title & "</title></head><body><h1>" & my_Title & "</h1><p>Free MovieDB " & Esc(Site.Value("version")) &
                          " - <a href=""/donate-paypal.html"">PayPal</a> - <a href=""/donate-sms.html"">SMS</a></p>" &
                          "<p>Stand-in site for local runs and tests: no payment is taken here and nobody is registered.</p></body></html>" & vbLf)
    End Function

    ''' <summary>
    ''' The data file: "#last-upd:&lt;version of the bloopers list&gt;#", then the parser rules of the
    ''' pages that the stand-in serves, one "#youtube.parser.key:rule#" or "#imdb.parser.key:rule#" a line.
    ''' </summary>
    Public Function DataFile() As String
        Dim b As New StringBuilder("Free MovieDB data file (stand-in): parser rules and the version of the bloopers list" & vbLf)
        b.Append("#last-upd:" & ListVersion() & "#" & vbLf)
        For Each my_Rule In Videos.Rules
            b.Append("#youtube.parser." & my_Rule & "#" & vbLf)
        Next
        For Each my_Rule In IMDb.Rules
            b.Append("#imdb.parser." & my_Rule & "#" & vbLf)
        Next
        Return b.ToString
    End Function

    ''' <summary>Bloopers.txt: its header line, the list's date, then "title|movie id|youtube id" lines.</summary>
    Private Function BloopersText() As String
        Dim my_Lines = Videos.All().Where(Function(v) v.Kind = "bloopers").Select(Function(v) v.Title.Replace("|", "-") & "|" & v.Movie.Id & "|" & v.Id)
        Return "#freemoviedb.bloopers#" & vbCrLf & "#freemoviedb.lastupdate#" & Site.Value("bloopers_updated") & vbCrLf & String.Join(vbCrLf, my_Lines) & vbCrLf
    End Function

    ''' <summary>The list's date and the start of the MD5 of Bloopers.txt, so it changes with the list.</summary>
    Private Function ListVersion() As String
        Using my_MD5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Dim my_Hash As Byte() = my_MD5.ComputeHash(Encoding.UTF8.GetBytes(BloopersText()))
            Return Site.Value("bloopers_updated") & "-" & BitConverter.ToString(my_Hash, 0, 4).Replace("-", "").ToLowerInvariant
        End Using
    End Function

    ''' <summary>The zip that the program downloads when last-upd changed: Bloopers.txt alone.</summary>
    Private Function BloopersZip() As Byte()
        Using my_Stream As New MemoryStream
            Using my_Zip As New ZipArchive(my_Stream, ZipArchiveMode.Create, True)
                Using my_Entry As Stream = my_Zip.CreateEntry("Bloopers.txt").Open()
                    Dim my_Bytes As Byte() = Encoding.UTF8.GetBytes(BloopersText())
                    my_Entry.Write(my_Bytes, 0, my_Bytes.Length)
                End Using
            End Using
            Return my_Stream.ToArray
        End Using
    End Function

End Module
