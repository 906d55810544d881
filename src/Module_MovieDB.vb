' Holds the global settings for the movie database: API path templates, the search language, and
' the scraping rules used to read pages from YouTube and IMDb. It also has string helpers that
' move dataset values in and out of storage and HTML, an image resizer, and a full-image viewer
' window. Call init_API_URLs after PRG_APIKEY has its final value, because the key is copied into
' the templates at that moment. API_Language then fills the language marker on each request.
' Initialize_MovieDB_Parser fills the two module-level parser structures from one downloaded text
' and falls back to built-in rules. ShowFull_Image and its two event handlers share the
' FORM_FullImage window.
Imports System.IO
Imports System.Web
Module Module_MovieDB

    'Database
    Public DBXML_Movies As Class_XMLDB                  'Class Database XML [Movie Database]
    ''' <summary>
    ''' Read only by init_API_URLs, which copies it into the templates. Changing the key later has
    ''' no effect until init_API_URLs runs again.
    ''' </summary>
    Public PRG_APIKEY As String = ""                    'TheMovieDB Free API Key [Change it with your Commercial API key]
    Public DBXML_Version As String = "3"                'Database XML Version [Movie Database]
    Public DBFILE_Movies As String = ""                 'DBFILE Movies [Movie Database]
    Public DBFILE_IMDB_Names As String                  'DBFILE IMDB Names and Birthdate
    Public DBXML_Version_IMDB_Names As String = "4"     'DBFILE IMDB [Actors Database]
    ''' <summary>
    ''' Number of days between refreshes of the IMDb file database.
    ''' </summary>
    Public DB_IMDb_Update_Days As Integer = 7           'How frequently IMDb file db will be updated [default 7 days]

    'Database Paths
    Public DB_PATH As String
    Public DB_PATH_Movies As String
    Public DB_PATH_Actors As String
    Public DB_PATH_IMDB As String
    Public DB_PATH_Images As String
    Public DB_PATH_Images_Poster As String
    Public DB_PATH_Images_Backdrop As String
    Public DB_PATH_Images_Actor As String
    Public DB_PATH_Images_Youtube As String

    ''' <summary>
    ''' The templates built in init_API_URLs hold only the path, starting with "/3/", with no host.
    ''' </summary>
    Public DB_Mirror As String = "http://api.themoviedb.org" 'TheMovieDB API Server
    Public DB_Language As String = "en"                 'Language for downloading DB info
    Public DB_DefaultLanguage As String = "en"          'TheMovieDB Default Language
    Public DB_API_Init As Boolean = False               'TheMovieDB API Initialize state

    Public DB_URL_Images_Mirror As String = "http://d3gtl9l2a4fn1j.cloudfront.net/t/p/"   'themoviedb Image Server
    ''' <summary>
    ''' Template with &lt;imgurl&gt; and &lt;imgfile&gt; placeholders; nothing in this module fills
    ''' them.
    ''' </summary>
    Public DB_URL_Images_Base As String = "<imgurl>original<imgfile>"                     'Image Base URL to compose image URL
    ''' <summary>
    ''' The API templates below stay empty until init_API_URLs runs.
    ''' </summary>
    Public DB_Get_API_Config As String = ""             'API Get Configuration
    Public DB_QueryMovie As String = ""                 'API Query Movie
    Public DB_GetMovie_baseInfo As String = ""          'API Get Movie Base Info
    Public DB_GetMovie As String = ""                   'API Get Movie
    Public DB_GetActor As String = ""                   'API Get Actor
    Public DB_URL_Images As String = ""                 'API URL Images
    ''' <summary>
    ''' &lt;youtubeid&gt; is the placeholder for a video id.
    ''' </summary>
    Public DB_YoutubeVideo As String = "http://i2.ytimg.com/vi/<youtubeid>/default.jpg" 'Youtube image video
    Public DB_ClipsData As New Hashtable                'Clips Temp Data

    'Internet Database Class - Messages
    Public DBNET_MsgSearch As String = "Searching movies data from themoviedb.org - please wait"
    Public DBNET_MsgDownload As String = "Downloading movie data from themoviedb.org - please wait"
    Public DBNET_MsgDownloadImg As String = "Downloading images from themoviedb.org - please wait"
    Public DBNET_MsgServerDown As String = "cannot download data from themoviedb.org - server unreachable"

    'Update Movie Info
    Public DB_URL_MovieDB_Data As String = "http://downloads.example/data/freemoviedb-data.txt"
    Public DB_URL_Bloopers As String = "http://downloads.example/data/freemoviedb-data.zip"

    'WebBrowser HTML Text
    Public WB_HTML_Data As String = "<style type='text/css'>a img{ border:0;}" & vbNewLine &
                                     "a{ color: #000000;}</style>" &
                                     "<body style='margin: 0px 0px 0px 0px;'>" &
                                     "<div style='font-size:12px; font-family:Arial; text-align:%ALIGN%;'>%HTML%</div></body>"
    Public WB_HTML_DIV_Line As String = "<hr style='color:#000000; height:1px;'>"
    ''' <summary>
    ''' %WIDTH%, %EIGHT% and %VIDEO% each appear twice, in the object and in the embed tag, so a
    ''' single Replace per placeholder fills both.
    ''' </summary>
    Public WB_YouTube_Browser As String = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" &
                                           "<html><head><title></title></head>" &
                                           "<body style='margin: 0px 0px 0px 0px;'>" &
                                           "<object width=""%WIDTH%"" height=""%EIGHT%""><param name=""movie"" value=""http://www.youtube.com/v/%VIDEO%?version=3&amp;hl=en_EN""></param><param name=""allowFullScreen"" value=""true""></param><param name=""allowscriptaccess"" value=""always""></param><embed src=""http://www.youtube.com/v/%VIDEO%?version=3&amp;hl=en_EN"" type=""application/x-shockwave-flash"" width=""%WIDTH%"" height=""%EIGHT%"" allowscriptaccess=""always"" allowfullscreen=""true""></embed></object>" &
                                           "</body></html>"

    ''' <summary>
    ''' Builds each template with the key already in it. The &lt;id&gt;, &lt;search&gt; and
    ''' &lt;language&gt; markers stay in the text for later substitution; &lt;language&gt; is filled
    ''' by API_Language.
    ''' </summary>
    Sub init_API_URLs() 'Init TheMovieDB API
        DB_Get_API_Config = "/3/configuration?api_key=" & PRG_APIKEY
        DB_QueryMovie = "/3/search/movie?api_key=" & PRG_APIKEY & "<language>&include_adult=true&query=<search>"
        DB_GetMovie_baseInfo = "/3/movie/<id>?api_key=" & PRG_APIKEY & "<language>"
        DB_GetMovie = "/3/movie/<id>?api_key=" & PRG_APIKEY & "<language>&append_to_response=casts,images,trailers,releases"
        DB_GetActor = "/3/person/<id>?api_key=" & PRG_APIKEY & "<language>&append_to_response=credits"
    End Sub

    ''' <summary>
    ''' The language check ignores case, so "en" and "EN" both drop the marker and let the server
    ''' use its default language. Any other language adds a parameter. For example, with DB_Language
    ''' "it", "/3/movie/&lt;id&gt;?api_key=K&lt;language&gt;" becomes
    ''' "/3/movie/&lt;id&gt;?api_key=K&amp;language=it".
    ''' </summary>
    Function API_Language(my_URL As String) As String 'Return URL according with choosen language
        If DB_Language.ToUpper = "EN" Then
            Return my_URL.Replace("<language>", "")
        Else
            Return my_URL.Replace("<language>", "&language=" & DB_Language)
        End If
    End Function

    'MovieDB Parsers
    Public TVDB_YouTube_Parser As STR_YouTube_Parser    'YouTube Parser
    Public TVDB_IMDb_Parser As STR_IMDb_Parser          'IMDb Parser

    ''' <summary>
    ''' Does nothing once both flags are True; otherwise it redoes the whole setup. One download
    ''' feeds both parsers. Each parser has its own Try, so an error in one does not stop the other.
    ''' Any parser whose flag is still False after its block gets built-in defaults.
    ''' </summary>
    Sub Initialize_MovieDB_Parser()

        Dim my_gotxt As String = ""

        'check if parser is not initialized
        If Not (TVDB_YouTube_Parser.YT_Initialized And TVDB_IMDb_Parser.IMDb_Parser_Initialized) Then

            'try to connect to MovieDB and get parser config data
            Form_Main.Update_Status("Downloading parser data, please wait...", False)
            ' The result can be Nothing. Both parse blocks check for that, and if it happens
            ' neither flag changes here.
            my_gotxt = WEB_Get(DB_URL_MovieDB_Data, False, False, Nothing, Nothing, True, False, "")

            'try to parse movie data file
            Try
                If Not my_gotxt Is Nothing Then

                    'YouTube Parser Config
                    TVDB_YouTube_Parser.YT_queryurl = Parse_Page_Data(my_gotxt, "#youtube.parser.queryurl:|#", False, False, False, True)
                    TVDB_YouTube_Parser.YT_startdata = Parse_Page_Data(my_gotxt, "#youtube.parser.startdata:|#", False, False, False, True)
                    TVDB_YouTube_Parser.YT_enddata = Parse_Page_Data(my_gotxt, "#youtube.parser.enddata:|#", False, False, False, True)
                    TVDB_YouTube_Parser.YT_enddata_check = Parse_Page_Data(my_gotxt, "#youtube.parser.enddata.check:|#", False, False, False, True)
                    TVDB_YouTube_Parser.YT_videourl = Parse_Page_Data(my_gotxt, "#youtube.parser.videourl:|#", False, False, False, True)
                    TVDB_YouTube_Parser.YT_videotitle = Parse_Page_Data(my_gotxt, "#youtube.parser.videotitle:|#", False, False, False, True)
                    ' Only the query URL decides whether the YouTube parser counts as initialized;
                    ' the other five fields may still be empty.
                    If TVDB_YouTube_Parser.YT_queryurl <> "" Then TVDB_YouTube_Parser.YT_Initialized = True

                End If

            Catch ex As Exception
                Update_LOG("ERROR [Initialize_MovieDB_Parser.YouTube_parser]: parser data not found, using default", False, "", False)
                GA_Report_ERR("Initialize_MovieDB_Parser.YouTube_parser [parser data not found, using default]")
                ' Clearing the flag makes the default block below overwrite any fields already
                ' parsed before the error.
                TVDB_YouTube_Parser.YT_Initialized = False
            End Try

            'YouTube Parser initialization error - default parser config
            If TVDB_YouTube_Parser.YT_Initialized = False Then
                ' Unlike the IMDb defaults, all six fields are replaced together, so downloaded
                ' and default rules are never mixed. %SEARCH% and %PAGE% are placeholders for the
                ' caller.
                TVDB_YouTube_Parser.YT_queryurl = "http://www.youtube.com/results?search_query=%SEARCH%&page=%PAGE%#"
                TVDB_YouTube_Parser.YT_startdata = "<ol id=""search-results"""
                TVDB_YouTube_Parser.YT_enddata = "yt-grid-box playlist"
                TVDB_YouTube_Parser.YT_enddata_check = "href"
                TVDB_YouTube_Parser.YT_videourl = "<div class=""yt-lockup-content"">|data-sessionlink=""|href=""/watch?v=|"""
                TVDB_YouTube_Parser.YT_videotitle = ">|</a>"
            End If

            'try to parse imdb data file
            Try

                ' Same Nothing guard as the YouTube block, applied to the same downloaded text.
                If Not my_gotxt Is Nothing Then

                    'box office news parser
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.news.boxoffice.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.news.boxoffice.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_data = Parse_Page_Data(my_gotxt, "#imdb.parser.news.boxoffice.data:|#", False, False, False, True)

                    'people born news parser
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.news.peopleborn.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.news.peopleborn.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_data = Parse_Page_Data(my_gotxt, "#imdb.parser.news.peopleborn.data:|#", False, False, False, True)

                    'cast name find
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_name_find.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_name_find.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_id = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_name_find.id:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_name = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_name_find.name:|#", False, False, False, True)

                    'movie cast parser
                    TVDB_IMDb_Parser.IMDb_Cast_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.cast.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.cast.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_link = Parse_Page_Data(my_gotxt, "#imdb.parser.cast.link:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Cast_data = Parse_Page_Data(my_gotxt, "#imdb.parser.cast.data:|#", False, False, False, True)

                    'quotes parser
                    TVDB_IMDb_Parser.IMDb_Quotes_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.quotes.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Quotes_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.quotes.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Quotes_data = Parse_Page_Data(my_gotxt, "#imdb.parser.quotes.data:|#", False, False, False, True)

                    'trivia parser
                    TVDB_IMDb_Parser.IMDb_Trivia_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.trivia.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Trivia_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.trivia.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Trivia_data = Parse_Page_Data(my_gotxt, "#imdb.parser.trivia.data:|#", False, False, False, True)

                    'goofs parser
                    TVDB_IMDb_Parser.IMDb_Goofs_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.goofs.queryurl:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Goofs_startdata = Parse_Page_Data(my_gotxt, "#imdb.parser.goofs.startdata:|#", False, False, False, True)
                    TVDB_IMDb_Parser.IMDb_Goofs_data = Parse_Page_Data(my_gotxt, "#imdb.parser.goofs.data:|#", False, False, False, True)

                    'cast data parser
                    TVDB_IMDb_Parser.IMDb_Cast_Data_queryurl = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_data.queryurl:|#", False, False, False, True)

                    ' A new list is built on each run. The loop ends only when the call returns an
                    ' empty string, and each non-empty result is appended in the order it is
                    ' returned. An empty list means no cast-data entries were found.
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data = New ArrayList
                    Do
                        Dim my_parserdata As String = Parse_Page_Data(my_gotxt, "#imdb.parser.cast_data.data:|#", True, False, False, True)
                        If my_parserdata = "" Then Exit Do
                        TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add(my_parserdata)
                    Loop

                    'imdb parser check initialization
                    If TVDB_IMDb_Parser.IMDb_Cast_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_Trivia_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_Quotes_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_Goofs_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_Cast_Data_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_Cast_Name_Find_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_News_PeopleBorn_queryurl = "" Or
                       TVDB_IMDb_Parser.IMDb_News_BoxOffice_queryurl = "" Then
                    Else
                        ' Set only when all eight query URLs are non-empty; start and data
                        ' patterns may still be empty.
                        TVDB_IMDb_Parser.IMDb_Parser_Initialized = True
                    End If

                End If

            Catch ex As Exception
                Update_LOG("ERROR [Initialize_MovieDB_Parser.IMDb_parser]: parser data not found, using default", False, "", False)
                GA_Report_ERR("Initialize_MovieDB_Parser.IMDb_parser [parser data not found, using default]")
                ' A failure leaves any sections already read in place; only the empty ones are
                ' replaced below.
                TVDB_IMDb_Parser.IMDb_Parser_Initialized = False
            End Try

            'imdb parser initialization error - default parser config
            If TVDB_IMDb_Parser.IMDb_Parser_Initialized = False Then

                'box office news parser
                If TVDB_IMDb_Parser.IMDb_News_BoxOffice_queryurl = "" Then
                    ' Defaults are applied one section at a time, only where that section's query
                    ' URL is still empty. A partly downloaded configuration keeps the sections it
                    ' got.
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_queryurl = "http://www.imdb.com/chart/"
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_startdata = "<div id=""main"">|<table"
                    TVDB_IMDb_Parser.IMDb_News_BoxOffice_data = ">|</table>"
                End If

                'people born news parser
                If TVDB_IMDb_Parser.IMDb_News_PeopleBorn_queryurl = "" Then
                    ' %DAY% and %MONTH% are placeholders the caller fills.
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_queryurl = "http://www.imdb.com/search/name?birth_day=%DAY%&birth_month=%MONTH%"
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_startdata = "<table class=""results"">|<th>|</th>"
                    TVDB_IMDb_Parser.IMDb_News_PeopleBorn_data = "</tr>|</table>"
                End If

                'movie cast parser
                If TVDB_IMDb_Parser.IMDb_Cast_queryurl = "" Then
                    ' %IMDBID% is a placeholder for the title id. An empty start pattern is a
                    ' legal value here.
                    TVDB_IMDb_Parser.IMDb_Cast_queryurl = "http://www.imdb.com/title/%IMDBID%/fullcredits"
                    TVDB_IMDb_Parser.IMDb_Cast_startdata = ""
                    TVDB_IMDb_Parser.IMDb_Cast_link = "<td class=""nm"">|a href=""/name/|/"""
                    TVDB_IMDb_Parser.IMDb_Cast_data = ">|<"
                End If

                'quotes parser
                If TVDB_IMDb_Parser.IMDb_Quotes_queryurl = "" Then
                    TVDB_IMDb_Parser.IMDb_Quotes_queryurl = "http://www.imdb.com/title/%IMDBID%/quotes"
                    TVDB_IMDb_Parser.IMDb_Quotes_startdata = ""
                    TVDB_IMDb_Parser.IMDb_Quotes_data = "class=""soda |>|<span class=""linksoda"""
                End If

                'trivia parser
                If TVDB_IMDb_Parser.IMDb_Trivia_queryurl = "" Then
                    TVDB_IMDb_Parser.IMDb_Trivia_queryurl = "http://www.imdb.com/title/%IMDBID%/trivia"
                    TVDB_IMDb_Parser.IMDb_Trivia_startdata = ""
                    TVDB_IMDb_Parser.IMDb_Trivia_data = "class=""sodatext""|>|</div>"
                End If

                'goofs parser
                If TVDB_IMDb_Parser.IMDb_Goofs_queryurl = "" Then
                    TVDB_IMDb_Parser.IMDb_Goofs_queryurl = "http://www.imdb.com/title/%IMDBID%/trivia?tab=gf"
                    TVDB_IMDb_Parser.IMDb_Goofs_startdata = ""
                    TVDB_IMDb_Parser.IMDb_Goofs_data = "class=""quote soda |>|<span class=""linksoda"""
                End If

                'cast name find
                If TVDB_IMDb_Parser.IMDb_Cast_Name_Find_queryurl = "" Then
                    ' %SEARCHNAME% is a placeholder for the name being searched.
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_queryurl = "http://www.imdb.com/find?q=%SEARCHNAME%&s=nm"
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_startdata = "<table class=""findList"">"
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_id = "<tr class=""findResult|<a href=""/name/|/"
                    TVDB_IMDb_Parser.IMDb_Cast_Name_Find_name = "class=""result_text""|<a href=|>|<#"
                End If

                'cast data parser
                If TVDB_IMDb_Parser.IMDb_Cast_Data_queryurl = "" Then

                    ' Each default entry below is one string: a field name, then
                    ' backslash-separated patterns. This is the same one-string-per-field shape
                    ' the download loop collects.
                    TVDB_IMDb_Parser.IMDb_Cast_Data_queryurl = "http://www.imdb.com/name/%IMDBID%/bio"

                    ' Replaces any list from the download, since this section's query URL was
                    ' empty.
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data = New ArrayList
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("birthname\<td class=""label"">Birth Name</td>\<td>|</td>")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("height\<td class=""label"">Height\<td>|</td>")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("nickname\<td class=""label"">Nickname\<td>|</td>")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("biography\class=""li_group"">Mini Bio\<p>|</p>")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("spouse\class=""li_group"">Spouse\</h4>|<a name")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("trivia\class=""li_group"">Trivia\</h4>|<a name\<div class|<br><hr style='color:#000000; height:1px;'><br><notag")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("quotes\class=""li_group"">Personal Quotes\</h4>|<a name\<div class|<br><hr style='color:#000000; height:1px;'><br><notag")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("trademark\class=""li_group"">Trade Mark\</h4>|<a name")
                    TVDB_IMDb_Parser.IMDb_Cast_Data_data.Add("salary\class=""li_group"">Salary\</h4>|</table>")

                End If

            End If

            ' Clears the status text set before the download; this only happens when the setup
            ' actually ran.
            Form_Main.Update_Status("", False)

        End If  'check if parser is not initialized

    End Sub

    ''' <summary>
    ''' Fields start as False or Nothing until Initialize_MovieDB_Parser assigns them.
    ''' </summary>
    Structure STR_YouTube_Parser
        Dim YT_Initialized As Boolean       'Class Initialized
        Dim YT_queryurl As String           'YouTube parser url search
        Dim YT_startdata As String          'YouTube parser start data
        Dim YT_enddata As String            'YouTube parser end data
        Dim YT_enddata_check As String      'YouTube parser end data check
        Dim YT_videourl As String           'YouTube parser video url
        Dim YT_videotitle As String         'YouTube parser video title
    End Structure

    ''' <summary>
    ''' IMDb_Cast_Data_data stays Nothing until Initialize_MovieDB_Parser creates the list.
    ''' </summary>
    Structure STR_IMDb_Parser
        Dim IMDb_Parser_Initialized As Boolean              'Class Initialized
        Dim IMDb_News_BoxOffice_queryurl As String          'IMDB box office queryurl
        Dim IMDb_News_BoxOffice_startdata As String         'IMDB box office startdata
        Dim IMDb_News_BoxOffice_data As String              'IMDB box office data
        Dim IMDb_News_PeopleBorn_queryurl As String         'IMDb people born search queryurl
        Dim IMDb_News_PeopleBorn_startdata As String        'IMDb people born search startdata
        Dim IMDb_News_PeopleBorn_data As String             'IMDb people born search data
        Dim IMDb_Cast_Name_Find_queryurl As String          'IMDb find name search queryurl
        Dim IMDb_Cast_Name_Find_startdata As String         'IMDb find name search startdata
        Dim IMDb_Cast_Name_Find_id As String                'IMDb find name search id
        Dim IMDb_Cast_Name_Find_name As String              'IMDb find name search name
        Dim IMDb_Cast_queryurl As String                    'IMDb cast search queryurl
        Dim IMDb_Cast_startdata As String                   'IMDb cast search startdata
        Dim IMDb_Cast_link As String                        'IMDb cast parser link
        Dim IMDb_Cast_data As String                        'IMDb cast parser data
        Dim IMDb_Quotes_queryurl As String                  'IMDb quotes search queryurl
        Dim IMDb_Quotes_startdata As String                 'IMDb quotes search startdata
        Dim IMDb_Quotes_data As String                      'IMDb quotes search data
        Dim IMDb_Trivia_queryurl As String                  'IMDb trivia search queryurl
        Dim IMDb_Trivia_startdata As String                 'IMDb trivia search startdata
        Dim IMDb_Trivia_data As String                      'IMDb trivia search data
        Dim IMDb_Goofs_queryurl As String                   'IMDb goofs search queryurl
        Dim IMDb_Goofs_startdata As String                  'IMDb goofs search startdata
        Dim IMDb_Goofs_data As String                       'IMDb goofs search data
        Dim IMDb_Cast_Data_queryurl As String               'IMDb cast data search queryurl
        Dim IMDb_Cast_Data_data As ArrayList                'IMDb cast data search data
    End Structure

    ''' <summary>
    ''' Pairs a movie id with its name.
    ''' </summary>
    Structure STR_AddMovies
        Dim Movie_ID As String
        Dim Movie_Name As String
    End Structure

    'DBSyntax - Parse Data from Dataset - Format Items
    Public Function Read_DSItem(ByVal my_Object As Object) As String
        ' Nothing and DBNull both become "". Otherwise exactly one leading and one trailing "|"
        ' are removed: "|Drama|Action|" gives "Drama|Action", and "||x" gives "|x".
        If my_Object Is Nothing Then Return "" 'check for empty object
        If IsDBNull(my_Object) Then Return "" 'check if value is DBNULL
        Dim my_ReturnString As String = Convert.ToString(my_Object)
        If Left(my_ReturnString, 1) = "|" Then my_ReturnString = Mid(my_ReturnString, 2)
        If Right(my_ReturnString, 1) = "|" Then my_ReturnString = Mid(my_ReturnString, 1, my_ReturnString.Length - 1)
        Return my_ReturnString
    End Function

    'DBSyntax - Parse Data from Dataset - Files
    Public Function Read_DSFile(ByVal my_WebFile As Object) As String
        ' Returns the text after the last "/", so "/t/p/poster.jpg" gives "poster.jpg". With no
        ' "/", LastIndexOf returns -1, the start index becomes 0, and the whole string comes back.
        If my_WebFile Is Nothing Then Return "" 'check for empty object
        If IsDBNull(my_WebFile) Then Return "" 'check if value is DBNULL
        Return my_WebFile.Substring(my_WebFile.LastIndexOf("/") + 1)
    End Function

    'DBSyntax  - Re-Insert HTML code
    Function ReInsert_HTML_Code(ByVal my_Data As String) As String
        Try
            ' [BR] is turned back into <br> before the bracket replacements run; otherwise it
            ' would become "[<i>BR</i>]". Other bracketed text is italicised inside its brackets:
            ' "Bob [laughs]" gives "Bob [<i>laughs</i>]". If the input is Nothing, Replace throws
            ' and the catch returns it unchanged.
            my_Data = my_Data.Replace("[BR]", "<br>")
            my_Data = my_Data.Replace("[", "[<i>")
            my_Data = my_Data.Replace("]", "</i>]")
            Return my_Data
        Catch ex As Exception
            Return my_Data
        End Try
    End Function

    'DBSyntax  - Remove HTML code
    Function Remove_HTML_Code(ByVal my_Data As String, Optional ByVal my_LineFeed As String = "") As String
        ' Turns HTML into plain text. It keeps line breaks as [BR] markers, which
        ' ReInsert_HTML_Code can turn back into <br>.
        Try

            Dim my_OutsideTag As Boolean = True
            Dim my_ReturnString As String = ""
            Dim my_char As String
            Dim my_index As Integer

            'remove some blank lines
            my_Data = my_Data.Replace(vbCr, "").Replace(vbLf, " ")

            'replace <br> with [br]
            If my_LineFeed = "" Then
                ' Breaks are marked before tag stripping, since the stripping loop would otherwise
                ' delete them. A given my_LineFeed replaces the three default <br> forms entirely.
                ' Because CR is removed first and LF becomes a space, a CRLF ends up as a single
                ' space.
                my_Data = my_Data.Replace("<br>", "[BR]").Replace("<br />", "[BR]").Replace("<br/>", "[BR]")
            Else
                my_Data = my_Data.Replace(my_LineFeed, "[BR]")
            End If

            'filter the html code
            For my_index = 1 To my_Data.Length
                my_char = Mid(my_Data, my_index, 1)
                If my_char = "<" Then
                    my_OutsideTag = False
                ElseIf my_char = ">" Then
                    my_OutsideTag = True
                ElseIf my_OutsideTag Then
                    my_ReturnString += my_char
                End If
            Next

            'trim returnstring
            my_ReturnString = Trim(my_ReturnString)

            'remove [br] from the end of the string
            Do While my_ReturnString.EndsWith("[BR]")
                ' Removes trailing markers one at a time until none remain: "Text [BR][BR]"
                ' becomes "Text ", and the final Trim removes the space.
                my_ReturnString = Left(my_ReturnString, my_ReturnString.Length - 4)
                Application.DoEvents()
            Loop

            'trim
            Return Trim(my_ReturnString)

        Catch ex As Exception
            Update_LOG("ERROR [Remove_HTML_Code] [" & ex.Message & "]", False, "", False)
            ' On any error the failure is logged and an empty string is returned, never partial
            ' text.
            Return ""
        End Try
    End Function

    'DBSyntax - Parse Data into DB [string]
    Function Parse_DBDataOUT(ByVal my_Data As String) As String
        ' Empty or whitespace-only input is returned unchanged, without trimming. Nothing also
        ' comes back as Nothing, because VB Trim turns it into "" for the test.
        If Not Trim(my_Data) = "" Then
            ' CRLF is normalized first so that each line break yields one marker. HtmlEncode then
            ' also encodes the marker's "&", so "a" CRLF "b" is stored as "a&amp;lt;br&amp;gt;b".
            my_Data = Trim(my_Data).Replace(vbCrLf, vbLf)
            If my_Data.Contains(vbLf) Then my_Data = my_Data.Replace(vbLf, "&lt;br&gt;")
            ' Besides the line-break marker, this also encodes any <, >, & and quotes from the
            ' user's own text.
            my_Data = HttpUtility.HtmlEncode(my_Data)
        End If
        Return my_Data
    End Function

    'DBSyntax - Parse Data into DB [DBNull]
    Function Parse_DBDataOUT(ByVal my_Data As DBNull) As String
        ' Overload resolution picks this version for a DBNull argument, so database nulls are
        ' stored as "".
        Return ""
    End Function

    'Private Function to get encoding info
    Private Function GetEncoder(ByVal format As Drawing.Imaging.ImageFormat) As Drawing.Imaging.ImageCodecInfo
        ' Returns the first codec whose FormatID equals the format's Guid, or Nothing if none
        ' matches.
        Dim encoders() As Drawing.Imaging.ImageCodecInfo
        encoders = Drawing.Imaging.ImageCodecInfo.GetImageDecoders()

        Dim encoder As Drawing.Imaging.ImageCodecInfo
        For Each encoder In encoders
            If encoder.FormatID = format.Guid Then
                Return encoder
            End If
        Next
        Return Nothing
    End Function

    'resize image with File.Loadimage mode (lock file) [my_Image = file]
    Public Function Resize_Image(ByVal my_ImageFile As String, ByVal my_Width As Integer, ByVal my_Height As Integer, Optional ByVal my_CropW As Boolean = False, Optional ByVal my_is_a_thumb As Boolean = False) As Boolean
        ' Writes a my_Width by my_Height copy next to the original with the "tmb_" prefix, or over
        ' the original when my_is_a_thumb is True. Only .JPG and .PNG names are handled, in any
        ' case. Any other extension writes nothing but still returns True. False means an
        ' exception occurred and was logged.
        Dim my_LoadedImage As Drawing.Bitmap = Nothing
        Dim my_OutputImage As Drawing.Bitmap = Nothing
        Dim my_OutputImageOptimized As Drawing.Graphics = Nothing
        Try

            Dim my_ImagePrefix As String
            Dim my_ImageParam As Drawing.Imaging.EncoderParameters
            Dim my_ImageEncInfo As Drawing.Imaging.ImageCodecInfo

            'check if file exists
            If Not File.Exists(my_ImageFile) Then
                ' A missing source file counts as success, with nothing written.
                Return True
            End If

            'create bitmap and thumb
            my_LoadedImage = Read_Image(my_ImageFile, True)
            ' The output always has exactly the requested size; aspect ratio is kept only if the
            ' source rectangle matches it.
            my_OutputImage = New Drawing.Bitmap(my_Width, my_Height)
            my_OutputImageOptimized = Graphics.FromImage(my_OutputImage)

            'thumb extension
            my_ImagePrefix = "tmb_"
            ' With an empty prefix the target path equals the source path, so the source file is
            ' overwritten.
            If my_is_a_thumb Then my_ImagePrefix = ""

            'crop image
            Dim my_X As Integer = 0
            Dim my_Y As Integer = 0
            Dim my_W As Integer = my_LoadedImage.Width
            Dim my_H As Integer = my_LoadedImage.Height

            ' Crop mode takes a square from the source. Landscape images are centered: 800×600
            ' gives X = floor(200/2) = 100, W = 600, so the source rectangle is (100,0,600,600).
            ' Portrait images use the top square: 600×800 gives (0,0,600,600).
            If my_CropW Then
                If my_W > my_H Then
                    my_X = CInt(Math.Floor((my_W - my_LoadedImage.Height) / 2))
                    my_W = my_LoadedImage.Height
                Else
                    my_Y = 0
                    my_H = my_W
                End If
            End If

            'check if original image is JPEG
            If my_ImageFile.ToUpper.EndsWith(".JPG") Then

                'Set the encode parameters
                my_ImageEncInfo = GetEncoder(Drawing.Imaging.ImageFormat.Jpeg)
                my_ImageParam = New Drawing.Imaging.EncoderParameters(1)

                'resize image
                my_OutputImageOptimized.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ' The chosen source rectangle is scaled to fill the whole output. A 600×600 crop
                ' drawn into 150×150 shrinks by a factor of 4; a non-square target stretches it.
                my_OutputImageOptimized.DrawImage(my_LoadedImage, New Rectangle(0, 0, my_Width, my_Height), New Rectangle(my_X, my_Y, my_W, my_H), GraphicsUnit.Pixel)
                my_OutputImageOptimized.Dispose()

                'save the image
                my_ImageParam.Param(0) = New Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Quality, 85L)
                ' Saved with JPEG quality 85 in the source's folder, under the prefixed file name.
                my_OutputImage.Save(Path.Combine(Path.GetDirectoryName(my_ImageFile), my_ImagePrefix & Path.GetFileName(my_ImageFile)), my_ImageEncInfo, my_ImageParam)

                'free resources
                my_LoadedImage.Dispose()
                my_OutputImage.Dispose()

                'check if original image is PNG
            ElseIf my_ImageFile.ToUpper.EndsWith(".PNG") Then

                'Set the encode parameters
                my_ImageEncInfo = GetEncoder(Drawing.Imaging.ImageFormat.Png)
                my_ImageParam = New Drawing.Imaging.EncoderParameters(1)

                'resize image
                my_OutputImageOptimized.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                my_OutputImageOptimized.DrawImage(my_LoadedImage, New Rectangle(0, 0, my_Width, my_Height), New Rectangle(my_X, my_Y, my_W, my_H), GraphicsUnit.Pixel)
                my_OutputImageOptimized.Dispose()

                'save the image
                my_ImageParam.Param(0) = New Drawing.Imaging.EncoderParameter(Drawing.Imaging.Encoder.Quality, 85L)
                my_OutputImage.Save(Path.Combine(Path.GetDirectoryName(my_ImageFile), my_ImagePrefix & Path.GetFileName(my_ImageFile)), my_ImageEncInfo, my_ImageParam)

                'free resources
                my_LoadedImage.Dispose()
                my_OutputImage.Dispose()

            End If

            'resize image ok
            Return True

        Catch ex As Exception
            Update_LOG("ERROR [Resize_Image] [" & ex.Message & "]", False, "", False)
            ' Disposal still happens in Finally, but the caller only sees False.
            Return False
        Finally
            ' Also frees them for other extensions and after an error.
            If my_OutputImageOptimized IsNot Nothing Then my_OutputImageOptimized.Dispose()
            If my_OutputImage IsNot Nothing Then my_OutputImage.Dispose()
            If my_LoadedImage IsNot Nothing Then my_LoadedImage.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Only one full-image window exists at a time; ShowFull_Image disposes the previous one before
    ''' making a new one.
    ''' </summary>
    Public FORM_FullImage As Form = Nothing                 'Full image window

    'show the full image in its own window, sized within the screen
    Public Sub ShowFull_Image(ByVal my_ImageFile As String, ByVal my_Title As String, ByVal my_FitScreen As Boolean, ByVal my_BigScreen As Boolean, Optional ByVal my_Picture As PictureBox = Nothing)
        ' The window size follows the image size, scaled down when my_FitScreen is set, but never
        ' enlarged. With a 1920×1040 working area and a 3000×2000 image, the ratios are 1900/3000
        ' ≈ 0.63 and 1000/2000 = 0.5. The smaller one, 0.5, gives a 1500×1000 client area.
        Try
            If FORM_FullImage IsNot Nothing Then FORM_FullImage.Dispose()
            ' The file path is kept in Tag so menu actions can find the image file later.
            Dim my_PB As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = Read_Image(my_ImageFile, True), .Tag = my_ImageFile}
            Dim my_Area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Dim my_Scale As Double = 1
            If my_FitScreen Then my_Scale = Math.Min(1, Math.Min((my_Area.Width - 20) / my_PB.Image.Width, (my_Area.Height - 40) / my_PB.Image.Height))
            FORM_FullImage = New Form With {.Text = my_Title, .Icon = Form_Main.Icon, .KeyPreview = True, .ShowInTaskbar = False, .MaximizeBox = False, .MinimizeBox = False,
                                            .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen,
                                            .ClientSize = New Size(CInt(my_PB.Image.Width * my_Scale), CInt(my_PB.Image.Height * my_Scale))}
            ' The "wallpaper" tag is what Full_Image_Click checks to show the wallpaper menu
            ' items.
            If my_BigScreen Then FORM_FullImage.Tag = "wallpaper"
            FORM_FullImage.Controls.Add(my_PB)
            AddHandler my_PB.MouseClick, AddressOf Full_Image_Click
            AddHandler FORM_FullImage.KeyDown, AddressOf Full_Image_KeyDown
            ' Shown modeless and owned by Form_Main, so it stays above the main window without
            ' blocking it.
            FORM_FullImage.Show(Form_Main)
        Catch ex As Exception
            Update_LOG("ERROR [ShowFull_Image] [" & my_ImageFile & "] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    'user double click a full image - close it
    Private Sub Full_Image_Click(sender As Object, e As MouseEventArgs)
        Try
            ' sender is the PictureBox and its parent is the viewer form. A left click disposes
            ' that form. A right click stores the PictureBox in Form_Main so the context-menu
            ' actions know which image to act on. It then shows the wallpaper items only for forms
            ' tagged "wallpaper", always hides the thumbnail-copy item, and opens the menu at the
            ' cursor.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                sender.parent.dispose()
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then

                'store the sender object
                Form_Main.DAT_ImageMenu_Picture = sender

                'check which menu to show
                If sender.parent.tag = "wallpaper" Then
                    Form_Main.TSM_Set_Wallpaper.Visible = True
                    Form_Main.TSM_Set_Wallpaper_Crop.Visible = True
                Else
                    Form_Main.TSM_Set_Wallpaper.Visible = False
                    Form_Main.TSM_Set_Wallpaper_Crop.Visible = False
                End If

                'hide the copy menu
                Form_Main.TSM_Copy_ImgTmb.Visible = False

                'show the menu
                Form_Main.CMS_FullImage.Show(Cursor.Position)

            End If
        Catch ex As Exception
            Update_LOG("ERROR [Full_Image_Click] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    'user press ESC or ENTER - close the full image
    Private Sub Full_Image_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            ' KeyPreview on the form sends key presses here even when the PictureBox has focus.
            ' Escape or Enter disposes the form, and any exception is ignored.
            If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
                sender.dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    'calculate the database size
    Function calculate_DBSize() As String
        ' Adds up the three folders, divides by 1024 twice, and formats the result with no
        ' decimals; 10485760 gives "10". Any error gives "???" instead of a number.
        Try
            Dim my_Dir() As String = {DB_PATH_Movies, DB_PATH_Images, DB_PATH_IMDB}
            Dim my_DirProcessed As String = ""
            Dim my_Size As Double = 0
            For Each my_DirProcessed In my_Dir
                my_Size += get_DirectorySize(my_DirProcessed)
            Next
            Return FormatNumber((my_Size / 1024 / 1024), 0)
        Catch ex As Exception
            Return "???"
        End Try
    End Function

End Module
