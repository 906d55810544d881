' Handles image clicks and tab switches on the main form. A click on a picture box opens a
' full-size viewer on left click or a context menu on any other button. Switching tabs decides
' what to load. The movie tabs take the movie ID from TB_Movie_Title.Tag and the IMDb ID from
' TB_Movie_Released.Tag, then fill the poster or fanart gallery, build a trailer page, or fetch a
' clip list. Posters are paged six at a time through the shared fields PRV_Posters_ID,
' PRV_Posters_CPage and PRV_Posters_TPage: Show_Posters resets them when the movie changes and the
' Prev handler steps the page back. The IMDb and cast image tabs only enable a timer when the ID
' differs from the last one requested.
Option Explicit On
Imports Free_MovieDB.Module_MyFunctions
Imports Free_MovieDB.Module_Graphics
Imports Free_MovieDB.Module_MovieDB
Imports Free_MovieDB.Module_Functions
Imports Free_MovieDB.Module_JSON
Imports Free_MovieDB.Module_XML
Imports Free_MovieDB.Module_Internet
Imports System.Windows.Forms

Partial Public Class Form_Main
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Opens whatever the sender's Tag holds through the shell's default handler; an empty Tag does
	''' nothing, and a failure is logged with the Tag text included.
	''' </summary>
	Private Sub Label_IMDbURL_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		'Open IMDb movie information
		Try
			If sender.tag <> "" Then Process.Start(sender.tag)
		Catch ex As Exception
			Update_LOG("ERROR [Label_IMDbURL_Click(" & sender.tag & ")] [" & ex.Message & "]")
		End Try

	End Sub

	Private Sub PB_Images_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Cast_Actor.MouseClick, PB_Fanart_1.MouseClick, PB_Fanart_2.MouseClick, PB_Fanart_3.MouseClick, PB_Fanart_4.MouseClick, PB_Fanart_5.MouseClick, PB_Fanart_6.MouseClick, PB_Movie_Backdrop.MouseClick, PB_Movie_Poster.MouseClick, PB_Posters_1.MouseClick, PB_Posters_2.MouseClick, PB_Posters_3.MouseClick, PB_Posters_4.MouseClick, PB_Posters_5.MouseClick, PB_Posters_6.MouseClick, PB_RND_IMG_1.MouseClick, PB_RND_IMG_2.MouseClick, PB_RND_IMG_3.MouseClick, PB_RND_IMG_4.MouseClick
		Dim bigScreen As Boolean
		Dim tmp_img_title As String
		Try
			' A picture box with an empty Tag gets neither the viewer nor a context menu.
			If sender.Tag = "" Then Exit Sub
			bigScreen = True
			Try
				' Chosen by control name, so PB_Movie_Poster also matches "POSTER" and opens
				' without big screen, while PB_Movie_Backdrop and the fanart boxes keep the
				' wallpaper menu items.
				If sender.name.ToString.ToUpper.Contains("POSTER") Or sender.name.ToString.ToUpper.Contains("PB_CAST_ACTOR") Then
					bigScreen = False
					TSS_CMS_Images.Visible = False
					TSM_Set_Wallpaper.Visible = False
					TSM_Set_Wallpaper_Crop.Visible = False
				Else
					TSS_CMS_Images.Visible = True
					TSM_Set_Wallpaper.Visible = True
					TSM_Set_Wallpaper_Crop.Visible = True
				End If
			Catch ex As Exception
			End Try

			'Left mouse
			If e.Button = MouseButtons.Left Then
				tmp_img_title = ""
				TSM_Copy_ImgTmb.Visible = False
				' Remembers the clicked box so the viewer and the context menu items act on the
				' same picture.
				DAT_ImageMenu_Picture = sender
				Try
					' The title joins the movie title and the file name taken from the Tag path,
					' for example "Alien - abc.jpg"; if GetFileName throws on the path, the plain
					' movie title is used instead.
					tmp_img_title = TB_Movie_Title.Text & " - " & System.IO.Path.GetFileName(sender.tag)
				Catch ex As Exception
					tmp_img_title = TB_Movie_Title.Text
				End Try
				ShowFull_Image(sender.Tag, tmp_img_title, True, bigScreen, DAT_ImageMenu_Picture)
				Exit Sub
			End If

			'Show right click menu if it's an image only
			If Not sender.Image Is Nothing And sender.Tag <> "" Then
				DAT_ImageMenu_Picture = sender
				TSM_Copy_ImgTmb.Visible = True
				CMS_FullImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
			Else
				CMS_NoImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
			End If

		Catch ex As Exception
			Update_LOG("ERROR [PB_Images_Click] [" & ex.Message & "]")
			GA_Report_ERR("PB_Images_Click [" & ex.Message & "]")
		End Try
	End Sub

	Private Sub TB_SearchMovie_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_SearchMovie.KeyUp
		' While PRV_AlreadySearched is True, Enter does nothing; releasing any other key, or Enter
		' on an empty box, clears the flag so the next Enter searches again.
		If e.KeyCode = Keys.Enter And TB_SearchMovie.Text <> "" Then
			If Not PRV_AlreadySearched Then PB_GetData_Click(Nothing, Nothing)
		Else
			PRV_AlreadySearched = False
		End If
	End Sub

	Private Sub TabControl_Cast_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_Cast.SelectedIndexChanged
		Dim IMDB_Cast_selected As String
		IMDB_Cast_selected = ""
		' With no selection, PRV_IMDB_Cast_ID keeps the previous actor's IMDb ID, so the images
		' tab still shows that actor.
		If ListView_Cast.SelectedItems.Count > 0 Then
			If Not IsNothing(ListView_Cast.SelectedItems(0).Name) Then
				IMDB_Cast_selected = ListView_Cast.SelectedItems(0).Name
				PRV_IMDB_Cast_ID = ListView_Cast.SelectedItems(0).Tag
			End If
		End If
		If TabControl_Cast.SelectedTab Is TabPage_Images Then
			' The "-" value in the item Tag marks an actor with no IMDb ID.
			If PRV_IMDB_Cast_ID = "-" Then
				Panel_IMDb_Cast_Download.Visible = True
				Label_IMDb_Cast_Images.Text = "IMDb ID not found, cannot download images"
			Else
				' The timer starts only when the ID changes, so switching back to the tab for the
				' same actor does not restart the download.
				If PRV_IMDB_Cast_NewID <> PRV_IMDB_Cast_ID Then
					PRV_IMDB_Cast_NewID = PRV_IMDB_Cast_ID
					Timer_IMDb_Cast.Enabled = True
				End If
			End If
		ElseIf TabControl_Cast.SelectedTab Is TabPage_Filmography_posters Then
			If IMDB_Cast_selected <> "" Then
				Show_Actor_Posters(IMDB_Cast_selected)
			End If
		End If
	End Sub

	Private Sub TabControl_MovieList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_MovieList.SelectedIndexChanged
		' Library refresh is skipped while PRG_Loading is set; the news branches call the inner
		' tab handlers with Nothing to load whichever sub-tab is already selected.
		If TabControl_MovieList.SelectedTab Is TabPage_ML_Library And Not PRG_Loading Then
			Refresh_Library()
		ElseIf TabControl_MovieList.SelectedTab Is TabPage_ML_News_People Then
			TabControl_NEWS_People_SelectedIndexChanged(Nothing, Nothing)
		ElseIf TabControl_MovieList.SelectedTab Is TabPage_ML_News_Movies Then
			TabControl_NEWS_Movies_SelectedIndexChanged(Nothing, Nothing)
		End If
	End Sub

	Private Sub TabControl_NEWS_People_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_NEWS_People.SelectedIndexChanged
		Dim IMDB_NEWS_PeopleBorn_queryurl As String

		IMDB_NEWS_PeopleBorn_queryurl = ""
		Initialize_MovieDB_Parser()
		' The inner handler also runs on its own tab changes, so it only downloads while the
		' people news page is the visible outer tab; a Tag of "*" skips the download.
		If TabControl_MovieList.SelectedTab Is TabPage_ML_News_People Then
			If TabControl_NEWS_People.SelectedTab Is TabPage_NEWS_PeopleBorn And TabPage_NEWS_PeopleBorn.Tag <> "*" Then
				'People born
				IMDB_NEWS_PeopleBorn_queryurl = TVDB_IMDb_Parser.IMDb_News_PeopleBorn_queryurl.Replace("%DAY%", Strings.Right("0" & Now.Day, 2)).Replace("%MONTH%", Strings.Right("0" & Now.Month, 2))
				Download_IMDb_News(TabPage_NEWS_PeopleBorn, WB_News_People_Born, IMDB_NEWS_PeopleBorn_queryurl, TVDB_IMDb_Parser.IMDb_News_PeopleBorn_startdata, TVDB_IMDb_Parser.IMDb_News_PeopleBorn_data, "People born on this day (top 50)")
			End If
		End If
	End Sub

	Private Sub TabControl_NEWS_Movies_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_NEWS_Movies.SelectedIndexChanged
		Dim IMDB_NEWS_BoxOffice_queryurl As String

		IMDB_NEWS_BoxOffice_queryurl = ""
		Initialize_MovieDB_Parser()
		' Unlike the people handler, this one does not check which outer tab is selected; a Tag of
		' "*" again skips the download.
		If TabControl_NEWS_Movies.SelectedTab Is TabPage_NEWS_Movies_BoxOffice And TabPage_NEWS_Movies_BoxOffice.Tag <> "*" Then
			IMDB_NEWS_BoxOffice_queryurl = TVDB_IMDb_Parser.IMDb_News_BoxOffice_queryurl
			Download_IMDb_News(TabPage_NEWS_Movies_BoxOffice, WB_NEWS_Movies_BoxOffice, IMDB_NEWS_BoxOffice_queryurl, TVDB_IMDb_Parser.IMDb_News_BoxOffice_startdata, TVDB_IMDb_Parser.IMDb_News_BoxOffice_data, "U.S. Box Office (top 10)")
		End If
	End Sub

	Private Sub TabControl_Tv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl_Tv.SelectedIndexChanged
		Dim my_MovieID As String
		Dim tmp_TrailerURL As String
		Dim tmp_TrailerEmbed As String
		Try
			my_MovieID = ""
			' In netbook mode the cast tab control is moved to Y 171 on every tab change.
			If PRG_NetbookMode Then TabControl_Cast.Location = New Point(TabControl_Cast.Location.X, 171)

			If TB_Movie_Title.Tag = "" Then Exit Sub
			my_MovieID = TB_Movie_Title.Tag
			PRV_IMDB_ID = TB_Movie_Released.Tag

			' The IMDb images tab only starts the timer when the IMDb ID differs from the last one
			' requested.
			If Me.TabControl_Tv.SelectedTab Is TabPage_IMDB_Images Then
				If PRV_IMDB_NewID <> PRV_IMDB_ID Then
					PRV_IMDB_NewID = PRV_IMDB_ID
					Timer_IMDb_Movie.Enabled = True
				End If
			ElseIf Me.TabControl_Tv.SelectedTab Is TabPage_Posters Then
				' The fanart boxes are emptied and hidden before posters load, so only one gallery
				' holds images at a time; the fanart branch below does the same for the poster
				' boxes.
				PB_Fanart_1.Image = Nothing
				PB_Fanart_1.Visible = False
				PB_Fanart_2.Image = Nothing
				PB_Fanart_2.Visible = False
				PB_Fanart_3.Image = Nothing
				PB_Fanart_3.Visible = False
				PB_Fanart_4.Image = Nothing
				PB_Fanart_4.Visible = False
				PB_Fanart_5.Image = Nothing
				PB_Fanart_5.Visible = False
				PB_Fanart_6.Image = Nothing
				PB_Fanart_6.Visible = False
				Show_Posters(my_MovieID)
			ElseIf Me.TabControl_Tv.SelectedTab Is TabPage_Fanart Then
				PB_Posters_1.Image = Nothing
				PB_Posters_1.Visible = False
				PB_Posters_2.Image = Nothing
				PB_Posters_2.Visible = False
				PB_Posters_3.Image = Nothing
				PB_Posters_3.Visible = False
				PB_Posters_4.Image = Nothing
				PB_Posters_4.Visible = False
				PB_Posters_5.Image = Nothing
				PB_Posters_5.Visible = False
				PB_Posters_6.Image = Nothing
				PB_Posters_6.Visible = False
				Show_Fanart(my_MovieID)
			ElseIf Me.TabControl_Tv.SelectedTab Is TabPage_Video Then
				Try
					Label_Video_Series.Text = ""
					Label_Video_URL.Text = "Youtube URL: ----"
					Label_Video_URL.Tag = ""
					Panel_YouTube_Opening.Visible = False
					Button_Find_YouTube_Video.Enabled = False
					Button_Find_YouTube_Bloopers.Enabled = False
					If my_MovieID <> "" Then
						Button_Find_YouTube_Video.Tag = TB_Movie_Title.Text
						Button_Find_YouTube_Video.Enabled = True
						Button_Find_YouTube_Bloopers.Enabled = True

						If TB_Movie_Tagline.Tag <> "" Then
							tmp_TrailerEmbed = TB_Movie_Tagline.Tag
							tmp_TrailerURL = "http://www.youtube.com/watch?v=" & tmp_TrailerEmbed
							Label_Video_Series.Text = TB_Movie_Title.Text
							Label_Video_URL.Text = "Trailer URL: " & tmp_TrailerURL
							Label_Video_URL.Tag = tmp_TrailerURL
							' The trailer embed code from TB_Movie_Tagline.Tag fills the player
							' template at 528 by 330; the "%EIGHT%" placeholder is used as it
							' stands.
							WebBrowser_Video.DocumentText = WB_YouTube_Browser.Replace("%VIDEO%", tmp_TrailerEmbed).Replace("%WIDTH%", "528").Replace("%EIGHT%", "330")
						Else
							Label_Video_Series.Text = "no trailer available for " & TB_Movie_Title.Text
							WebBrowser_Video.DocumentText = ""
						End If
					Else
						WebBrowser_Video.DocumentText = "<body style='margin: 0px 0px 0px 0px;'><p style='font-size:16px; font-family:Arial; text-align:center;'>Select a movie!</p></body>"
					End If
				Catch ex As Exception
				End Try
			ElseIf Me.TabControl_Tv.SelectedTab Is TabPage_Clips Then
				Try
					' Label_Clips.Tag records the IMDb ID whose clips are listed. It is set before
					' the request, so revisiting the tab for the same movie never repeats the
					' request, even after an error.
					If Label_Clips.Tag <> PRV_IMDB_ID And PRV_IMDB_ID <> "" Then
						Dim tmp_Array_trailers As System.Xml.XmlNodeList
						Dim tmp_Array_trailer As System.Xml.XmlNode
						Dim tmp_url As String
						Dim tmp_srv_url As String
						Dim tmp_name As String
						Dim tmp_ClipList As ListViewItem
						Dim tmp_Index As Integer
						Dim tmp_XML As String

						Label_Clips.Tag = PRV_IMDB_ID
						DB_ClipsData = New Hashtable
						ListView_Clips.Items.Clear()
						Show_Wait_Panel("Downlading clips data...")
						WebBrowser_Clips.DocumentText = "<body style='margin: 0px 0px 0px 0px;'></body>"
						' Lets the wait panel and blank page paint before WEB_Get runs on the UI
						' thread.
						Application.DoEvents()
						' The "tt" prefix is removed, so tt0133093 is sent as 0133093, asking for
						' up to 8 clips at 528 pixels wide.
						tmp_url = "http://api.traileraddict.com/?imdb=" & PRV_IMDB_ID.Replace("tt", "") & "&width=528&count=8"
						tmp_XML = WEB_Get(tmp_url, False, False, False, False, False, False, "")
						If Not tmp_XML Is Nothing Then
							Try
								tmp_Array_trailers = readXMLdocument(tmp_XML, "trailers/trailer")
								tmp_Array_trailer = Nothing
								For Each tmp_Array_trailer In tmp_Array_trailers
									tmp_name = readXML(tmp_Array_trailer, "title")
									tmp_srv_url = readXML(tmp_Array_trailer, "embed")
									If tmp_name <> "" And tmp_srv_url <> "" Then
										' The index starts at 0 and rises only for entries with
										' both a title and an embed, so the ListView item Tags and
										' the DB_ClipsData keys run 1..n with no gaps.
										tmp_Index += 1
										tmp_ClipList = New ListViewItem
										tmp_ClipList.Text = tmp_name
										tmp_ClipList.Tag = tmp_Index
										ListView_Clips.Items.Add(tmp_ClipList)
										DB_ClipsData.Add(tmp_Index, tmp_srv_url)
									End If
								Next
								If tmp_Index > 0 Then
									WebBrowser_Clips.DocumentText = "<body style='margin: 0px 0px 0px 0px;'><br><br><br><p style='font-size:16px; font-family:Arial; text-align:center;'>Select a clip from the list below</p></body>"
								Else
									WebBrowser_Clips.DocumentText = "<body style='margin: 0px 0px 0px 0px;'><br><br><br><p style='font-size:16px; font-family:Arial; text-align:center;'>No clips found on TrailerAddict.com</p></body>"
								End If
								Label_Clips.Text = "Top 8 clips from TrailerAddict.com"
							Catch ex As Exception
								Update_LOG("ERROR [TabControl_Tv.TrailerAddict()] [" & ex.Message & "]")
							End Try
						Else
							WebBrowser_Clips.DocumentText = "<body style='margin: 0px 0px 0px 0px;'><br><br><br><p style='font-size:16px; font-family:Arial; text-align:center;'>Error while downloading data from TrailerAddict.com<br><br>Please retry</p></body>"
						End If
						' An empty message hides the wait panel; the outer Catch does the same so
						' an exception does not leave it on screen.
						Show_Wait_Panel("")
					End If
				Catch ex As Exception
					Show_Wait_Panel("")
				End Try
			End If
		Catch ex As Exception
			Update_LOG("ERROR [TabControl_Tv] [" & ex.Message & "]")
			GA_Report_ERR("TabControl_Tv [" & ex.Message & "]")
		End Try
	End Sub

	''' <summary>
	''' Shows one page of six posters for the movie, read from its cached JSON under images.posters,
	''' and switches to offline mode if any image fails to show.
	''' </summary>
	Private Sub Show_Posters(ByVal my_MovieID As String)
		Dim FNAME_MovieJS As String
		Dim Arr_Posters_URL(6, 2) As String
		Dim MovieJSON As Object
		Dim MovieJSON_Posters As System.Array
		Dim my_CPag As Integer
		Dim j As Integer
		Dim my_err As Boolean

		If my_MovieID = "" Then Exit Sub

		my_err = False
		FNAME_MovieJS = DB_PATH_Movies & my_MovieID & ".json"
		' For any language other than EN, posters are read from the "-en.json" copy of the movie
		' file.
		If DB_Language.ToUpper <> "EN" Then
			FNAME_MovieJS = DB_PATH_Movies & my_MovieID & "-en.json"
		End If

		MovieJSON = Read_JSON_File(FNAME_MovieJS)
		If Not MovieJSON Is Nothing Then
			Try
				MovieJSON_Posters = MovieJSON("images")("posters")
			Catch ex As Exception
				MovieJSON_Posters = Nothing
			End Try

			' The page count is only recomputed when the movie changes; it rounds up, so 13
			' posters give Floor(2.17) = 2 plus 1 = 3 pages, 12 give exactly 2, and none gives 1.
			If PRV_Posters_ID <> my_MovieID Then
				'Get total pages
				PRV_Posters_ID = my_MovieID
				PRV_Posters_CPage = 1
				If MovieJSON_Posters Is Nothing OrElse MovieJSON_Posters.Length = 0 Then
					PRV_Posters_TPage = 1
				Else
					PRV_Posters_TPage = Math.Floor(MovieJSON_Posters.Length / 6)
					If MovieJSON_Posters.Length / 6 <> Math.Floor(MovieJSON_Posters.Length / 6) Then PRV_Posters_TPage = Math.Floor(MovieJSON_Posters.Length / 6) + 1
				End If
			End If
			'Correct the current page if needed
			If PRV_Posters_CPage > PRV_Posters_TPage Then
				PRV_Posters_CPage = PRV_Posters_TPage
			ElseIf PRV_Posters_CPage < 1 Then
				PRV_Posters_CPage = 1
			End If
			'Get images of 1 page
			Label_Posters_Page.Text = "Page " & PRV_Posters_CPage & "/" & PRV_Posters_TPage
			' Converts the page to a zero-based start index: page 3 starts at 12. With 13 posters,
			' only slot 0 (poster 12) is filled and slots 1 to 5 are left empty.
			my_CPag = PRV_Posters_CPage * 6 - 6
			For j = 0 To 5
				If MovieJSON_Posters Is Nothing Then
					'Empty array
					Arr_Posters_URL(j, 0) = ""
					Arr_Posters_URL(j, 1) = ""
				ElseIf my_CPag + j <= MovieJSON_Posters.Length - 1 Then
					' Column 0 holds the file name used for the local cache; column 1 holds the
					' download URL made by putting file_path into the <imgfile> slot of
					' DB_URL_Images.
					Arr_Posters_URL(j, 0) = IO.Path.GetFileName(Read_JSON_Value(MovieJSON_Posters(my_CPag + j), "file_path"))
					Arr_Posters_URL(j, 1) = DB_URL_Images.Replace("<imgfile>", Read_JSON_Value(MovieJSON_Posters(my_CPag + j), "file_path"))
				Else
					'Empty array
					Arr_Posters_URL(j, 0) = ""
					Arr_Posters_URL(j, 1) = ""
				End If
			Next
			' Each slot is cached under DB_PATH_Images_Poster plus the movie ID. If any of the six
			' calls returns False, offline mode is set and the server-down message is shown.
			If Not showImage(PB_Posters_1, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(0, 0), Arr_Posters_URL(0, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_1) Then my_err = True
			If Not showImage(PB_Posters_2, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(1, 0), Arr_Posters_URL(1, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_2) Then my_err = True
			If Not showImage(PB_Posters_3, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(2, 0), Arr_Posters_URL(2, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_3) Then my_err = True
			If Not showImage(PB_Posters_4, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(3, 0), Arr_Posters_URL(3, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_4) Then my_err = True
			If Not showImage(PB_Posters_5, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(4, 0), Arr_Posters_URL(4, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_5) Then my_err = True
			If Not showImage(PB_Posters_6, DB_PATH_Images_Poster & my_MovieID, Arr_Posters_URL(5, 0), Arr_Posters_URL(5, 1), PB_DWL_Posters, Nothing, True, PBAR_Posters_6) Then my_err = True
			If my_err Then
				Offline_Mode(True)
				Update_Status(DBNET_MsgServerDown, True)
			Else
				Update_Status("", False)
			End If
		End If

	End Sub

	Private Sub PB_Posters_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Posters_Prev.Click, Label_Posters_Prev.Click
		' On page 1 the page stays put and nothing reloads; otherwise the stored movie ID is shown
		' again at the lower page.
		PRV_Posters_CPage = PRV_Posters_CPage - 1
		If PRV_Posters_CPage < 1 Then
			PRV_Posters_CPage = 1
		Else
			Show_Posters(PRV_Posters_ID)
		End If
	End Sub

End Class
