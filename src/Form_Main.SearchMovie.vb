' Runs movie searches against the mirror server and adds the chosen results to the local database.
' Searches come from a typed title (PB_GetData_Click) or from every video file under a chosen
' folder (PB_ScanDir_Click). Both go through searchMovies, which fills ListView_SearchMovie and
' records each listed ID in the shared PRV_SearchData table, so one search session never lists a
' movie twice. Both callers reset that table before they start. Button_Add_Movie_Click then takes
' the checked or selected rows, calls Download_Movie to fetch each movie's JSON file and passes it
' to Add_MovieToDB. A failed download switches the program into offline mode, and the entry
' handlers check that mode before doing anything.
#Region "Imports"

Imports System.IO
Imports System.Threading
Imports System.Web.HttpUtility
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Globalization.CultureInfo
Imports System.Text.RegularExpressions.Regex
Imports System.Web.Script.Serialization.JavaScriptSerializer

Imports Free_MovieDB.My.Resources
Imports ICSharpCode

#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    'CONTROL PANEL - SEARCH MOVIE

#Region "FORM MAIN - SEARCH MOVIE"

    ' *************************************************************************************************
    ' SEARCH MOVIE - QUERY MIRROR SERVER AND FILL THE RESULT LIST
    '                RETURNS TRUE IF ALMOST ONE MOVIE HAS BEEN FOUND
    ' *************************************************************************************************
    Private Function searchMovies(ByVal my_Movie As String) As Boolean

        Dim my_Found As Boolean
        Dim my_JSON As Object
        Dim my_Result As Object

        Dim my_Poster_URL As String
        Dim my_Poster_File As String
        Dim my_ID As String

        Dim my_Item As ListViewItem

        Dim my_Title As String
        Dim my_Date As String
        Dim my_Name As String

        ' Returns True once any result carries an id, even if that id is already in PRV_SearchData
        ' and no new row is added, so a repeat hit still ends a scan retry. Each row holds the id
        ' as its text, the title and release date as subitems, and poster data in Tag.
        Try

            Me.Cursor = Cursors.WaitCursor

            ' PB_DWL_Posters' image is shown in the poster box while the query runs, and the
            ' DoEvents after it lets the form repaint before the blocking web call.
            PB_SearchPoster.Image = PB_DWL_Posters.Image

            TB_SearchOverview.Text = ""

            Application.DoEvents()

            API_Init()

            my_Found = False

            ' The title is URL-encoded before it replaces <search> in the query template, so
            ' "Blade Runner" is sent as "Blade+Runner". The whole URL then goes through
            ' API_Language before the request.
            my_JSON = WEB_Get_JSON(API_Language(DB_Mirror & DB_QueryMovie.Replace("<search>", UrlEncode(my_Movie))))

            ' A Nothing reply is treated as an unreachable mirror. The program enters offline
            ' mode, which makes the entry handlers refuse further searches, and the function
            ' reports no match.
            If my_JSON Is Nothing Then

                Offline_Mode(True)

                PB_SearchPoster.Image = Nothing

                Me.Cursor = Cursors.Default

                Return False

            End If

            ' A reply with no results member raises here and ends in the Catch, which returns
            ' False.
            For Each my_Result In my_JSON("results")

                my_Name = Read_JSON_Value(my_Result, "title", "", "")

                my_ID = ""
                my_Poster_URL = ""
                my_Poster_File = ""
                my_Title = ""
                my_Date = ""

                my_ID = Read_JSON_Value(my_Result, "id", "", "")

                ' Results without an id are skipped and do not count as found.
                If my_ID <> "" Then

                    my_Found = True

                    ' PRV_SearchData lives for the whole search session, so during a folder scan a
                    ' movie matched by several file names appears only once in the list.
                    If Not PRV_SearchData.ContainsKey(my_ID) Then

                        PRV_SearchData.Add(my_ID, "*")

                        my_Item = New ListViewItem

                        my_Item.Text = my_ID

                        'POSTER
                        my_Poster_File = Path.GetFileName(Read_JSON_Value(my_Result, "poster_path", "", ""))

                        ' Only the file-name part of poster_path goes into the Tag, while the URL
                        ' uses the full value. For a poster_path of "/abc.jpg", the file is
                        ' "abc.jpg" and <imgfile> becomes "/abc.jpg".
                        If my_Poster_File = "" Then

                            my_Poster_URL = ""

                        Else

                            my_Poster_URL = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(my_Result, "poster_path", "", ""))

                        End If

                        my_Title = Read_JSON_Value(my_Result, "title", "", "")

                        my_Date = Read_JSON_Value(my_Result, "release_date", "", "")

                        ' Tag holds "file|url" joined by a single pipe, or an empty string when
                        ' the result has no poster_path.
                        If my_Poster_File = "" Then

                            my_Item.Tag = ""

                        Else

                            my_Item.Tag = my_Poster_File & "|" & my_Poster_URL

                        End If

                        my_Item.SubItems.Add(my_Title)
                        my_Item.SubItems.Add(my_Date)

                        ListView_SearchMovie.Items.Add(my_Item)

                    End If

                    ' Yielding after each result keeps the form responsive while a long result
                    ' list is added.
                    Application.DoEvents()

                End If

            Next

            PB_SearchPoster.Image = Nothing

            Me.Cursor = Cursors.Default

            Label_Status.Text = ""

            Return my_Found

        Catch ex As Exception

            ' The error is logged and reported with the searched title. The form is then restored
            ' as on success, and the search counts as not found.
            Update_LOG("ERROR [searchMovies(" & my_Movie & ")] [" & ex.Message & "]", True, "", False)

            GA_Report_ERR("searchMovies(" & my_Movie & ") [" & ex.Message & "]")

            PB_SearchPoster.Image = Nothing

            Me.Cursor = Cursors.Default

            Label_Status.Text = ""

            Return False

        End Try

    End Function

    ' *************************************************************************************************
    ' SEARCH MOVIE - PressBUTTON
    '                OBJ (PictureBox) - CONTROL PANEL
    '                044 12 014
    ' *************************************************************************************************
    Private Sub PB_ScanDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_ScanDir.Click, Label_ScanDir.Click

        Dim my_Dir As String
        Dim my_File As String

        Dim my_Ext_Movie As String

        Dim my_Movie As String

        Dim my_Hash As Hashtable

        Dim my_Found As Boolean

        Try

            ' Both guards run before the folder dialog, so nothing is reset while loading or
            ' offline.
            If PRG_Loading Then

                show_LoadingMsg()

                Return

            End If

            If PRG_OFFLINE_Mode Then

                show_Offline_Msg()

                Return

            End If

            ' Cancelling the dialog leaves the list and the search data untouched.
            If FolderBrowserDialog_Movie.ShowDialog() = Windows.Forms.DialogResult.OK Then

                'SELEZIONO CONTROL PANEL -> SEARCH MOVIE
                TabControl_Tv.SelectedTab = TabPage_AddSeries

                'RESET DATA
                PRV_SearchData = New Hashtable

                'RESET MOVIELIST
                ListView_SearchMovie.Items.Clear()

                my_Dir = FolderBrowserDialog_Movie.SelectedPath

                ' Extensions are upper case and each is wrapped in pipes, so the lookup below
                ' matches only whole extensions. ".M2TS" finds "|.M2TS|", while ".M2" would search
                ' for "|.M2|" and fail.
                my_Ext_Movie = "|.AVI|.MKV|.MOV|.WMV|.WMP|.WM|.ASF" _
                                     & "|.MPG|.MPEG|.MPE|.M1V|.M2V|.MPV2|.MP2V|.TS|.TP|.TPR|.PVA|.M2TS|.M2T|.MTS|.EVO|.M2P" _
                                     & "|.MP4|.M4V|.MP4V|.MPV4|.HDMOV|.3GP|.3GPP|.OGM|.OGV|.DIVX|.VP6|.RMVB|.AMV|"

                ' my_Hash holds the normalized names already queried in this scan, so "Movie.avi"
                ' and "Movie.mkv" in different folders produce one search.
                my_Hash = New Hashtable

                'RESET SEARCH DATA
                PRV_SearchData = New Hashtable

                If Directory.Exists(my_Dir) Then

                    'GET ALL FILES IN CURRENT FOLDER AND SUBFOLDERS
                    Dim my_All_Files = Directory.GetFiles(my_Dir, "*.*", SearchOption.AllDirectories)

                    ' Every file in the folder tree is counted, not only videos, so the total in
                    ' the confirmation includes non-movie files.
                    If my_All_Files.Length = 0 Then

                        my_MsgBox("The directory is empty!", MessageBoxIcon.Exclamation)

                        Return

                    End If

                    If my_MsgBox("Total files found: " & my_All_Files.Length & vbNewLine & vbNewLine _
                                                                        & "Are you sure do you want to continue?", _
                                                    MessageBoxIcon.Information, True) = Windows.Forms.DialogResult.No Then

                        Return

                    End If

                    Show_Wait_Panel("Scanning directory")

                    ' A file without an extension gives an empty extension, which is searched as
                    ' "||". That never occurs in the list, so the file is skipped.
                    For Each my_File In my_All_Files

                        'SKIP FILES THAT ARE NOT MOVIES
                        If InStr(my_Ext_Movie, "|" & Path.GetExtension(my_File).ToUpper & "|", CompareMethod.Binary) = 0 Then Continue For

                        my_Movie = Path.GetFileNameWithoutExtension(my_File)

                        'REPLACE . AND _ WITH SPACE
                        my_Movie = my_Movie.Replace(".", " ").Replace("_", " ")

                        ' The duplicate check uses the name after dots and underscores become
                        ' spaces, so "My_Movie.mkv" and "My.Movie.avi" count as the same title.
                        If my_Hash.ContainsKey(my_Movie) Then Continue For

                        my_Hash.Add(my_Movie, my_Movie)

' When a name gets no hit, its last space-separated word is dropped and the shorter name is
' searched again. This repeats until a hit or until no space is left. "Blade Runner 1982 720p" is
' followed by "Blade Runner 1982", then "Blade Runner", then "Blade". Each pass shortens the text,
' so the loop ends, and shortened names are never added to my_Hash.
ALC_Search:

                        'SHOW MOVIE TITLE IN PROGRESS BAR
                        Update_Status(my_Movie & ": " & DBNET_MsgSearch)

                        my_Found = searchMovies(my_Movie)

                        If Not my_Found Then

                            If InStr(my_Movie, " ") > 0 Then

                                my_Movie = Microsoft.VisualBasic.Left(my_Movie, InStrRev(my_Movie, " ") - 1)

                                ' The pause spaces out the consecutive queries that the retry loop
                                ' sends to the mirror.
                                my_Pause(1)
                                Application.DoEvents()

                                GoTo ALC_Search

                            End If

                        End If

                    Next

                    Show_Wait_Panel()

                    ' With no argument, Update_Status empties the status label and disables the
                    ' alert timer.
                    Update_Status()

                    ' The list itself is checked rather than one search result, because hits
                    ' accumulate across all scanned files.
                    If ListView_SearchMovie.Items.Count = 0 Then

                        my_MsgBox("No movies found!", MessageBoxIcon.Exclamation)

                    End If

                Else

                    my_MsgBox("Directory not found!", MessageBoxIcon.Exclamation)

                End If

            End If

        Catch ex As Exception

            Update_LOG("ERROR [PB_ScanDir_Click] [" & ex.Message & "]")

            GA_Report_ERR("PB_ScanDir_Click [" & ex.Message & "]")

            Show_Wait_Panel()

        End Try

    End Sub

    ' ****************************************************************
    ' CONTROL PANEL -> SEARCH MOVIE -> PRESS BUTTON -> (PictureBox)
    ' ****************************************************************
    Private Sub PB_GetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_GetData.Click, Button_GetData.Click

        Try

            If PRG_Loading Then

                show_LoadingMsg()

                Return

            End If

            If PRG_OFFLINE_Mode Then

                show_Offline_Msg()

                Return

            End If

            ' Backslashes are replaced by spaces, and the cleaned text is written back to the box
            ' before it is searched.
            TB_SearchMovie.Text = Trim(TB_SearchMovie.Text).Replace("\", " ")

            If TB_SearchMovie.Text = "" Then

                my_MsgBox("Insert a movie title to search!", MessageBoxIcon.Exclamation)

                Return

            End If

            'VISUALIZZO MESSAGGIO DI "RICERCA IN CORSO"
            Label_Status.Text = DBNET_MsgSearch

            'PULISCO LA LISTA
            ListView_SearchMovie.Items.Clear()

            'REINIZIALIZZO LA COLLECTION DI RICERCA
            PRV_SearchData = New Hashtable

            ' searchMovies can switch to offline mode itself when the mirror gives no reply.
            ' PRG_OFFLINE_Mode is therefore read again below, and no not-found message appears in
            ' that case.
            If Not searchMovies(TB_SearchMovie.Text) Then

                ' English users get the short message, while other languages also get the hint to
                ' search by the English title.
                If DB_Language.ToUpper = "EN" And PRG_OFFLINE_Mode = False Then

                    my_MsgBox("Movie not found, please refine your search.", MessageBoxIcon.Exclamation)

                ElseIf PRG_OFFLINE_Mode = False Then

                    my_MsgBox("Movie not found, please refine your search." & vbNewLine _
                              & vbNewLine & "If you have inserted the movie name in your local language, try to search it using the Engligh title." _
                              & vbNewLine & vbNewLine & "If movies data are available also in your language, them will be shown in the result box.", _
                    MessageBoxIcon.Exclamation)

                End If

                ' PRV_AlreadySearched is set only after a search that found nothing, whether
                ' offline or not.
                PRV_AlreadySearched = True

            End If

        Catch ex As Exception

            Update_LOG("ERROR [PB_GetData] [" & ex.Message & "]", True)

        Finally

            ' The Finally block restores the cursor and clears the status line on every exit,
            ' including the early returns above.
            Me.Cursor = Cursors.Default

            Update_Status()

        End Try

    End Sub

    ' *************************************************************************************************
    ' Add Movie to DB
    '
    ' ADD MOVIE = (PictureBox), ADD MOVIE =(BUTTON)
    '             CONTROL PANEL (SEARCH MOVIE)
    '             114 12 002
    ' *************************************************************************************************
    Private Sub Button_Add_Movie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Add_Movie.Click, Button_Add_Movie.Click

        ' The offline check sits outside the Try, so it runs before any list is read.
        If PRG_OFFLINE_Mode Then

            show_Offline_Msg()

            Return

        End If

        Dim my_Added_Count As Integer

        Dim my_Added As Boolean

        Dim my_Category As String

        Try

            my_Category = ""

            ' The array starts with one empty slot, and each ReDim Preserve adds one more, so slot
            ' 0 is never filled. Two checked rows give a length-3 array with entries 1 and 2, and
            ' the Nothing Movie_ID check in the loop below skips slot 0.
            Dim my_STR_CheckedMovies(0) As STR_AddMovies

            Dim my_CheckedItems As ListView.CheckedListViewItemCollection
            Dim my_SelectedItems As ListView.SelectedListViewItemCollection

            my_CheckedItems = ListView_SearchMovie.CheckedItems
            my_SelectedItems = ListView_SearchMovie.SelectedItems

            ' Checked rows take priority, and the selection is used only when nothing is checked.
            If my_CheckedItems.Count = 0 Then

                If my_SelectedItems.Count = 0 Then

                    my_MsgBox("Search and select a movie!", MessageBoxIcon.Exclamation)

                    Return

                Else

                    'MOVIE SELECTED
                    For Each my_item In my_SelectedItems

                        ReDim Preserve my_STR_CheckedMovies(my_STR_CheckedMovies.Length)

                        my_STR_CheckedMovies(my_STR_CheckedMovies.Length - 1).Movie_ID = my_item.Text

                        ' SubItems(1) is the title column that searchMovies fills, so Movie_Name
                        ' is the title as shown in the list.
                        my_STR_CheckedMovies(my_STR_CheckedMovies.Length - 1).Movie_Name = my_item.SubItems(1).Text

                    Next
                End If

            Else

                'MOVIE CHECKED
                For Each my_item In my_CheckedItems

                    ReDim Preserve my_STR_CheckedMovies(my_STR_CheckedMovies.Length)

                    my_STR_CheckedMovies(my_STR_CheckedMovies.Length - 1).Movie_ID = my_item.Text

                    my_STR_CheckedMovies(my_STR_CheckedMovies.Length - 1).Movie_Name = my_item.SubItems(1).Text

                Next
            End If

            'CHECK CATEGORY
            CB_Category.Text = Trim(CB_Category.Text)

            ' The category is trimmed and written back before the empty check, so a category of
            ' only spaces counts as none.
            my_Category = CB_Category.Text

            If my_Category = "" Then

                my_MsgBox("Select or enter a category!", MessageBoxIcon.Exclamation)

                Return

            End If

            ' CheckDBState must pass before PRG_Busy is set and the wait panel shown. If it fails,
            ' the handler returns with nothing changed.
            If Not CheckDBState() Then Exit Sub

            Dim my_Present_Count As Integer = 0

            Dim my_Present_Names As String = ""

            Dim my_Updated As Boolean = False

            Show_Wait_Panel("Updating database")

            PRG_Busy = True

            For Each my_Movie In my_STR_CheckedMovies

                If my_Movie.Movie_ID Is Nothing Then Continue For

                'RESET FLAG
                my_Added = False

                ' A movie whose id already matches a record in DBXML_Movies is not downloaded
                ' again. It is only counted and named in the final message.
                If DBXML_Movies.RS_Search("id='" & my_Movie.Movie_ID & "'") Then

                    'MOVIE ALREADY EXISTS

                    If my_Present_Count < 10 Then

                        ' At most ten names are collected, and the rest are only counted. With 13
                        ' duplicates, the message lists ten names and then "and other 3 movies".
                        my_Present_Names &= my_Movie.Movie_Name & vbCrLf

                    End If

                    my_Present_Count += 1

                Else

                    ' A failed download skips the movie here without a message box, since
                    ' Download_Movie has already logged the error and shown it on the status line.
                    If Download_Movie(my_Movie.Movie_ID) Then

                        Update_Status("Updating DB... please wait...")

                        'RESET SEARCH FILTER
                        If FILTER_Text <> "" Then PB_Search_Movie_Click(Nothing, Nothing)

                        ' A non-empty FILTER_Text is first cleared through the search button
                        ' handler. Add_MovieToDB then gets the id, the listed title and the
                        ' trimmed category.
                        my_Added = Add_MovieToDB(my_Movie.Movie_ID, _
                                                  my_Movie.Movie_Name, _
                                                  my_Category)


                        Update_Status()

                        If my_Added Then

                            'CANCELLO EVENTUALI SERIE PRECEDENTMENTE LEVATE DALLA DB
                            Delete_Movie(my_Movie.Movie_ID, True)

                            ' After a successful add, the tree is refreshed for the new id and the
                            ' categories are saved and reloaded. The combo box text is then set
                            ' back to the category just used.
                            Refresh_MovieDB_Tree(my_Movie.Movie_ID)

                            DB_Categories_SaveXML()

                            Refresh_Categories()

                            CB_Category.Text = my_Category

                            my_Updated = True

                            my_Added_Count += 1

                            Update_Status("Movie [" & my_Movie.Movie_Name & "] has been added to database")

                        End If

                    End If

                End If

            Next

            ' PRG_Busy is cleared and the wait panel closed both here and in the Catch, so either
            ' path leaves the form usable.
            PRG_Busy = False
            Show_Wait_Panel()

            ' A single added movie keeps its own status message, and only two or more replace it
            ' with a total.
            If my_Updated And my_Added_Count > 1 Then _
                Update_Status(my_Added_Count & " movies added to database")

            If my_Updated Then set_FormTitle()

            If my_Present_Names <> "" Then

                Dim my_Keyword_Mex As String = "This movie:"
                Dim my_Keyword_Verb As String = "it's"

                ' The wording switches to plural when more than one movie was already present.
                If my_Present_Count > 1 Then

                    my_Keyword_Mex = "These movies:"
                    my_Keyword_Verb = "they're"

                    If my_Present_Count > 10 Then

                        my_Present_Names &= "and other " & my_Present_Count - 10 & " movies" & vbCrLf

                    End If

                End If

                my_MsgBox(my_Keyword_Mex & vbCrLf & my_Present_Names & vbCrLf & "has not been added because " & my_Keyword_Verb & " already present in DB!", _
                          MessageBoxIcon.Information)

            End If

        Catch ex As Exception

            Update_LOG("ERROR [Button_Add_Movie_Click] [" & ex.Message & "]", True)

            GA_Report_ERR("Button_Add_Movie_Click [" & ex.Message & "]")

            PRG_Busy = False
            Show_Wait_Panel()

        End Try

    End Sub

    ' ****************************************************************
    ' MODULE - STATUS
    ' VISUALIZZA MESSAGGI DI STATO NELLA PROGRESS BAR
    ' ****************************************************************
    Public Sub Update_Status(Optional ByVal my_Message As String = "", Optional ByVal my_IsErr As Boolean = False)

        Try

            ' For errors, only the text before the first "[" is shown, so "cannot x [detail]"
            ' appears as "ERROR: cannot x ". Timer_Alert is enabled for errors and disabled for
            ' plain messages, so a later plain message stops a pending error alert.
            If my_IsErr Then

                'ERRORE
                If InStr(my_Message, "[") > 0 Then my_Message = Microsoft.VisualBasic.Left(my_Message, InStr(my_Message, "[") - 1)

                Timer_Alert.Enabled = True

                'ERR = RIMANE VISIBILE FINO AL TIMER
                Label_Status.Text = "ERROR: " & my_Message

            Else

                'MESSAGGIO (IL TEXT == NOTHING)
                Timer_Alert.Enabled = False

                Label_Status.Text = my_Message

                ' Only the plain-message path restores the Gainsboro background and the image
                ' taken from Label_EpOverview.
                Label_Status.BackColor = Color.Gainsboro
                Label_Status.Image = Label_EpOverview.Image

            End If

            ' DoEvents repaints the label at once, since callers update it in the middle of
            ' blocking work. Any exception is swallowed, so a status update never breaks its
            ' caller.
            Application.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    ' ********************************************************************************************************
    ' DOWNLOAD SERIES DATA FROM MIRROR SERVER
    ' ********************************************************************************************************
    Public Function Download_Movie(ByVal my_MovieID As String, _
                                   Optional ByVal my_Download_EN As Boolean = False) As Boolean

        'IF REQUIRED DOWNLOAD EN LANGUAGE
        Dim my_URL, my_JSON As String


        Dim my_Err As Boolean = False

        Dim my_Movie_Not_Found As Boolean = False

        Try

            ' In offline mode, True is returned without touching any file.
            If PRG_OFFLINE_Mode Then

                Return True

            End If

            Dim my_Orig_Cusor = Me.Cursor

            Me.Cursor = Cursors.WaitCursor

            Show_Wait_Panel("Downloading movie data")

            ' The English data is kept as id-en.json beside the default id.json in DB_PATH_Movies.
            ' For id 603, these are 603-en.json and 603.json.
            If my_Download_EN Then

                my_JSON = DB_PATH_Movies & my_MovieID & "-en.json"

            Else

                my_JSON = DB_PATH_Movies & my_MovieID & ".json"

            End If

            ' An existing file is copied to .bak and then deleted, so the download writes a fresh
            ' file. A failed copy is only logged, but a failed delete aborts the download.
            If File.Exists(my_JSON) Then

                Try

                    File.Copy(my_JSON, _
                              my_JSON & ".bak", _
                              True)

                Catch ex As Exception

                    Update_LOG("ERROR [Download_Movie.CreateBAK(" & my_JSON & ")] [" & ex.Message & "]")

                End Try

                Try

                    File.Delete(my_JSON)

                Catch ex As Exception

                    Update_LOG("ERROR [Download_Movie.Delete(" & my_JSON & ")] [" & ex.Message & "]")

                    'IN CASO DI ERRORE, PREVIENE DEL PROBLEMA
                    Throw New Exception("cannot delete movie data " & my_MovieID & ".json")

                End Try

            End If

            'URL = QUERY->SERIES
            my_URL = DB_Mirror & DB_GetMovie.Replace("<id>", my_MovieID)

            ' For English, or when English is forced, the <language> placeholder is removed from
            ' the URL.
            If DB_Language.ToUpper = "EN" Or my_Download_EN Then

                'QUERY IN EN
                my_URL = my_URL.Replace("<language>", "")

            End If

            'DOWNLOAD INFO SU SERIE E VERIFICO
            If Not WEB_Download_JSON(API_Language(my_URL), my_JSON) Then

                ' WEB_Error_404 is checked only after a failed download and separates a missing
                ' movie from other failures. Only the other failures set my_Err and lead to
                ' offline mode.
                If WEB_Error_404 Then

                    my_Movie_Not_Found = True

                Else

                    my_Err = True

                End If

            End If

            ' On a 404, the previous file is restored from .bak and the backup is removed. my_Err
            ' stays False, so the function still returns True. After a successful download or
            ' another error, the .bak stays in place.
            If my_Movie_Not_Found Then

                If File.Exists(my_JSON & ".bak") Then

                    Try

                        File.Copy(my_JSON & ".bak", _
                                  my_JSON, _
                                  True)

                    Catch ex As Exception

                        Update_LOG("ERROR [Download_Movie.RestoreBAK(" & my_JSON & ".bak)] [" & ex.Message & "]")

                    End Try

                    Try

                        File.Delete(my_JSON & ".bak")

                    Catch ex As Exception

                        Update_LOG("ERROR [Download_Movie.Delete(" & my_JSON & ".bak)] [" & ex.Message & "]")

                    End Try

                End If

            End If

            ' Any failure other than a 404 switches to offline mode and is thrown into the Catch,
            ' which logs it, shows it on the status line and returns False.
            If my_Err Then

                'NO MIRROR AVAILABLE
                'SWITCHO IN OFFLINE MODE
                Offline_Mode(True)

                Throw New Exception("cannot download movie data from " & DB_Mirror)

            End If

            Show_Wait_Panel()

            ' On success the cursor goes back to its previous shape, while the Catch sets it to
            ' Default.
            Me.Cursor = my_Orig_Cusor

            Return True

        Catch ex As Exception

            Update_LOG("ERROR [Download_Movie] [" & ex.Message & "]")

            Update_Status(ex.Message, True)

            GA_Report_ERR("Download_Movie [" & ex.Message & "]")

            Show_Wait_Panel()

            Me.Cursor = Cursors.Default

            Return False

        End Try

    End Function

    ' ********************************************************************************************************
    ' DOWNLOAD ACTOR DATA FROM MIRROR SERVER
    '
    ' SAVE IN:
    ' #DB_PATH_Actors#\actor-ID.json
    ' ********************************************************************************************************
    Public Function Download_Actor(ByVal my_ActorID As String) As Boolean

        Try

            ' Unlike Download_Movie, there is no backup here. The old actor-id.json file is
            ' deleted first, so a failed download leaves no file for that actor. Every failed
            ' download switches to offline mode.
            If PRG_OFFLINE_Mode Then Return True

            Dim my_Orig_Cusor = Me.Cursor

            Me.Cursor = Cursors.WaitCursor

            If File.Exists(DB_PATH_Actors & "actor-" & my_ActorID & ".json") Then

                Try

                    File.Delete(DB_PATH_Actors & "actor-" & my_ActorID & ".json")

                Catch ex As Exception

                    Throw New Exception("cannot delete actor data " & my_ActorID & ".json")

                End Try

            End If

            If Not WEB_Download_JSON(API_Language(DB_Mirror & DB_GetActor.Replace("<id>", my_ActorID)), _
                                     DB_PATH_Actors & "actor-" & my_ActorID & ".json") Then

                'NO MIRROR AVAILABLE
                'SWITCHO IN OFFLINE MODE
                Offline_Mode(True)

                Throw New Exception("cannot download actor data from " & DB_Mirror)

            End If

            Me.Cursor = my_Orig_Cusor

            Update_Status()

            Return True

        Catch ex As Exception

            Update_LOG("ERROR [Download_Actor] [" & ex.Message & "]")

            Update_Status(ex.Message, True)

            GA_Report_ERR("Download_Actor [" & ex.Message & "]")

            Me.Cursor = Cursors.Default

            Return False

        End Try

    End Function

#End Region

End Class
