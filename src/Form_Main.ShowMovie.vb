Imports System.Xml
Imports System.IO
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Web

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    Private Sub TreeView_TV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_TV.AfterSelect
        Try

            If PRV_TreeRefreshing = True Then Exit Sub
            FRM_ClearFields()
            Dim SelectedParts As String() = Nothing

            If sender Is Panel_Library Then
                ' The library panel passes its Tag in the same backslash-separated form as a tree
                ' node Name, and the first part of either is the movie ID.
                SelectedParts = sender.tag.split("\")
            Else
                If Not IsNothing(TreeView_TV.SelectedNode.Name) Then
                    ' Nodes without a parent are skipped, and the fields have already been cleared
                    ' by then.
                    If TreeView_TV.SelectedNode.Parent IsNot Nothing Then SelectedParts = TreeView_TV.SelectedNode.Name.Split("\") Else Exit Sub
                Else
                    Exit Sub
                End If
            End If

            API_Init()

            ' The previous movie ID is read before the title Tag is overwritten with the new ID
            ' further down, and is compared at the tab choice near the end.
            Dim PrvMovieID As String = TB_Movie_Title.Tag
            Me.Cursor = Cursors.WaitCursor
            ' PRG_Busy is set only after the early exits above, and every later exit path,
            ' including the outer handler, sets it back to False together with the cursor.
            PRG_Busy = True
            Dim vMovieID As String = SelectedParts(0)
            Dim BackdropURL As String = "" 'Search string for backdrop
            Dim PosterURL As String = "" 'Search string for poster
            Dim BackdropFile As String = ""
            Dim PosterFile As String = ""
            Dim MV_Runtime As String = "" 'Runtime field
            Dim MV_Tagline As String = "" 'Tagline field
            Dim MV_Overview As String = "" 'Overview field
            Dim MV_Country As String = "" 'Countries field
            Dim MV_Trailer As String = "" 'Trailers field
            Dim MV_Budget As String 'Budget field
            Dim MV_Revenue As String 'Revenue field
            Dim MV_IMDbID As String 'IMDb ID field

            ' Set when a backdrop or poster cannot be shown, and checked at the end to switch to
            ' offline mode once instead of once per image.
            Dim NeedRescan As Boolean = False
            Dim JsonNewer As Boolean = False

            ' The movie's own cache file, and the English copy used to fill fields that the
            ' localized file leaves empty when DB_Language is not EN.
            Dim MovieJSONPath As String = DB_PATH_Movies & vMovieID & ".json" 'DB cache
            Dim FallbackJSONPath As String = DB_PATH_Movies & vMovieID & "-en.json" 'DB cache

            Try
                ' The freshness check runs only for an existing cache while online. If it throws,
                ' the error is logged and the cached file is still used.
                If File.Exists(MovieJSONPath) = True And PRG_OFFLINE_Mode = False Then
                    If Verify_DBFile_toUpdate(MovieJSONPath, "") = True Then JsonNewer = True
                End If
            Catch ex As Exception
                Update_LOG("ERROR [TreeView_TV_AfterSelect.InfoUpdCk(" & vMovieID & ")] [" & ex.Message & "]", False, "", False)
            End Try

            ' The English copy is fetched only after the main download succeeds and only for a
            ' non-English language.
            If File.Exists(MovieJSONPath) = False Or JsonNewer = True Then
                If Download_Movie(vMovieID, False) Then
                    If DB_Language.ToUpper <> "EN" Then Call Download_Movie(vMovieID, True)
                End If
            End If
            Try
                If File.Exists(MovieJSONPath) = True Then
                    Dim DatesJ As New FileInfo(MovieJSONPath)
                    ' Month and day are zero-padded by taking the last two characters, so month 3
                    ' gives "03" and month 11 gives "11".
                    Label_Movie_Update.Text = "Info updated on " & DatesJ.LastWriteTime.Year & "-" & Microsoft.VisualBasic.Right("0" & DatesJ.LastWriteTime.Month, 2) & "-" & Microsoft.VisualBasic.Right("0" & DatesJ.LastWriteTime.Day, 2)
                    DatesJ = Nothing
                End If
            Catch ex As Exception
                Update_LOG("ERROR [TreeView_TV_AfterSelect.InfoUpd(" & vMovieID & ")] [" & ex.Message & "]", False, "", False)
                Label_Movie_Update.Text = "Info updated on ????-??-??"
            End Try

            ' Reached when offline without a cache or when the download failed, so the form stays
            ' cleared.
            If File.Exists(MovieJSONPath) = False Then
                Update_Status("db " & vMovieID & ".json not found!", True)
                Me.Cursor = Cursors.Default
                PRG_Busy = False
                Exit Sub
            End If

            CK_Watched.Checked = False
            CK_Watched.Enabled = True

            ' A Nothing result means the cache could not be read, and one fresh download is tried
            ' before giving up.
            Dim JSON_File As Object = Read_JSON_File(MovieJSONPath)

            If JSON_File Is Nothing Then
                Dim DownloadOK As Boolean = Download_Movie(vMovieID, False) 'Try to download again
                If DownloadOK = True Then JSON_File = Read_JSON_File(MovieJSONPath)
                ' If the download fails, JSON_File stays Nothing, so the download, corruption and
                ' availability messages all appear.
                If DownloadOK = False Or JSON_File Is Nothing Then
                    If DownloadOK = False Then my_Msgbox("Error: cannot update " & vMovieID & ".json, verify the log.", MessageBoxIcon.Error, False)
                    If JSON_File Is Nothing Then my_Msgbox("Error: cannot open " & vMovieID & ".json, the file is corrupted.", MessageBoxIcon.Error, False)
                    TabControl_Tv.SelectTab(TabPage_AddSeries)
                    Me.Cursor = Cursors.Default
                    PRG_Busy = False
                    If JSON_File Is Nothing Then
                        my_Msgbox("Error: this movie is no longer available. Probably the ID is changed.", MessageBoxIcon.Error, False)
                        If my_Msgbox("Do you want to delete it and automatically search the new movie data?", MessageBoxIcon.Question, True) = Windows.Forms.DialogResult.Yes Then
                            PRV_TreeMovieID = vMovieID
                            ' The title is copied into the search box before the delete handler
                            ' runs, and the search starts only when a title was found.
                            If DBXML_Movies.RS_Search("id='" & vMovieID & "'") = True Then
                                TB_SearchMovie.Text = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("title"))
                                TSM_Del_Movie_Click(TreeView_TV, Nothing)
                                If TB_SearchMovie.Text <> "" Then Call PB_GetData_Click(Nothing, Nothing)
                            End If
                        End If
                    End If
                    Exit Sub
                End If
            End If

            ' These five fields are kept in variables so that empty ones can be filled from the
            ' English file below.
            MV_Runtime = Read_JSON_Value(JSON_File, "runtime", "", "") 'string
            MV_Tagline = Read_JSON_Value(JSON_File, "tagline", "", "")
            MV_Overview = Read_JSON_Value(JSON_File, "overview", "", "")
            MV_Country = Read_JSON_Values(JSON_File, "production_countries", "name", ", ", False, "")
            MV_Trailer = Read_JSON_Values(JSON_File, "trailers|youtube", "source", ", ", True, "")

            If DB_Language.ToUpper <> "EN" Then
                Dim JSON_FileEN As Object
                If File.Exists(FallbackJSONPath) = False Then Call Download_Movie(vMovieID, True)
                ' The English file is opened only when at least one field is empty, and only the
                ' empty fields are replaced.
                If MV_Runtime = "" Or MV_Tagline = "" Or MV_Overview = "" Or MV_Country = "" Or MV_Trailer = "" Then
                    JSON_FileEN = Read_JSON_File(FallbackJSONPath)
                    If JSON_FileEN IsNot Nothing Then
                        Try
                            If MV_Runtime = "" Then MV_Runtime = Read_JSON_Value(JSON_FileEN, "runtime", "", "")
                            If MV_Tagline = "" Then MV_Tagline = Read_JSON_Value(JSON_FileEN, "tagline", "", "")
                            If MV_Overview = "" Then MV_Overview = Read_JSON_Value(JSON_FileEN, "overview", "", "")
                            If MV_Country = "" Then MV_Country = Read_JSON_Values(JSON_FileEN, "production_countries", "name", ", ", False, "")
                            If MV_Trailer = "" Then MV_Trailer = Read_JSON_Values(JSON_FileEN, "trailers|youtube", "source", ", ", True, "")
                            JSON_FileEN = Nothing
                        Catch ex As Exception
                            Update_LOG("ERROR [TreeView_TV_AfterSelect.readJSON(en)] [" & ex.Message & "]", False, "", False)
                        End Try
                    End If
                End If
            End If

            ' A runtime of "120" is shown as "120 m.", and an empty one as "?".
            If MV_Runtime <> "" Then
                MV_Runtime = MV_Runtime & " m."
            Else
                MV_Runtime = "?"
            End If

            MV_IMDbID = Read_JSON_Value(JSON_File, "imdb_id", "", "")
            ' Both IDs go into the Info menu item, which becomes reachable through the title's
            ' context menu.
            TSM_Info.Text = "TheMovieDB.org id: " & vMovieID & " - IMDb.com id: " & MV_IMDbID

            TB_Movie_Title.ContextMenuStrip = CMS_Info

            TB_Movie_Title.Text = Read_JSON_Value(JSON_File, "title", "", "") 'string
            ' The tab handler reads the movie ID from this Tag and the IMDb ID from the release
            ' date Tag, and treats an empty title Tag as no movie selected.
            TB_Movie_Title.Tag = vMovieID
            TB_Movie_Released.Text = Read_JSON_Value(JSON_File, "release_date", "", "") 'string
            TB_Movie_Released.Tag = MV_IMDbID 'string
            TB_Movie_Runtime.Text = MV_Runtime

            TB_Movie_Tagline.Text = MV_Tagline
            ' The tab handler uses this Tag as the YouTube video ID for the trailer player, and an
            ' empty Tag means no trailer.
            TB_Movie_Tagline.Tag = MV_Trailer

            MV_Budget = Read_JSON_Value(JSON_File, "budget", "", "") 'string
            MV_Revenue = Read_JSON_Value(JSON_File, "revenue", "", "") 'string

            ' Empty or "0" shows as "$--". Otherwise the value is grouped with no decimals, so
            ' "63000000" becomes "63,000,000" where the culture groups with commas, and text that
            ' FormatNumber rejects shows as "$?".
            If MV_Budget = "" Or MV_Budget = "0" Then
                MV_Budget = "--"
            Else
                Try
                    MV_Budget = FormatNumber(MV_Budget, 0, TriState.True, TriState.False, TriState.UseDefault) 'string
                Catch ex As Exception
                    MV_Budget = "?" 'string
                End Try
            End If

            If MV_Revenue = "" Or MV_Revenue = "0" Then
                MV_Revenue = "--"
            Else
                Try
                    MV_Revenue = FormatNumber(MV_Revenue, 0, TriState.True, TriState.False, TriState.UseDefault) 'string
                Catch ex As Exception
                    MV_Revenue = "?" 'string
                End Try
            End If
            Label_Budget.Text = "$" & MV_Budget
            Label_Revenue.Text = "$" & MV_Revenue

            ' Directors and writers come from the same crew array, and the two calls differ only
            ' in their last argument.
            TB_Movie_Director.Text = Read_JSON_Values(JSON_File, "casts|crew", "name", ", ", False, "job|Director")
            TB_Movie_Writer.Text = Read_JSON_Values(JSON_File, "casts|crew", "name", ", ", False, "department|Writing")

            TB_Movie_Language.Text = Read_JSON_Values(JSON_File, "spoken_languages", "name", ", ", False, "")
            ' The original title is kept in the language box's Tag.
            TB_Movie_Language.Tag = Read_JSON_Value(JSON_File, "original_title", "", "")

            TB_Movie_Country.Text = Read_JSON_Values(JSON_File, "production_countries", "name", ", ", False, "")
            TB_Movie_Genre.Text = Read_JSON_Values(JSON_File, "genres", "name", ", ", False, "")
            ' Certifications from every release country are joined into one comma-separated
            ' string.
            TB_Movie_PG.Text = Read_JSON_Values(JSON_File, "releases|countries", "certification", ", ", False, "")

            TB_Movie_Studio.Text = Read_JSON_Values(JSON_File, "production_companies", "name", ", ", False, "")
            TB_Movie_Overview.Text = MV_Overview

            ' Only movies in the library XML get the watched flag and location. A watched value of
            ' "Y" in any case checks the box, which was cleared above.
            If DBXML_Movies.RS_Search("id='" & vMovieID & "'") Then
                Dim MV_Watched As String = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("watched"))
                Dim MV_Location As String = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("location"))
                If MV_Watched.ToUpper = "Y" Then CK_Watched.Checked = True
                CB_Movie_Location.Enabled = True
                CB_Movie_Location.Text = MV_Location
                PB_Location.Enabled = True
                PB_Location.Image = PB_Location_C.Image
            End If

            ' Reselecting the same movie goes to TabPage_Series. From the add or bloopers tab, a
            ' new movie also switches to TabPage_Series. Otherwise the current tab's handler is
            ' called directly, because leaving the same tab selected raises no
            ' SelectedIndexChanged to refill it.
            If PrvMovieID = vMovieID Then
                TabControl_Tv.SelectedTab = TabPage_Series
            Else
                If TabControl_Tv.SelectedTab Is TabPage_AddSeries Or TabControl_Tv.SelectedTab Is TabPage_Bloopers Then
                    TabControl_Tv.SelectedTab = TabPage_Series
                Else
                    TabControl_Tv_SelectedIndexChanged(Nothing, Nothing)
                End If

            End If

            ' DoEvents lets the filled text fields paint before the slower image, IMDb and cast
            ' loading below.
            Label_About.Focus()
            Application.DoEvents()

            Dim MV_Vote As String = Read_JSON_Value(JSON_File, "vote_average", "", "")
            Dim MV_Votes As String = Read_JSON_Value(JSON_File, "vote_count", "", "")
            Dim vVote As Double = 0

            If MV_Vote <> "" Then
                TB_Movie_Votes.Text = MV_Vote & "/10 (" & MV_Votes & " votes)" 'string
                Try
                    ' A vote that cannot be converted becomes 0, so no star image is changed.
                    vVote = Convert.ToDouble(MV_Vote)
                Catch ex As Exception
                    vVote = 0
                End Try

                ' For each star i from 1 to 10, a vote above i minus 0.5 sets PictureBox_Star2's
                ' image and a vote of at least i replaces it with PictureBox_Star1's. Star 1 uses
                ' above 0 instead of above 0.5. For example, 6.7 gives Star1 on stars 1 to 6,
                ' Star2 on star 7, and leaves stars 8 to 10 unchanged.
                If vVote > 0 Then PB_Star_1.Image = PictureBox_Star2.Image
                If vVote >= 1 Then PB_Star_1.Image = PictureBox_Star1.Image
                If vVote > 1.5 Then PB_Star_2.Image = PictureBox_Star2.Image
                If vVote >= 2 Then PB_Star_2.Image = PictureBox_Star1.Image
                If vVote > 2.5 Then PB_Star_3.Image = PictureBox_Star2.Image
                If vVote >= 3 Then PB_Star_3.Image = PictureBox_Star1.Image
                If vVote > 3.5 Then PB_Star_4.Image = PictureBox_Star2.Image
                If vVote >= 4 Then PB_Star_4.Image = PictureBox_Star1.Image
                If vVote > 4.5 Then PB_Star_5.Image = PictureBox_Star2.Image
                If vVote >= 5 Then PB_Star_5.Image = PictureBox_Star1.Image
                If vVote > 5.5 Then PB_Star_6.Image = PictureBox_Star2.Image
                If vVote >= 6 Then PB_Star_6.Image = PictureBox_Star1.Image
                If vVote > 6.5 Then PB_Star_7.Image = PictureBox_Star2.Image
                If vVote >= 7 Then PB_Star_7.Image = PictureBox_Star1.Image
                If vVote > 7.5 Then PB_Star_8.Image = PictureBox_Star2.Image
                If vVote >= 8 Then PB_Star_8.Image = PictureBox_Star1.Image
                If vVote > 8.5 Then PB_Star_9.Image = PictureBox_Star2.Image
                If vVote >= 9 Then PB_Star_9.Image = PictureBox_Star1.Image
                If vVote > 9.5 Then PB_Star_10.Image = PictureBox_Star2.Image
                If vVote >= 10 Then PB_Star_10.Image = PictureBox_Star1.Image
            Else
                TB_Movie_Votes.Text = "no votes present"
            End If

            If Read_JSON_Value(JSON_File, "backdrop_path", "", "") <> "" Then
                ' The file name names the local cache file under the movie's folder, and the full
                ' path fills the <imgfile> placeholder of DB_URL_Images to make the download URL.
                BackdropFile = Path.GetFileName(Read_JSON_Value(JSON_File, "backdrop_path", "", ""))
                BackdropURL = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(JSON_File, "backdrop_path", "", "")) 'Search string
                If showImage(PB_Movie_Backdrop, DB_PATH_Images_Backdrop & vMovieID & "\", BackdropFile, BackdropURL, PB_DWL_Screens, PB_NOT_Screens, False, PBAR_Screen, True, 0, 0, False) = False Then
                    NeedRescan = True
                End If
            End If

            If Read_JSON_Value(JSON_File, "poster_path", "", "") <> "" Then
                PosterFile = Path.GetFileName(Read_JSON_Value(JSON_File, "poster_path", "", ""))
                PosterURL = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(JSON_File, "poster_path", "", "")) 'Search string
                If showImage(PB_Movie_Poster, DB_PATH_Images_Poster & vMovieID & "\", PosterFile, PosterURL, PB_DWL_Posters, PB_NOT_Seasons, False, PBAR_Season, True, 0, 0, False) = False Then
                    NeedRescan = True
                End If
            End If
            Dim MV_Message As String = "" 'Message page

            ' Maps upper-cased IMDb cast names to IMDb IDs, so the movie's cast can be matched by
            ' name without regard to case.
            Dim CastList As New Hashtable

            ' Without an IMDb ID, the quotes, trivia and goofs pages all get the same message and
            ' no IMDb download is tried.
            If MV_IMDbID = "" Then
                MV_Message = "<body style='margin: 0px 0px 0px 0px;'><div style='font-size:12px; font-family:Arial; text-align:center;'><br><br><b>Cannot download data: IMDb ID not available</b></div></body>"
                WB_Movie_Quotes.DocumentText = MV_Message
                WB_Movie_Trivia.DocumentText = MV_Message
                WB_Movie_Goofs.DocumentText = MV_Message
            Else
                Call Download_IMDb_Data(MV_IMDbID, False)

                Show_Wait_Panel("Loading IMDb data")
                Dim IMDbDataFile As String = DB_PATH_IMDB & "data-" & MV_IMDbID & ".xml"

                ' A missing data file after the download attempt is shown as a message, not an
                ' error, and the text depends on whether the program is offline.
                If File.Exists(IMDbDataFile) = False Then 'maybe the file doesn't exist, this is OK (not always there is info)
                    If PRG_OFFLINE_Mode = True Then
                        MV_Message = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br><br><b>Working in offline mode: cannot download data</b>")
                    Else
                        MV_Message = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br><br><b>Error: " & MV_IMDbID & ".xml not found. Verify the log (download error?).</b>")
                    End If
                    WB_Movie_Quotes.DocumentText = MV_Message
                    WB_Movie_Trivia.DocumentText = MV_Message
                    WB_Movie_Goofs.DocumentText = MV_Message
                Else
                    Dim XmlFile As XmlNodeList
                    Dim SingleNode As XmlNode = Nothing
                    Dim vData As String = ""
                    XmlFile = readXMLdocument(IMDbDataFile, "imdbdata")
                    If XmlFile Is Nothing Then
                        MV_Message = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br><br><b>Error: " & MV_IMDbID & ".xml is corrupted. Verify the log.</b>")
                        WB_Movie_Quotes.DocumentText = MV_Message
                        WB_Movie_Trivia.DocumentText = MV_Message
                        WB_Movie_Goofs.DocumentText = MV_Message
                    Else
                        If XmlFile.Count > 0 Then

                            Show_Wait_Panel("Loading IMDb data (cast)")
                            SingleNode = XmlFile(0)
                            Dim CastNodes As XmlNodeList
                            Try
                                CastNodes = XmlFile(0).SelectNodes("castdata/cast")
                                If CastNodes.Count > 0 Then
                                    For Each CastNode As XmlNode In CastNodes
                                        Dim IMDb_Cast_ID As String = readXMLattribute(CastNode, "id")
                                        Dim IMDb_Cast_Name As String = System.Web.HttpUtility.HtmlDecode(readXML(CastNode, "", "", False, ""))
                                        ' When a name appears twice, the first ID read is kept.
                                        If Not CastList.ContainsKey(IMDb_Cast_Name.ToUpper) Then CastList.Add(IMDb_Cast_Name.ToUpper, IMDb_Cast_ID)
                                    Next
                                End If
                            Catch ex As Exception
                                Update_LOG("ERROR [TreeView_TV_AfterSelect.xml_castdata] [" & ex.Message & "]", False, "", False)
                            End Try

                            Show_Wait_Panel("Loading IMDb data (quotes)")
                            ' Shared fallback page for quotes, trivia and goofs when their node
                            ' yields no text.
                            Dim MV_NODATA As String = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>No data available.")
                            ' Entries are read with a divider line as the last argument, and the
                            ' result is passed through ReInsert_HTML_Code before it goes into the
                            ' left-aligned template.
                            vData = readXML(SingleNode, "quotesdata/quotes", "", False, "<br><br>" & WB_HTML_DIV_Line & "<br>")
                            If vData = "" Then
                                vData = MV_NODATA
                            End If
                            WB_Movie_Quotes.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(vData))

                            Show_Wait_Panel("Loading IMDb data (trivia)")
                            vData = readXML(SingleNode, "triviadata/trivia", "", False, "<br><br>" & WB_HTML_DIV_Line & "<br>")
                            If vData = "" Then
                                vData = MV_NODATA
                            End If
                            WB_Movie_Trivia.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(vData))

                            Show_Wait_Panel("Loading IMDb data (goofs)")
                            vData = readXML(SingleNode, "goofsdata/goofs", "", False, "<br><br>" & WB_HTML_DIV_Line & "<br>")
                            If vData = "" Then
                                vData = MV_NODATA
                            End If
                            WB_Movie_Goofs.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(vData))

                        End If
                    End If
                End If
            End If

            Update_Status("", False)

            Dim vCastName As String = ""
            Dim vCastID As String = ""
            Dim vCastCharacter As String = ""
            'Cast
            Dim CastItems As [Object]() = JSON_File("casts")("cast")
            Dim Cast As [Object] = Nothing

            Show_Wait_Panel("Loading cast data")

            For Each Cast In CastItems
                vCastName = Read_JSON_Value(Cast, "name", "", "")
                vCastID = Read_JSON_Value(Cast, "id", "", "")
                vCastCharacter = Read_JSON_Value(Cast, "character", "", "")
                ' Entries without an ID are skipped. The item Name is the TMDb ID, and the Tag is
                ' the matching IMDb ID or "*" when the name is not in CastList.
                If vCastID <> "" Then
                    Try
                        Dim add As New System.Windows.Forms.ListViewItem
                        add.Text = vCastName
                        add.Name = vCastID
                        If CastList.ContainsKey(vCastName.ToUpper) Then add.Tag = CastList(vCastName.ToUpper) Else add.Tag = "*"
                        add.SubItems.Add(vCastCharacter)
                        ' An error on one actor is swallowed, so only that actor is left out of
                        ' the list.
                        ListView_Cast.Items.Add(add)
                    Catch ex As Exception
                    End Try
                End If
            Next

            Show_Wait_Panel("")
            Update_Status("", False)

            ' One failed backdrop or poster is enough to switch to offline mode.
            If NeedRescan Then Call Offline_Mode(True)

            Me.Cursor = Cursors.Default
            PRG_Busy = False
        Catch ex As Exception
            ' Any other error is logged and reported, and the wait panel, cursor and busy flag are
            ' reset so the form is not left in its loading state.
            Update_LOG("ERROR [TreeView_TV_AfterSelect] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("TreeView_TV_AfterSelect [" & ex.Message & "]")
            Show_Wait_Panel("")
            Update_Status("Fatal error while reading data, verify the log", True)
            Me.Cursor = Cursors.Default
            PRG_Busy = False
        End Try

    End Sub

End Class
