' Handles the main form's menu, image, maintenance and search events. The context-menu handlers
' act on whichever picture box the right-click handler stored in DAT_ImageMenu_Picture, and they
' read the image path from that box's Tag. Writes to the movie XML DB (category, watched flag,
' location) first pass CheckDBState so that nothing is changed while PRV_DB_Saving is set, then
' save through DB_SaveXML and update the tree nodes to match. Compacting builds a map of movie id
' to IMDb id from the DB rows and deletes image and IMDb folders that no longer match it. Text
' search, clear and remove_Highlight share the FILTER_* fields that hold the applied text, the
' highlight state and the first match's position.
Option Explicit On
Imports System.ComponentModel
Imports System.Xml
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web.Script.Serialization
Imports System.Threading.SynchronizationContext
Imports System.Math
Imports System.Drawing
Imports System.Web

Partial Public Class Form_Main

    'Tree actions
    Private Sub TSM_Upd_Movie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Upd_Movie.Click
        'Refresh Movie data from themoviedb.org
        Dim temp_File As String
        Dim temp_Data As Object
        Dim temp_IMDB_ID As String

        Dim temp_Movie_Name As String

        ' The wait panel goes up before the download and is cleared at the end of the method
        ' whether or not the download succeeded.
        Show_Wait_Panel("Downloading movie data")

        ' All of the refresh work below runs only when Download_Movie reports success; otherwise
        ' the handler only hides the wait panel.
        If Download_Movie(PRV_TreeMovieID, False) Then
            ' The movie's JSON cache is named after the movie id, so id 603 gives DB_PATH_Movies &
            ' "603.json", the same naming the compact routine checks.
            temp_File = DB_PATH_Movies & PRV_TreeMovieID & ".json"
            'Read JSON file for Movie also if not present in the DB
            temp_Data = Read_JSON_File(temp_File)
            'Read IMDb ID
            temp_IMDB_ID = Read_JSON_Value(temp_Data, "imdb_id")
            ' The title is read here because Delete_Movie takes it as an argument.
            temp_Movie_Name = Read_JSON_Value(temp_Data, "title")
            ' IMDb data is fetched only when the JSON holds a non-empty imdb_id.
            If temp_IMDB_ID <> "" Then
                Download_IMDb_Data(temp_IMDB_ID, True)
            End If

            ' The movie is re-added under its current tree category with an empty name argument.
            Add_MovieToDB(PRV_TreeMovieID, "", PRV_TreeCategory)

            ' Called with True, as in the category change below, where the comment marks this call
            ' as removing the movie from the tree.
            Delete_Movie(PRV_TreeMovieID, True, temp_Movie_Name)
        End If

        Show_Wait_Panel("")
    End Sub

    '****************************************
    '*IMAGES MANAGEMENT
    '****************************************
    Private Sub PB_Rotate_Fanart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Rotate_Fanart.Click
        'Rotate fanart image
        Rotate_Fanart_Images()
    End Sub

    '****************************************
    '*MOVIES LIST (TREEVIEW): Navigation and operations
    '****************************************

    'Change Category
    Private Sub TSCB_Movie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSCB_Movie.SelectedIndexChanged
        Try
            'Change the category of a single movie
            If PRG_Loading Then Exit Sub

            ' Index 0 is never taken as a target category. The And operator evaluates all three
            ' tests, and every one must hold.
            If TSCB_Movie.SelectedIndex > 0 And PRV_TreeMovieID <> "" And TSCB_Movie.Text <> "" Then
                Dim temp_Category As String = TSCB_Movie.Text
                ' The category text is captured before the movie context menu is hidden.
                CMS_Movie.Visible = False
                ' The tree changes only when the DB update succeeds. Deleting first and then
                ' refreshing lets the movie show up under its new category.
                If Add_MovieToDB(PRV_TreeMovieID, PRV_TreeMovieName, temp_Category) Then
                    'Remove from tree
                    Delete_Movie(PRV_TreeMovieID, True)

                    'Add to tree
                    Refresh_MovieDB_Tree(PRV_TreeMovieID)
                End If

            End If

        Catch ex As Exception
            Update_LOG("ERROR [TSCB_Movie_SelectedIndexChanged] [" & ex.Message & "]")
        End Try
    End Sub

    'Browse poster or background path
    Private Sub TSM_Browse_Path_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Browse_Path.Click
        Try
            'Open Explorer and select the file
            If DAT_ImageMenu_Picture IsNot Nothing AndAlso DAT_ImageMenu_Picture.tag <> "" Then
                ' Process.Start on a folder path with a trailing backslash makes the shell open
                ' that folder. The folder is the directory part of the image path stored in the
                ' picture box's Tag.
                Process.Start(Path.GetDirectoryName(DAT_ImageMenu_Picture.tag) & "\")

                Try
                    ' Any full-image window is disposed after the folder opens. The inner Try
                    ' swallows a failed dispose, so it is neither logged nor able to break the
                    ' outer handler.
                    If FORM_FullImage IsNot Nothing Then FORM_FullImage.Dispose()
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            Update_LOG("ERROR [TSM_Browse_Path_Click] [" & ex.Message & "]")
        End Try
    End Sub

    'Copy Image from menu
    Private Sub TSM_Copy_ImgTmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Copy_ImgTmb.Click
        'Copy image thumb to clipboard
        Try
            ' Copies the picture box itself, which is the displayed thumbnail, rather than the
            ' file on disk.
            If DAT_ImageMenu_Picture IsNot Nothing Then CopyToClipboard(DAT_ImageMenu_Picture, Me, 10)
        Catch ex As Exception
            Update_LOG("ERROR [TSM_Copy_ImgTmb_Click] [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub TSM_Copy_Img_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Copy_Img.Click
        'Copy Image to clipboard
        Try
            If DAT_ImageMenu_Picture IsNot Nothing Then
                If DAT_ImageMenu_Picture.tag <> "" Then
                    ' Loads the full image from the path in Tag and puts that on the clipboard
                    ' instead of the thumbnail.
                    CopyToClipboard(Read_Image(DAT_ImageMenu_Picture.tag, True), Me, 10)
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [TSM_Copy_Img_Click] [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub TSM_Copy_Img_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Copy_Img_File.Click
        'Copy Image File to clipboard
        Try
            If DAT_ImageMenu_Picture IsNot Nothing Then
                If DAT_ImageMenu_Picture.tag <> "" Then
                    ' Only the file path string stored in Tag is passed to the clipboard here.
                    CopyToClipboard(DAT_ImageMenu_Picture.tag, Me, 10)
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [TSM_Copy_Img_File_Click] [" & ex.Message & "]")
        End Try
    End Sub

    '****************************************
    '* -> Downloaded pictures
    '****************************************
    Private Sub PB_SearchPoster_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_SearchPoster.MouseClick
        'Click on poster to see full image
        Try

            ' The context menu needs both a loaded image and a non-empty Tag path, since the menu
            ' items read that path.
            If PB_SearchPoster.Image IsNot Nothing And PB_SearchPoster.Tag <> "" Then
                ' Only a right-click opens the image menu; a left-click on a loaded poster does
                ' nothing in this handler.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' Stores the clicked box so that the Browse and Copy menu handlers act on this
                    ' poster.
                    DAT_ImageMenu_Picture = PB_SearchPoster
                    ' The wallpaper and thumbnail-copy items are hidden for search posters; only
                    ' path and full-image actions remain.
                    TSM_Set_Wallpaper.Visible = False
                    TSM_Set_Wallpaper_Crop.Visible = False
                    TSM_Copy_ImgTmb.Visible = False
                    ' The menu opens 5 pixels up and left of the cursor, so the pointer lands
                    ' inside it.
                    CMS_FullImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
                End If
            Else
                ' With no image or no path, the fallback menu opens for any mouse button.
                CMS_NoImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
            End If
        Catch ex As Exception
            Update_LOG("ERROR [PB_SearchPoster_Click] [" & ex.Message & "]")
        End Try
    End Sub

    '****************************************
    '*SYSTEM SECTION
    '****************************************

    'Compact DB
    Private Sub PB_CompactDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_CompactDB.Click, Label_CompactDB.Click
        'Remove all images no longer present in DB
        Try

            ' Compacting relies on the loaded DB rows, so it is refused while the tree is
            ' refreshing or the program is loading.
            If PRV_TreeRefreshing Or PRG_Loading Then
                my_MsgBox("Please wait until DB has finished to load!", MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim msg_DR As System.Windows.Forms.DialogResult
            msg_DR = my_MsgBox("Compacting database will remove all posters, wallpapers and images of movies that are no longer present in the DB." & vbNewLine & vbNewLine & _
              "Do you want to continue?", MessageBoxIcon.Information, True)
            ' Only an explicit No aborts; any other dialog result goes on with the deletion.
            If msg_DR = Windows.Forms.DialogResult.No Then Exit Sub

            Dim temp_Dir As String
            Dim temp_Dirs() As String
            Dim temp_SubDir As String
            Dim i As Integer
            Dim temp_MovieID As String

            Dim temp_IMDbID As String
            Dim temp_MovieData As Object
            Dim hashTable As Hashtable
            Dim temp_DirName As String
            Dim temp_Remove As Boolean
            Dim progressCount As Double
            Dim progressTot As Double
            Dim temp_Files() As String
            Dim temp_Counter As Double = 0


            Show_Wait_Panel("Compacting DB...")

            Update_Status("Compacting database... please wait...")
            'DB Check if OK
            DBXML_Movies.DB_Open()

            ' Poster and backdrop roots keep one subfolder per movie id. The IMDb root keeps one
            ' subfolder per IMDb id, plus a CAST folder. Every YouTube subfolder gets deleted.
            Dim temp_Paths() As String = {DB_PATH_Images_Poster, DB_PATH_Images_Backdrop, DB_PATH_IMDB, DB_PATH_Images_Youtube}
            temp_SubDir = ""
            temp_Dir = ""

            'Create Hash Table
            hashTable = New Hashtable
            temp_DirName = ""
            'Fill Hash Table
            temp_MovieID = ""
            temp_IMDbID = ""
            ' Builds movie id -> IMDb id, skipping the "[INTERNAL_USE]" row and repeated ids.
            ' Later it answers both 'is this a movie folder?' (key) and 'is this an IMDb folder?'
            ' (value).
            For i = 0 To DBXML_Movies.RS_Data.Length - 1
                Try
                    temp_MovieID = DBXML_Movies.RS_Data(i).Item("id")
                    temp_IMDbID = ""
                    If temp_MovieID <> "[INTERNAL_USE]" AndAlso Not hashTable.ContainsKey(temp_MovieID) Then

                        ' A movie whose JSON is missing is downloaded first so its IMDb id can be
                        ' learned; otherwise its IMDb folder would count as orphaned and be
                        ' deleted.
                        If Not File.Exists(DB_PATH_Movies & temp_MovieID & ".json") Then
                            Download_Movie(temp_MovieID, False)
                            ' While Timer_Alert is running, the loop pauses 1 and clears the
                            ' status text before moving to the next row.
                            If Timer_Alert.Enabled Then
                                my_Pause(1)
                                Update_Status("")
                            End If
                        End If

                        If File.Exists(DB_PATH_Movies & temp_MovieID & ".json") Then
                            temp_MovieData = Read_JSON_File(DB_PATH_Movies & temp_MovieID & ".json")
                            If temp_MovieData IsNot Nothing Then
                                temp_IMDbID = Read_JSON_Value(temp_MovieData, "imdb_id")
                            End If
                        End If
                        ' The id is stored even when the IMDb id is still "", so the movie's
                        ' poster and backdrop folders survive.
                        hashTable.Add(temp_MovieID, temp_IMDbID)
                    End If
                Catch ex As Exception
                    ' A failing row is logged and reported, and the loop moves on to the next row.
                    Update_LOG("ERROR [PB_CompactDB_Click.hashAdd] [" & ex.Message & "]")
                    GA_Report_ERR("PB_CompactDB_Click.hashAdd [" & ex.Message & "]")
                End Try
            Next

            PBAR_Tree.Visible = True

            For Each temp_SubDir In temp_Paths
                ' The status shows the root's last folder name. For a root ending in a backslash,
                ' such as ...\Poster\, GetDirectoryName drops the trailing separator and the
                ' Substring keeps "Poster".
                Update_Status("Compacting database, please wait... cleaning [" & Path.GetDirectoryName(temp_SubDir).Substring(Path.GetDirectoryName(temp_SubDir).LastIndexOf("\") + 1) & "]")
                Try
                    temp_Dirs = Directory.GetDirectories(temp_SubDir)
                    progressTot = temp_Dirs.Length
                    progressCount = 0
                    For Each temp_Dir In temp_Dirs
                        progressCount = progressCount + 1
                        temp_Remove = False
                        temp_DirName = Path.GetFileName(temp_Dir)
                        'Check if exsist in DB

                        If DB_PATH_IMDB.ToUpper = temp_SubDir.ToUpper Then
                            ' An IMDb subfolder is removed unless its name is a known IMDb id or
                            ' CAST (case-insensitive). Its img- and data- XML files in the IMDb
                            ' root are deleted with it.
                            If Not hashTable.ContainsValue(temp_DirName) And Not temp_DirName.ToUpper = "CAST" Then
                                temp_Remove = True
                                'Remove XML
                                Try
                                    If File.Exists(DB_PATH_IMDB & "img-" & temp_DirName & ".xml") Then File.Delete(DB_PATH_IMDB & "img-" & temp_DirName & ".xml")
                                Catch : End Try
                                Try
                                    If File.Exists(DB_PATH_IMDB & "data-" & temp_DirName & ".xml") Then File.Delete(DB_PATH_IMDB & "data-" & temp_DirName & ".xml")
                                Catch : End Try
                            End If
                        Else
                            ' The YouTube root is matched case-sensitively, and every subfolder
                            ' under it is removed with no lookup.
                            If DB_PATH_Images_Youtube = temp_SubDir Then
                                temp_Remove = True
                            Else
                                ' Poster and backdrop subfolders are kept only when their name is
                                ' a movie id from the DB.
                                If Not hashTable.ContainsKey(temp_DirName) Then
                                    temp_Remove = True
                                End If
                            End If
                        End If

                        If temp_Remove Then
                            Try
                                'Count files
                                Try
                                    ' Every file under the folder is counted before the delete, so
                                    ' the final message reports that count. A failed count leaves
                                    ' the total unchanged.
                                    temp_Files = Directory.GetFiles(temp_Dir, "*.*", SearchOption.AllDirectories)
                                    temp_Counter += temp_Files.Length
                                Catch : End Try
                                ' Recursive delete of the folder. Errors are swallowed and the
                                ' scan moves to the next folder.
                                Directory.Delete(temp_Dir, True)
                            Catch : End Try
                        End If

                        Try
                            ' Progress is per root. For example, the 3rd of 8 folders gives
                            ' Floor(300 / 8) = 37. If the assignment throws, the bar is set to
                            ' 100.
                            PBAR_Tree.Value = Floor((progressCount * 100) / progressTot)
                        Catch
                            PBAR_Tree.Value = 100
                        End Try
                        ' Lets the form repaint and update the progress bar during this long loop
                        ' on the UI thread.
                        Application.DoEvents()
                    Next
                Catch
                End Try
            Next

            Show_Wait_Panel("")
            Update_Status("")
            set_FormTitle()
            PBAR_Tree.Visible = False

            ' The final message depends on the counted files, not on how many folders were
            ' removed.
            If temp_Counter = 0 Then
                my_MsgBox("No images to delete! Database is already optimized.", MessageBoxIcon.Information)
            Else
                my_MsgBox("Removed " & FormatNumber(temp_Counter, 0) & " images", MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Update_LOG("ERROR [PB_CompactDB_Click] [" & ex.Message & "]", True)
            GA_Report_ERR("PB_CompactDB_Click [" & ex.Message & "]")
        Finally
            ' Runs after success or error, so the YouTube root exists even though all its
            ' subfolders were just deleted.
            If Not Directory.Exists(DB_PATH_Images_Youtube) Then Directory.CreateDirectory(DB_PATH_Images_Youtube)
        End Try
    End Sub

    '****************************************
    '*Lateral check box
    '****************************************
    Private Sub CK_Watched_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CK_Watched.Click
        'Set movie as watched or not
        Try
            ' The click has already toggled the box. While the DB is saving, the toggle is undone
            ' so the box keeps showing the stored value.
            If Not CheckDBState() Then
                If CK_Watched.Checked Then
                    CK_Watched.Checked = False
                Else
                    CK_Watched.Checked = True
                End If
                Exit Sub
            End If

            ' The selected movie's id is kept in the title box's Tag, and "" means no movie is
            ' selected.
            Dim temp_SelMovieID As String = TB_Movie_Title.Tag
            If temp_SelMovieID <> "" Then
                ' The id is placed inside a filter expression, and the update goes ahead only when
                ' exactly one row matches.
                If DBXML_Movies.RS_Search("id='" & temp_SelMovieID & "'") Then
                    If DBXML_Movies.RS_SearchResult.Length = 1 Then
                        'Update watched info
                        Dim tempWatched As String = ""
                        If CK_Watched.Checked Then
                            tempWatched = "Y"
                        Else
                            tempWatched = "N"
                        End If
                        ' The watched flag is stored as "Y" or "N".
                        DBXML_Movies.RS_SearchResult(0).Item("watched") = tempWatched

                        'Save XML
                        DB_SaveXML()

                        'Update watched icon in the tree
                        Dim temp_i As Integer
                        Dim temp_k As Integer
                        ' Walks category nodes and then movie nodes, matching on the id in Tag.
                        ' The first match gets the Watched or ToWatch image key, and the method
                        ' returns.
                        For temp_i = 0 To TreeView_TV.Nodes.Count - 1
                            For temp_k = 0 To TreeView_TV.Nodes(temp_i).Nodes.Count - 1
                                If TreeView_TV.Nodes(temp_i).Nodes(temp_k).Tag = temp_SelMovieID Then
                                    If CK_Watched.Checked Then
                                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).ImageKey = "Watched"
                                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).SelectedImageKey = "Watched"
                                    Else
                                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).ImageKey = "ToWatch"
                                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).SelectedImageKey = "ToWatch"
                                    End If
                                    Exit Sub
                                End If
                            Next
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [CK_Watched_Click] [" & ex.Message & "]", True)
            GA_Report_ERR("CK_Watched_Click [" & ex.Message & "]")
        End Try
    End Sub

    '****************************************
    '*DB Events - Set Location
    '****************************************
    Private Sub CB_Movie_Location_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_Movie_Location.KeyUp
        'New value. Abilitate push button reminder
        PB_Location.Image = PB_Location_M.Image
    End Sub

    ''' <summary>
    ''' Saves the typed location. The KeyUp and MouseClick handlers swap in the _M button image to
    ''' show there is an unsaved edit, and a successful save swaps back to the _C image.
    ''' </summary>
    Private Sub PB_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Location.Click
        'Save Location description
        If Not CheckDBState() Then Exit Sub

        Try
            Dim temp_SelMovieID As String = TB_Movie_Title.Tag
            If temp_SelMovieID <> "" Then
                If DBXML_Movies.RS_Search("id='" & temp_SelMovieID & "'") Then
                    If DBXML_Movies.RS_SearchResult.Length = 1 Then
                        'Update location info and store it in combo box
                        Dim tempLocation As String
                        tempLocation = CB_Movie_Location.Text
                        ' An empty text is saved too, which clears the location, but it is never
                        ' added to the combo list.
                        DBXML_Movies.RS_SearchResult(0).Item("location") = tempLocation

                        'Save XML
                        DB_SaveXML()

                        'Adjust combo box list containing the locations
                        If tempLocation <> "" Then
                            Dim temp_NewItem As Boolean = True
                            Dim temp_i As Integer
                            ' Linear scan so that each location appears only once in the drop-down
                            ' list.
                            For temp_i = 0 To CB_Movie_Location.Items.Count - 1
                                If CB_Movie_Location.Items(temp_i) = tempLocation Then
                                    temp_NewItem = False
                                    Exit For
                                End If
                            Next
                            If temp_NewItem Then CB_Movie_Location.Items.Add(tempLocation)
                        End If

                        'Disable button
                        PB_Location.Image = PB_Location_C.Image
                        ' Moving focus to a label takes it off the combo box once the save is
                        ' done.
                        Label_About.Focus()

                    End If
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [PB_Location_Click] [" & ex.Message & "]", True)
            GA_Report_ERR("PB_Location_Click [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub CB_Movie_Location_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CB_Movie_Location.MouseClick
        'Abilitate push button reminder
        PB_Location.Image = PB_Location_M.Image
    End Sub

    'Click on URL link to go to video
    Private Sub Label_Video_URL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Video_URL.Click
        Try
            ' The Tag holds the video URL, and Process.Start hands it to the shell's default
            ' handler.
            If Label_Video_URL.Tag <> "" Then
                Process.Start(Label_Video_URL.Tag)
            End If

        Catch ex As Exception
            Update_LOG("ERROR [Label_Video_URL_Click] [" & ex.Message & "]", True)
        End Try
    End Sub

    '****************************************
    '*FUNCTIONS - by Text search
    '****************************************

    Private Function CheckDBState() As Boolean
        ' Guards DB writes and searches. While PRV_DB_Saving is set, the user is warned and
        ' callers get False and abort.
        If PRV_DB_Saving Then
            my_MsgBox("Currently the database is being saved. Please wait until the operation is finished!", MessageBoxIcon.Warning)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub PB_Search_Movie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Search_Movie.Click
        'Find a movie in the actual category
        If FILTER_Text = TB_Filter.Text Then Exit Sub
        search_Movie()
    End Sub

    Private Sub TB_Filter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Filter.KeyUp
        ' Enter starts a search only when the text differs from FILTER_Last, which
        ' remove_Highlight resets to "".
        If e.KeyCode = Keys.Enter And FILTER_Last <> TB_Filter.Text Then search_Movie()
    End Sub

    Private Sub remove_Highlight()
        'Remove highlight
        Try
            ' -1 marks that there is no stored first-match position.
            FILTER_PosCat = -1
            FILTER_PosName = -1
            FILTER_Last = ""
            FILTER_Highlight = False

            Dim temp_i As Integer
            Dim temp_k As Integer

            For temp_i = 0 To TreeView_TV.Nodes.Count - 1
                For temp_k = 0 To TreeView_TV.Nodes(temp_i).Nodes.Count - 1
                    ' Only nodes painted Gold by search_Movie are reset, so nodes with any other
                    ' color keep it.
                    If TreeView_TV.Nodes(temp_i).Nodes(temp_k).BackColor = Color.Gold Then
                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).BackColor = Color.White

                    End If
                Next
            Next

        Catch ex As Exception
            Update_LOG("ERROR [remove_Highlight] [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub search_Movie()
        'Filter movies
        Try
            ' Checks run in this order: DB saving, tree loading, then empty tree. Any failed check
            ' aborts before the highlight state is touched.
            If Not CheckDBState() Then Exit Sub
            If PRV_TreeRefreshing Or PRG_Loading Then
                show_LoadingMsg()
                Exit Sub
            End If

            If TreeView_TV.Nodes.Count = 0 Then
                my_MsgBox("The database is empty! Add a movie first :)", MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Remove highlight
            If FILTER_Highlight Then remove_Highlight()

            ' The trimmed text is written back into the box, so the compare and FILTER_Text use
            ' the trimmed value.
            TB_Filter.Text = Trim(TB_Filter.Text)
            ' Emptying the box while a filter is applied works like pressing Clear. If no filter
            ' was applied either, InStr with an empty search text returns 1, so every movie
            ' matches.
            If TB_Filter.Text = "" And FILTER_Text <> "" Then
                PB_Search_Clear_Click(Nothing, Nothing)
                Exit Sub
            End If

            FILTER_Highlight = True
            FILTER_Text = TB_Filter.Text
            Dim temp_Found As Boolean = False
            Dim temp_i As Integer
            Dim temp_k As Integer

            For temp_i = 0 To TreeView_TV.Nodes.Count - 1
                For temp_k = 0 To TreeView_TV.Nodes(temp_i).Nodes.Count - 1
                    ' Case-insensitive substring match on the node text; for example, "RING" is
                    ' found in "THE LORD OF THE RINGS".
                    If InStr(TreeView_TV.Nodes(temp_i).Nodes(temp_k).Text.ToUpper, TB_Filter.Text.ToUpper) > 0 Then
                        ' The first match is scrolled into view, which expands its parent. Later
                        ' matches only expand their category.
                        If Not temp_Found Then
                            TreeView_TV.Nodes(temp_i).Nodes(temp_k).EnsureVisible()
                        Else
                            TreeView_TV.Nodes(temp_i).Expand()
                        End If

                        TreeView_TV.Nodes(temp_i).Nodes(temp_k).BackColor = Color.Gold
                        If Not temp_Found Then
                            ' Saves the category and movie index of the first match so it can be
                            ' scrolled to after the loop.
                            FILTER_PosCat = temp_i
                            FILTER_PosName = temp_k
                        End If
                        temp_Found = True
                    End If
                Next
            Next

            If Not temp_Found Then
                my_MsgBox("Movie not found!", MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The tree tab is selected before scrolling again to the first match, in case another
            ' list tab was showing.
            TabControl_MovieList.SelectedTab = TabPage_ML_Tree
            TreeView_TV.Nodes.Item(FILTER_PosCat).Nodes(FILTER_PosName).EnsureVisible()

        Catch ex As Exception
            Update_LOG("ERROR [search_Movie] [" & ex.Message & "]")
            GA_Report_ERR("search_Movie [" & ex.Message & "]")
        End Try
    End Sub

    Private Sub PB_Search_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Search_Clear.Click
        'Remove filter
        If Not CheckDBState() Then Exit Sub
        If PRV_TreeRefreshing Or PRG_Loading Then
            show_LoadingMsg()
            Exit Sub
        End If

        ' FILTER_Text is reset as well, so searching again with the same text is no longer skipped
        ' by the search button.
        TB_Filter.Text = ""
        FILTER_Text = ""
        remove_Highlight()
    End Sub

End Class
