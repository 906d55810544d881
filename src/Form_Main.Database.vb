' Partial form code that empties the movie, cast, image and clip panels and writes the movie and
' category lists to XML files. DB_SaveXML writes every record held in DBXML_Movies to a temporary
' file after a fixed [INTERNAL_USE] placeholder record, then copies that file over the movies
' file; PRV_DB_Saving stops a second save from starting while one is running.
' DB_Categories_SaveXML rewrites the categories file from CB_Category's items, or from a default
' list when initializing, and calls Refresh_Categories when the list changed, which reloads
' CB_Category and TSCB_Movie from that file. Refresh_Location rebuilds the location choices from
' four defaults plus every distinct location found in the movies data. Library_View_Select reads a
' backslash-separated tag on the clicked library control to set up the movie context menu.
Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Private declarations (only reachable inside this form)"
    'Databases
    Private PRV_DB_Categories As Class_XMLDB

#End Region

    ''' <summary>
    ''' Returns every movie, cast, image and clip control to an empty state and also clears the IMDb
    ''' ID fields (PRV_IMDB_ID, PRV_IMDB_Cast_ID and their NewID partners), so nothing from the
    ''' previously shown movie or actor stays visible or selected.
    ''' </summary>
    Public Sub FRM_ClearFields()
        'Clear Category fields

        'Movie
        TB_Movie_Title.ContextMenuStrip = Nothing
        TB_Movie_Title.Text = ""
        TB_Movie_Title.Tag = ""
        TB_Movie_Released.Text = ""
        TB_Movie_Released.Tag = ""
        TB_Movie_Tagline.Text = ""
        CK_Watched.Checked = False
        ' The watched and location controls are disabled as well as emptied, so they cannot be
        ' edited while no movie is shown.
        CK_Watched.Enabled = False
        CB_Movie_Location.Text = ""
        CB_Movie_Location.Enabled = False
        PB_Location.Image = PB_Location_C.Image
        PB_Location.Enabled = False
        Label_Budget.Text = ""
        Label_Revenue.Text = ""
        TB_Movie_Writer.Text = ""
        TB_Movie_Director.Text = ""
        TB_Movie_Language.Text = ""
        TB_Movie_Country.Text = ""
        TB_Movie_Studio.Text = ""
        TB_Movie_Genre.Text = ""
        TB_Movie_PG.Text = ""
        TB_Movie_Overview.Text = ""
        TB_Movie_Runtime.Text = ""
        TB_Movie_Votes.Text = ""
        ' All ten rating stars take the image held by PictureBox_Star0.
        PB_Star_1.Image = PictureBox_Star0.Image
        PB_Star_2.Image = PictureBox_Star0.Image
        PB_Star_3.Image = PictureBox_Star0.Image
        PB_Star_4.Image = PictureBox_Star0.Image
        PB_Star_5.Image = PictureBox_Star0.Image
        PB_Star_6.Image = PictureBox_Star0.Image
        PB_Star_7.Image = PictureBox_Star0.Image
        PB_Star_8.Image = PictureBox_Star0.Image
        PB_Star_9.Image = PictureBox_Star0.Image
        PB_Star_10.Image = PictureBox_Star0.Image
        PB_Movie_Backdrop.Image = Nothing
        PB_Movie_Poster.Image = Nothing
        ' Setting DocumentText to an empty string blanks each embedded browser page.
        WB_Movie_Quotes.DocumentText = ""
        WB_Movie_Trivia.DocumentText = ""
        WB_Movie_Goofs.DocumentText = ""
        Label_Movie_Update.Text = ""
        ListView_Cast.Items.Clear()
        ListView_Filmography.Items.Clear()

        'Cast
        PB_Cast_Actor.Image = PB_Blank_Actor.Image
        PB_Cast_Actor.Tag = ""
        TB_Actor_Birthday.Text = ""
        TB_Actor_Birthplace.Text = ""
        TB_Actor_Birthname.Text = ""
        TB_Actor_Age.Text = ""
        TB_Actor_Height.Text = ""
        TB_Actor_Nickname.Text = ""

        WB_Cast_Biography.DocumentText = ""
        WB_Cast_Quotes.DocumentText = ""
        WB_Cast_Trivia.DocumentText = ""
        WB_Cast_Various.DocumentText = ""

        PRV_IMDB_Cast_ID = ""
        PRV_IMDB_Cast_NewID = ""
        Label_Actor_Update.Text = ""

        Label_IMDb_Cast_Images.Text = ""
        Panel_Actor_Posters.Tag = ""
        Panel_IMDb_Cast_Images.Tag = ""
        Panel_IMDb_Cast_Images.Controls.Clear()
        Panel_Actor_Posters.Controls.Clear()

        'IMDBMovieImages
        Label_IMDb_Movie_Images.Text = ""
        Panel_IMDB_Movie_Images.Tag = ""

        PRV_IMDB_ID = ""
        PRV_IMDB_NewID = ""
        Panel_IMDB_Movie_Images.Controls.Clear()
        ' Each of the six poster slots and six fanart slots has its image dropped and is hidden.
        PB_Posters_1.Image = Nothing
        PB_Posters_2.Image = Nothing
        PB_Posters_3.Image = Nothing
        PB_Posters_4.Image = Nothing
        PB_Posters_5.Image = Nothing
        PB_Posters_6.Image = Nothing
        PB_Posters_1.Visible = False
        PB_Posters_2.Visible = False
        PB_Posters_3.Visible = False
        PB_Posters_4.Visible = False
        PB_Posters_5.Visible = False
        PB_Posters_6.Visible = False
        PB_Fanart_1.Image = Nothing
        PB_Fanart_2.Image = Nothing
        PB_Fanart_3.Image = Nothing
        PB_Fanart_4.Image = Nothing
        PB_Fanart_5.Image = Nothing
        PB_Fanart_6.Image = Nothing
        PB_Fanart_1.Visible = False
        PB_Fanart_2.Visible = False
        PB_Fanart_3.Visible = False
        PB_Fanart_4.Visible = False
        PB_Fanart_5.Visible = False
        PB_Fanart_6.Visible = False

        'Clips Panel
        ListView_Clips.Items.Clear()
        WebBrowser_Clips.DocumentText = ""

        ' Focus moves to the poster and then to Label_About, and DoEvents processes pending window
        ' messages so the cleared state is painted before the caller continues.
        PB_Movie_Poster.Focus()
        Label_About.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when the movies file was written and False when a save is already in progress
    ''' or an error occurs. With my_OnlyInitialize the file holds only the placeholder record and no
    ''' movies.
    ''' </summary>
    Public Function DB_SaveXML(Optional ByVal my_OnlyInitialize As Boolean = False) As Boolean
        Dim mySW As IO.StreamWriter = Nothing
        Try
            ' The loop below calls Application.DoEvents, so UI events can call this method again
            ' mid-save; the flag makes such a nested call return False at once.
            If PRV_DB_Saving Then Return False
            PRV_DB_Saving = True

            Dim myCurCursor As Cursor = Cursor
            Dim myDBFile_tmp As String = DBFILE_Movies & ".tmp"

            Cursor = Cursors.WaitCursor

            ' A temp file left by an earlier failed save is removed before writing starts.
            If IO.File.Exists(myDBFile_tmp) Then IO.File.Delete(myDBFile_tmp)
            mySW = New IO.StreamWriter(myDBFile_tmp)

            ' The in-memory placeholder record is removed because a fresh placeholder is always
            ' written first below; without this it would appear twice in the file.
            If Not my_OnlyInitialize Then DBXML_Movies.RS_Delete("id='[INTERNAL_USE]'")

            mySW.WriteLine("<xml>")
            mySW.WriteLine(vbTab & "<!-- DO NOT MODIFY THIS FILE! -->")
            mySW.WriteLine(vbTab & "<movies>")
            ' This fixed record heads every saved file, so the file always contains at least one
            ' movies element; Refresh_Location skips it by its id.
            mySW.WriteLine(vbTab & vbTab & "<id>[INTERNAL_USE]</id>")
            mySW.WriteLine(vbTab & vbTab & "<title>[DO NOT MODIFY!]</title>")
            mySW.WriteLine(vbTab & vbTab & "<category>[DO NOT MODIFY!]</category>")
            mySW.WriteLine(vbTab & vbTab & "<location>[DO NOT MODIFY!]</location>")
            mySW.WriteLine(vbTab & vbTab & "<watched>[DO NOT MODIFY!]</watched>")
            mySW.WriteLine(vbTab & "</movies>")
            If Not my_OnlyInitialize Then
                'Update progress bar
                PBAR_Tree.Visible = True
                Dim myTotMovies As Integer = DBXML_Movies.RS_Data.Length
                For myCount As Integer = 0 To DBXML_Movies.RS_Data.Length - 1
                    mySW.WriteLine(vbTab & "<movies>")
                    ' id, title, category and location pass through Parse_DBDataOUT before being
                    ' written, while watched is written unchanged.
                    mySW.WriteLine(vbTab & vbTab & "<id>" & Parse_DBDataOUT(DBXML_Movies.RS_Data(myCount).Item("id")) & "</id>")
                    mySW.WriteLine(vbTab & vbTab & "<title>" & Parse_DBDataOUT(DBXML_Movies.RS_Data(myCount).Item("title")) & "</title>")
                    mySW.WriteLine(vbTab & vbTab & "<category>" & Parse_DBDataOUT(DBXML_Movies.RS_Data(myCount).Item("category")) & "</category>")
                    mySW.WriteLine(vbTab & vbTab & "<location>" & Parse_DBDataOUT(DBXML_Movies.RS_Data(myCount).Item("location")) & "</location>")
                    mySW.WriteLine(vbTab & vbTab & "<watched>" & DBXML_Movies.RS_Data(myCount).Item("watched") & "</watched>")
                    mySW.WriteLine(vbTab & "</movies>")
                    Try
                        ' Percentage of records written, e.g. record index 2 of 8 gives
                        ' Floor(3*100/8) = 37. With no records the loop body never runs; if
                        ' setting the value fails, the bar is set to 100.
                        PBAR_Tree.Value = Math.Floor(((myCount + 1) * 100) / myTotMovies)
                        Application.DoEvents()
                    Catch ex As Exception
                        PBAR_Tree.Value = 100
                    End Try
                Next
                PBAR_Tree.Visible = False
            End If

            mySW.WriteLine("</xml>")
            mySW.Close()
            ' The real movies file is overwritten only after the temp file is fully written and
            ' closed, so an exception while writing leaves the previous movies file in place.
            IO.File.Copy(myDBFile_tmp, DBFILE_Movies, True)
            PRV_DB_Saving = False
            ' Restores the cursor captured before the wait cursor was shown; the error path sets
            ' the default cursor instead.
            Cursor = myCurCursor
            Return True
        Catch ex As Exception
            ' The temp file is released, so the next save can delete it.
            Try
                If mySW IsNot Nothing Then mySW.Close()
            Catch
            End Try
            ' The error is logged, reported and shown, and the guard flag is reset so later saves
            ' can run.
            Update_LOG("ERROR [DB_SaveXML] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("DB_SaveXML [" & ex.Message & "]")
            my_MsgBox("FATAL ERROR: cannote save DB. Please close and reopen " & PRG_Name & "." & vbCrLf & "Error description: " & ex.Message, MessageBoxIcon.Error, False)
            PRV_DB_Saving = False
            Cursor = Cursors.Default
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the categories file in one of three ways: with my_OnlyInitialize it writes the
    ''' placeholder plus fifteen default categories; with my_DeleteCategory it writes every combo
    ''' item except the one matching CB_Category.Text; otherwise it first adds CB_Category.Text to
    ''' the combo if the file lacks it, then writes all items.
    ''' </summary>
    Public Function DB_Categories_SaveXML(Optional ByVal my_OnlyInitialize As Boolean = False, Optional ByVal my_DeleteCategory As Boolean = False) As Boolean
        Dim mySW As IO.StreamWriter = Nothing
        Try
            Dim myRefreshCategory As Boolean = False

            If Not my_OnlyInitialize Then
                'Need to update Categories xml and refresh Libraries treeview
                If CB_Category.Text <> "" And Not my_DeleteCategory Then
                    'Check if text is in Categories xml
                    PRV_DB_Categories = New Class_XMLDB(PRV_DBFile_Categories)
                    PRV_DB_Categories.DB_Open("", "")
                    ' Single quotes in the name are doubled before the name is placed inside the
                    ' quoted search expression.
                    PRV_DB_Categories.RS_Search("category='" & CB_Category.Text.Replace("'", "''") & "'")
                    ' An unknown name is added only to the combo; the write loop below copies all
                    ' combo items to the file, which is how the new name gets saved.
                    If PRV_DB_Categories.RS_SearchResult.Length = 0 Then
                        'Add name to Categories xml
                        CB_Category.Items.Add(CB_Category.Text)
                        myRefreshCategory = True
                    End If
                    PRV_DB_Categories = Nothing
                    ' The current text is stored as lastCategory whether the category is new or
                    ' already existed.
                    Config_Save("lastCategory", CB_Category.Text, "", False, True)
                ElseIf my_DeleteCategory Then
                    ' Deleting clears lastCategory, so Refresh_Categories falls back to "Movies".
                    Config_Save("lastCategory", "", "", True, True)
                    myRefreshCategory = True
                End If
            End If

            ' The categories file is overwritten directly, with no temp file.
            mySW = New IO.StreamWriter(PRV_DBFile_Categories)
            mySW.WriteLine("<xml>")
            mySW.WriteLine(vbTab & "<!-- DO NOT MODIFY THIS FILE! -->")
            mySW.WriteLine(vbTab & "<categories>")
            mySW.WriteLine(vbTab & vbTab & "<category>[INTERNAL_USE_DO_NOT_MODIFY]</category>")
            mySW.WriteLine(vbTab & "</categories>")
            If Not my_OnlyInitialize Then
                'Loop categories xml and add names
                PRV_DB_Categories = New Class_XMLDB(PRV_DBFile_Categories)
                For myCount As Integer = 0 To CB_Category.Items.Count - 1
                    ' Without the delete flag every item is written; with it, the item equal to
                    ' CB_Category.Text is skipped. E.g. items Action, Drama, Horror with text
                    ' Drama write Action and Horror.
                    If Not my_DeleteCategory Or (Not CB_Category.Text = CB_Category.Items(myCount).ToString And my_DeleteCategory) Then
                        mySW.WriteLine(vbTab & "<categories>")
                        mySW.WriteLine(vbTab & vbTab & "<category>" & Parse_DBDataOUT(CB_Category.Items(myCount).ToString) & "</category>")
                        mySW.WriteLine(vbTab & "</categories>")
                    End If
                Next
            Else
                'Initialize some Categories
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Action</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Adventure</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Animation</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Drama</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Comedy</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Family</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Science Fiction</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Fantasy</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Thriller</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Romance</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Crime</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Western</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Music</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Horror</category>")
                mySW.WriteLine(vbTab & "</categories>")
                mySW.WriteLine(vbTab & "<categories>")
                mySW.WriteLine(vbTab & vbTab & "<category>Mystery</category>")
                mySW.WriteLine(vbTab & "</categories>")
            End If
            mySW.WriteLine("</xml>")
            mySW.Close()

            ' The refresh runs after the writer is closed, so Refresh_Categories reads the
            ' completed file.
            If myRefreshCategory Then
                'Refresh CB_Category and TreeView
                Refresh_Categories()
            End If
            Return True
        Catch ex As Exception
            Try
                If mySW IsNot Nothing Then mySW.Close()
            Catch
            End Try
            Update_LOG("ERROR [DB_Categories_SaveXML] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("DB_Categories_SaveXML [" & ex.Message & "]")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reloads CB_Category and TSCB_Movie from the categories file, leaving out the placeholder
    ''' entry. TSCB_Movie gets a "Change category:" prompt at index 0, followed by the categories,
    ''' and is left on that prompt.
    ''' </summary>
    Public Sub Refresh_Categories()
        Dim myCount As Integer
        Try
            PRV_DB_Categories = New Class_XMLDB(PRV_DBFile_Categories)
            PRV_DB_Categories.DB_Open("categories", "")

            'Reset the CB_Category combobox and the TSCB_Movie combobox
            CB_Category.Items.Clear()
            TSCB_Movie.Items.Clear()
            TSCB_Movie.Items.Add("Change category:")
            For myCount = 0 To PRV_DB_Categories.RS_Data.Length - 1
                If PRV_DB_Categories.RS_Data(myCount).Item("category") <> "[INTERNAL_USE_DO_NOT_MODIFY]" Then
                    CB_Category.Items.Add(PRV_DB_Categories.RS_Data(myCount).Item("category"))
                    TSCB_Movie.Items.Add(PRV_DB_Categories.RS_Data(myCount).Item("category"))
                End If
            Next
            TSCB_Movie.SelectedIndex = 0

            PRV_DB_Categories = Nothing

            ' With no stored lastCategory the combo text becomes "Movies".
            If Config_Read("lastCategory", "", True) = "" Then
                CB_Category.Text = "Movies"
            Else
                CB_Category.Text = Config_Read("lastCategory", "", True)
            End If

            ' Sorting is switched on only after filling, which sorts the items already in the
            ' list.
            CB_Category.Sorted = True
        Catch ex As Exception
            Update_LOG("ERROR [Refresh_Categories] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Refresh_Categories [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the location list: an empty entry and four defaults, then each non-empty location
    ''' from the movies data not seen before. The Hashtable holds every name already added, so each
    ''' location is listed once; its keys compare case-sensitively, so "Library" and "library" would
    ''' both appear.
    ''' </summary>
    Public Sub Refresh_Location()
        Try
            Dim myHash As New Collections.Hashtable
            Dim myCount As Integer
            Dim myLoc As String = ""

            'Reset the CB_Location combobox
            CB_Movie_Location.Items.Clear()
            CB_Movie_Location.Items.Add("")
            CB_Movie_Location.Items.Add("DVD case")
            CB_Movie_Location.Items.Add("DVD wallet")
            CB_Movie_Location.Items.Add("Library")
            CB_Movie_Location.Items.Add("TV bench")

            myHash.Add("DVD case", "DVD case")
            myHash.Add("DVD wallet", "DVD wallet")
            myHash.Add("Library", "Library")
            myHash.Add("TV bench", "TV bench")

            ' Without a movies file only the defaults remain, in insertion order, because the Text
            ' reset and sorting below are skipped.
            If Not IO.File.Exists(DBFILE_Movies) Then Exit Sub

            ' The data is opened with the id, season, category, location and watched fields; if it
            ' fails to open, DB_Error is shown and the list keeps only the defaults.
            If Not DBXML_Movies.DB_Open("", "id|season|category|location|watched") Then
                MessageBox.Show("Cannot open DB! Error:" & vbCrLf & vbCrLf & DBXML_Movies.DB_Error, PRG_Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            For myCount = 0 To DBXML_Movies.RS_Data.Length - 1
                If DBXML_Movies.RS_Data(myCount).Item("id") = "[INTERNAL_USE]" Then Continue For
                ' Locations are compared as returned by Read_DSItem, not as stored.
                myLoc = Read_DSItem(DBXML_Movies.RS_Data(myCount).Item("location"))
                If myLoc = "" Then Continue For
                If Not myHash.ContainsKey(myLoc) Then
                    myHash.Add(myLoc, myLoc)
                    CB_Movie_Location.Items.Add(myLoc)
                End If
            Next myCount
            CB_Movie_Location.Text = ""
            CB_Movie_Location.Sorted = True
        Catch ex As Exception
            Update_LOG("ERROR [Refresh_Location] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Refresh_Location [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Handles mouse clicks on library view items and stores the clicked control's Tag in
    ''' Panel_Library.Tag for every button. A right click with a tag of exactly three
    ''' backslash-separated parts fills the movie ID, category and name fields and opens CMS_Movie
    ''' at the pointer; other buttons run the tree selection handler.
    ''' </summary>
    Private Sub Library_View_Select(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Panel_Library.Tag = sender.tag
        If e.Button = MouseButtons.Right Then
            If sender.tag <> "" Then
                'Set TSCB_Movie to index each time a new movie is selected 
                TSCB_Movie.SelectedIndex = 0
                'Show context menu only if tag <> ""
                Dim myInfo() As String = sender.Tag.Split("\")
                ' E.g. "42\Drama\Alien" gives ID 42, category Drama, name Alien; a name containing
                ' a backslash yields more than three parts, and no menu is shown.
                If myInfo.Length = 3 Then
                    PRV_TreeMovieID = myInfo(0)
                    PRV_TreeCategory = myInfo(1)
                    PRV_TreeMovieName = myInfo(2)
                    TSM_Upd_Movie.Text = "Update movie [" & PRV_TreeMovieName & "]"
                    TSM_Del_Movie.Text = "Delete movie [" & PRV_TreeMovieName & "]"
                    CMS_Movie.Show(MousePosition.X, MousePosition.Y)
                End If
            End If
        Else
            ' The handler receives Panel_Library as the sender, whose Tag now holds the clicked
            ' item's tag, and Nothing as the event arguments.
            TreeView_TV_AfterSelect(Panel_Library, Nothing)
        End If
    End Sub

End Class
