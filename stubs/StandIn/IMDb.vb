' Stand-in for the outside servers, for local runs and tests: the IMDb pages that Free MovieDB
' reads (full credits, quotes, trivia, goofs, name search, biography, photo galleries, the box
' office chart, people born on a day) and the image host of the galleries, each page made from the
' catalogue and the request. The rules that read these pages, served in the program's data file
' (HomeSite.vb), are kept here beside the pages.

Public Module IMDb

    ''' <summary>
    ''' The "imdb.parser." rules of the data file, as "key:rule". A rule holds no "#" (the data file
    ''' ends a rule there); a cast_data rule is "field\marker\rule[\from|to]".
    ''' </summary>
    Public ReadOnly Rules As String() = {
        "news.boxoffice.queryurl:http://www.imdb.com/chart/",
        "news.boxoffice.startdata:<div id=""boxoffice"">|<table",
        "news.boxoffice.data:>|</table>",
        "news.peopleborn.queryurl:http://www.imdb.com/search/name?birth_day=%DAY%&birth_month=%MONTH%",
        "news.peopleborn.startdata:<table class=""results""",
        "news.peopleborn.data:>|</table>",
        "cast_name_find.queryurl:http://www.imdb.com/find?q=%SEARCHNAME%&s=nm",
        "cast_name_find.startdata:<table class=""findList"">",
        "cast_name_find.id:<tr class=""findResult|<a href=""/name/|/""",
        "cast_name_find.name:class=""result_text""|<a href=|>|<",
        "cast.queryurl:http://www.imdb.com/title/%IMDBID%/fullcredits",
        "cast.startdata:<table class=""cast_list"">",
        "cast.link:<td class=""nm"">|<a href=""/name/|/""",
        "cast.data:>|<",
        "quotes.queryurl:http://www.imdb.com/title/%IMDBID%/quotes",
        "quotes.startdata:<div id=""quotes"">",
        "quotes.data:<div class=""quote-item"">|</div>",
        "trivia.queryurl:http://www.imdb.com/title/%IMDBID%/trivia",
        "trivia.startdata:<div id=""trivia"">",
        "trivia.data:<div class=""trivia-item"">|</div>",
        "goofs.queryurl:http://www.imdb.com/title/%IMDBID%/trivia?tab=gf",
        "goofs.startdata:<div id=""goofs"">",
        "goofs.data:<div class=""goof-item"">|</div>",
        "cast_data.queryurl:http://www.imdb.com/name/%IMDBID%/bio",
        "cast_data.data:birthname\<td class=""label"">Birth Name</td>\<td>|</td>",
        "cast_data.data:height\<td class=""label"">Height</td>\<td>|</td>",
        "cast_data.data:nickname\<td class=""label"">Nicknames</td>\<td>|</td>",
        "cast_data.data:biography\<h4 class=""li_group"">Mini Bio</h4>\<div class=""bio"">|</div>",
        "cast_data.data:spouse\<h4 class=""li_group"">Spouse</h4>\<table class=""spouses"">|</table>",
        "cast_data.data:trivia\<h4 class=""li_group"">Trivia</h4>\<ul class=""items"">|</ul>\</li>|</li><br>",
        "cast_data.data:quotes\<h4 class=""li_group"">Personal Quotes</h4>\<ul class=""items"">|</ul>\</li>|</li><br>",
        "cast_data.data:trademark\<h4 class=""li_group"">Trade Mark</h4>\<div class=""marks"">|</div>",
        "cast_data.data:salary\<h4 class=""li_group"">Salary</h4>\<table class=""salaries"">|</table>",
        "cast_data.data:working\<h4 class=""li_group"">Known For</h4>\<ul class=""films"">|</ul>"}

    ''' <summary>Photos a gallery page; the program follows the pager's "Next" link.</summary>
    Private Const PageSize As Integer = 12

    ''' <summary>
    ''' Only these paths are answered here: fullcredits, quotes, trivia (goofs with tab=gf) and
    ''' mediaindex of a catalogue movie; bio and mediaindex of a catalogue person; and /find, /chart
    ''' and /search/name. Any other path, a title's or name's main page included, gives a not-found
    ''' reply, unlike IMDb, which serves those pages.
    ''' </summary>
    Public Function Page(r As Request) As Reply
        Dim p As String() = r.Path.Trim("/"c).Split("/"c)
        Dim e As Entry = If(p.Length = 3, ByImdb(p(1)), Nothing)
        If e IsNot Nothing AndAlso p(0) = "title" AndAlso e.Kind = "movie" Then
            Select Case p(2)
                Case "fullcredits" : Return FullCredits(e)
                Case "quotes" : Return Quotes(e)
                Case "trivia" : Return If(r.Param("tab") = "gf", Goofs(e), Trivia(e))
                Case "mediaindex" : Return Gallery(e, r)
            End Select
        ElseIf e IsNot Nothing AndAlso p(0) = "name" AndAlso e.Kind = "person" Then
            If p(2) = "bio" Then Return Bio(e)
            If p(2) = "mediaindex" Then Return Gallery(e, r)
        ElseIf r.Path = "/find" Then
            Return Find(r)
        ElseIf r.Path.TrimEnd("/"c) = "/chart" Then
            Return BoxOffice()
        ElseIf r.Path.TrimEnd("/"c) = "/search/name" Then
            Return Born(r)
        End If
        Return Reply.NotFound(r.Path)
    End Function

    Private Function Html(my_Title As String, my_Body As String) As Reply
        Return Reply.Html("<html><head><title>" & Esc(my_Title) & " - IMDb</title></head><body>" & vbLf & my_Body & "</body></html>" & vbLf)
    End Function

    ''' <summary>A link to the movie (with its year) or the person.</summary>
    Private Function Link(e As Entry) As String
        If e.Kind = "movie" Then Return "<a href=""/title/" & e.Value("imdb_id") & "/"">" & Esc(e.Value("title")) & "</a> (" & Year(e) & ")"
        Return "<a href=""/name/" & e.Value("imdb_id") & "/"">" & Esc(e.Value("name")) & "</a>"
    End Function

    Private Function Person(my_Id As String) As Entry
        Dim my_Number As Integer
        Return If(Integer.TryParse(my_Id, my_Number) AndAlso People.ContainsKey(my_Number), People(my_Number), Nothing)
    End Function

    ''' <summary>The movie's title and the tabs of its pages.</summary>
    Private Function Heading(m As Entry, my_What As String) As String
        Dim my_Base As String = "<a href=""/title/" & m.Value("imdb_id")
        Return "<h1>" & Esc(m.Value("title")) & " (" & Year(m) & "): " & my_What & "</h1>" & vbLf & "<p class=""tabs"">" & my_Base & "/fullcredits"">Full cast</a> | " &
               my_Base & "/quotes"">Quotes</a> | " & my_Base & "/trivia"">Trivia</a> | " & my_Base & "/trivia?tab=gf"">Goofs</a></p>" & vbLf
    End Function

    ''' <summary>The person's credits in catalogue order: the movie and "as character" or the job.</summary>
    Private Function CreditsOf(my_Person As Entry) As List(Of KeyValuePair(Of Entry, String))
        Dim my_List As New List(Of KeyValuePair(Of Entry, String))
        For Each m In Movies.Values
            For Each my_Key In {"cast", "crew"}
                For Each c In m.Values(my_Key).Select(Function(v) Entry.Parts(v)).Where(Function(v) v(0) = CStr(my_Person.Id))
                    my_List.Add(New KeyValuePair(Of Entry, String)(m, If(my_Key = "cast", "as " & c(1), c(1))))
                Next
            Next
        Next
        Return my_List
    End Function

    Private Function KnownFor(my_Person As Entry) As String
        Return String.Join(", ", CreditsOf(my_Person).Take(1).Select(Function(c) Link(c.Key) & " " & Esc(c.Value)))
    End Function

    Private Function FullCredits(m As Entry) As Reply
        Dim b As New StringBuilder(Heading(m, "Full Cast &amp; Crew") & "<h4>Crew</h4>" & vbLf & "<table class=""crew"">" & vbLf)
        For Each c In m.Values("crew").Select(Function(v) Entry.Parts(v)).Where(Function(v) Person(v(0)) IsNot Nothing)
            b.Append("<tr><td class=""name"">" & Link(Person(c(0))) & "</td><td class=""credit"">" & Esc(c(1)) & "</td></tr>" & vbLf)
        Next
        b.Append("</table>" & vbLf & "<h4 id=""cast"">Cast</h4>" & vbLf & "<table class=""cast_list"">" & vbLf)
        For Each c In m.Values("cast").Select(Function(v) Entry.Parts(v)).Where(Function(v) Person(v(0)) IsNot Nothing)
            b.Append("<tr><td class=""nm"">" & Link(Person(c(0))) & "</td><td class=""ellipsis""> ... </td><td class=""character"">" & Esc(c(1)) & "</td></tr>" & vbLf)
        Next
        Return Html(m.Value("title") & " - Full Cast & Crew", b.Append("</table>" & vbLf).ToString)
    End Function

    ''' <summary>Each quote= is one exchange, "Character: line" parts, a paragraph each.</summary>
    Private Function Quotes(m As Entry) As Reply
        Dim b As New StringBuilder(Heading(m, "Quotes") & "<div id=""quotes"">" & vbLf)
        For Each q In m.Values("quote")
            b.Append("<div class=""quote-item"">")
            For Each my_Line In Entry.Parts(q)
                Dim i As Integer = my_Line.IndexOf(": ")
                b.Append("<p>" & If(i > 0, "<b>" & Esc(my_Line.Substring(0, i)) & "</b>: " & Esc(my_Line.Substring(i + 2)), Esc(my_Line)) & "</p>")
            Next
            b.Append("</div>" & vbLf & "<hr>" & vbLf)
        Next
        Return Html(m.Value("title") & " - Quotes", b.Append("</div>" & vbLf).ToString)
    End Function

    Private Function Trivia(m As Entry) As Reply
        Dim b As New StringBuilder(Heading(m, "Trivia") & "<div id=""trivia"">" & vbLf)
        For Each t In m.Values("trivia")
            b.Append("<div class=""trivia-item"">" & Esc(t) & "</div>" & vbLf)
        Next
        Return Html(m.Value("title") & " - Trivia", b.Append("</div>" & vbLf).ToString)
    End Function

    Private Function Goofs(m As Entry) As Reply
        Dim b As New StringBuilder(Heading(m, "Goofs") & "<div id=""goofs"">" & vbLf)
        For Each g In m.Values("goof").Select(Function(v) Entry.Parts(v))
            b.Append("<div class=""goof-item""><b>" & Esc(g(0)) & "</b>: " & Esc(g(1)) & "</div>" & vbLf)
        Next
        Return Html(m.Value("title") & " - Goofs", b.Append("</div>" & vbLf).ToString)
    End Function

    ''' <summary>People with any word of q in their name, those with more of the words first.</summary>
    Private Function Find(r As Request) As Reply
        Dim my_Words As String() = Words(r.Param("q"))
        Dim my_Found = People.Values.Select(Function(p) New With {.P = p, .N = Words(p.Value("name")).Intersect(my_Words).Count}) _
                                    .Where(Function(x) x.N > 0).OrderByDescending(Function(x) x.N).Select(Function(x) x.P)
        Dim b As New StringBuilder("<h1>Names matching """ & Esc(r.Param("q")) & """</h1>" & vbLf & "<table class=""findList"">" & vbLf)
        For Each p In my_Found
            ' the photo cell always links to the person, so each row's id comes before its name
            Dim my_Photo As String = If(Photos(p).Count > 0, "<img src=""" & PhotoUrl(p, Photos(p)(0).Key, "._V1_SX32_") & """>", "(no photo)")
            b.Append("<tr class=""findResult""><td class=""primary_photo""><a href=""/name/" & p.Value("imdb_id") & "/"">" & my_Photo & "</a></td>" &
                     "<td class=""result_text""> " & Link(p) & " (" & KnownFor(p) & ")</td></tr>" & vbLf)
        Next
        Return Html("Find - " & r.Param("q"), b.Append("</table>" & vbLf).ToString)
    End Function

    ''' <summary>height= in metres, as feet and inches too.</summary>
    Private Function Height(my_Metres As String) As String
        Dim my_Inches As Integer = CInt(Math.Round(Val(my_Metres) / 0.0254))
        Return (my_Inches \ 12) & "' " & (my_Inches Mod 12) & """ (" & my_Metres & " m)"
    End Function

    Private Function Row(my_Label As String, my_Value As String) As String
        Return If(my_Value = "", "", "<tr><td class=""label"">" & my_Label & "</td><td>" & my_Value & "</td></tr>" & vbLf)
    End Function

    ''' <summary>A titled part of the biography page; none when there are no items.</summary>
    Private Function Section(my_Title As String, my_Open As String, my_Items As IEnumerable(Of String), my_Close As String) As String
        If Not my_Items.Any Then Return ""
        Return "<h4 class=""li_group"">" & my_Title & "</h4>" & vbLf & my_Open & String.Join("", my_Items) & my_Close & vbLf
    End Function

    Private Function Bio(p As Entry) As Reply
        Dim my_Born As String = LongDate(p.Value("birthday")) & If(p.Value("place_of_birth") <> "", " in " & p.Value("place_of_birth"), "")
        Dim my_Items = Function(my_Key As String) p.Values(my_Key).Select(Function(t) "<li>" & Esc(t) & "</li>")
        Dim b As New StringBuilder("<h1>" & Esc(p.Value("name")) & ": Biography</h1>" & vbLf & "<h4 class=""li_group"">Overview</h4>" & vbLf & "<table id=""overview"">" & vbLf)
        b.Append(Row("Born", Esc(my_Born)) & Row("Died", LongDate(p.Value("deathday"))) & Row("Birth Name", Esc(p.Value("birth_name"))) &
                 Row("Nicknames", String.Join("<br>", p.Values("nickname").Select(Function(n) Esc(n)))) &
                 Row("Height", If(p.Value("height") = "", "", Height(p.Value("height")))) & "</table>" & vbLf)
        b.Append("<h4 class=""li_group"">Mini Bio</h4>" & vbLf & "<div class=""bio""><p>" & Esc(p.Value("biography")) & "</p><p>" & Esc(p.Value("name")) &
                 " was born on " & Esc(my_Born) & "." & If(p.Value("deathday") <> "", " Died on " & LongDate(p.Value("deathday")) & ".", "") & "</p></div>" & vbLf)
        b.Append(Section("Spouse", "<table class=""spouses"">", p.Values("spouse").Select(Function(v) Entry.Parts(v)).Select(
                         Function(s) "<tr><td>" & Esc(s(0)) & "</td> <td>(" & Esc(s(1)) & ")" & If(s.Length > 2 AndAlso s(2) <> "", " (" & Esc(s(2)) & ")", "") & "</td></tr>"), "</table>"))
        b.Append(Section("Trade Mark", "<div class=""marks"">", p.Values("trademark").Select(Function(t) "<p>" & Esc(t) & "</p>"), "</div>"))
        b.Append(Section("Trivia", "<ul class=""items"">", my_Items("trivia"), "</ul>"))
        b.Append(Section("Personal Quotes", "<ul class=""items"">", my_Items("quote"), "</ul>"))
        b.Append(Section("Salary", "<table class=""salaries"">", p.Values("salary").Select(Function(v) Entry.Parts(v)).Where(Function(s) Movies.ContainsKey(CInt(s(0)))).Select(
                         Function(s) "<tr><td>" & Link(Movies(CInt(s(0)))) & "</td> <td>$" & CLng(Val(s(1))).ToString("N0", Globalization.CultureInfo.InvariantCulture) & "</td></tr>"), "</table>"))
        b.Append(Section("Known For", "<ul class=""films"">", CreditsOf(p).Select(Function(c) "<li>" & Link(c.Key) & " " & Esc(c.Value) & "</li>"), "</ul>"))
        Return Html(p.Value("name") & " - Biography", b.ToString)
    End Function

    ''' <summary>
    ''' The photos of a movie (its posters, then its backdrops) or of a person (photos= of them), by
    ''' key: "tt9990501-p3" is the movie's third poster, "nm9991101-2" the person's second photo.
    ''' </summary>
    Private Function Photos(e As Entry) As List(Of KeyValuePair(Of String, ImageInfo))
        Dim my_List As New List(Of KeyValuePair(Of String, ImageInfo))
        Dim my_Id As String = e.Value("imdb_id")
        If e.Kind = "movie" Then
            For i As Integer = 1 To PosterLanguages(e).Length
                my_List.Add(New KeyValuePair(Of String, ImageInfo)(my_Id & "-p" & i, Images(PosterFile(e, i).TrimStart("/"c))))
            Next
            For i As Integer = 1 To CInt(Val(e.Value("backdrops")))
                my_List.Add(New KeyValuePair(Of String, ImageInfo)(my_Id & "-b" & i, Images(BackdropFile(e, i).TrimStart("/"c))))
            Next
        Else
            Dim n As Integer = CInt(Val(e.Value("photos")))
            For i As Integer = 1 To n
                my_List.Add(New KeyValuePair(Of String, ImageInfo)(my_Id & "-" & i, New ImageInfo With {.Kind = "profile", .Owner = e, .Number = i, .Count = n, .Caption = "photo " & i & "/" & n}))
            Next
        End If
        Return my_List
    End Function

    ''' <summary>
    ''' A photo's address: movie photos end "@@" and people's do not, then "._V1_SY100_" (100 high)
    ''' or "._V1_SX32_" (32 wide) for a thumbnail, nothing for the full size, and ".jpg".
    ''' </summary>
    Private Function PhotoUrl(e As Entry, my_Key As String, my_Size As String) As String
        Return "http://ia.media-imdb.com/images/M/" & my_Key & If(e.Kind = "movie", "@@", "") & my_Size & ".jpg"
    End Function

    ''' <summary>The thumb_list of one page of photos, then a pager with "Next" while more follow.</summary>
    Private Function Gallery(e As Entry, r As Request) As Reply
        Dim my_Photos = Photos(e)
        Dim my_Pages As Integer = Math.Max(1, CInt(Math.Ceiling(my_Photos.Count / PageSize)))
        Dim my_Page As Integer = 1
        Integer.TryParse(r.Param("page"), my_Page)
        my_Page = Math.Max(1, my_Page)
        Dim my_Name As String = If(e.Kind = "movie", e.Value("title"), e.Value("name"))
        Dim b As New StringBuilder("<h1>Photos: " & Esc(my_Name) & "</h1>" & vbLf & "<div class=""thumb_list"">" & vbLf)
        For Each ph In my_Photos.Skip((my_Page - 1) * PageSize).Take(PageSize)
            b.Append("<a href=""/" & If(e.Kind = "movie", "title/", "name/") & e.Value("imdb_id") & "/mediaviewer/" & ph.Key & """><img src=""" &
                     PhotoUrl(e, ph.Key, "._V1_SY100_") & """ height=""100""></a>" & vbLf)
        Next
        b.Append("</div>" & vbLf & "<p>Page " & my_Page & " of " & my_Pages & If(my_Page > 1, " <a href=""?page=" & (my_Page - 1) & """>Previous</a>", "") &
                 If(my_Page < my_Pages, " <a href=""?page=" & (my_Page + 1) & """>Next</a>", "") & "</p>" & vbLf)
        Return Html(my_Name & " - Photo Gallery", b.ToString)
    End Function

    ''' <summary>/images/M/&lt;key&gt;[@@][._V1_SX&lt;w&gt;_ or ._V1_SY&lt;h&gt;_].jpg: a gallery photo drawn at that size.</summary>
    Public Function Image(r As Request) As Reply
        If Not r.Path.StartsWith("/images/M/") OrElse Not r.Path.EndsWith(".jpg") Then Return Reply.NotFound(r.Path)
        Dim my_Key As String = r.Path.Substring(10, r.Path.Length - 14)
        Dim my_Spec As String = ""
        Dim i As Integer = my_Key.IndexOf("._V1_")
        If i >= 0 Then my_Spec = my_Key.Substring(i + 5) : my_Key = my_Key.Substring(0, i)
        Dim my_Owner As Entry = ByImdb(my_Key.Replace("@@", "").Split("-"c)(0))
        If my_Owner Is Nothing OrElse my_Key.EndsWith("@@") <> (my_Owner.Kind = "movie") Then Return Reply.NotFound(r.Path)
        Dim my_Info As ImageInfo = Photos(my_Owner).FirstOrDefault(Function(x) x.Key = my_Key.Replace("@@", "")).Value
        Dim n As Integer
        ' Only size specs of the form SX or SY followed by a positive number are accepted here,
        ' and any other gives not found, whereas the IMDb image host also takes other codes such
        ' as UX and CR.
        If my_Info Is Nothing OrElse (my_Spec <> "" AndAlso Not (my_Spec Like "S[XY]*_" AndAlso Integer.TryParse(my_Spec.Substring(2, my_Spec.Length - 3), n) AndAlso n > 0)) Then
            Return Reply.NotFound(r.Path)
        End If
        Dim my_Size As Size = OriginalSize(my_Info.Kind)
        n = Math.Min(n, 2000)
        If my_Spec.StartsWith("SX") Then my_Size = New Size(n, CInt(n * my_Size.Height / my_Size.Width))
        If my_Spec.StartsWith("SY") Then my_Size = New Size(CInt(n * my_Size.Width / my_Size.Height), n)
        Return New Reply With {.ContentType = "image/jpeg", .Body = Painter.Draw(my_Info, my_Size, ImageFormat.Jpeg)}
    End Function

    ''' <summary>The movies with a boxoffice= line, most earned last weekend first, top 10.</summary>
    Private Function BoxOffice() As Reply
        Dim my_Money = Function(my_Dollars As String) "$" & (Val(my_Dollars) / 1000000).ToString("0.0", Globalization.CultureInfo.InvariantCulture) & "M"
        Dim b As New StringBuilder("<h1>US Box Office: last weekend</h1>" & vbLf & "<div id=""boxoffice""><table class=""chart"">" & vbLf &
                                   "<tr class=""head""><td>Rank</td><td>Title</td><td>Weekend</td><td>Gross</td><td>Weeks</td></tr>" & vbLf)
        Dim my_Rank As Integer = 0
        For Each m In Movies.Values.Where(Function(x) x.Value("boxoffice") <> "").OrderByDescending(Function(x) Val(Entry.Parts(x.Value("boxoffice"))(0))).Take(10)
            Dim v As String() = Entry.Parts(m.Value("boxoffice"))
            my_Rank += 1
            b.Append("<tr><td>" & my_Rank & "</td><td>" & Link(m) & "</td><td>" & my_Money(v(0)) & "</td><td>" & my_Money(v(1)) & "</td><td>" & Esc(v(2)) & "</td></tr>" & vbLf)
        Next
        Return Html("Box Office", b.Append("</table></div>" & vbLf).ToString)
    End Function

    ''' <summary>The people born on birth_day of birth_month (any year), oldest first, top 50.</summary>
    Private Function Born(r As Request) As Reply
        Dim d, m As Integer
        Integer.TryParse(r.Param("birth_day"), d)
        Integer.TryParse(r.Param("birth_month"), m)
        Dim my_Day As String = "-" & m.ToString("00") & "-" & d.ToString("00")
        Dim my_When As String = If(m >= 1 AndAlso m <= 12, Globalization.CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName(m) & " " & d, "?")
        Dim b As New StringBuilder("<h1>People born on " & my_When & "</h1>" & vbLf & "<table class=""results"">" & vbLf &
                                   "<tr class=""head""><td>#</td><td>Name</td><td>Born</td><td>Known for</td></tr>" & vbLf)
        Dim my_Rank As Integer = 0
        For Each p In People.Values.Where(Function(x) x.Value("birthday").Length = 10 AndAlso x.Value("birthday").EndsWith(my_Day)).OrderBy(Function(x) x.Value("birthday")).Take(50)
            my_Rank += 1
            b.Append("<tr><td>" & my_Rank & ".</td><td>" & Link(p) & "</td><td>" & LongDate(p.Value("birthday")) & "</td><td>" & KnownFor(p) & "</td></tr>" & vbLf)
        Next
        Return Html("Birth date " & my_When, b.Append("</table>" & vbLf).ToString)
    End Function

End Module
