' Builds and maintains the movie views from the XML movie database, plus related housekeeping.
' Refresh_MovieDB_Tree fills the category tree and restores which categories are expanded, then
' calls Refresh_Library when the library tab is selected; Refresh_Library lays out poster
' thumbnails grouped by category and downloads missing movie JSON and posters unless offline. Both
' open DBXML_Movies themselves and skip rows whose id is "[INTERNAL_USE]". The shared flag
' PRV_Library_Refresh links them: the tree sets it when a movie is added or an update is forced,
' and the library clears it after a successful rebuild. The remaining members run the
' update/statistics timer, compose the window title, zip database backups with a retention limit,
' reset the form colours and clear the search tab.
#Region " Imports "

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.IO.File

#End Region ' Imports

Partial Public Class Form_Main
  Inherits System.Windows.Forms.Form


#Region " Form Handlers "

  ''' <summary>
  ''' Only ever sets the registered text; when PRG_Donate is False the label is left unchanged.
  ''' </summary>
  Public Sub Donate_Set()

    If PRG_Donate = True Then Label_Donate.Text = "Registered version"

  End Sub

  ''' <summary>
  ''' Runs in two phases. While GLB_Timer_CK_onlyStats is False it checks for updates, switching
  ''' phases once WEB_CheckUpdate succeeds or after more than 10 ticks. In the stats phase it waits
  ''' for the network or more than 5 ticks, reports once, and stops the timer. The counter is shared
  ''' by both phases: if the check fails through tick 11, tick 12 already has a count above 5 and
  ''' reports at once.
  ''' </summary>
  Private Sub Timer_Update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Update.Tick

Try
      Dim li_Donate As Boolean
      Dim lb_doCheckUpd As Boolean

      ' The timer is stopped for the whole tick so slow network calls cannot overlap. The first
      ' tick may use any interval, but every later tick is 30 seconds apart.
      Timer_Update.Enabled = False : Timer_Update.Interval = 30 * 1000

      lb_doCheckUpd = True

      GLB_Timer_CK_count += 1

      If GLB_Timer_CK_onlyStats = True Then
        If My.Computer.Network.IsAvailable() = True Or GLB_Timer_CK_count > 5 Then

          lb_doCheckUpd = False

          GA_Track_APP()

          ' The donation check runs only when the last state is "E" or empty. The label is
          ' refreshed only if the check changed PRG_Donate.
          If PRG_Donate_Last_State = "E" Or PRG_Donate_Last_State = "" Then
            li_Donate = PRG_Donate
            Donate_Check(PRG_Donate_Days)
            If li_Donate <> PRG_Donate Then Donate_Set()
          End If

        End If
      Else

        Dim lb_CheckReleaseYN As Boolean = True
          Dim lt_NotifyIcon As System.Windows.Forms.NotifyIcon = Nothing

        If WEB_CheckUpdate(lb_CheckReleaseYN, lt_NotifyIcon) Then GLB_Timer_CK_onlyStats = True Else If GLB_Timer_CK_count > 10 Then GLB_Timer_CK_onlyStats = True

      End If

      ' Stays False only after the stats phase has run, so the timer ends there; in the check
      ' phase it keeps polling.
      Timer_Update.Enabled = lb_doCheckUpd


Catch ex As Exception
  ' Errors are only logged and reported. The timer was disabled at the start of the tick and this
  ' path does not re-enable it, so polling ends.
  GA_Report_ERR("Timer_Update_Tick_" & ex.Message)
  Update_LOG("ERROR [Timer_Update_Tick] [" & ex.Message & "]")
End Try

  End Sub

  Private Sub Timer_Close_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Close.Tick

  End Sub

  ''' <summary>
  ''' Counts distinct movies with a hashtable keyed by id, so repeated rows with the same id count
  ''' once. For example, ids A, A, B and [INTERNAL_USE] give "2 movies".
  ''' </summary>
  Public Sub set_FormTitle()

Try
      Dim lo_DistinctIDs As New Collections.Hashtable
      Dim li_cnt As Integer

      Text = PRG_Title
      If Config_Read("showAssemblyVersion") = "Y" Then Text += " " & Application.ProductVersion

      ' Any value other than "N", including an empty or missing setting, shows the count and size.
      If Config_Read("showDBsize") <> "N" Then


        Me.Cursor = Cursors.WaitCursor

        li_cnt = 0
        For li_cnt = 0 To DBXML_Movies.RS_Data.Length - 1
          If DBXML_Movies.RS_Data(li_cnt)("id") <> "[INTERNAL_USE]" Then
            If lo_DistinctIDs.ContainsKey(DBXML_Movies.RS_Data(li_cnt)("id")) = False Then lo_DistinctIDs.Add(DBXML_Movies.RS_Data(li_cnt)("id"), DBXML_Movies.RS_Data(li_cnt)("id"))
          End If
        Next

        Text += " (" & lo_DistinctIDs.Count & " movies / DB size [<calculating> MB])"
        ' Lets the "<calculating>" title paint before the possibly slow size calculation replaces
        ' it.
        Application.DoEvents()

        Text = Text.Replace("<calculating>", calculate_DBSize)

        Me.Cursor = Cursors.Default

      End If

Catch ex As Exception
  Update_LOG("ERROR [set_FormTitle] [" & ex.Message & "]")
  GA_Report_ERR("set_FormTitle [" & ex.Message & "]")
  ' On any failure the title falls back to PRG_Name, which also drops the version and count.
  Text = PRG_Name
End Try

  End Sub

  ''' <summary>
  ''' Always turns skinning off: clears the background images of the seven tab pages and the form,
  ''' and sets plain colours.
  ''' </summary>
  Public Sub setSkinBG()

    PRG_UseSkin = False

    TabPage_AddSeries.BackgroundImage = Nothing
    TabPage_Series.BackgroundImage = Nothing
    TabPage_Cast.BackgroundImage = Nothing
    TabPage_Posters.BackgroundImage = Nothing
    TabPage_Fanart.BackgroundImage = Nothing
    TabPage_Video.BackgroundImage = Nothing
    TabPage_Clips.BackgroundImage = Nothing

    TabPage_AddSeries.BackColor = Color.WhiteSmoke
    TabPage_Series.BackColor = Color.WhiteSmoke
    TabPage_Cast.BackColor = Color.WhiteSmoke
    TabPage_Posters.BackColor = Color.WhiteSmoke
    TabPage_Fanart.BackColor = Color.WhiteSmoke
    TabPage_Video.BackColor = Color.WhiteSmoke
    TabPage_Clips.BackColor = Color.WhiteSmoke

    Me.BackgroundImage = Nothing
    Me.BackColor = Color.Lavender

  End Sub


  Private Sub Backup_Database()
Try
      Dim ls_Filename As String
      Dim ls_ZIPfileName As String
      Dim ls_maxBackups As String
      Dim li_maxBackups As Integer

      Show_Wait_Panel("Database backup...")
      Update_Status("Backup database in progress... please wait...")

      ' Retention limit: an empty setting gives 25, a number below 5 is raised to 5, and a
      ' non-numeric value falls back to 5.
      ls_maxBackups = Config_Read("maxBackups")
      If ls_maxBackups = "" Then
        li_maxBackups = 25
      Else
        Try : li_maxBackups = Convert.ToInt32(ls_maxBackups)
          If li_maxBackups < 5 Then li_maxBackups = 5
        Catch ex As Exception : li_maxBackups = 5
        End Try
      End If

      Try
        Dim lo_bkFiles As String() = Directory.GetFiles(DAT_Path & "BackupDB\")
        Array.Sort(lo_bkFiles)

        ' Names are zero-padded timestamps, so an ascending sort puts the oldest backup first.
        ' Deleting while the count is at least the limit leaves one free slot: with a limit of 25
        ' and 27 files, three are deleted and the new zip makes 25.
        While lo_bkFiles.Length >= li_maxBackups
          File.Delete(lo_bkFiles(0))
          lo_bkFiles = Directory.GetFiles(DAT_Path & "BackupDB\")
          Array.Sort(lo_bkFiles)
          Application.DoEvents()
        End While
      Catch ex As Exception
        Update_LOG("ERROR [Backup_Database.FileDelete] [" & ex.Message & "]")
      End Try

      ' Each part is padded to two digits by prefixing "0" and keeping the last two characters:
      ' month 3 gives "03" and month 12 gives "12". This keeps the sort order chronological.
      ls_Filename = Now.Year & Strings.Right("0" & Now.Month, 2) & Strings.Right("0" & Now.Day, 2) & "_" & Strings.Right("0" & Now.Hour, 2) & Strings.Right("0" & Now.Minute, 2) & Strings.Right("0" & Now.Second, 2)
      ls_ZIPfileName = DAT_Path & "BackupDB\dbMovies_BK_" & ls_Filename & ".zip"
      ' Only the *.xml files under DB_PATH go into the archive.
      ZIP_Create_Archive(ls_ZIPfileName, DB_PATH, "*.xml")

      ' Stores the backup day as year-month-day with zero-padded parts.
      Config_Save("backupDBlast", Now.Year & "-" & Strings.Right("0" & Now.Month, 2) & "-" & Strings.Right("0" & Now.Day, 2))

      Update_Status()

Catch ex As Exception
  Update_LOG("ERROR [Backup_Database] [" & ex.Message & "]")
  GA_Report_ERR("Backup_Database [" & ex.Message & "]")
End Try

  End Sub


  Private Sub Refresh_Library()

    ' The library is rebuilt only when flagged or when the panel is still empty; otherwise the
    ' existing posters are kept.
    If PRV_Library_Refresh = False And Panel_Library.Controls.Count > 0 Then Exit Sub

Try
      API_Init()

      ' Scroll position is saved so it can be restored after the panel is rebuilt.
      Dim li_POS As Integer = Panel_Library.VerticalScroll.Value
      ' The old posters and category labels (each with its own font) are disposed, not only
      ' removed.
      For Each lo_Old As Control In Panel_Library.Controls.Cast(Of Control).ToArray
        If TypeOf lo_Old Is Label Then lo_Old.Font.Dispose()
        lo_Old.Dispose()
      Next
      Panel_Library.Controls.Clear()


      Dim lo_DRV As DataRowView
      Dim ls_ID As String = ""
      Dim lo_pb As PictureBox
      Dim ls_imageURL As String = ""
      Dim ls_Title As String = ""


      ' Layout counters: ll_cnt_vert is the row index and ll_cnt_hori the column, both starting at
      ' -1 so the first category and poster land on 0. ll_cnt_cat counts the category labels
      ' placed so far, and each label adds height.
      Dim ll_cnt_vert As Integer = -1
      Dim ll_cnt_cat As Integer = 0
      Dim ll_cnt_hori As Integer = -1
      Dim ls_FilteredCategory As String = ""
      Dim ls_PosterFile As String = ""
      Dim li_Total As Integer


      Dim lb_saveDB As Boolean
      Dim lb_PosterAdded As Boolean
      Dim lb_GoNext As Boolean

      Dim li_cnt As Integer = 0


      If File.Exists(DBFILE_Movies) = False Then Exit Sub


      If DBXML_Movies.DB_Open("", "id|title|category|location|watched") = False Then
        Update_LOG("ERROR [Refresh_Library.DB_Open] [" & DBXML_Movies.DB_Error & "]")
        GA_Report_ERR("Refresh_Library.DB_Open [" & DBXML_Movies.DB_Error & "]")
        my_MsgBox("ERROR: cannot open DB:" & vbCrLf & vbCrLf & DBXML_Movies.DB_Error, MessageBoxIcon.Error, False)
        Exit Sub
      End If


      PRG_Busy = True
      If PRG_Loading = False Then Show_Wait_Panel("Building library")

      ' AutoScroll is off while controls are added and turned back on after the old scroll value
      ' is restored.
      Panel_Library.AutoScroll = False
      Label_ML_Library.Visible = True

      ' Sorting by category makes each category contiguous, so a label is emitted only when the
      ' category text changes.
      DBXML_Movies.RS_Sort("category ASC, title ASC")

      li_Total = DBXML_Movies.RS_SortResult.Table.Rows.Count

      For Each lo_DRV In DBXML_Movies.RS_SortResult

        lb_saveDB = False
        lb_PosterAdded = False
        lb_GoNext = False

        ls_ID = lo_DRV("id") : ls_Title = lo_DRV("title")
        li_cnt += 1

        If ls_ID <> "[INTERNAL_USE]" Then

          ' Each row takes at most two passes. A recoverable failure (JSON missing or unreadable,
          ' or a 403/404 poster) sets lb_saveDB and loops to re-download the JSON. A second
          ' failure, offline mode, or any other error sets lb_GoNext and moves on.
          Do '// fake loop to "code jump" 

            '// Check for JSON file
            If File.Exists(DB_PATH_Movies & ls_ID & ".json") = False Then lb_saveDB = True

            If lb_saveDB = True Then
              If PRG_OFFLINE_Mode = True Then
                lb_GoNext = True
              Else
                If Download_Movie(ls_ID, False) = True Then
                  ' The English data is downloaded first; for another database language a second
                  ' localized download follows.
                  If DB_Language.ToUpper <> "EN" Then Download_Movie(ls_ID, True)
                Else
                  lb_GoNext = True
                End If
                Show_Wait_Panel("Building library")
              End If
            End If

            If File.Exists(DB_PATH_Movies & ls_ID & ".json") = True Then

              Dim lo_JSON As Object

              lo_JSON = Read_JSON_File(DB_PATH_Movies & ls_ID & ".json")

              If lo_JSON Is Nothing Then
                Update_LOG("Error reading " & DB_PATH_Movies & ls_ID & ".json - wrong json format?")
                ' The first unreadable JSON triggers one re-download; a second one skips the
                ' movie.
                If lb_saveDB = True Then lb_GoNext = True Else lb_saveDB = True
              Else

                '// Check if Category exist
                If ls_FilteredCategory <> lo_DRV("category") Then

                  ls_FilteredCategory = lo_DRV("category") : ll_cnt_hori = -1 : ll_cnt_vert += 1

                  Dim lo_Label As New Label
                  ' Rows are 100px posters with 4px gaps, and labels are 26px with 2px gaps. The
                  ' first label sits at y=6 and its first poster row at y=34. A second category
                  ' after one row is labelled at y=138, with its posters at y=166.
                  lo_Label.Location = New Point(4, ll_cnt_vert * 100 + 4 + ll_cnt_vert * 4 + ll_cnt_cat * 26 + 2 + ll_cnt_cat * 2)
                  lo_Label.Size = New Point(Panel_Library.Width - 30, 26)
                  lo_Label.Font = New Font("Microsoft Sans Serif", 16, FontStyle.Underline, GraphicsUnit.Pixel)
                  lo_Label.TextAlign = ContentAlignment.MiddleLeft
                  lo_Label.Text = ls_FilteredCategory
                  Panel_Library.Controls.Add(lo_Label)
                  ll_cnt_cat += 1
                End If

                ' The poster path from the JSON gives both the local file name and, via the
                ' <imgfile> placeholder, the download URL. A poster is shown only if both are
                ' non-empty.
                ls_PosterFile = Path.GetFileName(Read_JSON_Value(lo_JSON, "poster_path"))

                ls_imageURL = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(lo_JSON, "poster_path"))

                If ls_imageURL <> "" And ls_PosterFile <> "" Then

                  lo_pb = New PictureBox
                  lo_pb.Size = New Point(74, 100)
                  lo_pb.BorderStyle = BorderStyle.FixedSingle
                  lo_pb.SizeMode = PictureBoxSizeMode.StretchImage
                  lo_pb.Cursor = Cursors.Hand
                  lo_pb.SendToBack()

                  Dim lb_loadPosterOK As Boolean = True

                  ' A 403 or 404 triggers one JSON re-download and retry; any other error, or a
                  ' second 403/404, skips the movie without a poster.
                  If showImage(lo_pb, DB_PATH_Images_Poster & ls_ID & "\", ls_PosterFile, ls_imageURL, PB_DWL_Posters, PB_NOT_Seasons, False, PBAR_Season, True) = False Then
                    If WEB_Error_MSG.Contains("403") = True Or WEB_Error_MSG.Contains("404") = True Then
                      If lb_saveDB = True Then lb_GoNext = True Else lb_saveDB = True
                      lb_loadPosterOK = False
                    Else
                      lb_GoNext = True
                    End If
                  End If

                  If lb_loadPosterOK = True Then

                    ll_cnt_hori += 1
                    ' Wraps when the poster's right edge (column*78+78) exceeds the panel width
                    ' minus 26. With a width of 400 the limit is 374, so columns 0–3 fit (up to
                    ' 312) and column 4 (390) starts a new row.
                    If ll_cnt_hori * 74 + 4 + 74 + ll_cnt_hori * 4 > Panel_Library.Width - 26 Then ll_cnt_hori = 0 : ll_cnt_vert += 1

                    lo_pb.Location = New Point(ll_cnt_hori * 74 + 4 + ll_cnt_hori * 4, ll_cnt_vert * 100 + 4 + ll_cnt_vert * 4 + ll_cnt_cat * 26 + 2 + ll_cnt_cat * 2)
                    ' The tag packs id, category and title separated by backslashes.
                    lo_pb.Tag = ls_ID & "\" & ls_FilteredCategory & "\" & ls_Title

                    Panel_Library.Controls.Add(lo_pb)
                    Application.DoEvents()
                    AddHandler lo_pb.MouseClick, AddressOf Library_View_Select

                    lb_PosterAdded = True
                  End If

                  ' Counts are cut to their last three digits, so 1234 shows as "234".
                  Label_ML_Library.Text = "Building library / Downloading posters - [" & Strings.Right("000" & li_cnt, 3) & "] / [" & Strings.Right("000" & li_Total, 3) & "]"

                ElseIf lb_saveDB = True Then
                  lb_GoNext = True
                Else
                  lb_saveDB = True
                End If

              End If

            Else
              lb_GoNext = True
            End If

            Application.DoEvents()

            If lb_PosterAdded = True Or lb_GoNext = True Then Exit Do '// exit loop
          Loop While True

        End If

      Next

      If PRG_Loading = False Then Show_Wait_Panel()
      Label_ML_Library.Visible = False

      PRG_Busy = False
      ' Clearing the flag makes the next call exit early until the tree flags the library again.
      ' On an exception the flag stays set, so the next call rebuilds.
      PRV_Library_Refresh = False

      FRM_Size = Me.Size
      ' Restored before AutoScroll is re-enabled, after all controls exist.
      Panel_Library.VerticalScroll.Value = li_POS
      Panel_Library.AutoScroll = True
      Panel_Library.Refresh()

Catch ex As Exception
  Update_LOG("ERROR [Refresh_Library()] [" & ex.Message & "]")
  GA_Report_ERR("Refresh_Library [" & ex.Message & "]")
  Show_Wait_Panel()
  PRG_Busy = False
End Try

  End Sub

#End Region ' Form Handlers


#Region " Form Functions "

  ''' <summary>
  ''' An empty my_AddMovieID clears the tree and rebuilds it from every row. Otherwise only rows
  ''' with that id are added to the existing tree, without clearing it or restoring its state.
  ''' my_ForceUpdate changes only the status text, UI pumping and library flag.
  ''' </summary>
  Private Sub Refresh_MovieDB_Tree(Optional ByVal my_AddMovieID As String = "", Optional ByVal my_ForceUpdate As Boolean = False)

    If File.Exists(DBFILE_Movies) = False Then Exit Sub

    If DBXML_Movies.DB_Open("", "id|title|category|location|watched") = False Then
      Update_LOG("ERROR [Refresh_MovieDB_Tree.DB_Open] [" & DBXML_Movies.DB_Error & "]")
      GA_Report_ERR("Refresh_MovieDB_Tree.DB_Open [" & DBXML_Movies.DB_Error & "]")
      my_MsgBox("ERROR: cannot open DB:" & vbCrLf & vbCrLf & DBXML_Movies.DB_Error, MessageBoxIcon.Error, False)
      Exit Sub
    End If


Try
    Dim li_tot As Integer
    Dim li_cnt As Integer
    Dim ls_FilteredID As String
    Dim ls_FilteredTitle As String
    Dim ls_FilteredCategory As String
    Dim lo_tmpNode As TreeNode
    Dim li_CatIdx As Integer
    Dim li_NodeIdx As Integer
    Dim ls_Filtered_Watched As String
    Dim lb_EXPAND_NODES As Boolean

    ' Set for the duration of the rebuild and cleared on both the normal and the error path.
    PRV_TreeRefreshing = True

    Me.Cursor = Cursors.WaitCursor

    PBAR_Tree.Visible = True
    PBAR_Tree.Value = 0

    If my_ForceUpdate = True Then
      Update_Status("Updating database, please wait...")
    Else
      Update_Status("Loading database, please wait...")
    End If

    lb_EXPAND_NODES = False

    If my_AddMovieID = "" Then TreeView_TV.Nodes.Clear()

    li_tot = DBXML_Movies.RS_Data.Length - 1

    ls_FilteredID = ""
    ls_FilteredTitle = ""
    ls_FilteredCategory = ""
    ls_Filtered_Watched = ""

    For li_cnt = 0 To li_tot

      If DBXML_Movies.RS_Data(li_cnt)("id") <> "[INTERNAL_USE]" Then
        If my_AddMovieID = "" Or my_AddMovieID = DBXML_Movies.RS_Data(li_cnt)("id") Then

          li_NodeIdx = -1
          li_CatIdx = -1
          ls_FilteredID = DBXML_Movies.RS_Data(li_cnt)("id")
          ls_FilteredTitle = DBXML_Movies.RS_Data(li_cnt)("title")
          ls_FilteredCategory = Read_DSItem(DBXML_Movies.RS_Data(li_cnt)("category"))
          ls_Filtered_Watched = Read_DSItem(DBXML_Movies.RS_Data(li_cnt)("watched"))

          ' Rows with an empty category are grouped under "Movies".
          If ls_FilteredCategory = "" Then
            ls_FilteredCategory = "Movies"
          End If

          lo_tmpNode = New TreeNode

          li_CatIdx = -1 : li_NodeIdx = -1

          ' Category nodes are found by Name, which holds the category text. Movie nodes are named
          ' by id, and their empty Tag distinguishes them from movie nodes.
          For li_NodeIdx = 0 To TreeView_TV.Nodes.Count - 1
            If TreeView_TV.Nodes.Item(li_NodeIdx).Name = ls_FilteredCategory Then
              li_CatIdx = li_NodeIdx : Exit For
            End If
          Next

          If li_CatIdx = -1 Then

            lo_tmpNode = New TreeNode
            lo_tmpNode.Text = ls_FilteredCategory
            lo_tmpNode.Name = ls_FilteredCategory
                lo_tmpNode.Tag = ""
                lo_tmpNode.ImageKey = "Category"

            TreeView_TV.Nodes.Add(lo_tmpNode)


            ' Scans again to find the index of the category node just added.
            For li_NodeIdx = 0 To TreeView_TV.Nodes.Count - 1
              If TreeView_TV.Nodes.Item(li_NodeIdx).Name = ls_FilteredCategory Then
                li_CatIdx = li_NodeIdx : Exit For
              End If
            Next

          End If

          lo_tmpNode = New TreeNode
          lo_tmpNode.Text = ls_FilteredTitle
          lo_tmpNode.Name = ls_FilteredID
          lo_tmpNode.Tag = ls_FilteredID
              lo_tmpNode.ContextMenuStrip = CMS_Movie

          If ls_Filtered_Watched.ToUpper = "Y" Then
            lo_tmpNode.ImageKey = "Watched" : lo_tmpNode.SelectedImageKey = "Watched"
          Else
            lo_tmpNode.ImageKey = "ToWatch" : lo_tmpNode.SelectedImageKey = "ToWatch"
          End If

          TreeView_TV.Nodes.Item(li_CatIdx).Nodes.Add(lo_tmpNode)

        End If

      End If

      If my_AddMovieID = "" Then
        ' li_tot is the last index, so 5 rows give li_tot=4 and row 2 shows 50. With one row
        ' li_tot is 0, so the division has no valid result; the Try swallows the resulting
        ' exception.
        Try : PBAR_Tree.Value = Math.Floor(li_cnt * 100 / li_tot)
        Catch ex As Exception
        End Try
        ' The UI is pumped per row only while the program is loading or during a forced update.
        If PRG_Loading = True Or my_ForceUpdate = True Then Application.DoEvents()
      End If

    Next

    ' Expanded state is restored only after a full rebuild. A missing TreeState.xml or a read
    ' error expands every category instead.
    If my_AddMovieID = "" And TreeView_TV.Nodes.Count > 0 Then

      PBAR_Tree.Value = 100
      Application.DoEvents()

      TreeView_TV.Sort()

      '// Reload saved state
Try
        Dim ls_TreeStateXMLDB As String = DB_PATH & "TreeState.xml"
        If File.Exists(ls_TreeStateXMLDB) = False Then
          lb_EXPAND_NODES = True
        Else

          Dim lo_tsXMLDB As Class_XMLDB

          lo_tsXMLDB = New Class_XMLDB(ls_TreeStateXMLDB)
          lo_tsXMLDB.DB_Open("category")

          For li_CatIdx = 0 To TreeView_TV.Nodes.Count - 1
            ' Single quotes are doubled for the search filter, so a name such as Kid's becomes
            ' Kid''s.
            lo_tsXMLDB.RS_Search("name='" & TreeView_TV.Nodes.Item(li_CatIdx).Name.Replace("'", "''") & "'")
            If lo_tsXMLDB.RS_SearchResult.Length > 0 Then
              If lo_tsXMLDB.RS_SearchResult(0)("expanded") = "1" Then TreeView_TV.Nodes.Item(li_CatIdx).Expand()
            End If
          Next

        End If

        If TreeView_TV.Nodes.Count > 0 Then TreeView_TV.Nodes.Item(0).EnsureVisible()

      Catch ex As Exception
  Update_LOG("ERROR [LoadTreeState] [" & ex.Message & "]")
        lb_EXPAND_NODES = True
End Try

    End If

    If lb_EXPAND_NODES = True Then
      Dim ll_tmp As Integer
      For ll_tmp = 0 To TreeView_TV.Nodes.Count - 1
        TreeView_TV.Nodes.Item(ll_tmp).Expand()
      Next
    End If

    ' Flags the library for rebuild, since its posters no longer match the tree.
    If my_AddMovieID <> "" Or my_ForceUpdate = True Then PRV_Library_Refresh = True

    FRM_Size = Me.Size

    ' The library is rebuilt only if its tab is showing; otherwise the flag waits for a later
    ' call.
    If TabControl_MovieList.SelectedTab Is TabPage_ML_Library Then Refresh_Library()

    Me.Cursor = Cursors.Default

    PBAR_Tree.Visible = False
    Update_Status()

    PRV_TreeRefreshing = False

Catch ex As Exception
  Update_LOG("ERROR [Refresh_MovieDB_Tree] [" & ex.Message & "]", True)
  GA_Report_ERR("Refresh_MovieDB_Tree [" & ex.Message & "]")
  PRV_TreeRefreshing = False
  PBAR_Tree.Visible = False
End Try


  End Sub


  Public Sub FRM_ClearAddSeries()

    TB_SearchMovie.Text = ""
    TB_SearchOverview.Text = ""

    ' Removes items from the front one at a time until the list is empty.
    While ListView_SearchMovie.Items.Count <> 0
      ListView_SearchMovie.Items(0).Remove()
    End While

    PB_SearchPoster.Image = Nothing

  End Sub


#End Region ' Form Functions


End Class
