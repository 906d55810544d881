''' <summary>
''' Checks what startup leaves behind in a fresh data folder and how the running app backs up, saves
''' and closes. All tests share the "App" fixture, so the database, config and backup folder are the
''' ones created at startup. Several tests restore what they change in Finally, and private methods
''' are reached through App.CallPrivate.
''' </summary>
<Collection("App")>
Public Class StartTests

    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    <Fact>
    Public Sub Start_OnFreshFolder_CreatesDatabaseBackupAndTitle()
        ' Startup on an empty folder must create the movie database, the listed subfolders, seeded
        ' categories and exactly one backup archive.
        Dim my_DB As String = App.DataPath & "DB_Data" & Path.DirectorySeparatorChar
        Assert.True(File.Exists(my_DB & "MoviesDB.xml"))
        For Each my_Dir As String In {"moviesData", "actorsData", "imdb", "images"}
            Assert.True(Directory.Exists(my_DB & my_Dir), my_Dir)
        Next
        Dim my_Categories As New Class_XMLDB(my_DB & "Categories.xml")
        Assert.True(my_Categories.DB_Open("", ""))
        Assert.True(my_Categories.RS_Search("category='Drama'"))
        Assert.Single(Directory.GetFiles(App.DataPath & "BackupDB", "*.zip"))
        ' The window title reports zero movies, the language question is asked, and the series
        ' language is left as "en".
        Assert.Contains("(0 movies / DB size [", App.StartTitle)
        Assert.Contains(App.StartDialogs, Function(d) d.Contains("multiple movies languages"))
        Assert.Equal("en", Config_Read("seriesLanguage"))
    End Sub

    <Fact>
    Public Sub Backup_DeletesTheOldestArchivesFirst()
        Dim my_Folder As String = App.DataPath & "BackupDB" & Path.DirectorySeparatorChar
        ' Six archives plus the one the backup writes make seven. With maxBackups at 5, the two
        ' earliest-named ones must go, leaving indices 2 to 5 and the new archive.
        Dim my_Names As String() = {"20261101", "20261115", "20261130", "20261201", "20261210", "20261214"}
        For Each my_File As String In Directory.GetFiles(my_Folder)
            File.Delete(my_File)
        Next
        For Each my_Name As String In my_Names
            File.WriteAllText(my_Folder & "dbMovies_BK_" & my_Name & "_080000.zip", "")
        Next
        Config_Save("maxBackups", "5")
        Try
            App.CallPrivate("Backup_Database")
        Finally
            ' Saving an empty value puts the setting back for later tests.
            Config_Save("maxBackups", "")
        End Try
        Dim my_Left As String() = Directory.GetFiles(my_Folder).Select(Function(f) Path.GetFileName(f)).ToArray
        Assert.Equal(5, my_Left.Length)
        For i As Integer = 0 To my_Names.Length - 1
            Assert.Equal(i >= 2, my_Left.Contains("dbMovies_BK_" & my_Names(i) & "_080000.zip"))
        Next
    End Sub

    <Fact>
    Public Sub Closing_SavesViewSizeAndPosition()
        App.Main.TabControl_MovieList.SelectedTab = App.Main.TabPage_ML_Library
        App.CloseProgram()
        ' Closing with the library tab selected saves view "C", and saves the window width and
        ' left position as text.
        Assert.Equal("C", Config_Read("lastView"))
        Assert.Equal(CStr(App.Main.Width), Config_Read("formW"))
        Assert.Equal(CStr(App.Main.Location.X), Config_Read("formX"))
    End Sub

    <Fact>
    Public Sub SavedDatabases_ReadBackThroughClassXMLDB()
        DBXML_Movies.RS_AddNew()
        DBXML_Movies.RS_NewDataRow("id") = "603"
        ' The ampersand checks that escaping survives a save and a reload through a separate
        ' Class_XMLDB.
        DBXML_Movies.RS_NewDataRow("title") = "Rock & Roll"
        DBXML_Movies.RS_NewDataRow("category") = "Drama"
        DBXML_Movies.RS_NewDataRow("location") = ""
        DBXML_Movies.RS_NewDataRow("watched") = "1"
        DBXML_Movies.RS_Save()
        Try
            Assert.True(App.Main.DB_SaveXML())
            Dim my_Read As New Class_XMLDB(DBFILE_Movies)
            Assert.True(my_Read.DB_Open("", ""))
            Assert.True(my_Read.RS_Search("id='603'"))
            Assert.Equal("Rock & Roll", my_Read.RS_SearchResult(0)("title"))
            ' The saved file must hold exactly one "[INTERNAL_USE]" row besides the movies.
            Assert.True(my_Read.RS_Search("id='[INTERNAL_USE]'"))
            Assert.Single(my_Read.RS_SearchResult)
        Finally
            ' Removes the test movie and saves again, so later tests see the database as it was.
            DBXML_Movies.RS_Delete("id='603'")
            App.Main.DB_SaveXML()
        End Try

        Dim my_File As String = DB_PATH & "Categories.xml"
        App.Main.CB_Category.Text = "Westerns"
        ' Saving with the second argument False adds the category typed in the combo box alongside
        ' the existing ones. With it True the file is written without that entry, while "Drama"
        ' remains.
        App.Main.DB_Categories_SaveXML(False, False)
        Dim my_Categories As New Class_XMLDB(my_File)
        my_Categories.DB_Open("", "")
        Assert.True(my_Categories.RS_Search("category='Westerns'"))
        Assert.True(my_Categories.RS_Search("category='Drama'"))
        App.Main.DB_Categories_SaveXML(False, True)
        my_Categories.DB_Open("", "")
        Assert.False(my_Categories.RS_Search("category='Westerns'"))
        Assert.True(my_Categories.RS_Search("category='Drama'"))
    End Sub

    <Fact>
    Public Sub VerifyDBFile_AsksUpdateWhenMissingStaleOrOtherVersion()
        Dim my_File As String = DB_PATH_Movies & "verify.xml"
        ' Calls the private check with a file and an optional XML path; True means the file should
        ' be refreshed.
        Dim my_Check = Function(my_Tag As String) CBool(App.CallPrivate("Verify_DBFile_toUpdate", my_File, my_Tag))
        If File.Exists(my_File) Then File.Delete(my_File)
        ' A missing file needs an update.
        Assert.True(my_Check(""))

        File.WriteAllText(my_File, "<xml><info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>" & DBXML_Version & "</version></info></xml>")
        Assert.False(my_Check(""))
        Assert.False(my_Check("xml/info"))
        ' Without a path only the file's write time counts, so a file eight days old needs an
        ' update. A fresh file passes with or without the info path.
        File.SetLastWriteTime(my_File, Now.AddDays(-8))
        Assert.True(my_Check(""))

        ' With the info path, a lastupdate one day past DB_IMDb_Update_Days asks for an update,
        ' and so does a version other than DBXML_Version.
        File.WriteAllText(my_File, "<xml><info><lastupdate>" & Now.AddDays(-DB_IMDb_Update_Days - 1).ToString("yyyy-MM-dd") & "</lastupdate><version>" & DBXML_Version & "</version></info></xml>")
        Assert.True(my_Check("xml/info"))
        File.WriteAllText(my_File, "<xml><info><lastupdate>" & my_Get_Date(Date.MinValue) & "</lastupdate><version>0</version></info></xml>")
        Assert.True(my_Check("xml/info"))
        File.Delete(my_File)
    End Sub

End Class
