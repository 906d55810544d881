' Downloads, caches and pages IMDb image galleries for either a movie title or a cast member.
' Show_IMDBImages picks the movie or cast controls, folders and page counters. When
' Verify_DBFile_toUpdate asks for it, it rebuilds a per-ID XML list of thumbnail and full-size URL
' pairs from the media index pages, then reads that XML and lays out one page of PictureBoxes with
' previous and next labels. The PRV_IMDB_* stop and loading flags are shared across calls: the
' loops poll the stop flags and call Application.DoEvents so a stop click is seen mid-run.
' PB_IMDb_Images_Click fetches a full-size image on demand and opens the viewer or a context menu,
' and PB_Cast_Actor_Poster_Click sends a poster's tag to the library or to a new search.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Xml
Imports System.Web
Imports Microsoft.VisualBasic

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    'Variables for IMDB images
    Private PRV_IMDB_Stop As Boolean
    ''' <summary>
    ''' Each loading flag is True only while a Show_IMDBImages run for that gallery is active and is
    ''' cleared on every exit path; the stop flags are reset to False at both start and end, so a
    ''' stop request only counts during a run.
    ''' </summary>
    Private PRV_IMDB_Loading As Boolean
    Private PRV_IMDB_Cast_Stop As Boolean
    Private PRV_IMDB_Cast_Loading As Boolean

#Region " Form_Main - My Functions - IMDB / Cast Images "

    ''' <summary>
    ''' Movie and cast galleries share this one routine; my_IsMovie selects the URL path (title or
    ''' name), the cache subfolder, the UI controls and which shared page counters are read and
    ''' written back.
    ''' </summary>
    Private Sub Show_IMDBImages(ByVal my_IMDB_ID As String, ByVal my_IsMovie As Boolean)

        Dim my_URL As String = ""
        Dim my_XMLfile As String = ""
        Dim my_WallFolder As String = ""
        Dim my_CPage As Integer
        Dim my_LPage As Integer
        Dim my_Panel As Panel
        Dim my_Panel_Dwnl As Panel
        Dim my_Label_Status As Label
        Dim my_PBAR_Down As ProgressBar
        Dim my_Stop_Btn As Button
        If my_IsMovie Then
            my_URL = "http://www.imdb.com/title/" & my_IMDB_ID & "/mediaindex"
            my_XMLfile = DB_PATH_IMDB & "img-" & my_IMDB_ID & ".xml"
            my_WallFolder = DB_PATH_IMDB & my_IMDB_ID
            my_Panel = Panel_IMDB_Movie_Images
            my_Panel_Dwnl = Panel_IMDb_Movie_Download
            my_Label_Status = Label_IMDb_Movie_Images
            my_PBAR_Down = PBAR_IMDb_Movie
            my_Stop_Btn = Button_IMDB_Stop
            my_CPage = PRV_IMDB_CPage
            my_LPage = PRV_IMDB_LPage
        Else
            my_URL = "http://www.imdb.com/name/" & my_IMDB_ID & "/mediaindex"
            my_XMLfile = DB_PATH_IMDB & "cast\img-" & my_IMDB_ID & ".xml"
            my_WallFolder = DB_PATH_IMDB & "cast\" & my_IMDB_ID
            ' Cast data lives under a "cast" subfolder of DB_PATH_IMDB, so that folder is created
            ' before any file inside it is touched.
            If Not Directory.Exists(DB_PATH_IMDB & "cast") Then
                Directory.CreateDirectory(DB_PATH_IMDB & "cast")
            End If
            my_Panel = Panel_IMDb_Cast_Images
            my_Panel_Dwnl = Panel_IMDb_Cast_Download
            my_Label_Status = Label_IMDb_Cast_Images
            my_PBAR_Down = PBAR_IMDb_Cast
            my_Stop_Btn = Button_IMDB_Cast_Stop
            my_CPage = PRV_IMDB_Cast_CPage
            my_LPage = PRV_IMDB_Cast_LPage
        End If

        'Check the Tag
        If my_CPage = 0 OrElse (my_Panel.Tag <> my_IMDB_ID) Then
            'Set the page
            my_CPage = 1
            ' A new ID, or a page counter still at 0, restarts at page 1, and the shared counter
            ' is updated so it matches the page being drawn.
            If my_IsMovie Then
                PRV_IMDB_CPage = my_CPage
            Else
                PRV_IMDB_Cast_CPage = my_CPage
            End If
        End If

        'Exit if Page is the same (no real change)
        If my_Panel.Tag = my_IMDB_ID AndAlso my_Panel.Controls.Count > 0 AndAlso my_CPage = my_LPage Then
            Exit Sub
        End If

        'Reset Controls on the panel
        my_Panel.Controls.Clear()
        ' The Tag is recorded before the empty-ID check, so an empty ID leaves the panel cleared
        ' and tagged with "" while the message is shown.
        my_Panel.Tag = my_IMDB_ID
        If my_IMDB_ID = "" Then
            my_Panel_Dwnl.Visible = True
            my_Label_Status.Text = "IMDb ID not found. Cannot download images."
            Exit Sub
        End If

        Dim my_GetData As Boolean = False

        ' Offline mode can only show a cached gallery, which needs both the XML list and the image
        ' folder to exist; otherwise it stops before anything is marked busy.
        If PRG_OFFLINE_Mode And Not (File.Exists(my_XMLfile) And Directory.Exists(my_WallFolder)) Then
            my_Panel_Dwnl.Visible = True
            my_Label_Status.Text = "Working in offline mode. Cannot download images."
            Exit Sub
        End If

        ' From here on the busy flag, stop button and loading flag are set; both Exit_Point and
        ' the Catch block turn them back off.
        PRG_Busy = True
        my_Stop_Btn.Visible = True
        my_Stop_Btn.Enabled = True
        If my_IsMovie Then
            PRV_IMDB_Loading = True
            PRV_IMDB_Stop = False
        Else
            PRV_IMDB_Cast_Loading = True
            PRV_IMDB_Cast_Stop = False
        End If

        Try
            'Declare general variables
            Dim my_Temp_Count As Integer
            Dim my_Temp_Total As Integer
            Dim my_Temp_Total_Pages As Integer
            Dim my_Temp_DIV_Row As Integer
            Dim my_Temp_Col As Integer = 4
            Dim my_txt As String
            Dim my_PB_Temp_CODE As String
            Dim my_PB_Temp_Data As String
            Dim my_PB_Temp_Data_IMG As String
            Dim my_PB_Temp_NextPage As String
            Dim my_PB_Temp_NextPage_URL As String = ""
            Dim my_PB_Max As Integer = 1
            Dim my_Hash As New Hashtable
            Dim my_FileString As String
            ' Date stamp for the XML's lastupdate node in year-month-day form, zero-padded by
            ' taking the last two characters, e.g. month 3 gives Right("03", 2) = "03".
            my_FileString = Now.Year & "-" & _
                            Strings.Right("0" & Now.Month, 2) & "-" & _
                            Strings.Right("0" & Now.Day, 2)

            If Not Directory.Exists(my_WallFolder) Then
                Directory.CreateDirectory(my_WallFolder)
            End If

            'DWNL IMDb Data if XML file to update
            my_GetData = Verify_DBFile_toUpdate(my_XMLfile, "imdbdata/info")

            my_txt = ""
            my_PB_Temp_CODE = ""
            my_PB_Temp_Data_IMG = ""
            my_PB_Temp_Data = ""
            my_PB_Temp_NextPage_URL = ""
            my_PB_Temp_NextPage = ""
            my_PB_Max = 1
            ' Download loop: the first request uses the bare mediaindex URL, and later requests
            ' append "?page=2", "?page=3" and so on. Images from every page collect in my_Hash
            ' before any file is written.
            If my_GetData And Not PRG_OFFLINE_Mode Then
                Show_Wait_Panel("Downloading images data")
                my_Panel_Dwnl.Visible = True
                Do
                    ' A stop jumps straight to Normal_Exit, so the XML file is not rewritten and
                    ' any earlier cached list stays as it was.
                    If (PRV_IMDB_Stop And my_IsMovie) Or (PRV_IMDB_Cast_Stop And Not my_IsMovie) Or PRG_Exit Then GoTo Normal_Exit
                    my_Label_Status.Text = "Downloading images data (page " & my_PB_Max & ")"
                    Application.DoEvents()
                    'Retrieve IMDb Data
                    my_txt = WEB_Get(my_URL & my_PB_Temp_NextPage_URL)
                    If my_txt Is Nothing Then
                        Update_Status("Cannot download IMDb data - verify the log", True)
                        ' A failure on the first page abandons the run, while a failure on a later
                        ' page keeps the images already gathered and goes on to write them.
                        If my_PB_Max = 1 Then
                            GoTo Normal_Exit
                        Else
                            Exit Do
                        End If
                    End If
                    'Parse out the Items list
                    my_PB_Temp_CODE = Parse_Page_Data(my_txt, "THUMB_LIST|DIV")
                    ' Walks the src attributes inside the thumbnail list and ends only when the
                    ' parsed src comes back empty.
                    Do
                        'Parse image data
                        my_PB_Temp_Data_IMG = Parse_Page_Data(my_PB_Temp_CODE, "SRC=""|""", True)

                        'Parse image Hash
                        my_PB_Temp_Data = my_PB_Temp_Data_IMG

                        'Parse IMG
                        If my_PB_Temp_Data_IMG = "" Then Exit Do
                        ' Cuts the thumbnail URL down to its base: "abc@@._V1.jpg" has "@@" at 4,
                        ' so Left 5 gives "abc@@"; "abc@._V1.jpg" gives "abc@"; "abc._V1.jpg" has
                        ' "._" at 4, so Left 3 gives "abc". With none of these markers the entry
                        ' is dropped, and ".jpg" is appended below.
                        If InStr(my_PB_Temp_Data_IMG, "@@") > 0 Then
                            my_PB_Temp_Data_IMG = Strings.Left(my_PB_Temp_Data_IMG, InStr(my_PB_Temp_Data_IMG, "@@") + 1)
                        ElseIf InStr(my_PB_Temp_Data_IMG, "@") > 0 Then
                            my_PB_Temp_Data_IMG = Strings.Left(my_PB_Temp_Data_IMG, InStr(my_PB_Temp_Data_IMG, "@"))
                        ElseIf InStr(my_PB_Temp_Data_IMG, "._") > 0 Then
                            my_PB_Temp_Data_IMG = Strings.Left(my_PB_Temp_Data_IMG, InStr(my_PB_Temp_Data_IMG, "._") - 1)
                        Else
                            my_PB_Temp_Data_IMG = ""
                        End If

                        If my_PB_Temp_Data_IMG <> "" And my_PB_Temp_Data <> "" Then
                            ' The full thumbnail URL is the key, so a thumbnail seen twice across
                            ' pages is stored once. A Hashtable does not keep insertion order, so
                            ' the XML order can differ from page order.
                            If Not my_Hash.ContainsKey(my_PB_Temp_Data) Then
                                my_Hash.Add(my_PB_Temp_Data, my_PB_Temp_Data_IMG & ".jpg")
                            End If
                        End If
                    Loop
                    'Get the next page
                    my_PB_Temp_NextPage = Parse_Page_Data(my_txt, "THUMB_LIST|<P>|</P>")
                    ' my_PB_Max doubles as the status page number and the next page to request;
                    ' another page is fetched only if the paragraph after the list holds both
                    ' "NEXT" and an "a href="?page=" link.
                    my_PB_Max += 1
                    If my_PB_Temp_NextPage.ToUpper.Contains("NEXT") AndAlso my_PB_Temp_NextPage.ToUpper.Contains("A HREF=""?PAGE=") Then
                        my_PB_Temp_NextPage_URL = "?page=" & my_PB_Max
                    Else
                        Exit Do
                    End If
                Loop

                ' The whole file is replaced. The info node carries lastupdate and version and is
                ' the same "imdbdata/info" path checked by Verify_DBFile_toUpdate.
                If File.Exists(my_XMLfile) Then File.Delete(my_XMLfile)

                Dim my_File As New StreamWriter(my_XMLfile)
                my_File.WriteLine("<imdbdata>")
                my_File.WriteLine("  <info><lastupdate>" & my_FileString & "</lastupdate><version>" & DBXML_Version & "</version></info>")
                my_File.WriteLine("  <images>")
                For Each my_Element In my_Hash
                    my_File.WriteLine("    <image thumb=""" & my_Element.key & """ url=""" & my_Element.value & """></image>")
                Next
                my_File.WriteLine("  </images>")
                my_File.WriteLine("</imdbdata>")
                my_File.Close()
            End If

            ' The list is always read back from the XML file, whether it was just written or
            ' cached, so online and offline runs lay out the same data.
            Dim readXML As XmlNodeList = readXMLdocument(my_XMLfile, "imdbdata")
            Dim readxmlnodes As XmlNodeList = readXML(0).SelectNodes("images/image")

            'Image Settings
            Dim my_Margin As Integer = 100
            Dim my_LeftMargin As Integer = 4
            Dim my_Block_Count As Integer = 0
            Dim my_Images_P_Page As Integer = 20
            ' Cast thumbnails use 66-pixel cells, a 15-pixel left margin and 21 per page, and
            ' movies use 100, 4 and 20; my_Margin is both the size passed to showImage and the row
            ' height.
            If Not my_IsMovie Then
                my_Margin = 66
                my_LeftMargin = 15
                my_Images_P_Page = 21
            End If

            my_Temp_Col = my_LeftMargin
            my_Temp_Total = readxmlnodes.Count
            ' Ceiling division for the page count: 45 images at 20 per page floors to 2, and 2.25
            ' differs from 2, so the result is 3; 40 images stays at 2.
            my_Temp_Total_Pages = Math.Floor(my_Temp_Total / my_Images_P_Page)
            If my_Temp_Total / my_Images_P_Page <> Math.Floor(my_Temp_Total / my_Images_P_Page) Then
                my_Temp_Total_Pages = Math.Floor(my_Temp_Total / my_Images_P_Page) + 1
            End If
            my_Temp_Count = 0
            ' The page window is 1-based over the XML order, e.g. page 2 at 20 per page keeps
            ' items 21 to 40; my_LPage is reused locally as the window start.
            my_LPage = (my_CPage - 1) * my_Images_P_Page + 1
            Dim my_Cpager_MAX As Integer = my_CPage * my_Images_P_Page

            'Show Image
            Dim my_Label_IMDBURL As New Label
            my_Label_IMDBURL.Location = New Point(15, 2)
            my_Label_IMDBURL.Size = New Point(Panel_IMDB_Movie_Images.Width - 50, 26)
            my_Label_IMDBURL.Font = New Font("Microsoft Sans Serif", 16, FontStyle.Regular, GraphicsUnit.Pixel)
            my_Label_IMDBURL.Cursor = Cursors.Hand
            my_Label_IMDBURL.TextAlign = ContentAlignment.TopCenter
            If my_IsMovie Then
                my_Label_IMDBURL.Text = "IMDb images - http://www.imdb.com/title/" & my_IMDB_ID
                my_Label_IMDBURL.Tag = "http://www.imdb.com/title/" & my_IMDB_ID
            Else
                my_Label_IMDBURL.Text = "IMDb images - http://www.imdb.com/name/" & my_IMDB_ID
                my_Label_IMDBURL.Tag = "http://www.imdb.com/name/" & my_IMDB_ID
            End If
            my_Panel.Controls.Add(my_Label_IMDBURL)
            AddHandler my_Label_IMDBURL.MouseClick, AddressOf Label_IMDbURL_Click

            ' With no images the message stays visible because Exit_Point skips the Normal_Exit
            ' step that hides the download panel.
            If readxmlnodes.Count > 0 Then
                ' Scrolling is turned off while boxes are positioned and back on once the pager
                ' row is added.
                my_Panel.AutoScroll = False
                my_Panel_Dwnl.Visible = True
                Show_Wait_Panel("Downloading images")
                For Each my_Image In readxmlnodes
                    ' Stopping mid-layout keeps the boxes already added and still adds the pager
                    ' row below them.
                    If (PRV_IMDB_Stop And my_IsMovie) Or (PRV_IMDB_Cast_Stop And Not my_IsMovie) Or PRG_Exit Then Exit For
                    my_Temp_Count += 1
                    If my_Temp_Count >= my_LPage And my_Temp_Count <= my_Cpager_MAX Then
                        my_Block_Count += 1
                        Dim my_PB_IMDB_Img As String = readXMLattribute(my_Image, "url")
                        Dim my_PB_IMDB_ImgTmb As String = readXMLattribute(my_Image, "thumb")
                        Dim my_PB_IMDB_Img_Name As String = ""
                        Dim my_PB_IMDB_DownStatus As String = ""
                        If my_PB_IMDB_Img <> "" Then
                            ' Without a thumbnail URL the full-size URL is used for the thumbnail
                            ' too.
                            If my_PB_IMDB_ImgTmb = "" Then my_PB_IMDB_ImgTmb = my_PB_IMDB_Img

                            Dim my_PB As New PictureBox
                            If my_IsMovie Then
                                my_PB.Name = "PB_Movie_Images_" & my_Temp_Count
                            Else
                                my_PB.Name = "PB_Cast_Images_" & my_Temp_Count
                            End If
                            my_PB.BorderStyle = BorderStyle.FixedSingle
                            my_PB.SizeMode = PictureBoxSizeMode.StretchImage
                            my_PB.Cursor = Cursors.Hand
                            my_PB.SendToBack()

                            'Clean my_image url
                            my_PB_IMDB_Img_Name = Mid(my_PB_IMDB_Img, InStrRev(my_PB_IMDB_Img, "/") + 1).Replace("@", "")

                            ' The local name is the last URL segment with every "@" removed, e.g.
                            ' ".../abc@@.jpg" becomes "abc.jpg". A cached thumbnail is looked for
                            ' as tmb_ plus that name, and the progress bar is set to full when it
                            ' exists.
                            If File.Exists(my_WallFolder & "\tmb_" & my_PB_IMDB_Img_Name) Then
                                my_PB_IMDB_DownStatus = "Loading"
                                my_PBAR_Down.Visible = True
                                my_PBAR_Down.Value = 100
                            Else
                                my_PB_IMDB_DownStatus = "Downloading"
                                my_PBAR_Down.Value = 0
                            End If
                            ' Counts are padded to two digits, so block 7 of 20 reads "[07] /
                            ' [20]".
                            my_Label_Status.Text = my_PB_IMDB_DownStatus & " images [" & Strings.Right("00" & my_Block_Count, 2) & "] / [" & Strings.Right("00" & my_Images_P_Page, 2) & "] - Page " & my_CPage
                            Application.DoEvents()

                            ' A box is only placed and wired to the click handler when showImage
                            ' returns True; otherwise that slot is skipped and the next image
                            ' takes its position.
                            If showImage(my_PB, my_WallFolder, my_PB_IMDB_Img_Name, my_PB_IMDB_ImgTmb, PB_DWL_Posters, Nothing, True, my_PBAR_Down, True, my_Margin, my_Margin, True) Then
                                Dim my_Temp_Width As Integer
                                Try
                                    ' If the box has no image the width falls back to the cell
                                    ' size, so the column still advances.
                                    my_Temp_Width = my_PB.Image.Width
                                Catch ex As Exception
                                    my_Temp_Width = my_Margin
                                End Try
                                ' Wraps to a new row when the next image would pass the panel
                                ' width minus 15, and the new row starts at my_LeftMargin.
                                If my_Temp_Col + my_Temp_Width > my_Panel.Width - 15 Then
                                    my_Temp_Col = my_LeftMargin
                                    my_Temp_DIV_Row += 1
                                End If
                                my_PB_IMDB_Img_Name = Mid(my_PB_IMDB_Img, InStrRev(my_PB_IMDB_Img, "/") + 1).Replace("@", "")
                                my_PB.AccessibleDescription = my_PB_IMDB_Img

                                ' Tag holds the local full-size path and AccessibleDescription the
                                ' remote URL; PB_IMDb_Images_Click downloads from one to the
                                ' other.
                                my_PB.Tag = my_WallFolder & "\" & my_PB_IMDB_Img_Name
                                ' Row y is row * (margin + 4) + 34, e.g. movie row 2 gives 200 + 8
                                ' + 34 = 242; the 34 leaves room for the header label at the top.
                                my_PB.Location = New Point(my_Temp_Col, my_Temp_DIV_Row * my_Margin + 4 + my_Temp_DIV_Row * 4 + 30)
                                my_Temp_Col += my_Temp_Width + 4
                                my_Panel.Controls.Add(my_PB)
                                Application.DoEvents()
                                AddHandler my_PB.MouseClick, AddressOf PB_IMDb_Images_Click
                            End If
                            Application.DoEvents()
                        End If
                    End If
                Next

                'Add Page Controls
                Dim my_Label_Page_Prev As New Label
                Dim my_Page_Type As String = "M"
                If Not my_IsMovie Then my_Page_Type = "C"
                ' The pager sits one row below the last image row. Tags "PM"/"NM" for movies and
                ' "PC"/"NC" for cast encode direction and gallery for Label_IMDB_Page_Click.
                my_Temp_DIV_Row += 1
                my_Label_Page_Prev.Text = "Previous page"
                my_Label_Page_Prev.Tag = "P" & my_Page_Type
                my_Label_Page_Prev.BorderStyle = BorderStyle.FixedSingle
                my_Label_Page_Prev.BackColor = Color.White
                my_Label_Page_Prev.ForeColor = Color.Black
                my_Label_Page_Prev.TextAlign = ContentAlignment.TopCenter
                my_Label_Page_Prev.Cursor = Cursors.Hand
                my_Label_Page_Prev.Size = New Point(150, 16)
                my_Label_Page_Prev.Location = New Point(30, my_Temp_DIV_Row * my_Margin + 4 + my_Temp_DIV_Row * 4 + 30)
                my_Panel.Controls.Add(my_Label_Page_Prev)
                AddHandler my_Label_Page_Prev.MouseClick, AddressOf Label_IMDB_Page_Click

                Dim my_Label_Page_Next As New Label
                my_Label_Page_Next.Text = "Next page"
                my_Label_Page_Next.Tag = "N" & my_Page_Type
                my_Label_Page_Next.BorderStyle = BorderStyle.FixedSingle
                my_Label_Page_Next.BackColor = Color.White
                my_Label_Page_Next.ForeColor = Color.Black
                my_Label_Page_Next.TextAlign = ContentAlignment.TopCenter
                my_Label_Page_Next.Cursor = Cursors.Hand
                my_Label_Page_Next.Size = New Point(150, 16)
                my_Label_Page_Next.Location = New Point(340, my_Temp_DIV_Row * my_Margin + 4 + my_Temp_DIV_Row * 4 + 30)
                my_Panel.Controls.Add(my_Label_Page_Next)
                AddHandler my_Label_Page_Next.MouseClick, AddressOf Label_IMDB_Page_Click

                Dim my_Label_Page As New Label
                ' Shows the current page against the ceiling page count computed above.
                my_Label_Page.Text = "Page [" & my_CPage & "] / [" & my_Temp_Total_Pages & "]"
                my_Label_Page.BorderStyle = BorderStyle.FixedSingle
                my_Label_Page.BackColor = Color.White
                my_Label_Page.ForeColor = Color.Black
                my_Label_Page.TextAlign = ContentAlignment.TopCenter
                my_Label_Page.Size = New Point(100, 16)
                my_Label_Page.Location = New Point(210, my_Temp_DIV_Row * my_Margin + 4 + my_Temp_DIV_Row * 4 + 30)
                my_Panel.Controls.Add(my_Label_Page)

                'Use the Scroll
                my_Panel.AutoScroll = True
                my_Panel.Refresh()
                my_Panel_Dwnl.Visible = False
            Else
                'No images found, advertise it!
                my_Panel_Dwnl.Visible = True
                my_Label_Status.Text = "No images found on IMDb."
                GoTo Exit_Point
            End If

Normal_Exit:
            ' Reached after a full layout, after a stop, or after a first-page download failure;
            ' the no-images branch enters one label lower and keeps its message.
            my_Panel_Dwnl.Visible = False
Exit_Point:
            my_Stop_Btn.Visible = False
            If my_IsMovie Then
                ' The stored total is 0 when the run stops before the XML is read, because
                ' my_Temp_Total_Pages is only set during layout.
                PRV_IMDB_TPage = my_Temp_Total_Pages
                PRV_IMDB_Loading = False
                PRV_IMDB_Stop = False
            Else
                PRV_IMDB_Cast_TPage = my_Temp_Total_Pages
                PRV_IMDB_Cast_Loading = False
                PRV_IMDB_Cast_Stop = False
            End If
            Show_Wait_Panel("")
            PRG_Busy = False
        Catch ex As Exception
            ' The error path clears the same busy, button and flag state as Exit_Point but leaves
            ' the stored total page count unchanged.
            Update_LOG("ERROR [Show_IMDBImages(" & my_IMDB_ID & ")] [" & ex.Message & "]", False)
            GA_Report_ERR("Show_IMDBImages(" & my_IMDB_ID & ") [" & ex.Message & "]")
            Show_Wait_Panel("")
            PRG_Busy = False
            my_Stop_Btn.Visible = False
            If my_IsMovie Then
                PRV_IMDB_Loading = False
                PRV_IMDB_Stop = False
            Else
                PRV_IMDB_Cast_Loading = False
                PRV_IMDB_Cast_Stop = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Expects a backslash-separated tag: part 0 is the ID looked up in DBXML_Movies and part 2 is
    ''' the title to search for. A non-empty tag with fewer parts throws when the title is needed,
    ''' and the error is logged.
    ''' </summary>
    Private Sub PB_Cast_Actor_Poster_Click(sender As Object, e As MouseEventArgs)

        Try

            If sender.tag = "" Then
                my_MsgBox("Cannot search: movie name not available!", MessageBoxIcon.Warning, False)
                Exit Sub
            End If

            Dim my_Title() As String = sender.tag.ToString.Split("\")

            'Already registered?
            If DBXML_Movies.RS_Search("id='" & my_Title(0) & "'") Then
                'Show me the info then
                Panel_Library.Tag = sender.tag
                ' For a known title the whole tag is passed through Panel_Library.Tag, and the
                ' tree-select handler is called with that panel as the sender.
                TabControl_Tv.SelectTab(TabPage_Series)
                TreeView_TV_AfterSelect(Panel_Library, Nothing)
            Else
                'Go Search for the title
                TabControl_Tv.SelectTab(TabPage_AddSeries)
                ' For an unknown title the title text fills the search box, and the search runs as
                ' if its button had been clicked.
                TB_SearchMovie.Text = my_Title(2)
                Application.DoEvents()
                PB_GetData_Click(Nothing, Nothing)
            End If

        Catch ex As Exception
            Update_LOG("ERROR [PB_Cast_Actor_Poster_Click] [" & ex.Message & "]", False)
            GA_Report_ERR("PB_Cast_Actor_Poster_Click [" & ex.Message & "]")
        End Try

    End Sub

    Private Sub PB_IMDb_Images_Click(sender As Object, e As MouseEventArgs)

        Try
            Dim my_IMG As String = sender.tag
            Dim flag_NotFound As Boolean = False

            ' And binds tighter than Or, so this branch runs on any left click and on a right
            ' click only when the full-size file is missing.
            If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Right And File.Exists(my_IMG) = False Then
                Dim my_URL As String = sender.AccessibleDescription

                Dim my_Download_Failed As Boolean = False
                If Not File.Exists(my_IMG) Then
                    Dim my_Panel As Panel, my_Label_Status As Label, my_PBAR_Down As ProgressBar
                    ' The name prefix set in Show_IMDBImages decides whether the cast or the movie
                    ' download panel, label and progress bar report this download.
                    If sender.name.ToString.StartsWith("PB_Cast_Images") Then
                        my_Panel = Panel_IMDb_Cast_Download
                        my_Label_Status = Label_IMDb_Cast_Images
                        my_PBAR_Down = PBAR_IMDb_Cast
                    Else
                        my_Panel = Panel_IMDb_Movie_Download
                        my_Label_Status = Label_IMDb_Movie_Images
                        my_PBAR_Down = PBAR_IMDb_Movie
                    End If
                    my_Panel.Visible = True
                    my_Label_Status.Text = "Downloading image " & IO.Path.GetFileNameWithoutExtension(my_IMG)
                    Application.DoEvents()
                    ' WEB_Download returning Nothing counts as failure, which blocks the viewer
                    ' from opening on a left click.
                    If WEB_Download(my_URL, my_IMG, False, my_PBAR_Down, True) Is Nothing Then
                        my_Download_Failed = True
                    End If
                    my_Panel.Visible = False
                End If
                ' A left click opens the full image in the viewer; a right click sets
                ' flag_NotFound so the full context menu still opens after the download.
                If Not my_Download_Failed AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                    DAT_ImageMenu_Picture = sender
                    ShowFull_Image(my_IMG, TB_Movie_Title.Text & " - " & Path.GetFileName(my_IMG), True, False)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    flag_NotFound = True
                End If
            End If
            ' The full-image menu needs both a loaded thumbnail and a non-empty Tag, and it opens
            ' on a right click or after a right-click download.
            If (sender.Image IsNot Nothing AndAlso Not sender.Tag = "") AndAlso (e.Button = Windows.Forms.MouseButtons.Right Or flag_NotFound) Then
                DAT_ImageMenu_Picture = sender
                TSS_CMS_Images.Visible = True
                TSM_Set_Wallpaper.Visible = True
                TSM_Set_Wallpaper_Crop.Visible = True
                TSM_Copy_ImgTmb.Visible = True
                CMS_FullImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
            ElseIf sender.Image Is Nothing OrElse sender.Tag = "" Then
                CMS_NoImage.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
            End If

        Catch ex As Exception
            Update_LOG("ERROR [PB_IMDb_Images_Click] [" & ex.Message & "]", False)
            GA_Report_ERR("PB_IMDb_Images_Click [" & ex.Message & "]")
        End Try
    End Sub

#End Region

End Class
