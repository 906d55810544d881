' Handles this form's image paging, the rotating backdrop strip and the movie tree's context menu.
' The Next and Previous handlers move a current-page field, clamp it to the range 1 to the total
' page count, and redraw only when the new page is in range. Show_Fanart reads a movie's JSON,
' works out the total pages at six backdrops per page whenever the movie id changes, and passes
' each slot's name and URL to showImage; if any load fails it switches to offline mode. Timer
' ticks drive Rotate_Fanart_Images, which fills four picture boxes from cached backdrop files,
' using Rotate_Fanart_GetRnd and a shared hashtable so no file is picked twice. A right-click on a
' tree node stores the movie's id, category and name in the PRV_Tree fields, which the delete menu
' item then uses.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports System.Runtime.InteropServices

#End Region ' Imports

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Form_Main "

#Region " Picturebox "

    ''' <summary>
    ''' Load next page of Poster images
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_Posters_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Posters_Next.Click, Label_Posters_Next.Click
        ' If the increment passes the total, the page is set back to the last page and nothing is
        ' redrawn, so on page 3 of 3 a click leaves page 3 showing unchanged.
        PRV_Posters_CPage = PRV_Posters_CPage + 1
        If PRV_Posters_CPage > PRV_Posters_TPage Then
            PRV_Posters_CPage = PRV_Posters_TPage
        Else
            Show_Posters(PRV_Posters_ID)
        End If
    End Sub

    '''' <summary>
    '''' Load next page of Posters/Cast images from IMDB
    '''' </summary>
    Private Sub Label_IMDB_Page_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The first character of the Tag picks the direction, N or P. The tags NM and PM move
        ' PRV_IMDB_CPage, and NC and PC move PRV_IMDB_Cast_CPage. Any other tag changes no counter
        ' but still reaches the range check below.
        If sender.tag = "NM" Then
            PRV_IMDB_CPage = PRV_IMDB_CPage + 1

        ElseIf sender.tag = "PM" Then
            PRV_IMDB_CPage = PRV_IMDB_CPage - 1

        ElseIf sender.tag = "NC" Then
            PRV_IMDB_Cast_CPage = PRV_IMDB_Cast_CPage + 1

        ElseIf sender.tag = "PC" Then
            PRV_IMDB_Cast_CPage = PRV_IMDB_Cast_CPage - 1
        End If

        ' Mid is 1-based, so this reads the second character of the Tag. A counter that leaves its
        ' range is pushed back without a redraw. For example, PM on page 1 gives 0, which is reset
        ' to 1, and Show_IMDBImages is not called.
        If Mid(sender.tag, 2, 1) = "M" Then
            If PRV_IMDB_CPage > PRV_IMDB_TPage Then
                PRV_IMDB_CPage = PRV_IMDB_TPage
            ElseIf PRV_IMDB_CPage < 1 Then
                PRV_IMDB_CPage = 1
            Else
                Show_IMDBImages(PRV_IMDB_ID, True)
            End If
        Else
            If PRV_IMDB_Cast_CPage > PRV_IMDB_Cast_TPage Then
                PRV_IMDB_Cast_CPage = PRV_IMDB_Cast_TPage
            ElseIf PRV_IMDB_Cast_CPage < 1 Then
                PRV_IMDB_Cast_CPage = 1
            Else
                Show_IMDBImages(PRV_IMDB_Cast_ID, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Load selected page of Fanart images
    ''' </summary>
    ''' <param name="my_MovieID"></param>
    ''' <remarks></remarks>
    Private Sub Show_Fanart(ByVal my_MovieID As String)
        ' An empty id returns at once, so the paging state and the picture boxes keep their
        ' previous contents.
        If my_MovieID = "" Then Exit Sub

        Dim l_Counter As Integer
        Dim l_URL As String
        Dim l_JSON As Object
        Dim l_Fanart As System.Array = Nothing
        Dim l_CurrentPage_StartCount As Integer

        ' VB array bounds are upper indices, so this array is really 7 by 3. Only rows 0 to 5 and
        ' columns 0 and 1 are filled and read.
        Dim l_Array(6, 2) As String ' Max 6 images per page [x,0]=imagename; [x,1]=url
        Dim l_Connection_Error As Boolean = False
        l_URL = DB_PATH_Movies & my_MovieID & ".json"

        ' ToUpper makes the check case-insensitive. For example, with language "de" and id 12345
        ' the file read is "12345-en.json" instead of "12345.json".
        If DB_Language.ToUpper <> "EN" Then ' JSON is using "" instead of "en" // en_backdrops doesn't exists...
            l_URL = DB_PATH_Movies & my_MovieID & "-en" & ".json"
        End If

        l_JSON = Read_JSON_File(l_URL)
        If l_JSON IsNot Nothing Then
            Try
                ' If the "images" or "backdrops" key is missing, the lookup throws and is caught,
                ' and l_Fanart stays Nothing. That case later yields a single page of empty slots.
                l_Fanart = l_JSON("images")("backdrops")
            Catch ex As Exception
                l_Fanart = Nothing
            End Try

            ' The total page count is worked out only when a new movie id arrives. Paging calls
            ' pass the same id, so they keep both the stored total and the current page.
            If PRV_Fanart_ID <> my_MovieID Then
                PRV_Fanart_ID = my_MovieID
                PRV_Fanart_CPage = 1

                If l_Fanart Is Nothing OrElse l_Fanart.Length = 0 Then
                    PRV_Fanart_TPage = 1
                Else
                    ' This is a ceiling division. With 13 backdrops, 13/6 is about 2.17, the floor
                    ' is 2, and the two values differ, so there are 3 pages. With 12 backdrops the
                    ' values match and there are exactly 2 pages.
                    PRV_Fanart_TPage = Math.Floor(l_Fanart.Length / 6)
                    If l_Fanart.Length / 6 <> Math.Floor(l_Fanart.Length / 6) Then
                        PRV_Fanart_TPage = Math.Floor(l_Fanart.Length / 6) + 1
                    End If
                End If
            End If

            ' This keeps the current page inside 1 to TPage before it is used to index into the
            ' list.
            If PRV_Fanart_CPage > PRV_Fanart_TPage Then
                PRV_Fanart_CPage = PRV_Fanart_TPage
            ElseIf PRV_Fanart_CPage < 1 Then
                PRV_Fanart_CPage = 1
            End If

            Label_Fanart_Page.Text = "Page " & PRV_Fanart_CPage & "/" & PRV_Fanart_TPage
            ' This is the zero-based index of the first item on the page. Page 3 starts at 12, so
            ' the six slots show items 12 to 17.
            l_CurrentPage_StartCount = (PRV_Fanart_CPage * 6) - 6 ' 6 items per page

            ' A slot past the end of the list, or any slot when there is no backdrop list, gets an
            ' empty name and URL, and showImage receives those empty strings.
            For l_Counter = 0 To 5
                If l_Fanart Is Nothing Then
                    l_Array(l_Counter, 0) = ""
                    l_Array(l_Counter, 1) = ""
                ElseIf (l_CurrentPage_StartCount + l_Counter) <= l_Fanart.Length - 1 Then
                    ' The file name part of file_path becomes the local cache name. The full
                    ' file_path replaces the "<imgfile>" placeholder in DB_URL_Images to build the
                    ' download URL.
                    l_Array(l_Counter, 0) = Path.GetFileName(Read_JSON_Value(l_Fanart(l_CurrentPage_StartCount + l_Counter), "file_path", "", ""))
                    l_Array(l_Counter, 1) = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(l_Fanart(l_CurrentPage_StartCount + l_Counter), "file_path", "", ""))
                Else
                    l_Array(l_Counter, 0) = ""
                    l_Array(l_Counter, 1) = ""
                End If
            Next

            If Directory.Exists(DB_PATH_Images_Backdrop & PRV_Fanart_ID) = False Then Directory.CreateDirectory(DB_PATH_Images_Backdrop & PRV_Fanart_ID)
            ' All six slots are attempted even after one fails. Any False result sets the error
            ' flag, which is checked only after the last slot.
            If showImage(PB_Fanart_1, DB_PATH_Images_Backdrop & my_MovieID, l_Array(0, 0), l_Array(0, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_1, True, 0, 0, False) = False Then l_Connection_Error = True
            If showImage(PB_Fanart_2, DB_PATH_Images_Backdrop & my_MovieID, l_Array(1, 0), l_Array(1, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_2, True, 0, 0, False) = False Then l_Connection_Error = True
            If showImage(PB_Fanart_3, DB_PATH_Images_Backdrop & my_MovieID, l_Array(2, 0), l_Array(2, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_3, True, 0, 0, False) = False Then l_Connection_Error = True
            If showImage(PB_Fanart_4, DB_PATH_Images_Backdrop & my_MovieID, l_Array(3, 0), l_Array(3, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_4, True, 0, 0, False) = False Then l_Connection_Error = True
            If showImage(PB_Fanart_5, DB_PATH_Images_Backdrop & my_MovieID, l_Array(4, 0), l_Array(4, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_5, True, 0, 0, False) = False Then l_Connection_Error = True
            If showImage(PB_Fanart_6, DB_PATH_Images_Backdrop & my_MovieID, l_Array(5, 0), l_Array(5, 1), PB_DWL_Fanart, Nothing, True, PBAR_Fanart_6, True, 0, 0, False) = False Then l_Connection_Error = True

            ' One failed slot is enough to switch to offline mode and show the server-down
            ' message. If every slot loads, the status is cleared.
            If l_Connection_Error Then
                Offline_Mode(True)
                Update_Status(DBNET_MsgServerDown, True)
            Else
                Update_Status("", False)
            End If

            ' If any rotating box is hidden, for example because the cache was empty at the last
            ' rotation, rotation runs again. It rescans the backdrop folder, which may now hold
            ' files for this movie.
            If PB_RND_IMG_1.Visible = False Or PB_RND_IMG_2.Visible = False Or PB_RND_IMG_3.Visible = False Or PB_RND_IMG_4.Visible = False Then
                Rotate_Fanart_Images()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Load previous page of Fanart images
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_Fanart_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Fanart_Prev.Click, Label_Fanart_Prev.Click
        ' Going back from page 1 gives 0, which is reset to 1 with no redraw. Otherwise
        ' Show_Fanart is called with the stored id, so the total page count is kept.
        PRV_Fanart_CPage = PRV_Fanart_CPage - 1
        If PRV_Fanart_CPage < 1 Then
            PRV_Fanart_CPage = 1
        Else
            Show_Fanart(PRV_Fanart_ID)
        End If
    End Sub

    ''' <summary>
    ''' Load next page of Fanart images
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_Fanart_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Fanart_Next.Click, Label_Fanart_Next.Click
        ' Same pattern as the Previous button: a page past the total is clamped to the last page
        ' without calling Show_Fanart.
        PRV_Fanart_CPage = PRV_Fanart_CPage + 1
        If PRV_Fanart_CPage > PRV_Fanart_TPage Then
            PRV_Fanart_CPage = PRV_Fanart_TPage
        Else
            Show_Fanart(PRV_Fanart_ID)
        End If
    End Sub

    ''' <summary>
    ''' Open configuration window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_Config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Config.Click, Label_Config.Click
        Form_Config.Show()
    End Sub

    ''' <summary>
    ''' Open donate window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Donate.Click, Label_Donate.Click
        Form_Donate.Show()
    End Sub

    ''' <summary>
    ''' Open about window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_About.Click
        Form_About.Show()
    End Sub

    ''' <summary>
    ''' Update all series XML
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PB_UpdateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_UpdateAll.Click, Label_UpdateAll.Click
        ' Each movie row except the "[INTERNAL_USE]" row is downloaded one after another on this
        ' thread. The tree is rebuilt once, after the whole loop finishes.
        For Each my_Row As DataRow In DBXML_Movies.RS_Data
            If my_Row("id") <> "[INTERNAL_USE]" Then Download_Movie(my_Row("id"), False)
        Next
        Refresh_MovieDB_Tree("", True)
    End Sub

    ''' <summary>
    ''' Rotate fanart images every 5 seconds
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub Timer_Fanart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Fanart.Tick
        Try
            ' The counter grows on every tick, even while PRG_Busy is set. Rotation runs on the
            ' first idle tick once the counter exceeds 5, then the counter restarts at 0. When
            ' idle throughout, that is every sixth tick.
            PRV_Timer_Fanart = PRV_Timer_Fanart + 1
            If PRG_Busy Then Exit Sub

            If PRV_Timer_Fanart > 5 Then
                PRV_Timer_Fanart = 0
                Rotate_Fanart_Images()
            End If
        Catch ex As Exception
            Update_LOG("ERROR [Timer_Fanart_Tick] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

#End Region ' Picturebox

#Region " Fanart_Timer & Mouse Move "

    ''' <summary>
    ''' Do rotate stuff!
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Rotate_Fanart_Images()
        Try
            ' In netbook mode or while busy, the boxes keep whatever they currently show.
            If PRG_NetbookMode Or PRG_Busy Then Exit Sub

            ' The search covers every movie subfolder under the backdrop root. InStr returns 0
            ' when "tmb_" is absent, so any path containing "tmb_" anywhere is left out.
            Dim l_Files() As String = IO.Directory.GetFiles(DB_PATH_Images_Backdrop, "*.jpg", SearchOption.AllDirectories)
            Dim l_File As String = ""
            Dim l_Path As String = ""
            Dim l_RND_HT As New Hashtable
            Dim l_FilesArr As New ArrayList

            For Each l_File In l_Files
                If InStr(l_File, "tmb_") <= 0 Then
                    l_FilesArr.Add(l_File)
                End If
            Next

            ' With no usable files, all four boxes and the rotate button are hidden. The method
            ' then returns before the tooltip step.
            If l_FilesArr.Count = 0 Then
                PB_RND_IMG_1.Image = Nothing
                PB_RND_IMG_1.Tag = ""
                PB_RND_IMG_1.Visible = False
                PB_RND_IMG_2.Image = Nothing
                PB_RND_IMG_2.Tag = ""
                PB_RND_IMG_2.Visible = False
                PB_RND_IMG_3.Image = Nothing
                PB_RND_IMG_3.Tag = ""
                PB_RND_IMG_3.Visible = False
                PB_RND_IMG_4.Image = Nothing
                PB_RND_IMG_4.Tag = ""
                PB_RND_IMG_4.Visible = False
                PB_Rotate_Fanart.Visible = False
                Exit Sub
            End If

            ' With 1 to 4 files nothing is random: box n shows file n-1 and unused boxes are
            ' hidden. For example, 3 files fill boxes 1 to 3 and hide box 4.
            If l_FilesArr.Count < 5 Then
                If l_FilesArr.Count > 3 Then
                    ' Each box first shows the PB_DWL_Fanart image, and DoEvents lets it paint,
                    ' before the real file is read. The Tag keeps the full path for
                    ' Find_Movie_Name.
                    PB_RND_IMG_4.Image = PB_DWL_Fanart.Image
                    Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                    PB_RND_IMG_4.Image = Read_Image(l_FilesArr(3), True)
                    PB_RND_IMG_4.Tag = l_FilesArr(3)
                    PB_RND_IMG_4.Visible = True
                Else
                    PB_RND_IMG_4.Image = Nothing
                    PB_RND_IMG_4.Tag = ""
                    PB_RND_IMG_4.Visible = False
                End If

                If l_FilesArr.Count > 2 Then
                    PB_RND_IMG_3.Image = PB_DWL_Fanart.Image
                    Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                    PB_RND_IMG_3.Image = Read_Image(l_FilesArr(2), True)
                    PB_RND_IMG_3.Tag = l_FilesArr(2)
                    PB_RND_IMG_3.Visible = True
                    Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                Else
                    PB_RND_IMG_3.Image = Nothing
                    PB_RND_IMG_3.Tag = ""
                    PB_RND_IMG_3.Visible = False
                End If

                If l_FilesArr.Count > 1 Then
                    PB_RND_IMG_2.Image = PB_DWL_Fanart.Image
                    Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                    PB_RND_IMG_2.Image = Read_Image(l_FilesArr(1), True)
                    PB_RND_IMG_2.Tag = l_FilesArr(1)
                    PB_RND_IMG_2.Visible = True
                    Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                Else
                    PB_RND_IMG_2.Image = Nothing
                    PB_RND_IMG_2.Tag = ""
                    PB_RND_IMG_2.Visible = False
                End If

                PB_RND_IMG_1.Image = PB_DWL_Fanart.Image
                Application.DoEvents() ' This would fix non refeshing pictureboxes... KEYWORD -> should... :P
                PB_RND_IMG_1.Image = Read_Image(l_FilesArr(0), True)
                PB_RND_IMG_1.Tag = l_FilesArr(0)
                PB_RND_IMG_1.Visible = True
            Else
                ' With 5 or more files there are always free indices left. The four calls share
                ' l_RND_HT, so they return four different indices between 0 and Count-1.
                Dim l_LastIndex As Double = l_FilesArr.Count - 1
                ' Each chosen path is split into its folder, with a trailing backslash, and its
                ' file name. These go to showImage with an empty URL argument.
                l_File = l_FilesArr(Rotate_Fanart_GetRnd(l_RND_HT, l_LastIndex)) : l_Path = Path.GetDirectoryName(l_File) & "\" : l_File = Path.GetFileName(l_File) : showImage(PB_RND_IMG_1, l_Path, l_File, "", PB_DWL_Fanart, Nothing, False, Nothing, True, 0, 0, False)
                l_File = l_FilesArr(Rotate_Fanart_GetRnd(l_RND_HT, l_LastIndex)) : l_Path = Path.GetDirectoryName(l_File) & "\" : l_File = Path.GetFileName(l_File) : showImage(PB_RND_IMG_2, l_Path, l_File, "", PB_DWL_Fanart, Nothing, False, Nothing, True, 0, 0, False)
                l_File = l_FilesArr(Rotate_Fanart_GetRnd(l_RND_HT, l_LastIndex)) : l_Path = Path.GetDirectoryName(l_File) & "\" : l_File = Path.GetFileName(l_File) : showImage(PB_RND_IMG_3, l_Path, l_File, "", PB_DWL_Fanart, Nothing, False, Nothing, True, 0, 0, False)
                l_File = l_FilesArr(Rotate_Fanart_GetRnd(l_RND_HT, l_LastIndex)) : l_Path = Path.GetDirectoryName(l_File) & "\" : l_File = Path.GetFileName(l_File) : showImage(PB_RND_IMG_4, l_Path, l_File, "", PB_DWL_Fanart, Nothing, False, Nothing, True, 0, 0, False)
            End If

            ' Each tooltip shows the title found from the box's Tag. An empty Tag returns "" early
            ' in Find_Movie_Name.
            Set_Tooltip(PRV_PBRND1_Tooltip, PB_RND_IMG_1, Find_Movie_Name(PB_RND_IMG_1.Tag))
            Set_Tooltip(PRV_PBRND2_Tooltip, PB_RND_IMG_2, Find_Movie_Name(PB_RND_IMG_2.Tag))
            Set_Tooltip(PRV_PBRND3_Tooltip, PB_RND_IMG_3, Find_Movie_Name(PB_RND_IMG_3.Tag))
            Set_Tooltip(PRV_PBRND4_Tooltip, PB_RND_IMG_4, Find_Movie_Name(PB_RND_IMG_4.Tag))
            PB_Rotate_Fanart.Visible = True
        Catch ex As Exception
            ' Errors are logged and reported but not rethrown, so some boxes may already have
            ' changed by then.
            Update_LOG("ERROR [Rotate_Fanart_Images] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Rotate_Fanart_Images [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Set tooltip
    ''' </summary>
    ''' <param name="my_TooltipObj"></param>
    ''' <param name="my_Object"></param>
    ''' <param name="my_Msg"></param>
    ''' <remarks></remarks>
    Private Sub Set_Tooltip(ByRef my_TooltipObj As ToolTip, ByRef my_Object As Object, ByVal my_Msg As String)
        ' The display options are set again on every call, just before the text is assigned.
        ' ReshowDelay is in milliseconds.
        my_TooltipObj.ToolTipIcon = ToolTipIcon.None
        my_TooltipObj.ShowAlways = False
        my_TooltipObj.UseAnimation = True
        my_TooltipObj.UseFading = True
        my_TooltipObj.ReshowDelay = 1
        my_TooltipObj.SetToolTip(my_Object, my_Msg)
    End Sub

    ''' <summary>
    ''' Find movie name given ID
    ''' </summary>
    ''' <param name="my_ID"></param>
    ''' <remarks></remarks>
    Private Function Find_Movie_Name(ByVal my_ID As String) As String
        If my_ID = "" Then Return ""

        Dim l_Return As String = ""

        If my_ID.Contains("\") Then
            my_ID = Path.GetDirectoryName(my_ID)
            my_ID = Mid(my_ID, InStrRev(my_ID, "\") + 1)
        End If

        ' The id is placed between single quotes in the filter text. When no row matches, the
        ' result stays "". Otherwise the title of the first matching row is returned.
        If DBXML_Movies.RS_Search("id='" & my_ID & "'") Then
            l_Return = Read_DSItem(DBXML_Movies.RS_SearchResult(0)("title"))
        End If
        Return l_Return
    End Function

    Private Sub PB_RND_IMG_Mouse_Move()
    End Sub

    ''' <summary>
    ''' Get random number
    ''' </summary>
    ''' <param name="my_Hashtable"></param>
    ''' <param name="my_MaxNumber"></param>
    ''' <remarks></remarks>
    Private Function Rotate_Fanart_GetRnd(ByRef my_Hashtable As Hashtable, ByVal my_MaxNumber As Double) As Double
        ' The result lies from 0 to my_MaxNumber (the last valid index), and the loop ends only while
        ' some value in that range is still free in the table. On an exception my_MaxNumber itself
        ' is returned.
        Try
            Dim l_Rnd As New Random
            ' NextDouble is in [0, 1), so this floor gives a whole number from 0 to my_MaxNumber.
            ' For example, with a maximum of 9 and a draw of 0.95, 0.95 times 10 is 9.5, which
            ' floors to 9.
            Dim l_Number As Double = Math.Floor(l_Rnd.NextDouble() * (my_MaxNumber + 1))

            ' Keys are Doubles, so a new pick is compared with the stored Double values.
            While my_Hashtable.ContainsKey(l_Number)
                l_Number = Math.Floor(l_Rnd.NextDouble() * (my_MaxNumber + 1))
            End While

            ' Storing the pick makes later calls that share this table skip it.
            my_Hashtable.Add(l_Number, l_Number)
            Application.DoEvents()
            Return l_Number
        Catch ex As Exception
            Update_LOG("ERROR [Rotate_Fanart_GetRnd] [" & ex.Message & "]", False, "", False)
            Return my_MaxNumber
        End Try
    End Function

#End Region ' Fanart_Timer & Mouse Move

#End Region ' Form_Main

#Region "TreeView Stuff"

    ''' <summary>
    ''' Delete the selected movie
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Delete_Movie(ByVal my_ID As String, Optional ByVal my_RemoveFromTree As Boolean = False, Optional ByVal my_NewTitle As String = "")
        ' When my_RemoveFromTree is False, the record is deleted, the XML is saved and the fields
        ' are cleared. When it is True, only the tree changes. A non-empty my_NewTitle renames the
        ' node instead of removing it.
        Try
            Dim l_Category As Integer, l_Movie As Integer, l_Found As Integer = -1
            Dim l_Movie_ID As String = my_ID

            If my_RemoveFromTree = False Then
                DBXML_Movies.RS_Delete("id='" & l_Movie_ID & "'")
                DB_SaveXML(False)
                FRM_ClearFields()
            End If

            ' An active text filter is cleared through the clear button's handler, called with
            ' Nothing for both arguments, before the tree is searched.
            If FILTER_Text <> "" Then
                PB_Search_Clear_Click(Nothing, Nothing)
            End If

            ' Top-level nodes are categories and their children are movies, matched when the
            ' node's Name equals the id. The first match leaves both loops, so l_Category still
            ' points at that movie's category.
            For l_Category = 0 To TreeView_TV.Nodes.Count - 1
                For l_Movie = 0 To TreeView_TV.Nodes(l_Category).Nodes.Count - 1
                    If TreeView_TV.Nodes(l_Category).Nodes(l_Movie).Name = l_Movie_ID Then
                        l_Found = l_Movie
                        Exit For
                    End If
                Next

                If l_Found > -1 Then
                    Exit For
                End If
            Next

            If l_Found > -1 Then
                If my_NewTitle <> "" Then
                    TreeView_TV.Nodes(l_Category).Nodes(l_Found).Text = my_NewTitle
                Else
                    TreeView_TV.Nodes(l_Category).Nodes(l_Found).Remove()
                    ' A category node is removed once its last movie is gone.
                    If TreeView_TV.Nodes(l_Category).Nodes.Count = 0 Then TreeView_TV.Nodes(l_Category).Remove()
                End If
            End If

            ' The view switches to the add tab only after a real database delete, not after a
            ' tree-only change.
            If my_RemoveFromTree = False Then TabControl_Tv.SelectedTab = TabPage_AddSeries
        Catch ex As Exception
            Update_LOG("ERROR [Delete_Movie] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Delete_Movie [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Right click on treeview - Gets all the Movie info available and stores it for later use
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView_TV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView_TV.NodeMouseClick
        Try
            Dim l_Split() As String, l_SplitB() As String

            ' Only a right-click on a node with a non-empty Tag changes the stored selection. A
            ' Tag with no backslash marks a movie node. FullPath "Action\Alien" gives category
            ' "Action" and name "Alien".
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.Node.Tag <> "" Then
                    TSCB_Movie.SelectedIndex = 0
                    l_Split = e.Node.Tag.Split("\")
                    l_SplitB = e.Node.FullPath.Split("\")

                    If l_Split.Length = 1 Then
                        PRV_TreeMovieID = l_Split(0)
                        PRV_TreeCategory = l_SplitB(0)
                        PRV_TreeMovieName = l_SplitB(1)
                        TSM_Upd_Movie.Text = "Update movie [" & PRV_TreeMovieName & "]"
                        TSM_Del_Movie.Text = "Delete movie [" & PRV_TreeMovieName & "]"
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any error clears all three stored fields, so the menu handlers then see no
            ' selection.
            TSCB_Movie.SelectedIndex = 0
            PRV_TreeMovieID = "" : PRV_TreeMovieName = "" : PRV_TreeCategory = ""
        End Try
    End Sub

    ''' <summary>
    ''' Call Delete_Movie with PRV_TreeMovieID loaded with id of movie the user right-clicked to select
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSM_Del_Movie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSM_Del_Movie.Click
        ' Nothing happens unless the right-click handler stored a movie id.
        If PRV_TreeMovieID <> "" Then
            Dim l_Ask As Boolean = True
            ' When the tree is the sender, no confirmation is asked. Any other sender gets a
            ' question, and answering No stops the delete.
            If sender Is TreeView_TV Then l_Ask = False
            If l_Ask Then If my_MsgBox("Delete [" & PRV_TreeMovieName & "] from database?", MessageBoxIcon.Question, True) = Windows.Forms.DialogResult.No Then Exit Sub

            ' With False, this is a full delete: the record, the XML save and the tree node.
            Delete_Movie(PRV_TreeMovieID, False, "")
            ' The library is marked as needing a refresh. It is refreshed right away only when its
            ' tab is showing; otherwise the flag stays set.
            PRV_Library_Refresh = True

            If TabControl_MovieList.SelectedTab Is TabPage_ML_Library Then Refresh_Library()
            set_FormTitle()
        End If
    End Sub

#End Region 'TreeView Stuff

End Class
