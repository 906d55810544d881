' Stand-in for the outside servers, for local runs and tests: the movie database part. It answers
' the API paths that Free MovieDB calls (configuration, movie search, movie, person) and its image
' server paths (/t/p/<size>/<file>), all built from the made-up catalogue.

Public Module TMDb

    ''' <summary>Image sizes served, a "w" for a width, an "h" for a height.</summary>
    Public ReadOnly Sizes As String() = {"w45", "w92", "w154", "w185", "w300", "w342", "w500", "w780", "w1280", "h632", "original"}

    ''' <summary>The size of each kind of image as "original": posters and profiles 2:3, backdrops 16:9.</summary>
    Public Function OriginalSize(my_Kind As String) As Size
        Select Case my_Kind
            Case "backdrop" : Return New Size(1280, 720)
            Case "profile" : Return New Size(400, 600)
            Case Else : Return New Size(600, 900)
        End Select
    End Function

    ''' <summary>A dictionary from pairs of key and value, the way the JSON is written.</summary>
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

    ''' <summary>A missing text is written as null.</summary>
    Private Function OrNull(my_Text As String) As Object
        Return If(my_Text = "", Nothing, my_Text)
    End Function

    ''' <summary>"de", "de-DE" or "DE" give "de"; no parameter gives "en".</summary>
    Private Function LanguageOf(my_Request As Request) As String
        Dim my_Language As String = my_Request.Param("language").Trim.ToLowerInvariant
        If my_Language.Contains("-") Then my_Language = my_Language.Substring(0, my_Language.IndexOf("-"c))
        Return If(my_Language = "", "en", my_Language)
    End Function

    Public Function Api(my_Request As Request) As Reply
        Dim my_Language As String = LanguageOf(my_Request)
        Dim my_Parts As String() = my_Request.Path.Trim("/"c).Split("/"c)
        Dim my_Id As Integer
        Dim my_Append As String() = my_Request.Param("append_to_response").ToLowerInvariant.Split(","c).Select(Function(s) s.Trim).ToArray
        If my_Request.Path = "/" Then
            Return Reply.Text("Movie database stand-in: " & Movies.Count & " movies, " & People.Count & " people")
        End If
        If my_Parts.Length >= 2 AndAlso my_Parts(0) = "3" Then
            Select Case my_Parts(1)
                Case "configuration"
                    If my_Parts.Length = 2 Then Return Reply.Json(Configuration())
                Case "search"
                    If my_Parts.Length = 3 AndAlso my_Parts(2) = "movie" Then Return Reply.Json(Search(my_Request, my_Language))
                Case "movie"
                    If my_Parts.Length = 3 AndAlso Integer.TryParse(my_Parts(2), my_Id) AndAlso Movies.ContainsKey(my_Id) Then
                        Return Reply.Json(Movie(Movies(my_Id), my_Language, my_Append))
                    End If
                Case "person"
                    If my_Parts.Length = 3 AndAlso Integer.TryParse(my_Parts(2), my_Id) AndAlso People.ContainsKey(my_Id) Then
                        Return Reply.Json(Person(People(my_Id), my_Language, my_Append))
                    End If
            End Select
        End If
        Return Reply.NotFound(my_Request.Path)
    End Function

    ''' <summary>The image server's base address (served by Image below) and its sizes.</summary>
    Private Function Configuration() As Object
        Return O("images", O("base_url", "http://image.tmdb.org/t/p/",
                             "poster_sizes", New String() {"w92", "w154", "w185", "w342", "w500", "w780", "original"},
                             "backdrop_sizes", New String() {"w300", "w780", "w1280", "original"},
                             "profile_sizes", New String() {"w45", "w185", "h632", "original"}),
                 "change_keys", New String() {})
    End Function

    ''' <summary>
    ''' Movies whose title (English, original or in the asked language) holds every word of the
    ''' query, case-insensitive, most voted first, 20 a page.
    ''' </summary>
    Private Function Search(my_Request As Request, my_Language As String) As Object
        Dim my_Words As String() = Words(my_Request.Param("query"))
        Dim my_Found As New List(Of Entry)
        If my_Words.Length > 0 Then
            For Each my_Movie In Movies.Values
                Dim my_Title As New HashSet(Of String)(Words(my_Movie.Value("title") & " " & my_Movie.Value("original_title") & " " & my_Movie.Text("title", my_Language)))
                If my_Words.All(Function(w) my_Title.Contains(w)) Then my_Found.Add(my_Movie)
            Next
        End If
        my_Found = my_Found.OrderByDescending(Function(m) Num(m.Value("vote_count"))).ThenBy(Function(m) m.Id).ToList
        Dim my_Page As Integer = 1
        Integer.TryParse(my_Request.Param("page"), my_Page)
        If my_Page < 1 Then my_Page = 1
        Dim my_Results As New List(Of Object)
        For Each my_Movie In my_Found.Skip((my_Page - 1) * 20).Take(20)
            my_Results.Add(O("adult", False, "backdrop_path", BackdropFile(my_Movie, 1),
                             "genre_ids", my_Movie.Values("genre").Select(Function(g) CInt(g)).ToArray,
                             "id", my_Movie.Id, "original_language", Original_Language(my_Movie),
                             "original_title", Original_Title(my_Movie), "overview", my_Movie.Text("overview", my_Language),
                             "popularity", Popularity(my_Movie), "poster_path", PosterPath(my_Movie, my_Language),
                             "release_date", my_Movie.Value("release_date"), "title", my_Movie.Text("title", my_Language),
                             "vote_average", Num(my_Movie.Value("vote_average")), "vote_count", CInt(Num(my_Movie.Value("vote_count")))))
        Next
        Return O("page", my_Page, "results", my_Results, "total_pages", CInt(Math.Ceiling(my_Found.Count / 20)),
                 "total_results", my_Found.Count)
    End Function

    Private Function Original_Title(my_Movie As Entry) As String
        Return If(my_Movie.Value("original_title") <> "", my_Movie.Value("original_title"), my_Movie.Value("title"))
    End Function

    Private Function Original_Language(my_Movie As Entry) As String
        Return If(my_Movie.Value("original_language") <> "", my_Movie.Value("original_language"), "en")
    End Function

    Private Function Popularity(my_Movie As Entry) As Double
        Return Math.Round(Num(my_Movie.Value("vote_count")) / 40, 3)
    End Function

    ''' <summary>The first poster in the asked language, else the first poster.</summary>
    Private Function PosterPath(my_Movie As Entry, my_Language As String) As String
        Dim my_Languages As String() = PosterLanguages(my_Movie)
        Dim my_Index As Integer = Array.IndexOf(my_Languages, my_Language)
        Return PosterFile(my_Movie, If(my_Index < 0, 1, my_Index + 1))
    End Function

    Private Function ProfilePath(my_Person_Id As Integer) As Object
        If Not People.ContainsKey(my_Person_Id) Then Return Nothing
        Return OrNull(People(my_Person_Id).Value("profile"))
    End Function

    Private Function PersonName(my_Person_Id As Integer) As String
        Return If(People.ContainsKey(my_Person_Id), People(my_Person_Id).Value("name"), "")
    End Function

    ''' <summary>The movie, with the parts named in append_to_response added.</summary>
    Private Function Movie(my_Movie As Entry, my_Language As String, my_Append As String()) As Object
        Dim my_Genres As New List(Of Object)
        For Each my_Genre In my_Movie.Values("genre")
            Dim my_Entry As Entry = Nothing
            If Genres.TryGetValue(CInt(my_Genre), my_Entry) Then my_Genres.Add(O("id", my_Entry.Id, "name", my_Entry.Text("name", my_Language)))
        Next
        Dim my_Result = O("adult", False, "backdrop_path", BackdropFile(my_Movie, 1), "belongs_to_collection", Nothing,
                          "budget", CLng(Num(my_Movie.Value("budget"))), "genres", my_Genres,
                          "homepage", my_Movie.Value("homepage"), "id", my_Movie.Id, "imdb_id", OrNull(my_Movie.Value("imdb_id")),
                          "original_language", Original_Language(my_Movie), "original_title", Original_Title(my_Movie),
                          "overview", my_Movie.Text("overview", my_Language), "popularity", Popularity(my_Movie),
                          "poster_path", PosterPath(my_Movie, my_Language),
                          "production_companies", my_Movie.Values("company").Select(Function(v) Entry.Parts(v)).Select(Function(p) O("id", CInt(p(0)), "logo_path", Nothing, "name", p(1), "origin_country", p(2))).ToList,
                          "production_countries", my_Movie.Values("country").Select(Function(v) Entry.Parts(v)).Select(Function(p) O("iso_3166_1", p(0), "name", p(1))).ToList,
                          "release_date", my_Movie.Value("release_date"), "revenue", CLng(Num(my_Movie.Value("revenue"))),
                          "runtime", CInt(Num(my_Movie.Value("runtime"))),
                          "spoken_languages", my_Movie.Values("spoken").Select(Function(v) Entry.Parts(v)).Select(Function(p) O("iso_639_1", p(0), "name", p(1))).ToList,
                          "status", "Released", "tagline", my_Movie.Text("tagline", my_Language),
                          "title", my_Movie.Text("title", my_Language), "video", False,
                          "vote_average", Num(my_Movie.Value("vote_average")), "vote_count", CInt(Num(my_Movie.Value("vote_count"))))

        If my_Append.Contains("casts") Then
            Dim my_Cast As New List(Of Object)
            For Each my_Line In my_Movie.Values("cast")
                Dim p As String() = Entry.Parts(my_Line)
                my_Cast.Add(O("cast_id", my_Cast.Count + 1, "character", p(1), "id", CInt(p(0)), "name", PersonName(CInt(p(0))),
                              "order", my_Cast.Count, "profile_path", ProfilePath(CInt(p(0)))))
            Next
            Dim my_Crew As New List(Of Object)
            For Each my_Line In my_Movie.Values("crew")
                Dim p As String() = Entry.Parts(my_Line)
                my_Crew.Add(O("department", p(2), "id", CInt(p(0)), "job", p(1), "name", PersonName(CInt(p(0))),
                              "profile_path", ProfilePath(CInt(p(0)))))
            Next
            my_Result("casts") = O("cast", my_Cast, "crew", my_Crew)
        End If

        If my_Append.Contains("images") Then
            Dim my_Posters As New List(Of Object)
            Dim my_Languages As String() = PosterLanguages(my_Movie)
            For i As Integer = 1 To my_Languages.Length
                my_Posters.Add(ImageItem(PosterFile(my_Movie, i), "poster", OrNull(my_Languages(i - 1)), i))
            Next
            Dim my_Backdrops As New List(Of Object)
            For i As Integer = 1 To CInt(my_Movie.Value("backdrops"))
                my_Backdrops.Add(ImageItem(BackdropFile(my_Movie, i), "backdrop", Nothing, i))
            Next
            my_Result("images") = O("backdrops", my_Backdrops, "posters", my_Posters)
        End If

        If my_Append.Contains("trailers") Then
            Dim my_YouTube = my_Movie.Values("trailer").Select(Function(v) Entry.Parts(v)).Select(Function(p) O("name", p(1), "size", p(2), "source", p(0), "type", If(p(1).Contains("Teaser"), "Teaser", "Trailer"))).ToList
            my_Result("trailers") = O("quicktime", New Object() {}, "youtube", my_YouTube)
        End If

        If my_Append.Contains("releases") Then
            my_Result("releases") = O("countries", my_Movie.Values("release").Select(Function(v) Entry.Parts(v)).Select(Function(p) O("certification", p(1), "iso_3166_1", p(0), "primary", p(0) = "US", "release_date", p(2))).ToList)
        End If
        Return my_Result
    End Function

    ''' <summary>One entry of images.posters or images.backdrops; the first ones get the most votes.</summary>
    Private Function ImageItem(my_File As String, my_Kind As String, my_Language As Object, my_Number As Integer) As Object
        Dim my_Size As Size = OriginalSize(my_Kind)
        Return O("aspect_ratio", Math.Round(my_Size.Width / my_Size.Height, 3), "file_path", my_File, "height", my_Size.Height,
                 "iso_639_1", my_Language, "vote_average", Math.Round(6.5 - my_Number * 0.25, 2), "vote_count", 12 - my_Number, "width", my_Size.Width)
    End Function

    ''' <summary>The person, with the movies they played in or worked on when credits are asked for.</summary>
    Private Function Person(my_Person As Entry, my_Language As String, my_Append As String()) As Object
        Dim my_Result = O("adult", False, "also_known_as", New String() {}, "biography", my_Person.Text("biography", my_Language),
                          "birthday", OrNull(my_Person.Value("birthday")), "deathday", OrNull(my_Person.Value("deathday")),
                          "homepage", Nothing, "id", my_Person.Id, "imdb_id", OrNull(my_Person.Value("imdb_id")),
                          "name", my_Person.Value("name"), "place_of_birth", OrNull(my_Person.Value("place_of_birth")),
                          "popularity", 0.0, "profile_path", OrNull(my_Person.Value("profile")))
        Dim my_Cast As New List(Of Object)
        Dim my_Crew As New List(Of Object)
        Dim my_Total As Double = 0
        For Each my_Movie In Movies.Values
            For Each my_Line In my_Movie.Values("cast")
                Dim p As String() = Entry.Parts(my_Line)
                If CInt(p(0)) <> my_Person.Id Then Continue For
                my_Cast.Add(O("adult", False, "character", p(1), "id", my_Movie.Id, "original_title", Original_Title(my_Movie),
                              "poster_path", PosterPath(my_Movie, my_Language), "release_date", my_Movie.Value("release_date"),
                              "title", my_Movie.Text("title", my_Language)))
                my_Total += Popularity(my_Movie)
            Next
            For Each my_Line In my_Movie.Values("crew")
                Dim p As String() = Entry.Parts(my_Line)
                If CInt(p(0)) <> my_Person.Id Then Continue For
                my_Crew.Add(O("adult", False, "department", p(2), "id", my_Movie.Id, "job", p(1), "original_title", Original_Title(my_Movie),
                              "poster_path", PosterPath(my_Movie, my_Language), "release_date", my_Movie.Value("release_date"),
                              "title", my_Movie.Text("title", my_Language)))
                my_Total += Popularity(my_Movie)
            Next
        Next
        my_Result("popularity") = Math.Round(my_Total / 4, 3)
        If my_Append.Contains("credits") Then my_Result("credits") = O("cast", my_Cast, "crew", my_Crew, "id", my_Person.Id)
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
           OrElse Not Images.TryGetValue(my_Parts(4), my_Info) Then
            Return Reply.NotFound(my_Request.Path)
        End If
        Dim my_Full As Size = OriginalSize(my_Info.Kind)
        Dim my_Size As Size = my_Full
        Dim my_Pixels As Integer = If(my_Parts(3) = "original", 0, CInt(my_Parts(3).Substring(1)))
        If my_Parts(3).StartsWith("w") Then my_Size = New Size(my_Pixels, CInt(Math.Round(my_Pixels * my_Full.Height / my_Full.Width)))
        If my_Parts(3).StartsWith("h") Then my_Size = New Size(CInt(Math.Round(my_Pixels * my_Full.Width / my_Full.Height)), my_Pixels)
        Dim my_Png As Boolean = my_Parts(4).EndsWith(".png", StringComparison.OrdinalIgnoreCase)
        Return New Reply With {.ContentType = If(my_Png, "image/png", "image/jpeg"),
                               .Body = Painter.Draw(my_Info, my_Size, If(my_Png, ImageFormat.Png, ImageFormat.Jpeg))}
    End Function

End Module
