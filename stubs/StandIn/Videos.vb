' Stand-in for the outside servers, for local runs and tests: YouTube (search result pages, video
' pages, thumbnails on i*.ytimg.com) and the TrailerAddict clip list, made from the videos of the
' catalogue (each movie's trailers and its video= lines) and the request. The rules that read the
' result pages, served in the program's data file (HomeSite.vb), are kept here beside the page.

Public Class Video
    Public Id, Kind, Title As String
    Public Movie As Entry
End Class

Public Module Videos

    ''' <summary>The "youtube.parser." rules of the data file, as "key:rule" (no "#" in a rule).</summary>
    Public ReadOnly Rules As String() = {
        "queryurl:http://www.youtube.com/results?search_query=%SEARCH%%PAGE%",
        "startdata:<ol id=""results"">",
        "enddata:</ol>",
        "enddata.check:href",
        "videourl:<li class=""video"">|<a href=""/watch?v=|""",
        "videotitle:>|</a>"}

    Private Const PageSize As Integer = 4

    ''' <summary>Every video: each movie's trailers, titled "Title (year) - name", then its video= lines.</summary>
    Public Function All() As List(Of Video)
        Dim my_List As New List(Of Video)
        For Each m In Movies.Values
            For Each t In m.Values("trailer").Select(Function(v) Entry.Parts(v))
                my_List.Add(New Video With {.Id = t(0), .Kind = "trailer", .Title = m.Value("title") & " (" & Year(m) & ") - " & t(1), .Movie = m})
            Next
            For Each v In m.Values("video").Select(Function(x) Entry.Parts(x))
                my_List.Add(New Video With {.Id = v(0), .Kind = v(1), .Title = v(2), .Movie = m})
            Next
        Next
        Return my_List
    End Function

    Private Function Find(my_Id As String) As Video
        Return All().FirstOrDefault(Function(v) v.Id = my_Id)
    End Function

    Public Function YouTube(r As Request) As Reply
        Dim p As String() = r.Path.Split("/"c)
        If r.Path = "/results" Then Return Results(r)
        If r.Path = "/watch" Then Return Watch(Find(r.Param("v")))
        If p.Length = 3 AndAlso (p(1) = "embed" OrElse p(1) = "v") Then Return Watch(Find(p(2)))
        Return Reply.NotFound(r.Path)
    End Function

    ''' <summary>
    ''' The videos whose title holds every word of search_query (case-insensitive), in catalogue
    ''' order, PageSize a page (page=1, 2...), with a "Next" link while more follow.
    ''' </summary>
    Private Function Results(r As Request) As Reply
        Dim my_Query As String = r.Param("search_query")
        Dim my_Words As String() = Words(my_Query)
        Dim my_Found = All().Where(Function(v) my_Words.Length > 0 AndAlso my_Words.All(Function(w) Words(v.Title).Contains(w))).ToList
        Dim my_Page As Integer = 1
        Integer.TryParse(r.Param("page"), my_Page)
        my_Page = Math.Max(1, my_Page)
        Dim b As New StringBuilder("<html><head><title>" & Esc(my_Query) & " - YouTube</title></head><body>" & vbLf & "<p>About " & my_Found.Count & " results</p>" & vbLf & "<ol id=""results"">" & vbLf)
        For Each v In my_Found.Skip((my_Page - 1) * PageSize).Take(PageSize)
            b.Append("<li class=""video""><a href=""/watch?v=" & v.Id & """>" & Esc(v.Title) & "</a><br><img src=""http://i2.ytimg.com/vi/" & v.Id & "/default.jpg""> " & v.Kind & "</li>" & vbLf)
        Next
        b.Append("</ol>" & vbLf)
        If my_Page * PageSize < my_Found.Count Then
            b.Append("<p class=""pager""><a href=""/results?search_query=" & Uri.EscapeDataString(my_Query).Replace("%20", "+") & "&amp;page=" & (my_Page + 1) & """>Next</a></p>" & vbLf)
        End If
        Return Reply.Html(b.Append("</body></html>" & vbLf).ToString)
    End Function

    ''' <summary>/watch?v=, /embed/ and /v/: a small page naming the video.</summary>
    Private Function Watch(v As Video) As Reply
        If v Is Nothing Then Return Reply.NotFound("no such video")
        Return Reply.Html("<html><head><title>" & Esc(v.Title) & " - YouTube</title></head><body><h1>" & Esc(v.Title) & "</h1><img src=""http://i2.ytimg.com/vi/" & v.Id &
                          "/hqdefault.jpg""><p>" & v.Kind & " of " & Esc(v.Movie.Value("title")) & " (" & Year(v.Movie) & ")</p></body></html>" & vbLf)
    End Function

    ''' <summary>/vi/&lt;id&gt;/default.jpg (120x90), mqdefault.jpg or hqdefault.jpg: the movie's title and the video's kind drawn.</summary>
    Public Function Thumbnail(r As Request) As Reply
        Dim p As String() = r.Path.Split("/"c)
        Dim my_Sizes As New Dictionary(Of String, Size) From {{"default.jpg", New Size(120, 90)}, {"mqdefault.jpg", New Size(320, 180)}, {"hqdefault.jpg", New Size(480, 360)}}
        Dim v As Video = If(p.Length = 4 AndAlso p(1) = "vi", Find(p(2)), Nothing)
        If v Is Nothing OrElse Not my_Sizes.ContainsKey(p(3)) Then Return Reply.NotFound(r.Path)
        Dim my_Number As Integer = All().FindIndex(Function(x) x.Id = v.Id) + 1
        Return New Reply With {.ContentType = "image/jpeg", .Body = Painter.Draw(New ImageInfo With {.Kind = "video", .Owner = v.Movie, .Number = my_Number, .Count = 1,
                                                                                   .Title = v.Movie.Value("title"), .Caption = v.Kind}, my_Sizes(p(3)), ImageFormat.Jpeg)}
    End Function

    ''' <summary>
    ''' /?imdb=&lt;IMDb id without "tt"&gt;&amp;width=&amp;count=: the movie's videos but bloopers, as
    ''' trailers/trailer with a title and an embed player of that width; none for an unknown movie.
    ''' </summary>
    Public Function TrailerAddict(r As Request) As Reply
        If r.Path <> "/" Then Return Reply.NotFound(r.Path)
        Dim m As Entry = ByImdb("tt" & r.Param("imdb"))
        Dim my_Width, my_Count As Integer
        If Not Integer.TryParse(r.Param("width"), my_Width) OrElse my_Width <= 0 Then my_Width = 450
        If Not Integer.TryParse(r.Param("count"), my_Count) OrElse my_Count <= 0 Then my_Count = 1
        Dim b As New StringBuilder("<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<trailers>" & vbLf)
        For Each v In All().Where(Function(x) m IsNot Nothing AndAlso x.Movie Is m AndAlso x.Kind <> "bloopers").Take(my_Count)
            b.Append("<trailer><title>" & Esc(v.Title) & "</title><link>http://www.youtube.com/watch?v=" & v.Id & "</link><trailer_id>" & v.Id & "</trailer_id>" &
                     "<embed><![CDATA[<iframe width=""" & my_Width & """ height=""" & (my_Width * 9 \ 16) & """ src=""http://www.youtube.com/embed/" & v.Id &
                     """ frameborder=""0""></iframe>]]></embed></trailer>" & vbLf)
        Next
        Return New Reply With {.ContentType = "text/xml; charset=utf-8", .Body = Encoding.UTF8.GetBytes(b.Append("</trailers>" & vbLf).ToString)}
    End Function

End Module
