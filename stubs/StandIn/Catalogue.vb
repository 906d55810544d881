' Stand-in for the outside servers, for local runs and tests: reads the made-up catalogue
' (catalogue.txt) of movies, people, genres and the program's site that the stand-in answers from.
' The file is made of blocks "[kind id]" followed by "key=value" lines; a key may repeat
' (cast=, crew=, ...) and "key.de=" gives the text of key in another language.

''' <summary>One block of the catalogue: a movie, a person, a genre or the site.</summary>
Public Class Entry
    Public Kind As String
    Public Id As Integer
    Public Fields As New List(Of KeyValuePair(Of String, String))

    ''' <summary>The first value of the key, or "" when there is none.</summary>
    Public Function Value(my_Key As String) As String
        Return If(Values(my_Key).FirstOrDefault, "")
    End Function

    ''' <summary>Every value of a repeated key, in file order.</summary>
    Public Function Values(my_Key As String) As List(Of String)
        Return Fields.Where(Function(f) f.Key = my_Key).Select(Function(f) f.Value).ToList
    End Function

    ''' <summary>The text in the language ("de", "it"...), falling back to the English one.</summary>
    Public Function Text(my_Key As String, my_Language As String) As String
        Dim my_Text As String = If(my_Language = "en", "", Value(my_Key & "." & my_Language))
        Return If(my_Text <> "", my_Text, Value(my_Key))
    End Function

    ''' <summary>A "a|b|c" value split into its parts.</summary>
    Public Shared Function Parts(my_Value As String) As String()
        Return my_Value.Split("|"c).Select(Function(s) s.Trim).ToArray
    End Function
End Class

''' <summary>What an image file name stands for, so that it can be drawn.</summary>
Public Class ImageInfo
    Public Kind As String           ' poster, backdrop or profile
    Public Owner As Entry           ' the movie or the person
    Public Number As Integer        ' 1-based place in the movie's list
    Public Count As Integer
    Public Language As String       ' poster language, "" for none
    Public Title, Caption As String ' drawn instead of the owner's title and the kind's caption
End Class

Public Module Catalogue

    Public Movies As New Dictionary(Of Integer, Entry)
    Public People As New Dictionary(Of Integer, Entry)
    Public Genres As New Dictionary(Of Integer, Entry)
    Public Site As New Entry With {.Kind = "site"}
    Public Images As New Dictionary(Of String, ImageInfo)(StringComparer.OrdinalIgnoreCase)

    Public Sub Load(my_File As String)
        Dim my_Entry As Entry = Nothing
        Dim my_Number As Integer = 0
        For Each my_Raw In File.ReadAllLines(my_File, Encoding.UTF8)
            my_Number += 1
            Dim my_Line As String = my_Raw.Trim
            If my_Line = "" OrElse my_Line.StartsWith("#") Then Continue For
            If my_Line.StartsWith("[") AndAlso my_Line.EndsWith("]") Then
                Dim my_Head As String() = my_Line.Trim("["c, "]"c).Split(" "c)
                my_Entry = New Entry With {.Kind = my_Head(0), .Id = CInt(my_Head(1))}
                Select Case my_Entry.Kind
                    Case "movie" : Movies.Add(my_Entry.Id, my_Entry)
                    Case "person" : People.Add(my_Entry.Id, my_Entry)
                    Case "genre" : Genres.Add(my_Entry.Id, my_Entry)
                    Case "site" : Site = my_Entry
                    Case Else : Throw New Exception("line " & my_Number & ": unknown block " & my_Entry.Kind)
                End Select
            ElseIf my_Entry IsNot Nothing AndAlso my_Line.Contains("=") Then
                Dim my_Eq As Integer = my_Line.IndexOf("="c)
                my_Entry.Fields.Add(New KeyValuePair(Of String, String)(my_Line.Substring(0, my_Eq).Trim, my_Line.Substring(my_Eq + 1).Trim))
            Else
                Throw New Exception("line " & my_Number & ": not understood")
            End If
        Next
        ' every image file name that the catalogue knows, to be drawn on request
        For Each m In Movies.Values
            Dim my_Posters As String() = PosterLanguages(m)
            For i As Integer = 1 To my_Posters.Length
                AddImage(PosterFile(m, i), "poster", m, i, my_Posters.Length, my_Posters(i - 1))
            Next
            For i As Integer = 1 To CInt(m.Value("backdrops"))
                AddImage(BackdropFile(m, i), "backdrop", m, i, CInt(m.Value("backdrops")), "")
            Next
        Next
        For Each p In People.Values.Where(Function(e) e.Value("profile") <> "")
            AddImage(p.Value("profile"), "profile", p, 1, 1, "")
        Next
    End Sub

    Private Sub AddImage(my_File As String, my_Kind As String, my_Owner As Entry, my_Number As Integer, my_Count As Integer, my_Language As String)
        Images.Add(my_File.TrimStart("/"c), New ImageInfo With {.Kind = my_Kind, .Owner = my_Owner, .Number = my_Number, .Count = my_Count, .Language = my_Language})
    End Sub

    ''' <summary>
    ''' The language of each poster, from "posters=en de it -": one word a poster, "-" for a
    ''' poster without text language.
    ''' </summary>
    Public Function PosterLanguages(my_Movie As Entry) As String()
        Return my_Movie.Value("posters").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) If(s = "-", "", s)).ToArray
    End Function

    ''' <summary>Poster and backdrop file names are made from the movie id and their number.</summary>
    Public Function PosterFile(my_Movie As Entry, my_Number As Integer) As String
        Return "/m" & my_Movie.Id & "-poster-" & my_Number & ".jpg"
    End Function

    Public Function BackdropFile(my_Movie As Entry, my_Number As Integer) As String
        Return "/m" & my_Movie.Id & "-backdrop-" & my_Number & ".jpg"
    End Function

    ''' <summary>The movie or person with that IMDb id (tt... or nm...), else Nothing.</summary>
    Public Function ByImdb(my_Id As String) As Entry
        Return Movies.Values.Concat(People.Values).FirstOrDefault(Function(e) e.Value("imdb_id") <> "" AndAlso
                                                                      String.Equals(e.Value("imdb_id"), my_Id, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>Text made safe inside HTML or XML.</summary>
    Public Function Esc(my_Text As String) As String
        Return my_Text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    Public Function Year(my_Movie As Entry) As String
        Return Left(my_Movie.Value("release_date"), 4)
    End Function

    ''' <summary>"1958-04-11" as "April 11, 1958"; "" stays "".</summary>
    Public Function LongDate(my_Date As String) As String
        Dim d As Date
        If Not Date.TryParseExact(my_Date, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return my_Date
        Return d.ToString("MMMM d, yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The words of a text, lower case, for the title search.</summary>
    Public Function Words(my_Text As String) As String()
        Return New String(my_Text.ToLowerInvariant.Select(Function(c) If(Char.IsLetterOrDigit(c), c, " "c)).ToArray).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

End Module
