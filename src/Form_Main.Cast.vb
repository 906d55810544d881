Imports System.Xml
Imports System.Web

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    Private PRV_SearchData As Hashtable


    Private Sub Download_Actor_Data(ByVal my_ID As String, ByVal my_IMDb_ID As String, Optional ByVal my_ForceUpdate As Boolean = False)
        Dim my_File As String = DB_PATH_Actors & "actor-" & my_ID & ".json"

        If Verify_DBFile_toUpdate(my_File, "") Or my_ForceUpdate = True Then
            Show_Wait_Panel("Downloading data")
            Update_Status("Downloading [" & PRV_Selected_Actor & "] data, please wait...", False)

            If Download_Actor(my_ID) = True Then
                Update_Status("", False)
            End If

            Show_Wait_Panel("")
        End If

        If my_IMDb_ID <> "-" Then
            Show_Wait_Panel("Downloading IMDb data")
            Update_Status("Downloading [" & PRV_Selected_Actor & "] IMDb data, please wait...", False)

            If Download_IMDb_Cast_Data(my_IMDb_ID) = True Then
                Update_Status("", False)
            End If

            Show_Wait_Panel("")
        End If

        Try
            If System.IO.File.Exists(my_File) = True Then
                Dim my_FileInfo As New System.IO.FileInfo(my_File)
                Label_Actor_Update.Text = "Updated: " & my_FileInfo.LastWriteTime.Year & "-" & Strings.Right("0" & my_FileInfo.LastWriteTime.Month, 2) & "-" & Strings.Right("0" & my_FileInfo.LastWriteTime.Day, 2)
                my_FileInfo = Nothing
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Download_Actor_Data.InfoUpd(" & my_ID & ")] [" & ex.Message & "]")
            Label_Actor_Update.Text = "Info updated on ????-??-??" ' Info updated on
        End Try
    End Sub


    ''' <summary>
    ''' Loads the selected actor's JSON for the picture, biography, age, birthplace and filmography.
    ''' It then loads the IMDb XML for birth name, height, nickname, quotes, trivia and the Various
    ''' tab, and last it refreshes the Images or posters tab if one is open.
    ''' </summary>
    Private Sub ListView_Cast_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_Cast.SelectedIndexChanged
        Dim my_File As String
        Dim my_HTML_Data As String = ""
        Dim my_File_IMDb As String
        Dim my_Birthday_Parts() As String
        Dim my_ID As String
        Dim my_IMDb_ID As String
        Dim my_JSon As String
        Dim my_JSon_Data As Object
        Dim my_Image_URL As String
        Dim my_actor_Birthday As String
        Dim my_actor_Age As String

        Try
            If ListView_Cast.SelectedItems.Count > 0 Then
                ' The item's Name holds the actor ID. Its Tag holds the IMDb ID, where "*" means
                ' not looked up yet and "-" means none.
                If IsNothing(ListView_Cast.SelectedItems(0).Name) = False Then
                    my_ID = ListView_Cast.SelectedItems(0).Name
                    my_IMDb_ID = ListView_Cast.SelectedItems(0).Tag
                    my_HTML_Data = ""

                    PRV_Selected_Actor = ListView_Cast.SelectedItems(0).Text

                    If my_IMDb_ID = "*" Then
                        ' The lookup result is written back to the Tag, so selecting the same
                        ' actor again skips the search.
                        my_IMDb_ID = Find_IMDb_Actor_ID(PRV_Selected_Actor, my_ID)
                        ListView_Cast.SelectedItems(0).Tag = my_IMDb_ID
                    End If

                    PRV_IMDB_Cast_ID = my_IMDb_ID

                    ' Runs before the file is read, so the JSON and IMDb files are downloaded or
                    ' refreshed first.
                    Download_Actor_Data(my_ID, my_IMDb_ID)

                    Show_Wait_Panel("Loading data")
                    ListView_Filmography.Items.Clear()

                    ' Read json file
                    my_File = DB_PATH_Actors & "actor-" & my_ID & ".json"

                    ' With no JSON file the filmography stays empty and only a message is shown.
                    ' The IMDb section below still runs.
                    If System.IO.File.Exists(my_File) = False Then
                        PB_Cast_Actor.Image = PB_Blank_Actor.Image

                        If PRG_OFFLINE_Mode = True Then
                            my_HTML_Data = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>Working in offline mode: cannot download data</div></body>")
                        Else
                            my_HTML_Data = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>Error: db " & "actor-" & my_ID & ".json" & " not found. Verify the log (download error?).</div></body>")
                        End If
                    Else
                        my_JSon_Data = Read_JSON_File(DB_PATH_Actors & "actor-" & my_ID & ".json")

                        If my_JSon_Data Is Nothing Then
                            my_MsgBox("Error reading " & DB_PATH_Actors & "actor-" & my_ID & ".json - wrong json format?", Windows.Forms.MessageBoxIcon.Error)
                            Show_Wait_Panel("")
                            ' Leaving here skips the IMDb section, and the biography browser keeps
                            ' the previous actor's page.
                            Exit Sub
                        End If

                        ' my_JSon is reused here for the picture's file name. An empty
                        ' profile_path gives an empty name, and the URL is then blanked too.
                        my_JSon = System.IO.Path.GetFileName(Read_JSON_Value(my_JSon_Data, "profile_path", "", ""))
                        my_Image_URL = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(my_JSon_Data, "profile_path", "", ""))

                        If my_JSon = "" Then
                            my_Image_URL = ""
                        End If

                        showImage(PB_Cast_Actor, DB_PATH_Images_Actor & my_ID, my_JSon, my_Image_URL, PB_DWL_Posters, PB_Blank_Actor, , PBAR_Cast)

                        ' Show actor data
                        my_HTML_Data = HttpUtility.HtmlEncode(Read_JSON_Value(my_JSon_Data, "biography", "", "")).Replace("\n", "<br>")
                        my_HTML_Data = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", my_HTML_Data)

                        my_actor_Birthday = Read_JSON_Value(my_JSon_Data, "birthday", "", "")

                        my_actor_Age = ""
                        If my_actor_Birthday <> "" Then
                            Try
                                my_Birthday_Parts = my_actor_Birthday.Split("-"c)
                                If my_Birthday_Parts.Length = 3 Then
                                    ' Expects year-month-day. A non-numeric part or an impossible
                                    ' date throws, and the Catch leaves the age empty.
                                    Dim my_Calc_Date As New Date(CInt(my_Birthday_Parts(0)), CInt(my_Birthday_Parts(1)), CInt(my_Birthday_Parts(2)))
                                    ' DateDiff by month counts calendar month boundaries, so one
                                    ' is taken off when today's day of the month is before the
                                    ' birth day. Example: 480 boundaries crossed, born on the
                                    ' 20th, today the 10th gives (480 - 1) / 12 = 39.9, floored to
                                    ' 39.
                                    my_actor_Age = Math.Floor((DateDiff(DateInterval.Month, my_Calc_Date, Now) - If(Now.Day < my_Calc_Date.Day, 1, 0)) / 12)
                                End If
                            Catch ex As Exception
                                my_actor_Age = ""
                            End Try
                        End If

                        TB_Actor_Birthday.Text = my_actor_Birthday
                        TB_Actor_Age.Text = my_actor_Age
                        TB_Actor_Birthplace.Text = Read_JSON_Value(my_JSon_Data, "place_of_birth", "", "")

                        Dim my_Actor_Item As Object
                        ' Cast and crew credits go into the same list. Cast rows get the character
                        ' and the job "Cast"; crew rows get no character and the job from the
                        ' JSON.
                        Dim my_Lists() As String = {"cast", "crew"}
                        Dim my_List As String = ""
                        Dim my_ListItems As Object
                        For Each my_List In my_Lists
                            my_ListItems = my_JSon_Data("credits")(my_List)

                            If Not my_ListItems Is Nothing Then
                                Dim my_Listitem As System.Windows.Forms.ListViewItem
                                Dim my_release_date As String = ""
                                Dim my_Title As String = ""
                                Dim my_Character As String = ""
                                Dim my_Job As String = ""
                                Dim my_Movie_ID As String = ""
                                Dim my_Image As String = ""

                                For Each my_Actor_Item In my_ListItems
                                    ' Each credit has its own Try, so one bad entry is skipped
                                    ' without losing the rest of the list.
                                    Try
                                        my_release_date = Read_JSON_Value(my_Actor_Item, "release_date", "", "")
                                        my_Title = Read_JSON_Value(my_Actor_Item, "title", "", "")

                                        If my_List = "cast" Then
                                            my_Character = Read_JSON_Value(my_Actor_Item, "character", "", "")
                                            my_Job = "Cast"
                                        Else
                                            my_Character = ""
                                            my_Job = Read_JSON_Value(my_Actor_Item, "job", "", "")
                                        End If

                                        my_Movie_ID = Read_JSON_Value(my_Actor_Item, "id", "", "")
                                        my_Image = Read_JSON_Value(my_Actor_Item, "poster_path", "", "")
                                        ' No poster leaves the image field empty, so the posters tab skips the movie.
                                        If my_Image <> "" Then my_Image = DB_URL_Images.Replace("<imgfile>", my_Image)
                                        my_Listitem = New ListViewItem
                                        my_Listitem.Text = my_release_date
                                        my_Listitem.SubItems.Add(my_Title)
                                        my_Listitem.SubItems.Add(my_Character)
                                        my_Listitem.SubItems.Add(my_Job)

                                        ' The Tag packs release date|movie id|poster URL|title,
                                        ' and only when both date and id are present; otherwise it
                                        ' is empty. With no poster the third field is empty.
                                        If my_release_date <> "" And my_Movie_ID <> "" Then
                                            my_Listitem.Tag = my_release_date & "|" & my_Movie_ID & "|" & my_Image & "|" & my_Title
                                        Else
                                            my_Listitem.Tag = ""
                                        End If

                                        ListView_Filmography.Items.Add(my_Listitem)
                                    Catch ex As Exception
                                    End Try
                                Next

                                ' Lets the UI repaint after each list is filled.
                                Application.DoEvents()
                            End If
                        Next
                    End If

                    ' Show actorc data from IMDb
                    my_File_IMDb = DB_PATH_IMDB & "cast\" & "cast-" & my_IMDb_ID & ".xml"

                    my_JSon = ""
                    ' Offline mode wins over the "-" message. Any of the three cases puts the same
                    ' page into all three IMDb tabs.
                    If my_IMDb_ID = "-" Or System.IO.File.Exists(my_File_IMDb) = False Then
                        If PRG_OFFLINE_Mode = True Then
                            my_JSon = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>Working in offline mode: cannot download data.")
                        ElseIf my_IMDb_ID = "-" Then
                            my_JSon = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>No data found on IMDb.")
                        Else
                            my_JSon = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>Error: " & "cast-" & my_IMDb_ID & ".xml not found. Verify the log (download error?).")
                        End If

                        WB_Cast_Quotes.DocumentText = my_JSon
                        WB_Cast_Trivia.DocumentText = my_JSon
                        WB_Cast_Various.DocumentText = my_JSon
                    Else
                        Dim my_XNLIst As XmlNodeList
                        Dim my_XNode As XmlNode
                        Dim my_Cast_IMDb_Data As String
                        Dim my_Message As String
                        Dim my_Various_Data As Boolean

                        my_JSon = ""
                        my_XNLIst = readXMLdocument(my_File_IMDb, "imdbdata")

                        ' Nothing means the XML could not be read. The biography then keeps
                        ' whatever the JSON section set.
                        If my_XNLIst Is Nothing Then
                            my_JSon = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>Error: " & "cast-" & my_IMDb_ID & ".xml is corrupted. Verify the log.")
                            WB_Cast_Quotes.DocumentText = my_JSon
                            WB_Cast_Trivia.DocumentText = my_JSon
                            WB_Cast_Various.DocumentText = my_JSon
                        Else
                            my_Message = WB_HTML_Data.Replace("%ALIGN%", "center").Replace("%HTML%", "<br>No data available.")

                            ' Only the first imdbdata node is used.
                            my_XNode = my_XNLIst(0)

                            my_Cast_IMDb_Data = ""
                            my_Cast_IMDb_Data = readXML(my_XNode, "birthname/data", "", False)
                            If my_Cast_IMDb_Data.Trim <> "" Then
                                ' Tags are stripped and entities decoded for the plain text boxes.
                                ' A blank value, even one of spaces only, shows "-".
                                TB_Actor_Birthname.Text = HttpUtility.HtmlDecode(Remove_HTML_Code(my_Cast_IMDb_Data))
                            Else
                                TB_Actor_Birthname.Text = "-"
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "height/data", "", False)
                            If my_Cast_IMDb_Data.Trim <> "" Then
                                TB_Actor_Height.Text = HttpUtility.HtmlDecode(Remove_HTML_Code(my_Cast_IMDb_Data))
                            Else
                                TB_Actor_Height.Text = "-"
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "nickname/data", "", False)
                            If my_Cast_IMDb_Data.Trim <> "" Then
                                ' The [BR] markers between nicknames become comma separators.
                                TB_Actor_Nickname.Text = HttpUtility.HtmlDecode(Remove_HTML_Code(my_Cast_IMDb_Data).Replace("[BR]", ", "))
                            Else
                                TB_Actor_Nickname.Text = "-"
                            End If


                            my_Cast_IMDb_Data = readXML(my_XNode, "biography/data", "", False)
                            If my_Cast_IMDb_Data.Trim <> "" Then
                                ' An IMDb biography replaces the JSON one built above. When there
                                ' is none, the JSON biography stays.
                                my_HTML_Data = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code("(from IMDb):<br><br>" & my_Cast_IMDb_Data))
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "quotes/data", "", False)
                            ' Unlike the text boxes above, quotes and trivia are tested without
                            ' Trim, so a value of spaces only is shown instead of "No data
                            ' available.".
                            If my_Cast_IMDb_Data <> "" Then
                                WB_Cast_Quotes.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(my_Cast_IMDb_Data))
                            Else
                                WB_Cast_Quotes.DocumentText = my_Message
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "trivia/data", "", False)
                            If my_Cast_IMDb_Data <> "" Then
                                WB_Cast_Trivia.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(my_Cast_IMDb_Data))
                            Else
                                WB_Cast_Trivia.DocumentText = my_Message
                            End If

                            my_Various_Data = False
                            ' my_JSon now collects the Various sections. my_Various_Data records
                            ' whether any section was added, since the text never stays empty
                            ' after the leading "<br>".
                            my_JSon = "<br>"
                            my_Cast_IMDb_Data = readXML(my_XNode, "spouse/data", "", False)
                            If my_Cast_IMDb_Data <> "" Then
                                ' Row ends are turned into "<br>" before Remove_HTML_Code runs.
                                ' Salary below is handled the same way.
                                my_JSon = my_JSon & "<div style='font-size:14px;'><b>Spouse</b></div><br>" & Remove_HTML_Code(my_Cast_IMDb_Data.Replace("</tr>", "<br>")) & "<br><br>" & WB_HTML_DIV_Line & "<br>"
                                my_Various_Data = True
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "trademark/data", "", False)
                            If my_Cast_IMDb_Data <> "" Then
                                ' Each trademark paragraph becomes a line starting with "- ".
                                my_JSon = my_JSon & "<div style='font-size:14px;'><b>Trade Mark</b></div><br>" & my_Cast_IMDb_Data.Replace("<p>", "- ").Replace("</p>", "<br>") & "<br>" & WB_HTML_DIV_Line & "<br>"
                                my_Various_Data = True
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "salary/data", "", False)
                            If my_Cast_IMDb_Data <> "" Then
                                my_JSon = my_JSon & "<div style='font-size:14px;'><b>Salary</b></div><br>" & Remove_HTML_Code(my_Cast_IMDb_Data.Replace("</tr>", "<br>")) & "<br><br>" & WB_HTML_DIV_Line & "<br>"
                                my_Various_Data = True
                            End If

                            my_Cast_IMDb_Data = readXML(my_XNode, "working/data", "", False)
                            If my_Cast_IMDb_Data <> "" Then
                                my_JSon = my_JSon & "<div style='font-size:14px;'><b>Working / worked in</b></div><br>" & my_Cast_IMDb_Data & WB_HTML_DIV_Line & "<br>"
                                my_Various_Data = True
                            End If

                            If my_Various_Data = True Then
                                WB_Cast_Various.DocumentText = WB_HTML_Data.Replace("%ALIGN%", "left").Replace("%HTML%", ReInsert_HTML_Code(my_JSon))
                            Else
                                WB_Cast_Various.DocumentText = my_Message
                            End If

                        End If
                    End If

                    ' Set only after both sections, so an IMDb biography can replace the JSON one.
                    WB_Cast_Biography.DocumentText = my_HTML_Data

                    Show_Wait_Panel("")
                    ' With the Images tab open, its change handler is called directly, with
                    ' Nothing arguments, so it reloads for the new actor. With the posters tab
                    ' open, that tab is reloaded instead.
                    If TabControl_Cast.SelectedTab Is TabPage_Images And my_IMDb_ID <> "" Then
                        TabControl_Cast_SelectedIndexChanged(Nothing, Nothing)
                    ElseIf TabControl_Cast.SelectedTab Is TabPage_Filmography_posters And my_ID <> "" Then
                        Show_Actor_Posters(my_ID)
                    End If
                Else
                    ' An item without a Name only resets the picture.
                    PB_Cast_Actor.Image = PB_Blank_Actor.Image
                    PB_Cast_Actor.Tag = ""
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [ListView_Cast_SelectedIndexChanged] [" & ex.Message & "]")
            GA_Report_ERR("ListView_Cast_SelectedIndexChanged [" & ex.Message & "]")
            ' The wait panel is hidden here as well, so a failure does not leave it on screen.
            Show_Wait_Panel("")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the clicked search result's overview and poster. The overview is downloaded only the
    ''' first time and then cached in PRV_SearchData.
    ''' </summary>
    Private Sub ListView_SearchMovie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_SearchMovie.Click
        Try
            Dim my_Selected_Items As System.Windows.Forms.ListView.SelectedListViewItemCollection = ListView_SearchMovie.SelectedItems

            If my_Selected_Items.Count() = 0 Then Exit Sub

            Dim my_ID As String = my_Selected_Items(0).Text
            Dim my_Data As String = ""

            If PRV_SearchData.Contains(my_ID) Then
                my_Data = PRV_SearchData(my_ID)

                ' "*" marks an overview not fetched yet. The result is cached even when it is
                ' empty, so an empty overview is not downloaded again and shows "Overview not
                ' available." instead.
                If my_Data = "*" Then
                    TB_SearchOverview.Text = "Downloading overview data. Please wait."
                    ' Lets the waiting message paint before the download blocks the UI thread.
                    Application.DoEvents()

                    Dim my_JSon_Data = WEB_Get_JSON(API_Language(DB_Mirror & DB_GetMovie.Replace("<id>", my_ID)))

                    my_Data = Read_JSON_Value(my_JSon_Data, "overview", "", "")
                    PRV_SearchData(my_ID) = my_Data
                End If
            End If

            If my_Data = "" Then
                my_Data = "Overview not available."
            End If

            TB_SearchOverview.Text = my_Data

            If DEV_Youtube = True Then
                Dim my_Clipboard As String
                Dim my_Time As Date

                my_Clipboard = Clipboard.GetText()

                my_Time = Now()

                ' With DEV_Youtube on, a clipboard text containing ".be/" is cut after it.
                ' "x.be/abc" gives "abc", which becomes "second column|ID|abc" and is written back
                ' to the clipboard.
                If InStr(my_Clipboard, ".be/") > 0 Then
                    my_Clipboard = Mid(my_Clipboard, InStr(my_Clipboard, ".be/") + 4)
                    my_Clipboard = my_Selected_Items(0).SubItems(1).Text & "|" & my_Selected_Items(0).Text & "|" & my_Clipboard

                    Me.Cursor = Cursors.WaitCursor

                    ' Writing to the clipboard is retried every 250 ms for about 10 seconds. The
                    ' status shows "(*)" on success and "(---)" when time runs out.
                    Do
                        Try
                            Clipboard.Clear()
                            Clipboard.SetText(my_Clipboard)
                            Update_Status("[" & my_Selected_Items(0).SubItems(1).Text & "] (*)")
                            Exit Do
                        Catch ex As Exception
                            System.Threading.Thread.Sleep(250)
                            Application.DoEvents()
                        End Try
                        If my_Time.AddSeconds(10) < Now() Then
                            Update_Status("[" & my_Selected_Items(0).SubItems(1).Text & "] (---)")
                            Exit Do
                        End If
                    Loop
                End If

                ' Reset whether or not the clipboard branch ran.
                Me.Cursor = Cursors.Default
            End If


            ' The Tag's first part is passed as the poster file name and the second as its URL. An
            ' empty Tag shows the "no poster" image.
            If my_Selected_Items(0).Tag <> "" Then
                Dim my_Poster_Parts() As String = Split(my_Selected_Items(0).Tag, "|")
                showImage(PB_SearchPoster, DB_PATH_Images_Poster & "_searchPosters", my_Poster_Parts(0), my_Poster_Parts(1), PB_DWL_Posters, PB_NOT_Seasons, , PBAR_SearchBanner)
            Else
                PB_SearchPoster.Image = PB_NOT_Seasons.Image
                PB_SearchPoster.Tag = ""
            End If
        Catch ex As Exception
            Update_LOG("ERROR [ListView_SearchMovie_Click] [" & ex.Message & "]")
            GA_Report_ERR("ListView_SearchMovie_Click [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Adds or replaces one movie record and writes the movie list to disk. An empty title is read
    ''' from the movie's JSON file, and the watched and location values of an existing record are
    ''' kept.
    ''' </summary>
    Private Function Add_MovieToDB(ByVal my_ID As String, ByVal my_Title As String, Optional ByVal my_Category As String = "Movies") As Boolean
        Dim my_Watched As String
        Dim my_Location As String
        Dim my_File As String
        Dim my_JSon_Data As Object

        Try
            my_Watched = ""
            my_Location = ""

            If my_Title = "" Then
                my_File = DB_PATH_Movies & my_ID & ".json"

                my_JSon_Data = Read_JSON_File(my_File)

                If my_JSon_Data Is Nothing Then
                    my_MsgBox("Error reading " & DB_PATH_Movies & my_ID & ".json - wrong json format?", Windows.Forms.MessageBoxIcon.Error)
                    Return False
                End If

                my_Title = Read_JSON_Value(my_JSon_Data, "title", "", "")
            End If

            ' Single quotes are doubled so the ID cannot break the quoted filter.
            If DBXML_Movies.RS_Search("id='" & Replace(my_ID, "'", "''") & "'") Then
                ' Watched and location are carried over only when exactly one record matches. With
                ' duplicate records both start empty.
                If DBXML_Movies.RS_SearchResult.Length = 1 Then
                    my_Watched = Read_DSItem(DBXML_Movies.RS_SearchResult(0).Item("watched"))
                    my_Location = Read_DSItem(DBXML_Movies.RS_SearchResult(0).Item("location"))
                End If
            End If

            ' Delete old movies records
            DBXML_Movies.RS_Delete("id='" & Replace(my_ID, "'", "''") & "'")
            DBXML_Movies.RS_AddNew()

            DBXML_Movies.RS_NewDataRow("id") = my_ID
            DBXML_Movies.RS_NewDataRow("title") = my_Title
            DBXML_Movies.RS_NewDataRow("category") = my_Category
            DBXML_Movies.RS_NewDataRow("watched") = my_Watched
            DBXML_Movies.RS_NewDataRow("location") = my_Location

            DBXML_Movies.RS_Save()

            ' Writes the whole list through a temporary file. It returns False without writing if
            ' a save is already running.
            DB_SaveXML()

            Return True
        Catch ex As Exception
            ' On any failure the error is logged and reported, and False is returned.
            Update_LOG("ERROR [Add_MovieToDB(" & my_ID & ")] [" & ex.Message & "]", True)
            GA_Report_ERR("Add_MovieToDB(" & my_ID & ") [" & ex.Message & "]")
            Return False
        End Try
    End Function

End Class
