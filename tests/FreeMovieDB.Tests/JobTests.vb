''' <summary>The movie database jobs, started as a user starts them, against the stand-in.</summary>
<Collection("App")>
Public Class JobTests

    ''' <summary>
    ''' Every class in the App collection gets this one fixture, so the database, tree and dialog
    ''' list carry over between tests. Each test therefore adds the movies it needs, and a repeat
    ''' add only raises a dialog that the timer closes.
    ''' </summary>
    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    <Fact>
    Public Sub Search_ListsMatchingMoviesAndShowsOverview()
        App.Main.TB_SearchMovie.Text = "lantern keeper"
        App.Click("PB_GetData_Click")
        Dim my_IDs = App.Main.ListView_SearchMovie.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList
        Assert.Equal({"501", "502"}, my_IDs.OrderBy(Function(i) i))
        App.Main.ListView_SearchMovie.Items(0).Selected = True
        ' The row is selected and then its click handler is run, as a user's click does, and the
        ' overview and poster are expected to be filled.
        App.Click("ListView_SearchMovie_Click")
        Assert.NotEqual("", App.Main.TB_SearchOverview.Text)
        Assert.NotNull(App.Main.PB_SearchPoster.Image)

        App.Dialogs.Clear()
        ' Blank text is refused with a dialog, which the fixture's timer records and closes.
        App.Main.TB_SearchMovie.Text = "  "
        App.Click("PB_GetData_Click")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Insert a movie title"))
    End Sub

    <Fact>
    Public Sub AddMovie_StoresItInItsCategoryOnce()
        App.AddMovie("winter glass", "504", "Drama")
        Assert.True(DBXML_Movies.RS_Search("id='504'"))
        Assert.Equal("Drama", DBXML_Movies.RS_SearchResult(0)("category"))
        Assert.Equal("Drama", App.Main.TreeView_TV.Nodes.Find("504", True).First.Parent.Name)
        ' Adding also stores the downloaded movie as <id>.json in the movies folder.
        Assert.True(File.Exists(DB_PATH_Movies & "504.json"))

        App.Dialogs.Clear()
        ' A second add of the same id must be refused, and the busy flag must be cleared
        ' afterwards.
        App.AddMovie("winter glass", "504", "Drama")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("already present"))
        Assert.False(PRG_Busy)

        App.Dialogs.Clear()
        ' A category of only a space counts as none.
        App.AddMovie("winter glass", "504", " ")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Select or enter a category"))
    End Sub

    <Fact>
    Public Sub ShowMovie_FillsFieldsPicturesAndCast()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        Assert.Equal("The Lantern Keeper of Brask", App.Main.TB_Movie_Title.Text)
        Assert.NotEqual("", App.Main.TB_Movie_Director.Text)
        Assert.Equal("Foglight Pictures", App.Main.TB_Movie_Studio.Text)
        Assert.NotNull(App.Main.PB_Movie_Poster.Image)
        Assert.NotNull(App.Main.PB_Movie_Backdrop.Image)
        Assert.NotEmpty(App.Main.ListView_Cast.Items)
    End Sub

    <Fact>
    Public Sub PostersAndFanart_PageThroughTheImages()
        App.AddMovie("orbit small things", "508", "Science Fiction")
        App.SelectMovie("508")
        ' The poster pages are checked after the tab is switched and pending events have run.
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Posters
        Application.DoEvents()
        Assert.Equal("Page 1/2", App.Main.Label_Posters_Page.Text)
        Assert.NotNull(App.Main.PB_Posters_1.Image)
        ' Movie 508 has two poster pages: Next stops at 2/2 and Prev at 1/2, so the extra clicks
        ' change nothing.
        App.Click("PB_Posters_Next_Click")
        Assert.Equal("Page 2/2", App.Main.Label_Posters_Page.Text)
        App.Click("PB_Posters_Next_Click")
        Assert.Equal("Page 2/2", App.Main.Label_Posters_Page.Text)
        App.Click("PB_Posters_Prev_Click")
        App.Click("PB_Posters_Prev_Click")
        Assert.Equal("Page 1/2", App.Main.Label_Posters_Page.Text)

        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Fanart
        Application.DoEvents()
        Assert.Equal("Page 1/2", App.Main.Label_Fanart_Page.Text)
        Assert.NotNull(App.Main.PB_Fanart_1.Image)
        App.Click("PB_Fanart_Next_Click")
        Assert.Equal("Page 2/2", App.Main.Label_Fanart_Page.Text)
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_AddSeries

        ' A movie without posters: one empty page.
        File.WriteAllText(DB_PATH_Movies & "779.json", "{""id"":779,""images"":{""posters"":[],""backdrops"":[]}}")
        ' Show_Posters is given a json file written here with empty image lists. The file is
        ' removed before the assert, so a failing assert leaves nothing behind.
        App.CallPrivate("Show_Posters", "779")
        File.Delete(DB_PATH_Movies & "779.json")
        Assert.Equal("Page 1/1", App.Main.Label_Posters_Page.Text)
    End Sub

    <Fact>
    Public Sub WatchedAndLocation_AreSaved()
        App.AddMovie("night train orvella", "506", "Thriller")
        App.SelectMovie("506")
        ' The box is checked and then its click handler is run, as a user's click does both.
        App.Main.CK_Watched.Checked = True
        App.Click("CK_Watched_Click")
        App.Main.CB_Movie_Location.Text = "Shelf 3"
        App.Click("PB_Location_Click")
        ' A separate Class_XMLDB over the movies file reads what was written to disk rather than
        ' the program's open copy.
        Dim my_Read As New Class_XMLDB(DBFILE_Movies)
        my_Read.DB_Open("", "")
        my_Read.RS_Search("id='506'")
        Assert.Equal("Y", my_Read.RS_SearchResult(0)("watched"))
        Assert.Equal("Shelf 3", my_Read.RS_SearchResult(0)("location"))
        ' The node of a watched movie shows the Watched image, and the new location joins the
        ' location list.
        Assert.Equal("Watched", App.Main.TreeView_TV.Nodes.Find("506", True).First.ImageKey)
        Assert.Contains("Shelf 3", App.Main.CB_Movie_Location.Items.Cast(Of Object).Select(Function(i) i.ToString))
    End Sub

    <Fact>
    Public Sub Filter_HighlightsMatchesSaysNotFoundAndClears()
        App.AddMovie("last night train", "507", "Thriller")
        ' Mixed case still matches the title. The second round, after Clear, checks that clearing
        ' does not stop a new search from highlighting.
        App.Main.TB_Filter.Text = "LAST night"
        App.Click("PB_Search_Movie_Click")
        Assert.Equal(Drawing.Color.Gold, App.Main.TreeView_TV.Nodes.Find("507", True).First.BackColor)
        App.Click("PB_Search_Clear_Click")
        App.Main.TB_Filter.Text = "LAST night"
        App.Click("PB_Search_Movie_Click")
        Assert.Equal(Drawing.Color.Gold, App.Main.TreeView_TV.Nodes.Find("507", True).First.BackColor)
        App.Dialogs.Clear()
        App.Main.TB_Filter.Text = "no such title"
        App.Click("PB_Search_Movie_Click")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Movie not found"))
        App.Click("PB_Search_Clear_Click")
        Assert.Equal("", App.Main.TB_Filter.Text)
        ' TreeState.xml is removed first, so its existence after CloseProgram shows that the
        ' closing handler wrote it.
        File.Delete(DB_PATH & "TreeState.xml")
        App.CloseProgram()
        Assert.True(File.Exists(DB_PATH & "TreeState.xml"))
    End Sub

    <Fact>
    Public Sub MovieMenu_ChangesCategoryUpdatesAndDeletes()
        App.AddMovie("tinsmith velmar", "505", "Drama")
        App.RightClickMovie("505")
        ' Choosing a category in the movie menu's combo box is expected to move the node at once,
        ' with no further click.
        App.Main.TSCB_Movie.SelectedIndex = App.Main.TSCB_Movie.Items.IndexOf("Comedy")
        Application.DoEvents()
        Assert.Equal("Comedy", App.Main.TreeView_TV.Nodes.Find("505", True).First.Parent.Name)

        ' With the json deleted, Update must download it again and keep the category chosen above.
        File.Delete(DB_PATH_Movies & "505.json")
        App.RightClickMovie("505")
        App.Click("TSM_Upd_Movie_Click")
        Assert.True(File.Exists(DB_PATH_Movies & "505.json"))
        Assert.Equal("Comedy", App.Main.TreeView_TV.Nodes.Find("505", True).First.Parent.Name)

        App.Dialogs.Clear()
        App.RightClickMovie("505")
        App.Click("TSM_Del_Movie_Click")
        ' The delete asks first, and the timer closes the question. Since the movie is then
        ' expected gone from both the database and the tree, closing that question leads to the
        ' delete here.
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Delete [The Tinsmith of Velmar]"))
        Assert.False(DBXML_Movies.RS_Search("id='505'"))
        Assert.Empty(App.Main.TreeView_TV.Nodes.Find("505", True))
    End Sub

    <Fact>
    Public Sub RemoveCategory_AsksAndRemovesIt()
        App.Dialogs.Clear()
        ' An empty category is refused with a dialog. Mystery is then removed, while Horror must
        ' stay.
        App.Main.CB_Category.Text = ""
        App.Click("Button_Remove_Category_Click")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Select a category to remove"))
        App.Main.CB_Category.Text = "Mystery"
        App.Click("Button_Remove_Category_Click")
        ' A new Class_XMLDB over Categories.xml checks the file on disk.
        Dim my_Categories As New Class_XMLDB(DB_PATH & "Categories.xml")
        my_Categories.DB_Open("", "")
        Assert.False(my_Categories.RS_Search("category='Mystery'"))
        Assert.True(my_Categories.RS_Search("category='Horror'"))
    End Sub

    <Fact>
    Public Sub CompactDB_RemovesImagesOfMoviesNoLongerInTheDB()
        App.AddMovie("lantern winter", "503", "Drama")
        App.SelectMovie("503")
        ' A poster folder named after an id that is not in the database, holding one file, is the
        ' orphan. The folder of 503 must survive, and the dialog must count the single removed
        ' image.
        Dim my_Orphan As String = DB_PATH_Images_Poster & "999999"
        Directory.CreateDirectory(my_Orphan)
        File.WriteAllText(my_Orphan & Path.DirectorySeparatorChar & "x.jpg", "x")
        App.Dialogs.Clear()
        App.Click("PB_CompactDB_Click")
        Assert.False(Directory.Exists(my_Orphan))
        Assert.NotEmpty(Directory.GetFiles(DB_PATH_Images_Poster & "503"))
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Removed 1 images"))
    End Sub

    <Fact>
    Public Sub Export_WritesTheLibraryInEachFormat()
        App.AddMovie("lantern keeper returns", "502", "Adventure")
        Dim my_Export As Form_Export = Free_MovieDB.My.MyProject.Forms.Form_Export
        my_Export.Show()
        ' Each round picks one format by its radio button and exports to a temp file. XML comes
        ' last, and it is expected to be the format remembered in the config.
        For Each my_Format As String In {"TXT", "CSV", "XML"}
            Dim my_File As String = Path.Combine(Path.GetTempPath(), "fmdb-export." & my_Format.ToLower)
            If File.Exists(my_File) Then File.Delete(my_File)
            my_Export.RadioButton_TXT.Checked = my_Format = "TXT"
            my_Export.RadioButton_CSV.Checked = my_Format = "CSV"
            my_Export.RadioButton_XML.Checked = my_Format = "XML"
            my_Export.TB_File.Text = my_File
            App.CallOn(my_Export, "Button_Export_Click", my_Export, EventArgs.Empty)
            Assert.Contains("The Lantern Keeper Returns", File.ReadAllText(my_File))
        Next
        Assert.Equal("XML", Config_Read("exportFormat").ToUpper)
        ' The XML export writes each rating as a plain number.
        Assert.Matches("<rating>[0-9.]+</rating>", File.ReadAllText(Path.Combine(Path.GetTempPath(), "fmdb-export.xml")))
        App.Dialogs.Clear()
        my_Export.TB_File.Text = ""
        ' An empty file name is refused with a dialog.
        App.CallOn(my_Export, "Button_Export_Click", my_Export, EventArgs.Empty)
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Select a file"))
        my_Export.Close()
    End Sub

    <Fact>
    Public Sub ScanFolder_SearchesMovieFilesShorteningTheirNames()
        Dim my_Dir As String = Path.Combine(Path.GetTempPath(), "fmdb-scan")
        If Directory.Exists(my_Dir) Then Directory.Delete(my_Dir, True)
        Directory.CreateDirectory(my_Dir)
        ' The release-style name, with its dots, year and quality tag, must still lead to 508
        ' alone, and the text file must add nothing to the results.
        File.WriteAllText(Path.Combine(my_Dir, "Orbit.of.Small.Things.2019.720p.mkv"), "")
        File.WriteAllText(Path.Combine(my_Dir, "notes.txt"), "")
        App.Main.FolderBrowserDialog_Movie.SelectedPath = my_Dir
        ' AcceptFolder makes the timer confirm the folder dialog. It is reset in Finally so that
        ' later folder dialogs are not accepted.
        App.AcceptFolder = True
        Try
            App.Click("PB_ScanDir_Click")
        Finally
            App.AcceptFolder = False
        End Try
        Assert.Equal({"508"}, App.Main.ListView_SearchMovie.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub Actor_ShowsTMDbDataFilmographyAndItsMenu()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.AddMovie("lantern keeper returns", "502", "Adventure")
        App.SelectMovie("501")
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_Cast
        ' Selecting the first cast row loads the actor: the actor json is expected in
        ' DB_PATH_Actors, along with a photo and a filmography.
        App.Main.ListView_Cast.Items(0).Selected = True
        Application.DoEvents()
        Dim my_ActorID As String = App.Main.ListView_Cast.Items(0).Name
        Assert.True(File.Exists(DB_PATH_Actors & "actor-" & my_ActorID & ".json"))
        Assert.NotNull(App.Main.PB_Cast_Actor.Image)
        Dim my_Titles = App.Main.ListView_Filmography.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToList
        Assert.Contains("The Lantern Keeper Returns", my_Titles)

        ' 501 and 502 share this actor, so the filmography lists the title of 502. Its right-click
        ' menu should offer to show that movie, which the next handler then opens.
        Dim my_Other As ListViewItem = App.Main.ListView_Filmography.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "The Lantern Keeper Returns")
        App.Main.TabControl_Cast.SelectedTab = App.Main.TabPage_Filmography
        Application.DoEvents()
        App.Main.ListView_Filmography.SelectedItems.Clear()
        my_Other.Selected = True
        App.CallPrivate("ListView_Filmography_MouseClick", App.Main.ListView_Filmography, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.True(App.Main.TSM_Show_Movie.Available)
        App.Main.CMS_Filmography.Close()
        App.CallPrivate("TSM_Show_Search_Movie_Click", App.Main.TSM_Show_Movie, EventArgs.Empty)
        Assert.Equal("The Lantern Keeper Returns", App.Main.TB_Movie_Title.Text)
        App.Main.TabControl_Tv.SelectedTab = App.Main.TabPage_AddSeries
    End Sub

    <Fact>
    Public Sub Library_ShowsPostersByCategoryAndOpensTheMovie()
        App.AddMovie("lantern winter", "503", "Drama")
        ' The tree is refreshed with False and the library is built from it. Each poster's Tag
        ' reads id\category\title, for example 503\Drama\A Lantern in Winter.
        App.CallPrivate("Refresh_MovieDB_Tree", "", False)
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_Library
        App.CallPrivate("Refresh_Library")
        Application.DoEvents()
        Dim my_Poster As PictureBox = App.Main.Panel_Library.Controls.OfType(Of PictureBox).First(Function(p) p.Tag.ToString.StartsWith("503\"))
        Assert.Equal("503\Drama\A Lantern in Winter", my_Poster.Tag)
        Assert.NotNull(my_Poster.Image)
        App.CallPrivate("Library_View_Select", my_Poster, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("A Lantern in Winter", App.Main.TB_Movie_Title.Text)
        ' Refreshing with True and rebuilding the library is expected to dispose the old poster
        ' boxes.
        App.CallPrivate("Refresh_MovieDB_Tree", "", True)
        App.CallPrivate("Refresh_Library")
        Assert.True(my_Poster.IsDisposed)
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_Tree
    End Sub

    <Fact>
    Public Sub RotatingFanart_ShowsBackdropsOfTheLibrary()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        App.Click("PB_Rotate_Fanart_Click")
        Assert.NotNull(App.Main.PB_RND_IMG_1.Image)
        Assert.Contains("wallpapers", App.Main.PB_RND_IMG_1.Tag.ToString)
    End Sub

    <Fact>
    Public Sub Rotations_DrawEveryEntryTheLastIncluded()
        Dim my_IDs As String() = {"fmdb501blp1", "fmdb502blp1", "fmdb503blp1", "fmdb504blp1", "fmdb505blp1", "fmdb506blp1"}
        ' Six lines of the form id|0|id follow the header line and fill the six boxes. The sorted
        ' Tags must equal the ids, so each entry is drawn once and the last one is not dropped.
        File.WriteAllText(DB_PATH & "Bloopers.txt", "#freemoviedb.bloopers#" & vbCrLf & String.Join(vbCrLf, my_IDs.Select(Function(id) id & "|0|" & id)))
        App.CallPrivate("Refresh_VideoList")
        Dim my_Boxes As PictureBox() = {App.Main.PB_Bloopers_1, App.Main.PB_Bloopers_2, App.Main.PB_Bloopers_3, App.Main.PB_Bloopers_4, App.Main.PB_Bloopers_5, App.Main.PB_Bloopers_6}
        Assert.Equal(my_IDs, my_Boxes.Select(Function(b) b.Tag.ToString).OrderBy(Function(id) id))

        ' Five backdrops for four boxes: over many rotations the last file is drawn too.
        Dim my_Backdrops As String = DB_PATH_Images_Backdrop
        ' The backdrop folder is pointed at a temp folder of five small jpg files, and it is put
        ' back in Finally.
        DB_PATH_Images_Backdrop = Path.Combine(Path.GetTempPath(), "fmdb-rotate") & Path.DirectorySeparatorChar
        Try
            Directory.CreateDirectory(DB_PATH_Images_Backdrop)
            For i As Integer = 1 To 5
                Using my_Image As New Drawing.Bitmap(16, 9)
                    my_Image.Save(DB_PATH_Images_Backdrop & i & ".jpg", Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            Next
            Dim my_Drawn As New HashSet(Of String)
            ' Thirty rotations of four boxes give 120 draws. Every one of the five file names, the
            ' fifth included, must turn up among them.
            For i As Integer = 1 To 30
                App.Click("PB_Rotate_Fanart_Click")
                my_Drawn.UnionWith({App.Main.PB_RND_IMG_1, App.Main.PB_RND_IMG_2, App.Main.PB_RND_IMG_3, App.Main.PB_RND_IMG_4}.Select(Function(b) Path.GetFileName(b.Tag.ToString)))
            Next
            Assert.Equal(5, my_Drawn.Count)
        Finally
            DB_PATH_Images_Backdrop = my_Backdrops
        End Try
    End Sub

    <Fact>
    Public Sub FailedDownload_GoesOfflineUntilTheRedLabelIsClicked()
        App.AddMovie("winter glass", "504", "Drama")
        Dim my_Port As Integer = WEB_Proxy_Config.ProxyPort
        ' The proxy port is switched only around the update. The asserts expect the failed
        ' download to turn offline mode on and to keep the old json as .bak.
        WEB_Proxy_Config.ProxyPort = 9
        Try
            App.RightClickMovie("504")
            App.Click("TSM_Upd_Movie_Click")
        Finally
            WEB_Proxy_Config.ProxyPort = my_Port
        End Try
        Assert.True(PRG_OFFLINE_Mode)
        Assert.True(App.Main.Label_Offline.Visible)
        Assert.True(File.Exists(DB_PATH_Movies & "504.json.bak"))
        ' Clicking the red offline label turns offline mode off and hides the label.
        App.Click("Label_Offline_Click")
        Assert.False(PRG_OFFLINE_Mode)
        Assert.False(App.Main.Label_Offline.Visible)
    End Sub

    <Fact>
    Public Sub UpdateAll_DownloadsEveryMovieAgain()
        App.AddMovie("night train orvella", "506", "Thriller")
        ' With the json of 506 gone, Update All must fetch it again and keep its node.
        File.Delete(DB_PATH_Movies & "506.json")
        App.Click("PB_UpdateAll_Click")
        Assert.True(File.Exists(DB_PATH_Movies & "506.json"))
        Assert.NotEmpty(App.Main.TreeView_TV.Nodes.Find("506", True))
    End Sub

    <Fact>
    Public Sub MovieInfoMenu_NamesBothIds()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        Assert.Same(App.Main.CMS_Info, App.Main.TB_Movie_Title.ContextMenuStrip)
        Assert.Equal("TheMovieDB.org id: 501 - IMDb.com id: tt9990501", App.Main.TSM_Info.Text)
    End Sub

    <Fact>
    Public Sub DownloadMovie_RestoresTheLastCopyWhenTheServerNoLongerKnowsIt()
        ' 777 exists only as a local file. The download is expected to return True, keep its
        ' content, leave no .bak behind and stay out of offline mode.
        File.WriteAllText(DB_PATH_Movies & "777.json", "{""id"":777,""title"":""Kept""}")
        Assert.True(App.Main.Download_Movie("777"))
        Assert.Contains("Kept", File.ReadAllText(DB_PATH_Movies & "777.json"))
        Assert.False(File.Exists(DB_PATH_Movies & "777.json.bak"))
        Assert.False(PRG_OFFLINE_Mode)
        File.Delete(DB_PATH_Movies & "777.json")
    End Sub

    <Fact>
    Public Sub AddMovieToDB_KeepsWatchedAndLocationAndTreeGroupsByCategory()
        App.AddMovie("tinsmith velmar", "505", "Drama")
        DBXML_Movies.RS_Search("id='505'")
        ' Watched and location are set straight in the record. Re-adding under Family must keep
        ' them and take the title from the download.
        DBXML_Movies.RS_SearchResult(0)("watched") = "Y"
        DBXML_Movies.RS_SearchResult(0)("location") = "Box 1"
        Assert.True(App.CallPrivate("Add_MovieToDB", "505", "", "Family"))
        DBXML_Movies.RS_Search("id='505'")
        Assert.Equal("Y", DBXML_Movies.RS_SearchResult(0)("watched"))
        Assert.Equal("Box 1", DBXML_Movies.RS_SearchResult(0)("location"))
        Assert.Equal("The Tinsmith of Velmar", DBXML_Movies.RS_SearchResult(0)("title"))
        App.CallPrivate("Refresh_MovieDB_Tree", "", False)
        Dim my_Node As TreeNode = App.Main.TreeView_TV.Nodes.Find("505", True).First
        Assert.Equal("Family", my_Node.Parent.Name)
        Assert.Equal("Watched", my_Node.ImageKey)
        ' No two top-level nodes may share a name, so re-adding under a new category adds no
        ' duplicate group.
        Assert.Equal(App.Main.TreeView_TV.Nodes.Count, App.Main.TreeView_TV.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).Distinct.Count)
    End Sub

End Class
