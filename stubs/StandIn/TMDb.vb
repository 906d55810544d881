' Stand-in for the outside servers, for local runs and tests: the movie database part. It answers
' the API paths that Free MovieDB calls (configuration, movie search, movie, person) and the image
' server's /t/p/<size>/<file>, all built from the made-up catalogue and the request.

Public Module TMDb

    ''' <summary>Image sizes served: "w" and a width, "h" and a height, or the full size.</summary>
    Public ReadOnly Sizes As String() = {"w45", "w92", "w154", "w185", "w300", "w342", "w500", "w780", "w1280", "h632", "original"}

    ''' <summary>Full size of each kind of image: posters and profiles 2:3, backdrops 16:9.</summary>
    Public Function OriginalSize(my_Kind As String) As Size
        Return If(my_Kind = "backdrop", New Size(1280, 720), If(my_Kind = "profile", New Size(400, 600), New Size(600, 900)))
    End Function

    ''' <summary>A JSON object from pairs of key and value.</summary>
    Private Function O(ParamArray my_Pairs As Object()) As Dictionary(Of String, Object)
        Dim my_Result As New Dictionary(Of String, Object)
        For i As Integer = 0 To my_Pairs.Length - 2 Step 2
            my_Result(CStr(my_Pairs(i))) = my_Pairs(i + 1)
        Next
        Return my_Result
    End Function

    Private Function Num(my_Text As String) As Double
        Dim my_Value As Double = 0
        Double.TryParse(my_Text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, my_Value)
        Return my_Value
    End Function

    ''' <summary>An empty text is written as null.</summary>
    Private Function OrNull(my_Text As String) As Object
        Return If(my_Text = "", Nothing, my_Text)
    End Function

    ''' <summary>The "a|b|c" values of a repeated key, each made into a JSON object.</summary>
    Private Function List(my_Entry As Entry, my_Key As String, my_Make As Func(Of String(), Object)) As List(Of Object)
        Return my_Entry.Values(my_Key).Select(Function(v) my_Make(Entry.Parts(v))).ToList
    End Function

    ''' <summary>
    ''' The real API refuses a request that has no valid api_key, but this stub never reads that
    ''' parameter and answers with any key or with none.
    ''' </summary>
    Public Function Api(my_Request As Request) As Reply
        ' "de", "de-DE" or "DE" choose German; no language parameter means English
        Dim my_Language As String = my_Request.Param("language").ToLowerInvariant.Split("-"c)(0)
        If my_Language = "" Then my_Language = "en"
        Dim my_Append As String() = my_Request.Param("append_to_response").ToLowerInvariant.Split(","c)
        Dim my_Parts As String() = my_Request.Path.Trim("/"c).Split("/"c)
        Dim my_Id As Integer
        If my_Request.Path = "/" Then Return Reply.Text("Movie database stand-in: " & Movies.Count & " movies, " & People.Count & " people")
        If my_Parts.Length = 2 AndAlso my_Parts(0) = "3" AndAlso my_Parts(1) = "configuration" Then
            ' This stub returns only the plain http base URL and these three size lists; the real
            ' configuration reply also has a secure_base_url and change_keys, among other fields.
            Return Reply.Json(O("images", O("base_url", "http://image.tmdb.org/t/p/",
                                            "poster_sizes", New String() {"w92", "w154", "w185", "w342", "w500", "w780", "original"},
                                            "backdrop_sizes", New String() {"w300", "w780", "w1280", "original"},
                                            "profile_sizes", New String() {"w45", "w185", "h632", "original"})))
        End If
        If my_Parts.Length = 3 AndAlso my_Parts(0) = "3" Then
            If my_Parts(1) = "search" AndAlso my_Parts(2) = "movie" Then Return Reply.Json(Search(my_Request, my_Language))
            If Integer.TryParse(my_Parts(2), my_Id) Then
                If my_Parts(1) = "movie" AndAlso Movies.ContainsKey(my_Id) Then Return Reply.Json(Movie(Movies(my_Id), my_Language, my_Append))
                If my_Parts(1) = "person" AndAlso People.ContainsKey(my_Id) Then Return Reply.Json(Person(People(my_Id), my_Language, my_Append))
            End If
        End If
        ' This stub answers any unknown path or id with a plain-text 404, while the real API puts
        ' its errors in a JSON body that holds a status code and a message.
        Return Reply.NotFound(my_Request.Path)
    End Function

    ''' <summary>
    ''' Movies whose title (English, original or in the asked language) holds every word of the
    ''' query, case-insensitive; most voted first, 20 a page.
    ''' </summary>
    Private Function Search(my_Request As Request, my_Language As String) As Object
        Dim my_Words As String() = Words(my_Request.Param("query"))
        Dim my_Found = Movies.Values.Where(Function(m) my_Words.Length > 0 AndAlso my_Words.All(
            Function(w) Words(m.Value("title") & " " & OriginalTitle(m) & " " & m.Text("title", my_Language)).Contains(w))) _
            .OrderByDescending(Function(m) Num(m.Value("vote_count"))).ToList
        Dim my_Page As Integer = 1
        Integer.TryParse(my_Request.Param("page"), my_Page)
        my_Page = Math.Max(1, my_Page)
        Dim my_Results = my_Found.Skip((my_Page - 1) * 20).Take(20).Select(Function(m) O(
            "id", m.Id, "title", m.Text("title", my_Language), "original_title", OriginalTitle(m),
            "release_date", m.Value("release_date"), "poster_path", PosterPath(m, my_Language), "backdrop_path", BackdropFile(m, 1),
            "overview", m.Text("overview", my_Language), "vote_average", Num(m.Value("vote_average")))).ToList
        Return O("page", my_Page, "results", my_Results, "total_results", my_Found.Count, "total_pages", CInt(Math.Ceiling(my_Found.Count / 20)))
    End Function

    Private Function OriginalTitle(my_Movie As Entry) As String
        Return If(my_Movie.Value("original_title") <> "", my_Movie.Value("original_title"), my_Movie.Value("title"))
    End Function

    ''' <summary>The first poster in the asked language, else the first poster.</summary>
    Private Function PosterPath(my_Movie As Entry, my_Language As String) As String
        Return PosterFile(my_Movie, Math.Max(1, Array.IndexOf(PosterLanguages(my_Movie), my_Language) + 1))
    End Function

    Private Function PersonField(my_Id As String, my_Key As String) As Object
        Return If(People.ContainsKey(CInt(my_Id)), OrNull(People(CInt(my_Id)).Value(my_Key)), Nothing)
    End Function

    ''' <summary>The movie, with the parts named in append_to_response added.</summary>
    Private Function Movie(m As Entry, my_Language As String, my_Append As String()) As Object
        Dim my_Result = O("id", m.Id, "title", m.Text("title", my_Language), "original_title", OriginalTitle(m),
                          "release_date", m.Value("release_date"), "runtime", CInt(Num(m.Value("runtime"))),
                          "tagline", m.Text("tagline", my_Language), "overview", m.Text("overview", my_Language),
                          "budget", CLng(Num(m.Value("budget"))), "revenue", CLng(Num(m.Value("revenue"))),
                          "vote_average", Num(m.Value("vote_average")), "vote_count", CInt(Num(m.Value("vote_count"))),
                          "imdb_id", OrNull(m.Value("imdb_id")), "homepage", m.Value("homepage"),
                          "poster_path", PosterPath(m, my_Language), "backdrop_path", BackdropFile(m, 1),
                          "genres", m.Values("genre").Where(Function(g) Genres.ContainsKey(CInt(g))).Select(Function(g) O("id", CInt(g), "name", Genres(CInt(g)).Text("name", my_Language))).ToList,
                          "spoken_languages", List(m, "spoken", Function(p) O("iso_639_1", p(0), "name", p(1))),
                          "production_countries", List(m, "country", Function(p) O("iso_3166_1", p(0), "name", p(1))),
                          "production_companies", List(m, "company", Function(p) O("name", p(0), "origin_country", p(1))))
        If my_Append.Contains("casts") Then
            my_Result("casts") = O("cast", m.Values("cast").Select(Function(v) Entry.Parts(v)).Select(Function(p, i) O("id", CInt(p(0)), "name", PersonField(p(0), "name"),
                                       "character", p(1), "order", i, "profile_path", PersonField(p(0), "profile"))).ToList,
                                   "crew", List(m, "crew", Function(p) O("id", CInt(p(0)), "name", PersonField(p(0), "name"), "job", p(1),
                                                                        "department", p(2), "profile_path", PersonField(p(0), "profile"))))
        End If
        If my_Append.Contains("images") Then
            Dim my_Languages As String() = PosterLanguages(m)
            my_Result("images") = O("posters", Enumerable.Range(1, my_Languages.Length).Select(Function(i) ImageItem(PosterFile(m, i), "poster", my_Languages(i - 1))).ToList,
                                    "backdrops", Enumerable.Range(1, CInt(m.Value("backdrops"))).Select(Function(i) ImageItem(BackdropFile(m, i), "backdrop", "")).ToList)
        End If
        If my_Append.Contains("trailers") Then
            my_Result("trailers") = O("youtube", List(m, "trailer", Function(p) O("name", p(1), "size", p(2), "source", p(0))))
        End If
        If my_Append.Contains("releases") Then
            my_Result("releases") = O("countries", List(m, "release", Function(p) O("iso_3166_1", p(0), "certification", p(1), "release_date", p(2))))
        End If
        Return my_Result
    End Function

    Private Function ImageItem(my_File As String, my_Kind As String, my_Language As String) As Object
        Dim my_Size As Size = OriginalSize(my_Kind)
        Return O("file_path", my_File, "width", my_Size.Width, "height", my_Size.Height,
                 "aspect_ratio", Math.Round(my_Size.Width / my_Size.Height, 3), "iso_639_1", OrNull(my_Language))
    End Function

    ''' <summary>The person, with the movies they played in or worked on when credits are asked for.</summary>
    Private Function Person(my_Person As Entry, my_Language As String, my_Append As String()) As Object
        Dim my_Result = O("id", my_Person.Id, "name", my_Person.Value("name"), "biography", my_Person.Text("biography", my_Language),
                          "birthday", OrNull(my_Person.Value("birthday")), "deathday", OrNull(my_Person.Value("deathday")),
                          "place_of_birth", OrNull(my_Person.Value("place_of_birth")), "imdb_id", OrNull(my_Person.Value("imdb_id")),
                          "profile_path", OrNull(my_Person.Value("profile")))
        If my_Append.Contains("credits") Then
            Dim my_Credits = O("id", my_Person.Id, "cast", New List(Of Object), "crew", New List(Of Object))
            For Each m In Movies.Values
                For Each my_List In {"cast", "crew"}
                    For Each p In m.Values(my_List).Select(Function(v) Entry.Parts(v)).Where(Function(v) CInt(v(0)) = my_Person.Id)
                        Dim my_Credit = O("id", m.Id, "title", m.Text("title", my_Language), "original_title", OriginalTitle(m),
                                          "release_date", m.Value("release_date"), "poster_path", PosterPath(m, my_Language))
                        If my_List = "cast" Then my_Credit("character") = p(1) Else my_Credit("job") = p(1) : my_Credit("department") = p(2)
                        my_Credits(my_List).Add(my_Credit)
                    Next
                Next
            Next
            my_Result("credits") = my_Credits
        End If
        Return my_Result
    End Function

    ''' <summary>
    ''' /t/p/&lt;size&gt;/&lt;file&gt;: the image that the catalogue knows by that file name, drawn at
    ''' that size ("w185" is 185 pixels wide, "h632" 632 high, "original" the full size).
    ''' </summary>
    Public Function Image(my_Request As Request) As Reply
        Dim my_Parts As String() = my_Request.Path.Split("/"c)
        Dim my_Info As ImageInfo = Nothing
        If my_Parts.Length <> 5 OrElse my_Parts(1) <> "t" OrElse my_Parts(2) <> "p" OrElse Not Sizes.Contains(my_Parts(3)) _
           OrElse Not Images.TryGetValue(my_Parts(4), my_Info) Then Return Reply.NotFound(my_Request.Path)
        Dim my_Size As Size = OriginalSize(my_Info.Kind)
        Dim n As Integer = If(my_Parts(3) = "original", 0, CInt(my_Parts(3).Substring(1)))
        If my_Parts(3).StartsWith("w") Then my_Size = New Size(n, CInt(n * my_Size.Height / my_Size.Width))
        If my_Parts(3).StartsWith("h") Then my_Size = New Size(CInt(n * my_Size.Width / my_Size.Height), n)
        Dim my_Png As Boolean = my_Parts(4).EndsWith(".png", StringComparison.OrdinalIgnoreCase)
        Return New Reply With {.ContentType = If(my_Png, "image/png", "image/jpeg"),
                               .Body = Painter.Draw(my_Info, my_Size, If(my_Png, ImageFormat.Png, ImageFormat.Jpeg))}
    End Function

End Module
