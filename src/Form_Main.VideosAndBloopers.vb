' Downloads, caches and displays a list of blooper videos on the main form, and also holds several
' small event handlers. Refresh_VideoList compares a version marker fetched from the web with the
' stored "videoLastUpdate" value. When they differ it downloads and extracts an archive and
' replaces the local list file. It then parses that file into PRV_DB_BloopersGallery and
' ListView_Bloopers. Rotate_Video_Bloopers and Show_Youtube_Image use that gallery to fill six
' thumbnail boxes, whose Tag holds a video id that the click handler turns into an embedded player
' page. The remaining handlers cover search highlighting, the blinking status alert, the wait
' panel, resize refreshes, offline mode, category removal, wallpaper, IMDb stop timers, export and
' the YouTube finder.
Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Private Properties"

    ' -- Bloopers
    Private PRV_DB_BloopersGallery As ArrayList

#End Region

#Region "Video List Download & Format"

    ''' <summary>
    ''' Refreshes the list in three phases: download a version marker, update the local list file
    ''' only when the marker changed, then rebuild the list view and gallery from the local file.
    ''' The rebuild runs even when the download fails, so a previously cached list is still shown.
    ''' Errors thrown inside, such as a failed extraction or copy, jump to the outer Catch and skip
    ''' the rebuild entirely.
    ''' </summary>
    Private Sub Refresh_VideoList()
        Try
            '
            Dim _Stream_Download As String = ""
            Dim _FileContent() As Byte = Nothing
            Dim _TEMP_DIR As String
            Dim _ErrorDownloading As Boolean

            ' Stays False until the file's header line is seen; it later decides between the
            ' "indexed" label text and the format-error label and message.
            Dim FLAG_BloopersStart As Boolean = False
            Dim _DB_lastupd As String = ""
            Dim _Status_readline As String
            Dim _Status_split() As String

            Dim filestrm As System.IO.StreamReader

            ' Set to True by any failed step of the download phase; it is reported only after the
            ' status line has been cleared.
            _ErrorDownloading = False
            Dim objListViewItem As ListViewItem
            '
            _TEMP_DIR = Get_Temp_Dir()
            ' An empty result from Get_Temp_Dir means no temp folder could be made, and both the
            ' download and the extraction need one.
            If _TEMP_DIR = "" Then
                my_MsgBox("Cannot create temp directory, verify the log.", MessageBoxIcon.Error, False)
                Exit Sub
            End If
            '

            Update_Status("Downloading video list - please wait", False)
            ' Download DB
            If DEBUG_MODE Then ' MOVIEDB - LOCALHOST
                _Stream_Download = WEB_Get("http://localhost:1958/data/freemoviedb-data.txt", False, False, False, False, False, False, "")
            Else ' MOVIEDB - WEBSITE
                _Stream_Download = WEB_Get(DB_URL_MovieDB_Data, False, False, False, False, False, False, "")
            End If
            '
            If _Stream_Download Is Nothing = False Then
                ' get info
                If InStr(_Stream_Download, "#last-upd:") > 0 Then
                    ' Keeps only the text between "#last-upd:" and the next "#". For example,
                    ' "x#last-upd:v7#rest" becomes "v7#rest" after Mid (10 is the marker's
                    ' length), then "v7" after Left.
                    _Stream_Download = Mid(_Stream_Download, InStr(_Stream_Download, "#last-upd:") + 10)
                    _Stream_Download = Strings.Left(_Stream_Download, InStr(_Stream_Download, "#") - 1)
                    '
                    If Config_Read("videoLastUpdate", "", True) <> _Stream_Download Then
                        ' This branch is reached only when the marker differs from the saved
                        ' "videoLastUpdate", so an unchanged list is never downloaded again.
                        If DEBUG_MODE Then
                            _FileContent = WEB_Download("http://localhost:1958/data/freemoviedb-data.zip", _TEMP_DIR, True, Nothing, False, True, False, False, False)
                        Else
                            _FileContent = WEB_Download(DB_URL_Bloopers, _TEMP_DIR, True, Nothing, False, True, False, False, False)
                        End If
                        '
                        If _FileContent Is Nothing = False Then
                            ' read content
                            If ZIP_Extract_Archive(_TEMP_DIR & "freemoviedb-data.zip", _TEMP_DIR) = False Then
                                ' Extraction reads a fixed archive name in the temp folder, so the
                                ' download above must have stored it under that name.
                                Throw New Exception("cannot decompress video list [" & _TEMP_DIR & "freemoviedb-data.zip]")
                            End If
                            '
                            If System.IO.File.Exists(_TEMP_DIR & "Bloopers.txt") Then
                                Try
                                    ' Deleting first and then copying with overwrite on replaces
                                    ' the local list file with the extracted one.
                                    If System.IO.File.Exists(PRV_DBFile_Bloopers) = True Then
                                        System.IO.File.Delete(PRV_DBFile_Bloopers)
                                    End If
                                    ' replace
                                    System.IO.File.Copy(_TEMP_DIR & "Bloopers.txt", PRV_DBFile_Bloopers, True)
                                Catch ex As Exception
                                    Throw New Exception("cannot copy video list [" & _TEMP_DIR & "Bloopers.txt] in [" & PRV_DBFile_Bloopers & "] error: " & ex.Message)
                                End Try
                            End If
                            '
                            Config_Save("videoLastUpdate", _Stream_Download, "", False, True)
                        Else
                            ' The archive download returned nothing. The saved marker is left
                            ' unchanged, so the next refresh will try again.
                            _ErrorDownloading = True
                        End If
                    End If
                Else
                    ' The downloaded text lacked the "#last-upd:" marker, so no version can be
                    ' compared.
                    _ErrorDownloading = True
                End If
            Else
                ' WEB_Get returned Nothing, which counts as a download failure.
                _ErrorDownloading = True
            End If

            ' read DB and rotate bloopers
            ListView_Bloopers.Items.Clear()
            ' Clearing the last filter text lets the next search run even if its text matches the
            ' search made before this refresh.
            FILTER_Bloopers_Last = ""
            FILTER_Bloopers_Highlight = False
            ' The gallery is rebuilt from scratch. Rotate_Video_Bloopers below reads it, so it
            ' must be filled before that call.
            PRV_DB_BloopersGallery = New ArrayList

            '
            If System.IO.File.Exists(PRV_DBFile_Bloopers) Then
                filestrm = New System.IO.StreamReader(PRV_DBFile_Bloopers)
                '
                _Status_readline = ""
                '
                Do While Not filestrm.EndOfStream
                    ' Lines are trimmed, so the header and marker comparisons ignore surrounding
                    ' spaces.
                    _Status_readline = Trim(filestrm.ReadLine)
                    '
                    If _Status_readline = "#freemoviedb.bloopers#" Then
                        ' Lines before this header line are ignored. A file without it loads no
                        ' entries and triggers the format error below.
                        FLAG_BloopersStart = True
                    ElseIf _Status_readline <> "" And FLAG_BloopersStart = True Then
                        ' load
                        If _Status_readline.StartsWith("#freemoviedb.lastupdate#") Then ' last update
                            ' The last-update marker line is 24 characters long, so Mid from
                            ' position 25 returns the text that follows it, which is shown in the
                            ' indexed label.
                            _DB_lastupd = Mid(_Status_readline, 25)
                        Else
                            _Status_split = _Status_readline.Split("|"c)
                            ' Only lines with exactly three "|" fields are loaded; the middle
                            ' field is not used. For example, "Some title|x|abc123" gives a list
                            ' item with the text "Some title" and the Tag "abc123", and adds
                            ' "abc123" to the gallery.
                            If _Status_split.Length = 3 Then
                                PRV_DB_BloopersGallery.Add(_Status_split(2))
                                '
                                objListViewItem = New ListViewItem
                                objListViewItem.Text = _Status_split(0)
                                objListViewItem.Tag = _Status_split(2)
                                ' The item is placed in the list view group with the key
                                ' "ListViewGroup_Bloopers".
                                objListViewItem.Group = ListView_Bloopers.Groups("ListViewGroup_Bloopers")
                                ListView_Bloopers.Items.Add(objListViewItem)
                            End If
                        End If
                    End If
                Loop

                '

                filestrm.Close()
            End If

            ' Picks new thumbnails from the freshly loaded gallery. With fewer than six entries,
            ' the picture boxes are hidden instead.
            Rotate_Video_Bloopers()
            Update_Status("", False)
            ColumnHeader_Bloopers.Text = ListView_Bloopers.Items.Count & " video"

            ' This is set after the status was cleared, so the error stays visible.
            If _ErrorDownloading = True Then
                ' Placed after the status was cleared so the error text replaces it and stays
                ' visible.
                Update_Status("cannot download video list. Verify the log for more info.", True)
            End If
            If FLAG_BloopersStart Then
                Label_Bloopers_Indexed.Text = "Total video indexed: " & PRV_DB_BloopersGallery.Count & " (updated on " & _DB_lastupd & ")"
            Else
                ' Reached when no header line was found, either because the file is missing or
                ' because its format is wrong. Clicking this label forces a fresh download through
                ' Label_Bloopers_Indexed_Click.
                Label_Bloopers_Indexed.Text = "Incorrect video list format - Click here to download again the video list"
            End If

            '
            If FLAG_BloopersStart = False And System.IO.File.Exists(PRV_DBFile_Bloopers) Then
                ' The message box appears only when a local file exists but has no header. A
                ' missing file changes only the label text.
                my_MsgBox("Incorrect video list format", MessageBoxIcon.Error, False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Refresh_VideoList] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Refresh_VideoList [" & ex.Message & "]")
        End Try
    End Sub


    '
    ' Rotate Video (BLOOPERS)
    '
    Public Sub Rotate_Video_Bloopers()
        ' A gallery with fewer than six ids cannot fill the six boxes, so all six are hidden.
        ' Their Tags are cleared so a click finds an empty Tag and plays nothing.
        If PRV_DB_BloopersGallery.Count = 0 Or PRV_DB_BloopersGallery.Count < 6 Then
            PB_Bloopers_1.Image = Nothing
            PB_Bloopers_1.Tag = ""
            PB_Bloopers_1.Visible = False

            PB_Bloopers_2.Image = Nothing
            PB_Bloopers_2.Tag = ""
            PB_Bloopers_2.Visible = False

            PB_Bloopers_3.Image = Nothing
            PB_Bloopers_3.Tag = ""
            PB_Bloopers_3.Visible = False

            PB_Bloopers_4.Image = Nothing
            PB_Bloopers_4.Tag = ""
            PB_Bloopers_4.Visible = False

            PB_Bloopers_5.Image = Nothing
            PB_Bloopers_5.Tag = ""
            PB_Bloopers_5.Visible = False

            PB_Bloopers_6.Image = Nothing
            PB_Bloopers_6.Tag = ""
            PB_Bloopers_6.Visible = False

            Exit Sub
        End If

        '
        Dim _RndArrayFanart As New Hashtable
        Dim _maxrnd As Double
        Dim _newimg As String = ""

        ' Highest valid gallery index; for example, 10 ids give 9.
        _maxrnd = PRV_DB_BloopersGallery.Count - 1

        ' Each random result is converted with CInt and used as a gallery index. The id at that
        ' index is then loaded into the next picture box.
        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_1, _newimg)

        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_2, _newimg)

        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_3, _newimg)

        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_4, _newimg)

        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_5, _newimg)

        _newimg = PRV_DB_BloopersGallery(CInt(Rotate_Fanart_GetRnd(_RndArrayFanart, _maxrnd)))
        Show_Youtube_Image(PB_Bloopers_6, _newimg)
    End Sub

    '
    ' Show Rotate Video
    '
    Public Sub Show_Youtube_Image(ByRef my_PictureBox As PictureBox, ByVal my_YoutubeID As String)
        ' In offline mode the box is left exactly as it was; nothing is downloaded or cleared.
        If PRG_OFFLINE_Mode Then
            Exit Sub
        End If

        Try

            Dim _FileContent() As Byte
            Dim newFile As System.IO.BinaryWriter

            ' The id is used as a file name in the image cache, so ids containing characters that
            ' are invalid in file names are refused, and the box is cleared.
            If my_YoutubeID IsNot Nothing AndAlso my_YoutubeID.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then
                my_PictureBox.Image = Nothing
                my_PictureBox.Tag = ""
                Update_LOG("Show_Youtube_Image: [" & my_YoutubeID & "] invalid id", False, "", False)
                Exit Sub
            End If

            ' Visible
            my_PictureBox.Visible = True
            ' Downloads only when "<id>.jpg" is not already in the cache folder. The URL comes
            ' from DB_YoutubeVideo with "<youtubeid>" replaced by the id.
            If IO.File.Exists(DB_PATH_Images_Youtube & my_YoutubeID & ".jpg") = False Then
                _FileContent = WEB_Download(DB_YoutubeVideo.Replace("<youtubeid>", my_YoutubeID), "", False, Nothing, False, True, False, False, False)

                If _FileContent Is Nothing = False Then
                    ' create temp file
                    newFile = New System.IO.BinaryWriter(System.IO.File.Create(DB_PATH_Images_Youtube & my_YoutubeID & ".jpg"))
                    newFile.Write(_FileContent)
                    newFile.Close()
                Else ' image not found
                    my_PictureBox.Image = Nothing
                    my_PictureBox.Tag = ""
                    Update_LOG("Show_Youtube_Image: [" & my_YoutubeID & "] no image?", False, "", False)
                    Exit Sub
                End If
            End If
            '
            my_PictureBox.Image = Read_Image(DB_PATH_Images_Youtube & my_YoutubeID & ".jpg", True)
            ' The Tag holds the id that PB_Bloopers_1_Click reads to open the player.
            my_PictureBox.Tag = my_YoutubeID
        Catch ex As Exception
            my_PictureBox.Image = Nothing
            my_PictureBox.Tag = ""
            Update_LOG("ERROR [Show_Youtube_Image] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Show_Youtube_Image [" & ex.Message & "]")
        End Try
    End Sub


    '
    ' Events VIDEO
    '
    Private Sub Label_Bloopers_Indexed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Bloopers_Indexed.Click
        ' Clearing the stored marker makes the comparison in Refresh_VideoList differ from any
        ' non-empty downloaded marker, which forces the archive to be downloaded again.
        Config_Save("videoLastUpdate", "", "", True, True)
        Refresh_VideoList()
    End Sub

    Private Sub PB_Rotate_Bloopers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Rotate_Bloopers.Click
        ' Draws a new random set from the gallery already loaded; nothing is downloaded here.
        Rotate_Video_Bloopers()
    End Sub

    '
    ' REMOVE BG color
    '
    Private Sub remove_ListView_Highlight(ByRef my_ListView As ListView)
        Try
            For i As Integer = 0 To my_ListView.Items.Count - 1
                ' Only Gold items are reset, because Gold is the color that the search handler
                ' uses for matches.
                If my_ListView.Items(i).BackColor = Color.Gold Then
                    my_ListView.Items(i).BackColor = Color.White
                End If
            Next
        Catch ex As Exception
            Update_LOG("ERROR [remove_ListView_Highlight] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

    '
    ' Search
    '
    Private Sub PB_Bloopers_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Bloopers_Search.Click
        Try
            If PRG_Loading Then
                show_LoadingMsg()
                Exit Sub
            End If

            ' search again?
            If FILTER_Bloopers_Last = TB_Bloopers_Search.Text Then
                Exit Sub
            End If

            '
            remove_ListView_Highlight(ListView_Bloopers)

            TB_Bloopers_Search.Text = TB_Bloopers_Search.Text.Trim
            FILTER_Bloopers_Highlight = False
            FILTER_Bloopers_Pos = -1
            ' Stores the trimmed text, which is compared on the next click and cleared by
            ' Refresh_VideoList.
            FILTER_Bloopers_Last = TB_Bloopers_Search.Text

            Dim _found As Boolean = False

            If ListView_Bloopers.Items.Count > 0 _
                    And FILTER_Bloopers_Last <> "" Then
                '
                For i As Integer = 0 To ListView_Bloopers.Items.Count - 1
                    ' A case-insensitive substring match, done by upper-casing both sides before
                    ' InStr.
                    If InStr(ListView_Bloopers.Items(i).Text.ToUpper, FILTER_Bloopers_Last.ToUpper) > 0 Then
                        If FILTER_Bloopers_Pos = -1 Then
                            ' Remembers only the first match, which is used for scrolling. Every
                            ' match is still highlighted.
                            FILTER_Bloopers_Pos = i
                        End If
                        ListView_Bloopers.Items(i).BackColor = Color.Gold

                        _found = True
                    End If
                Next
            End If

            If _found Then
                Try
                    ' Scrolls to the top first, then to five rows past the first match, so the
                    ' match appears with the rows that follow it. For example, with 20 items and a
                    ' first match at 3, item 8 is made visible; with a first match at 17, 22 is
                    ' out of range, so item 17 is used.
                    ListView_Bloopers.Items(0).EnsureVisible()
                    If FILTER_Bloopers_Pos + 5 < ListView_Bloopers.Items.Count Then
                        ListView_Bloopers.Items(FILTER_Bloopers_Pos + 5).EnsureVisible()
                    Else
                        ListView_Bloopers.Items(FILTER_Bloopers_Pos).EnsureVisible()
                    End If
                Catch ex As Exception
                End Try
            End If

            ' An empty filter clears the highlights without showing a "not found" message.
            If _found = False And FILTER_Bloopers_Last <> "" Then
                my_MsgBox("Video not found!", MessageBoxIcon.Warning, False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [PB_Bloopers_Search_Click] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("PB_Bloopers_Search_Click [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub TB_Bloopers_Search_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Bloopers_Search.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same search as the button. Nothing is passed as sender because the
            ' search handler does not read it.
            PB_Bloopers_Search_Click(Nothing, Nothing)
        End If
    End Sub

    '
    ' Video selected to play
    '
    Private Sub PB_Bloopers_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Bloopers_1.Click, _
                                                                                                   PB_Bloopers_2.Click, _
                                                                                                   PB_Bloopers_3.Click, _
                                                                                                   PB_Bloopers_4.Click, _
                                                                                                   PB_Bloopers_5.Click, _
                                                                                                   PB_Bloopers_6.Click, _
                                                                                                   ListView_Bloopers.SelectedIndexChanged
        Try
            ' ---
            Dim _Selected_Tag As String = ""

            Try
                ' Late-bound: a ListView sender yields its first selected item's Tag. A PictureBox
                ' sender has no SelectedItems, so the exception leaves the Tag empty and the
                ' fallback below reads the box's own Tag.
                _Selected_Tag = sender.selecteditems(0).tag
            Catch ex As Exception
                _Selected_Tag = ""
            End Try
            If _Selected_Tag = "" Then
                Try
                    _Selected_Tag = sender.tag
                Catch ex As Exception
                    _Selected_Tag = ""
                End Try
            End If

            ' An empty Tag means a hidden or failed thumbnail, or no selection, so nothing is
            ' loaded.
            If _Selected_Tag <> "" Then
                ' show web
                Update_Status("Loading video, please wait...", False)
                ' Fills the "%VIDEO%", "%WIDTH%" and "%EIGHT%" placeholders of the
                ' WB_YouTube_Browser template and loads the result as the browser's page.
                WebBrowser_Bloopers.DocumentText = WB_YouTube_Browser.Replace("%VIDEO%", _Selected_Tag).Replace("%WIDTH%", "387").Replace("%EIGHT%", "250")
                Update_Status("", False)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [PB_Bloopers_1_Click] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("PB_Bloopers_1_Click [" & ex.Message & "]")
            Update_Status("", False)
        End Try
    End Sub

#End Region

#Region "Alert"
    '
    ' Alert (flash the status label)
    '
    Private Sub Timer_Alert_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Alert.Tick
        ' The timer is disabled before its interval is changed and enabled again afterwards, so
        ' each new interval takes effect. The label is red for 2000 ms and white for 500 ms, which
        ' makes it blink until something else stops the timer.
        Timer_Alert.Enabled = False
        Label_Status.Image = Nothing
        If Label_Status.BackColor = Color.Red Then
            Label_Status.BackColor = Color.White
            Timer_Alert.Interval = 500
        Else
            Label_Status.BackColor = Color.Red
            Timer_Alert.Interval = 2000
        End If
        Timer_Alert.Enabled = True
    End Sub
#End Region

#Region "Wait"
    '
    ' Panel Wait (opaque background)
    ' 
    Public Sub Show_Wait_Panel(Optional ByVal my_Msg As String = "")
        ' An empty message, which is also the default, hides the panel. Any other text shows the
        ' panel with that text.
        If my_Msg = "" Then
            Panel_Wait.Visible = False
        Else
            Label_Wait.Text = my_Msg
            Panel_Wait.Visible = True
        End If
        ' Processes pending window messages so the panel is painted before the caller goes on with
        ' long work on the UI thread.
        Application.DoEvents()
    End Sub

#End Region

#Region "Resize Events"
    '
    ' Form has ben resized
    '
    Private Sub Form_Main_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If PRG_Loading Then
            Exit Sub
        End If

        ' Work is done only if the size differs from FRM_Size. The library is rebuilt now when its
        ' tab is showing; otherwise only PRV_Library_Refresh is set.
        If FRM_Size <> Me.Size Then
            ' form resized
            PRV_Library_Refresh = True
            '
            If TabControl_MovieList.SelectedTab Is TabPage_ML_Library Then
                Refresh_Library()
            End If
        End If
    End Sub

    '
    ' Size changed
    '
    Private Sub Form_Main_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If PRG_Loading Then
            Exit Sub
        End If

        ' Handles changes into Maximized and changes from Maximized back to Normal; FRM_Maximized
        ' tracks which of these applies. Other size changes are left to the ResizeEnd handler.
        If Me.WindowState = FormWindowState.Maximized _
            Or (FRM_Maximized = True And Me.WindowState = FormWindowState.Normal) Then
            If Me.WindowState = FormWindowState.Maximized Then
                FRM_Maximized = True
            Else
                FRM_Maximized = False
            End If
            '
            PRV_Library_Refresh = True
            '
            If TabControl_MovieList.SelectedTab Is TabPage_ML_Library Then
                Refresh_Library()
            End If
        End If
    End Sub

#End Region

#Region "Offline Mode"
    '
    ' Offline Mode message
    '
    Private Sub show_Offline_Msg()
        ' Chr(13) & Chr(10) twice puts a blank line between the two sentences.
        my_MsgBox("Free MovieDB is working in offline mode due to a network error." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "To return online click on the red message (above the icons).", MessageBoxIcon.Exclamation, False)
    End Sub

    Public Sub Offline_Mode(ByVal my_Offline As Boolean)
        ' Show_Youtube_Image reads this flag and skips every download while it is True.
        PRG_OFFLINE_Mode = my_Offline
        Label_Offline.Visible = my_Offline
    End Sub

    Private Sub Label_Offline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Offline.Click
        ' Clicking the red offline label is the way back online, as the offline message tells the
        ' user.
        Offline_Mode(False)
    End Sub

#End Region

#Region "Categories"

    '
    ' Remove a category
    '
    Private Sub Button_Remove_Category_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Remove_Category.Click
        ' An empty combo text means no category is selected, so nothing is removed.
        If CB_Category.Text = "" Then
            my_MsgBox("Select a category to remove", MessageBoxIcon.Warning, False)
            Exit Sub
        End If
        '
        If my_MsgBox("Remove category '" & CB_Category.Text & "' ?", MessageBoxIcon.Question, True) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        '
        DB_Categories_SaveXML(False, True)
    End Sub

#End Region

#Region "Wallpaper: Set Wallpaper"

    '
    ' Wallpaper (Poster, Fanart and Youtube Bloopers) 
    '
    Private Sub TSM_Set_Wallpaper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Set_Wallpaper.Click, TSM_Set_Wallpaper_Crop.Click
        If DAT_ImageMenu_Picture Is Nothing = False Then

            ' The picture's Tag must be non-empty; it is the value passed to Set_Wallpaper.
            If DAT_ImageMenu_Picture.tag <> "" Then
                Dim _res As Boolean

                Update_Status("Setting wallpaper... please wait...", False)
                Show_Wait_Panel("Setting wallpaper")

                ' A menu item with Tag "C" passes True for cropping. Any other sender passes
                ' False.
                If sender.tag = "C" Then ' CROP
                    ' The output file name is the same for both modes, so each call writes over
                    ' the previous wallpaper file.
                    _res = Set_Wallpaper(DAT_ImageMenu_Picture.tag, "moviedbWallpaper.bmp", True)
                Else ' FULL
                    _res = Set_Wallpaper(DAT_ImageMenu_Picture.tag, "moviedbWallpaper.bmp", False)
                End If
                Update_Status("", False)
                ' Called with no message, so the wait panel is hidden again.
                Show_Wait_Panel()

                If _res = False Then
                    my_MsgBox("Cannot set this image as wallpaper. Verify the log.", MessageBoxIcon.Error, False)
                End If
            End If

        End If
    End Sub

#End Region

#Region "IMDb Stop"
    '
    ' IMDb Stop
    '
    Private Sub Button_IMDB_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_IMDB_Stop.Click
        ' Only raises the stop flag and disables the button. The loading code must check
        ' PRV_IMDB_Stop to actually stop, and DoEvents repaints the disabled button at once.
        PRV_IMDB_Stop = True
        Button_IMDB_Stop.Enabled = False
        Application.DoEvents()
    End Sub
    Private Sub Button_IMDB_Cast_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_IMDB_Cast_Stop.Click
        PRV_IMDB_Cast_Stop = True
        Button_IMDB_Cast_Stop.Enabled = False
        Application.DoEvents()
    End Sub

    '
    ' Timer IMDb Stop
    '
    Private Sub Timer_IMDb_Movie_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_IMDb_Movie.Tick
        ' Asks any running load to stop. If none is running, the pending id is shown now;
        ' otherwise the timer is re-armed and checks again on its next tick until the load has
        ' ended.
        Timer_IMDb_Movie.Enabled = False
        PRV_IMDB_Stop = True
        If PRV_IMDB_Loading = False Then
            Show_IMDBImages(PRV_IMDB_NewID, True)
        Else
            Button_IMDB_Stop.Enabled = False
            Timer_IMDb_Movie.Enabled = True
        End If
    End Sub
    Private Sub Timer_IMDb_Cast_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_IMDb_Cast.Tick
        ' The same polling pattern as the movie timer, for cast images: Show_IMDBImages is called
        ' with False and PRV_IMDB_Cast_NewID.
        Timer_IMDb_Cast.Enabled = False
        PRV_IMDB_Cast_Stop = True
        If PRV_IMDB_Cast_Loading = False Then
            Show_IMDBImages(PRV_IMDB_Cast_NewID, False)
        Else
            Button_IMDB_Cast_Stop.Enabled = False
            Timer_IMDb_Cast.Enabled = True
        End If
    End Sub
#End Region

#Region "Export"
    '
    ' Export
    '
    Private Sub PB_ExportDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_ExportDB.Click, Label_ExportDB.Click
        ' Export is refused when CheckDBState returns False, or while the tree is refreshing or
        ' the program is loading.
        If CheckDBState() = False Then
            Exit Sub
        End If
        '
        If PRV_TreeRefreshing = True Or PRG_Loading = True Then
            show_LoadingMsg()
            Exit Sub
        End If
        '
        My.Forms.Form_Export.Show()
        My.Forms.Form_Export.BringToFront()
    End Sub

#End Region

#Region "Find YouTube Video"
    '
    ' Find
    '
    Private Sub PB_Close_YT_Video_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Close_YT_Video.Click
        Panel_YouTube_Opening.Visible = False
    End Sub

    Private Sub Button_Find_YouTube_Video_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Find_YouTube_Video.Click, Button_Find_YouTube_Bloopers.Click
        Try
            ' Both buttons pass the trimmed Tag of Button_Find_YouTube_Video. The second argument
            ' is True only when the bloopers button was clicked.
            Find_YouTube_Video(Trim(Button_Find_YouTube_Video.Tag), sender Is Button_Find_YouTube_Bloopers)
            '
        Catch ex As Exception
            Update_LOG("ERROR [Button_Find_YouTube_Video_Click()] [" & ex.Message & "]", True, "", False)
        End Try
    End Sub
#End Region

End Class
