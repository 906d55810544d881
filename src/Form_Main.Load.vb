#Region "Imports"

Imports System.IO
Imports System.Xml
Imports System.Threading
Imports System.Security.Cryptography

#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Form - Main"

#Region "Form"

    ''' <summary>
    ''' Startup order matters: paths first, then folders and XML files, then layout, then network,
    ''' library and backups. PRG_Loading stays True until the end and is cleared on both the exit
    ''' path and the normal path.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Initial variable declaration
        PRG_Loading = True
        ' This runs before DAT_Path is read below. Every folder path is built by plain string
        ' concatenation, so DAT_Path must end with a backslash.
        Init_PRG_Data(Application.ExecutablePath)
        ' Concatenation relies on DAT_Path ending with a separator.
        DAT_PathTemp = DAT_Path & "tempData\"

        ' Initialize Movies HashTable

        ' Update form title with software name
        Me.Text = PRG_Name

        ' Force a wait cursor
        Me.Cursor = Cursors.WaitCursor

        ' Check if user has Administrator rights
        Admin_Rights_Check()
        ' Without admin rights the app exits here, before any folder under DAT_Path is created or
        ' deleted.
        If PRG_AdminRights = False Then
            PRG_Loading = False
            ' remember to check rights before any access to critical folders
            Application.Exit()
        Else

            ' Initialize TMDb APIKEY after decrypting it
            Dim my_APIKEY As String = "ENCRYPTED_TMDB_API_KEY"
            PRG_APIKEY = my_Decrypt(my_APIKEY, Nothing)

            ' Initialize TheMovieDB myAPI URLs
            init_API_URLs()

            ' Assign data storage location
            DB_PATH = DAT_Path & "DB_Data\"

            ' Create our data folder if it hasn't been done
            If Not Directory.Exists(DB_PATH) Then Directory.CreateDirectory(DB_PATH)

            ' Check for Backup folder
            If Not Directory.Exists(DAT_Path & "BackupDB") Then Directory.CreateDirectory(DAT_Path & "BackupDB")

            ' Create our Movies and Actors XML Data folders if they are missing
            DB_PATH_Movies = DB_PATH & "moviesData\"
            ' Each data path ends with "\" so file names can be appended directly.
            DB_PATH_Actors = DB_PATH & "actorsData\"
            If Not Directory.Exists(DB_PATH_Movies) Then Directory.CreateDirectory(DB_PATH_Movies)
            If Not Directory.Exists(DB_PATH_Actors) Then Directory.CreateDirectory(DB_PATH_Actors)

            ' Delete "data/temp" folder to cleanup the software
            Try
                ' Removing the temp folder is best-effort. Any error is swallowed and startup
                ' continues with whatever is left.
                If Directory.Exists(DB_PATH & "temp\") Then
                    Directory.Delete(DB_PATH & "temp\", True)
                End If
            Catch ex As Exception
                ' We do nothing since any error is because of a leftover in the "DB_PATH" folder
            End Try

            ' Assign default folders used by Internet data (with lowercase IMDb
            DB_PATH_IMDB = DB_PATH & "imdb\"
            ' Image subfolders are built from DB_PATH_Images and so inherit its trailing
            ' backslash.
            DB_PATH_Images = DB_PATH & "images\"
            DB_PATH_Images_Poster = DB_PATH_Images & "posters\"
            DB_PATH_Images_Backdrop = DB_PATH_Images & "wallpapers\"
            DB_PATH_Images_Actor = DB_PATH_Images & "actors\"
            DB_PATH_Images_Youtube = DB_PATH_Images & "youtube\"

            ' Create Internet data storage folders
            If Not Directory.Exists(DB_PATH_IMDB) Then Directory.CreateDirectory(DB_PATH_IMDB)
            If Not Directory.Exists(DB_PATH_Images) Then Directory.CreateDirectory(DB_PATH_Images)
            If Not Directory.Exists(DB_PATH_Images_Poster) Then Directory.CreateDirectory(DB_PATH_Images_Poster)
            If Not Directory.Exists(DB_PATH_Images_Backdrop) Then Directory.CreateDirectory(DB_PATH_Images_Backdrop)
            If Not Directory.Exists(DB_PATH_Images_Actor) Then Directory.CreateDirectory(DB_PATH_Images_Actor)
            If Not Directory.Exists(DB_PATH_Images_Youtube) Then Directory.CreateDirectory(DB_PATH_Images_Youtube)

            ' Assign default XML DB files
            DBFILE_Movies = DB_PATH & "MoviesDB.xml"
            DBFILE_IMDB_Names = DB_PATH_IMDB & "castid.xml"
            PRV_DBFile_Categories = DB_PATH & "Categories.xml"

            ' Assign default TXT file
            PRV_DBFile_Bloopers = DB_PATH & "Bloopers.txt"

            ' Create new XML DB file if it's missing
            If Not File.Exists(DBFILE_Movies) Then
                ' A missing file and a zero-byte file are both rewritten as a fresh database. An
                ' empty file has no XML root, and Class_XMLDB opens this file a few lines below.
                DB_SaveXML(True)
            Else
                ' Check for existing but empty XML file
                Dim fi As New FileInfo(DBFILE_Movies)
                If fi.Length = 0 Then DB_SaveXML(True)
            End If

            ' The categories file gets the same rule: it is recreated when missing or zero bytes
            ' long.
            If Not File.Exists(PRV_DBFile_Categories) Then
                DB_Categories_SaveXML(True, False)
            Else
                ' Check for existing but empy XML file
                If FileLen(PRV_DBFile_Categories) = 0 Then DB_Categories_SaveXML(True, False)
            End If

            ' Initialize the Movies XML DB
            DBXML_Movies = New Class_XMLDB(DBFILE_Movies)

            ' Force to Classic Skin
            PRG_UseSkin = False
            setSkinBG()

            ' Initialize form
            PB_Blank_Actor.Visible = False
            PictureBox_Star0.Visible = False
            PictureBox_Star1.Visible = False
            PictureBox_Star2.Visible = False

            ' Show software title
            Label_PRG_Title.Text = PRG_Name & " v" & PRG_Version

            Panel_Wait.Location = New Point(498, 165)

            ' The form stays hidden while fields are cleared and the layout is adjusted. It is
            ' shown again at Me.Show() further down.
            Me.Visible = False
            FRM_ClearFields()
            FRM_ClearAddSeries()
            TreeView_TV.Nodes.Clear()

            ' Load saved form width / height
            Dim LoadW, LoadH As Integer
            Try
                ' Width and height are used only as a pair. If either is empty, the defaults of
                ' 930x685 apply. A non-numeric value makes Convert.ToInt32 throw, and the Catch
                ' below resets the size to the same defaults.
                If Config_Read("formW", "", True) <> "" And Config_Read("formH", "", True) <> "" Then
                    LoadW = Convert.ToInt32(Config_Read("formW", "", True))
                    LoadH = Convert.ToInt32(Config_Read("formH", "", True))
                    ' If either dimension is larger than the working area, both are replaced by
                    ' the full working area, not just the one that is too large.
                    If LoadW > Screen.PrimaryScreen.WorkingArea.Width Or LoadH > Screen.PrimaryScreen.WorkingArea.Height Then
                        ' Something is wrong in config file, we'll start with default values
                        LoadW = Screen.PrimaryScreen.WorkingArea.Width
                        LoadH = Screen.PrimaryScreen.WorkingArea.Height
                    End If
                Else
                    ' These defaults match the values used in the Catch block.
                    LoadW = 930
                    LoadH = 685
                End If

                ' Load saved form X / Y
                Dim LoadX, LoadY As Integer
                If Config_Read("formX", "", True) <> "" And Config_Read("formY", "", True) <> "" Then
                    LoadX = Convert.ToInt32(Config_Read("formX", "", True))
                    LoadY = Convert.ToInt32(Config_Read("formY", "", True))
                    ' X and Y are clamped against the loaded LoadW/LoadH, the size applied further
                    ' down. For example, with a working area 1366 wide and LoadW 930, X is capped
                    ' at 436.
                    If LoadX < 0 Then LoadX = 0
                    If LoadY < 0 Then LoadY = 0
                    If LoadX > (Screen.PrimaryScreen.WorkingArea.Width - LoadW) Then LoadX = Screen.PrimaryScreen.WorkingArea.Width - LoadW
                    If LoadY > (Screen.PrimaryScreen.WorkingArea.Height - LoadH) Then LoadY = Screen.PrimaryScreen.WorkingArea.Height - LoadH

                    ' Assign saved X, Y
                    Me.Location = New Point(LoadX, LoadY)
                End If

            Catch ex As Exception
                ' Something went wrong while loading configured name/size, we'll start with default values
                LoadW = 930
                LoadH = 685
            End Try

            ' Forced netbook screen resolution display
            If Screen.PrimaryScreen.WorkingArea.Height < 700 Or Config_Read("forceNetbookRes", "", True) = "Y" Then
                ' Netbook mode is used when the working area is under 700 px high or
                ' "forceNetbookRes" is "Y". Setting min and max to the same 930x580 locks the
                ' size, and any saved formW/formH is ignored.
                Me.MaximumSize = New Point(930, 580)
                Me.MinimumSize = New Point(930, 580)
                Me.Size = Me.MaximumSize

                ' Offset X, Y if off screen (X includes form width)
                If Me.Location.X > (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) Then Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Me.Location.Y)
                ' The earlier clamp used the old size, so the position is checked again now that
                ' the size has changed.
                If Me.Location.Y > (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) Then Me.Location = New Point(Me.Location.X, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)

                ' FORM - MOVIES
                ' only some images are displayed
                PB_RND_IMG_1.Visible = False
                PB_RND_IMG_2.Visible = False
                PB_RND_IMG_3.Visible = False
                PB_RND_IMG_4.Visible = False

                PB_Rotate_Fanart.Visible = False

                ' Move all movie details up to clear more screen space
                TabControl_Tv.Location = New Point(TabControl_Tv.Location.X, 5)
                ' The tab control is moved to y=5 and shrunk to 550x478 so it fits inside the
                ' fixed 580 px form height.
                TabControl_Tv.Size = New Point(550, 478)

                ' Adjust search textbox size and icon location
                TB_SearchMovie.Size = New Size(TB_SearchMovie.Size.Width - 16, TB_SearchMovie.Size.Height)
                ' The search icons move 15 px left to follow the textbox, which is now 16 px
                ' narrower.
                PB_Search_Movie.Location = New Point(PB_Search_Movie.Location.X - 15, PB_Search_Movie.Location.Y)
                PB_Search_Clear.Location = New Point(PB_Search_Clear.Location.X - 15, PB_Search_Clear.Location.Y)

                ' Get maximum screen space for all backdrops and overview positions/size
                PB_Movie_Backdrop.Location = New Point(334, 327)
                PBAR_Screen.Location = New Point(337, 428)
                Label_EpOverview.Size = New Point(325, Label_EpOverview.Size.Height)
                Label_EpOverview.Location = New Point(Label_EpOverview.Location.X, PB_Movie_Backdrop.Location.Y)
                TB_Movie_Overview.Size = New Point(TB_Movie_Overview.Size.Width, 124)

                ListView_SearchMovie.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ListView_SearchMovie.Size = New Point(429, 139)

                TB_SearchOverview.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                TB_SearchOverview.Location = New Point(5, 175)
                TB_SearchOverview.Size = New Point(TB_SearchOverview.Size.Width, 244)

                ' Resize all Actor details to clear more screen space
                ListView_Cast.Anchor = AnchorStyles.Top
                ListView_Cast.Size = New Point(ListView_Cast.Size.Width, 160)
                TabControl_Cast.Size = New Point(TabControl_Cast.Size.Width, 275)
                TabControl_Cast.Location = New Point(TabControl_Cast.Location.X, 171)

                ' Center all posters
                PB_Posters_1.Location = New Point(PB_Posters_1.Location.X + 14, 0)
                PB_Posters_2.Location = New Point(PB_Posters_2.Location.X, 0)
                PB_Posters_3.Location = New Point(PB_Posters_3.Location.X - 12, 0)

                ' Each progress bar sits 2 px right of and 198 px below the top of its poster.
                PBAR_Posters_1.Location = New Point(PB_Posters_1.Location.X + 2, PB_Posters_1.Location.Y + 198)
                PBAR_Posters_2.Location = New Point(PB_Posters_2.Location.X + 2, PB_Posters_2.Location.Y + 198)
                PBAR_Posters_3.Location = New Point(PB_Posters_3.Location.X + 2, PB_Posters_3.Location.Y + 198)

                ' The second poster row starts 1 px below the bottom of the first row.
                PB_Posters_4.Location = New Point(PB_Posters_4.Location.X + 14, PB_Posters_1.Location.Y + PB_Posters_1.Size.Height + 1)
                PB_Posters_5.Location = New Point(PB_Posters_5.Location.X, PB_Posters_1.Location.Y + PB_Posters_1.Size.Height + 1)
                PB_Posters_6.Location = New Point(PB_Posters_6.Location.X - 12, PB_Posters_1.Location.Y + PB_Posters_1.Size.Height + 1)

                PBAR_Posters_4.Location = New Point(PB_Posters_4.Location.X + 2, PB_Posters_4.Location.Y + 198)
                PBAR_Posters_5.Location = New Point(PB_Posters_5.Location.X + 2, PB_Posters_5.Location.Y + 198)
                PBAR_Posters_6.Location = New Point(PB_Posters_6.Location.X + 2, PB_Posters_6.Location.Y + 198)

                ' Position poster cast next/prev buttons
                PB_Posters_Prev.Location = New Point(1, PB_Posters_Prev.Location.Y)
                PB_Posters_Prev.BringToFront()
                PB_Posters_Next.Location = New Point(505, PB_Posters_Next.Location.Y)
                PB_Posters_Next.BringToFront()
                Label_Posters_Page.Location = New Point(Label_Posters_Page.Location.X, Label_Posters_Page.Location.Y)
                Label_Posters_Page.BringToFront()

                Label_Posters_Prev.Visible = False
                Label_Posters_Next.Visible = False

                ' Center all Fanart
                PB_Fanart_1.Location = New Point(PB_Fanart_1.Location.X + 5, 0)
                PB_Fanart_2.Location = New Point(PB_Fanart_2.Location.X - 5, 0)

                ' Fanart progress bars use a 130 px vertical offset from their image.
                PBAR_Fanart_1.Location = New Point(PB_Fanart_1.Location.X + 2, PB_Fanart_1.Location.Y + 130)
                PBAR_Fanart_2.Location = New Point(PB_Fanart_2.Location.X + 2, PB_Fanart_2.Location.Y + 130)

                ' Each fanart row is stacked 1 px below the previous row.
                PB_Fanart_3.Location = New Point(PB_Fanart_1.Location.X, PB_Fanart_1.Location.Y + PB_Fanart_1.Size.Height + 1)
                PB_Fanart_4.Location = New Point(PB_Fanart_2.Location.X, PB_Fanart_1.Location.Y + PB_Fanart_1.Size.Height + 1)

                PBAR_Fanart_3.Location = New Point(PB_Fanart_3.Location.X + 2, PB_Fanart_3.Location.Y + 130)
                PBAR_Fanart_4.Location = New Point(PB_Fanart_4.Location.X + 2, PB_Fanart_4.Location.Y + 130)

                PB_Fanart_5.Location = New Point(PB_Fanart_1.Location.X, PB_Fanart_3.Location.Y + PB_Fanart_3.Size.Height + 1)
                PB_Fanart_6.Location = New Point(PB_Fanart_2.Location.X, PB_Fanart_3.Location.Y + PB_Fanart_3.Size.Height + 1)

                PBAR_Fanart_5.Location = New Point(PB_Fanart_5.Location.X + 2, PB_Fanart_5.Location.Y + 130)
                PBAR_Fanart_6.Location = New Point(PB_Fanart_6.Location.X + 2, PB_Fanart_6.Location.Y + 130)

                ' Position fanart next/prev buttons
                PB_Fanart_Prev.Location = New Point(1, PB_Fanart_Prev.Location.Y - 2)
                PB_Fanart_Prev.BorderStyle = BorderStyle.FixedSingle
                PB_Fanart_Prev.BringToFront()
                PB_Fanart_Next.Location = New Point(505, PB_Fanart_Next.Location.Y - 2)
                PB_Fanart_Next.BorderStyle = BorderStyle.FixedSingle
                PB_Fanart_Next.BringToFront()
                Label_Fanart_Page.Location = New Point(Label_Fanart_Page.Location.X, Label_Fanart_Page.Location.Y)
                Label_Fanart_Page.BringToFront()

                Label_Fanart_Prev.Visible = False
                Label_Fanart_Next.Visible = False

                ' Hide Bloopers objects
                Label_Bloopers_Disclaimer.Visible = False
                Label_Bloopers_Indexed.Visible = False
                Label_Line_Bloopers.Visible = False
                ListView_Bloopers.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                ListView_Bloopers.Size = New Point(ListView_Bloopers.Size.Width, 158)

                ' Set netbook mode active
                PRG_NetbookMode = True
            Else
                ' The saved or default size is applied only outside netbook mode.
                Me.Size = New Point(LoadW, LoadH)
            End If
            ' The clamps above can go negative when the form is wider or taller than the working
            ' area. For example, an 800 px wide area with a 930 px form gives X = -130, which is
            ' reset to 0 here.
            If Me.Location.X < 0 Then Me.Location = New Point(0, Me.Location.Y)
            If Me.Location.Y < 0 Then Me.Location = New Point(Me.Location.X, 0)

            ' Set Label_Data_Line height
            Label_Data_Line.Size = New Point(Label_Data_Line.Size.Width, 1)

            ' Wait for new data with a Progress bar
            Show_Wait_Panel("Initializing software")

            ' Check latest movie news
            Dim XHTML_WB As String = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<b><br><br>Downloading data, please wait...</b>")
            ' All four news browsers show the same placeholder until their data is loaded.
            WB_News_People_Born.DocumentText = XHTML_WB
            WB_NEWS_Movies_BoxOffice.DocumentText = XHTML_WB
            WB_NEWS_Movies_ComingSoon.DocumentText = XHTML_WB
            WB_NEWS_Movies_Theaters.DocumentText = XHTML_WB
            ' Only the "born" and "box office" news tabs remain visible. The other two still
            ' receive the placeholder above.
            TabControl_NEWS_Movies.TabPages.Remove(TabPage_NEWS_Movies_ComingSoon)
            TabControl_NEWS_Movies.TabPages.Remove(TabPage_NEWS_Movies_Theaters)

            ' Initialize bloopers webBrowser
            WebBrowser_Bloopers.DocumentText = "<body style='margin: 0px 0px 0px 0px; background-color:#000000;'><br><br><br><p style='font-size:18px; color:#ffffff; font-family:Arial; text-align:center;'>Select a video</p></body>"

            ' Display form
            Me.Show()

            ' Move the "Youtube opening" panel out of sight (playing Flash movies crashes the software as parent when hidden)
            Panel_YouTube_Opening.Location = New Point(6, 367)

            ' Enable YouTube Development
            If Config_Read("DEV_Youtube", "", True) = "Y" Then DEV_Youtube = True

            ' Check for enabled Automatic Proxy
            If Config_Read("autoEnableProxy", "", True) = "Y" Then
                ' These flags only fill WEB_Get's parameter list. Their values are not read
                ' afterwards.
                Dim dummy1 As Boolean = False
                Dim dummy2 As Boolean = False
                Dim ValidData As Boolean = False
                Dim ValidDataErrorMsg As Boolean = False
                Dim XMLFile As String = WEB_Get(DB_Mirror, dummy1, dummy2, ValidData, ValidDataErrorMsg, False, False, "")
                ' The proxy is switched on only when the failure is flagged as a proxy error. Any
                ' other failure leaves the saved "proxy" setting as it was. A successful fetch
                ' always saves "N".
                If XMLFile Is Nothing Then
                    ' Connection failed likely because of the need of Proxy
                    If WEB_Error_Proxy = True Then
                        ' Enable Proxy
                        Config_Save("proxy", "Y", "", False, True)
                    End If
                Else
                    ' Connection using the web is working without Proxy, make sure to disable it in config
                    Config_Save("proxy", "N", "", False, True)
                End If
                XMLFile = Nothing
            End If

            ' Initialize Web Proxy
            init_Proxy()

            ' Check libraries are present
            check_ZIPLIB(Label_Wait)

            ' Initialize form progress bar display instead of Splash logo
            PRV_Library_Refresh = True

            ' Set Library as the default tab for movielist
            If UCase(Config_Read("lastView", "", True)) = "C" Then
                ' Only "C" (case-insensitive) selects the Library tab. Any other value keeps the
                ' designer's default tab.
                TabControl_MovieList.SelectedTab = TabPage_ML_Library
            End If

            ' Scan our XML DB to display in movielist
            Refresh_MovieDB_Tree("", False)

            ' Refresh Categories
            Refresh_Categories()

            ' Refresh Movies Location
            Refresh_Location()

            ' List Movies from the local database
            Refresh_VideoList()

            ' Select default category
            CB_Category.Text = "Movies"

            ' Check the IMDb update days
            Select Case Config_Read("IMDbUpdateDays", "", True)
                ' An unknown or empty setting falls back to 7 days.
                Case "2w"
                    DB_IMDb_Update_Days = 14
                Case "3w"
                    DB_IMDb_Update_Days = 21
                Case "1m"
                    DB_IMDb_Update_Days = 30
                Case Else
                    DB_IMDb_Update_Days = 7
            End Select


            ' Check for automatic backups
            If Config_Read("backupDB", "", True) <> "N" Then
                ' Backup database
                Backup_Database()
            Else
                ' Weekly backup
                If Config_Read("backupDBweek", "", True) = "Y" Then
                    ' Weekly backups are checked only when "backupDB" is "N". Any other value,
                    ' including empty, backs up on every start.
                    Try
                        ' Get the last backup date
                        Dim backupDBlast As String = Config_Read("backupDBlast", "", True)

                        ' Calculate the next update date
                        Dim nextBackup As String = Now.Year & "-" & Strings.Right("0" & Now.Month, 2) & _
                                "-" & Strings.Right("0" & Now.Day, 2)

                        ' Check if it has been previously configured
                        If backupDBlast = "" Then
                            ' First time running the software, we'll backup our database now
                            Backup_Database()
                        Else
                            ' "backupDBlast" is expected as year-month-day separated by "-". A
                            ' malformed value throws inside the Try, and no backup is made on that
                            ' run.
                            Dim dateparts() As String = backupDBlast.Split("-"c)
                            Dim newDate As New DateTime(CInt(dateparts(0)), CInt(dateparts(1)), CInt(dateparts(2)))
                            ' The saved date is midnight of that day. The backup therefore runs at
                            ' any time from the start of the seventh day after it.
                            If Now > newDate.AddDays(7) Then Backup_Database()
                        End If

                    Catch ex As Exception

                    End Try
                End If
            End If

            ' Start the fanart rotation timer
            Timer_Fanart.Interval = 60000
            ' 60000 ms means one fanart rotation per minute. The call below shows the first image
            ' immediately rather than after the first tick.
            Timer_Fanart.Enabled = True

            ' Fanart rotation
            Rotate_Fanart_Images()

            ' Changes form title
            set_FormTitle()

            ' Hide progress
            Show_Wait_Panel("")

            Update_Status("", False)
            Me.Cursor = Cursors.Default
            ' Loading is marked finished before the language notice and the update check, which
            ' may show dialogs.
            PRG_Loading = False

            ' avoid no language to be saved in config and be lost
            If Config_Read("seriesLanguage", "", True) = "" Then
                ' An empty language is saved as "en" so that later starts take the Else branch and
                ' the notice below is not shown again.
                DB_Language = "en"
                Config_Save("seriesLanguage", "en", "", False, True)

                ' Inform user to properly set supported languages
                my_MsgBox("Free MovieDB supports multiple movies languages!" & vbCrLf & vbCrLf & _
                        "You can select your default language in the options.", MessageBoxIcon.Information, False)
            Else
                DB_Language = Config_Read("seriesLanguage", "", True)
            End If

            ' Check for updates
            Update_Status("Checking software updates - please wait", False)
            ' The update check runs after the library is loaded and the form is visible.
            PRG_CheckUpdates(False)
            Update_Status("", False)

            ' Check the MD5 signature for the EXE file integrity
            WEB_Verify_MD5_EXE()

            ' Check if we display the donate link
            Donate_Check(PRG_Donate_Days)

            ' Update the donate button
            Donate_Set()

        End If

    End Sub

#End Region

#End Region

End Class
