''' <summary>The jobs that scrape IMDb, YouTube, TrailerAddict and the data file, against the stand-in.</summary>
<Collection("App")>
Public Class ScrapeTests

    ''' <summary>
    ''' Handed in by xUnit through the constructor. The tests read and change its state, and the
    ''' bloopers test expects a list that is already loaded, so earlier work matters.
    ''' </summary>
    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    ''' <summary>
    ''' Counts the nodes readXMLdocument returns for a slash path, giving 0 when the section is
    ''' absent.
    ''' </summary>
    Private Function Nodes(ByVal my_File As String, ByVal my_Path As String) As Integer
        Return readXMLdocument(my_File, my_Path).Count
    End Function

    <Fact>
    Public Sub Movie_QuotesTriviaAndGoofsAreCachedFromIMDb()
        ' Selecting the movie is what fetches its IMDb data into a cache file named from the id.
        ' The quotes, trivia and goofs sections must each hold at least one node.
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        Dim my_File As String = DB_PATH_IMDB & "data-tt9990501.xml"
        Assert.True(File.Exists(my_File))
        Assert.NotEqual(0, Nodes(my_File, "imdbdata/quotesdata/quotes"))
        Assert.NotEqual(0, Nodes(my_File, "imdbdata/triviadata/trivia"))
        Assert.NotEqual(0, Nodes(my_File, "imdbdata/goofsdata/goofs"))
        Assert.True(TVDB_IMDb_Parser.IMDb_Parser_Initialized)
        Assert.True(TVDB_YouTube_Parser.YT_Initialized)
    End Sub

    <Fact>
    Public Sub Actor_IMDbIdIsFoundCachedAndRetriedAfterAWeek()
        ' Calls the private lookup by name. It returns an "nm" id when the actor is found and "-"
        ' when not.
        Dim my_Find = Function(my_Name As String, my_ID As String) CStr(App.CallPrivate("Find_IMDb_Actor_ID", my_Name, my_ID))
        Dim my_Found As String = my_Find("Orla Vennick", "1101")
        Assert.StartsWith("nm", my_Found)
        Assert.Equal("-", my_Find("Nobody Atall", "1999"))
        ' A failed lookup is still recorded in the names file with its id and a lastsearch stamp.
        Assert.Contains("id=""1999"" lastsearch=""" & my_Get_Date(Date.MinValue), File.ReadAllText(DBFILE_IMDB_Names))

        ' Marks the found actor as not found while keeping the fresh stamp, so the next call must
        ' return the cached "-" without searching again.
        File.WriteAllText(DBFILE_IMDB_Names, File.ReadAllText(DBFILE_IMDB_Names).Replace("imdbid=""" & my_Found & """", "imdbid=""-"""))
        Assert.Equal("-", my_Find("Orla Vennick", "1101"))
        ' Backdating the stamp by eight days, past a week, makes the lookup search again and find
        ' the real id.
        File.WriteAllText(DBFILE_IMDB_Names, File.ReadAllText(DBFILE_IMDB_Names).Replace("lastsearch=""" & my_Get_Date(Date.MinValue), "lastsearch=""" & my_Get_Date(Now.AddDays(-8))))
        Assert.Equal(my_Found, my_Find("Orla Vennick", "1101"))

        Assert.True(App.CallPrivate("Download_IMDb_Cast_Data", my_Found))
        Dim my_Cast As String = DB_PATH_IMDB & "cast\cast-" & my_Found & ".xml"
        Assert.True(File.Exists(my_Cast))
        ' Ages the cast file by 30 days. The second download still reports True but must leave the
        ' write time unchanged, so file age alone does not refetch cast data.
        File.SetLastWriteTime(my_Cast, Now.AddDays(-30))
        Dim my_Written As Date = File.GetLastWriteTime(my_Cast)
        Assert.True(App.CallPrivate("Download_IMDb_Cast_Data", my_Found))
        Assert.Equal(my_Written, File.GetLastWriteTime(my_Cast))
    End Sub

    <Fact>
    Public Sub IMDbImages_ArePagedAndStopped()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        ' The second argument True fills the movie image panel and False fills the cast panel.
        ' Both image caches must list more than 12 entries.
        App.CallPrivate("Show_IMDBImages", "tt9990501", True)
        Dim my_Pictures = App.Main.Panel_IMDB_Movie_Images.Controls.OfType(Of PictureBox).ToList
        Assert.NotEmpty(my_Pictures)
        Assert.True(Nodes(DB_PATH_IMDB & "img-tt9990501.xml", "imdbdata/images/image") > 12)
        App.Click("Button_IMDB_Stop_Click")
        Assert.False(App.Main.Button_IMDB_Stop.Enabled)

        App.CallPrivate("Show_IMDBImages", "nm9991101", False)
        Assert.NotEmpty(App.Main.Panel_IMDB_Cast_Images.Controls.OfType(Of PictureBox))
        Assert.True(Nodes(DB_PATH_IMDB & "cast\img-nm9991101.xml", "imdbdata/images/image") > 12)
    End Sub

    <Fact>
    Public Sub Video_TrailerYouTubeSearchAndClips()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        ' Showing the Video tab loads the trailer address for the selected movie. DoEvents lets
        ' the tab-change handler run before the check.
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Video
        Application.DoEvents()
        Assert.Contains("fmdb501", App.Main.Label_Video_URL.Text)
        ' Invokes the YouTube search handler with the bloopers button as sender. Results are
        ' expected in the opening video panel, each thumbnail with its image loaded.
        App.CallPrivate("Button_Find_YouTube_Video_Click", App.Main.Button_Find_YouTube_Bloopers, EventArgs.Empty)
        Dim my_Thumbs = App.Main.Panel_YouTube_Opening_Video.Controls.OfType(Of PictureBox).ToList
        Assert.NotEmpty(my_Thumbs)
        Assert.All(my_Thumbs, Sub(p) Assert.NotNull(p.Image))

        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Clips
        Application.DoEvents()
        Assert.NotEmpty(App.Main.ListView_Clips.Items)
        ' Returns to the add-series tab so later tests do not start from the clips view.
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_AddSeries
    End Sub

    <Fact>
    Public Sub Bloopers_ListSearchRotateAndReload()
        Assert.NotEmpty(App.Main.ListView_Bloopers.Items)
        Dim my_First As String = App.Main.ListView_Bloopers.Items(0).Text
        App.Main.TB_Bloopers_Search.Text = my_First
        App.Click("PB_Bloopers_Search_Click")
        ' A match is expected first in the list and highlighted in gold, while a miss shows a
        ' dialog.
        Assert.Equal(Drawing.Color.Gold, App.Main.ListView_Bloopers.Items(0).BackColor)
        App.Dialogs.Clear()
        App.Main.TB_Bloopers_Search.Text = "no such blooper"
        App.Click("PB_Bloopers_Search_Click")
        Assert.NotEmpty(App.Dialogs)
        App.Click("PB_Rotate_Bloopers_Click")
        Assert.NotEqual("", App.Main.PB_Bloopers_1.Tag)

        ' Overwrites the list file with text in the wrong format, so refreshing must empty the
        ' list and report the format error. The indexed label then reloads a usable list and shows
        ' the thumbnails.
        File.WriteAllText(DB_PATH & "Bloopers.txt", "not a list")
        App.Dialogs.Clear()
        App.CallPrivate("Refresh_VideoList")
        Assert.Empty(App.Main.ListView_Bloopers.Items)
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Incorrect video list format"))
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Bloopers
        App.Click("Label_Bloopers_Indexed_Click")
        Assert.NotEmpty(App.Main.ListView_Bloopers.Items)
        Assert.True(App.Main.PB_Bloopers_1.Visible And App.Main.PB_Bloopers_6.Visible)
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_AddSeries
    End Sub

    <Fact>
    Public Sub News_PeopleBornAndBoxOfficeAreRead()
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_News_People
        Application.DoEvents()
        ' Selecting each news tab loads its page, and "*" in the tab's Tag marks it as loaded.
        Assert.Equal("*", App.Main.TabPage_NEWS_PeopleBorn.Tag)
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_News_Movies
        Application.DoEvents()
        Assert.Equal("*", App.Main.TabPage_NEWS_Movies_BoxOffice.Tag)
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_Tree
    End Sub

    <Fact>
    Public Sub Parser_ReadsServedRulesOrFallsBackAndCacheVersionDrivesDownload()
        Dim my_URL As String = DB_URL_MovieDB_Data
        Try
            ' Clearing both parsers and pointing the rules address at a missing file forces a
            ' start that cannot read served rules. The parser then stays uninitialized and falls
            ' back to built-in query addresses.
            TVDB_IMDb_Parser = Nothing
            TVDB_YouTube_Parser = Nothing
            DB_URL_MovieDB_Data = my_URL.Replace(".txt", "-missing.txt")
            Initialize_MovieDB_Parser()
            Assert.False(TVDB_IMDb_Parser.IMDb_Parser_Initialized)
            Assert.Equal("http://www.imdb.com/title/%IMDBID%/fullcredits", TVDB_IMDb_Parser.IMDb_Cast_queryurl)
            Assert.StartsWith("http://www.youtube.com/results?search_query=%SEARCH%", TVDB_YouTube_Parser.YT_queryurl)
        Finally
            ' Restores the real address and re-initializes, so the rest of this test and later
            ' tests use the served rules.
            DB_URL_MovieDB_Data = my_URL
            TVDB_IMDb_Parser = Nothing
            TVDB_YouTube_Parser = Nothing
            Initialize_MovieDB_Parser()
        End Try
        Assert.True(TVDB_IMDb_Parser.IMDb_Parser_Initialized)
        Assert.Equal(Of Object)(True, TVDB_IMDb_Parser.IMDb_Cast_Data_data.Count > 1)

        Dim my_File As String = DB_PATH_IMDB & "data-tt9990502.xml"
        ' A cache stamped fresh that carries the current DBXML_Version is kept, so no quotes are
        ' downloaded. The same stamp with version 0 forces a download.
        File.WriteAllText(my_File, "<imdbdata><info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>" & DBXML_Version & "</version></info></imdbdata>")
        App.CallPrivate("Download_IMDb_Data", "tt9990502", False)
        Assert.Equal(0, Nodes(my_File, "imdbdata/quotesdata/quotes"))
        File.WriteAllText(my_File, "<imdbdata><info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>0</version></info></imdbdata>")
        App.CallPrivate("Download_IMDb_Data", "tt9990502", False)
        Assert.NotEqual(0, Nodes(my_File, "imdbdata/quotesdata/quotes"))
    End Sub

End Class
