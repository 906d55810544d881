' Searches YouTube result pages for clips of a movie and turns each match into a clickable
' thumbnail; it also plays a chosen clip, decides whether a cached XML database file is stale,
' handles filmography and clip list events, and sets the API image base URL. Find_YouTube_Video
' stores "url|title" in each thumbnail's Tag, and Show_YouTube_Video splits that same string when
' a thumbnail is clicked. The shared tooltip is reused for every thumbnail. Long steps check the
' PRG_Exit flag, and DB_API_Init makes API_Init fetch the configuration only until one attempt
' succeeds.
Imports System.IO
Imports Microsoft.Win32
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Web
Imports System.Web.Script.Serialization


Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    'One tooltip for all the video thumbnails
    Private PRV_YouTube_Tooltip As New ToolTip

#Region "YOUTUBE VIDEOS"

    ''' <summary>
    ''' Runs up to two search passes of three result pages each and keeps videos whose title shares
    ''' at least one whole word with the searched name. It then downloads a thumbnail for each kept
    ''' video and lays the thumbnails out left to right in Panel_YouTube_Opening_Video.
    ''' </summary>
    Private Sub Find_YouTube_Video(ByVal my_MovieName As String, Optional ByVal my_OnlyBloopers As Boolean = False)

        ' Application.DoEvents lets the wait cursor and the label text repaint during this long
        ' call on the UI thread.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Module_MovieDB.Initialize_MovieDB_Parser()

        Try

            '*** CLEAR PICTUREBOXES
            For Each my_Old As Control In Panel_YouTube_Opening_Video.Controls.Cast(Of Control).ToArray
                ' The controls are copied with ToArray first, because disposing a child control
                ' removes it from the Controls collection being enumerated.
                my_Old.Dispose()
            Next
            Panel_YouTube_Opening_Video.Controls.Clear()

            '*** SHOW PANEL
            Panel_YouTube_Opening.Visible = True
            ' The close button stays hidden until the search has finished; it is shown again after
            ' the Try block.
            PB_Close_YT_Video.Visible = False

            Dim mytitle As String = "related video"
            If my_OnlyBloopers = True Then mytitle = "bloopers video"
            Label_YouTube_Opening.Text = "Searching " & mytitle & " of this movie on YouTube... please wait..."
            Application.DoEvents()

            'INITIALIZE
            Dim ii As Integer
            Dim myPB As PictureBox

            'SEARCH FOR VIDEO
            Dim my_Search_MovieName As String = my_MovieName
            ' The Tag of TB_Movie_Language holds a second name to search for; when it is empty,
            ' both names are the same.
            Dim my_Search_MovieName_Original As String = Trim(TB_Movie_Language.Tag)
            If my_Search_MovieName_Original = "" Then my_Search_MovieName_Original = my_Search_MovieName

            'GET MOVIE INFORMATION
            Dim my_YouTube_Clips_Detail_Array As New ArrayList

            '*** PERFOM SEARCH ON ORIGINAL LANGUAGE NAME AND ENGLISH MOVIE NAME
            For my_Pass As Integer = 1 To 2
                ' The second pass runs only when the two names differ ignoring case, so "Heat"
                ' against "HEAT" is searched once.
                If my_Pass = 1 Or (my_Pass = 2 And my_Search_MovieName.ToUpper <> my_Search_MovieName_Original.ToUpper) Then

                    If my_Pass = 2 Then my_Search_MovieName = my_Search_MovieName_Original

                    '*** BUILD URL
                    Dim myMovieName() As String = Split(my_Search_MovieName, " ")
                    Dim my_bloopers As String = ""
                    ' A new table is made for each pass, so it catches repeated URLs across the
                    ' three pages of one pass.
                    Dim my_FoundVideos As New Hashtable
                    If my_OnlyBloopers = True Then my_bloopers = "+bloopers"

                    '*** CYCLE ALL RESULT PAGES
                    For PX As Integer = 1 To 3

                        '*** GRAB VIDEO LINKS
                        Dim myPage As String = TVDB_YouTube_Parser.YT_queryurl.Replace("%SEARCH%", HttpUtility.UrlEncode(my_Search_MovieName) & my_bloopers).Replace("%PAGE%", "&page=" & PX)

                        'READ PAGE
                        Dim my_Data As String = ""
                        ' Each pass reads result pages 1 to 3. The name is URL-encoded (spaces become
                        ' "+") and "+bloopers" is appended when only bloopers are wanted. A page
                        ' that returns Nothing is skipped.
                        my_Data = WEB_Get(myPage, False, False, False, False, False, False, "")
                        If my_Data IsNot Nothing Then

                            '*** INITIALIZE
                            Dim my_TitleURL As String = ""
                            Dim my_TitleMovie As String = ""

                            '*** EXTRACT VIDEO URL
                            Parse_Page_Data(my_Data, TVDB_YouTube_Parser.YT_startdata, True, False, False, True)
                            Do
                                ' Returns at once when PRG_Exit is set, without running the steps
                                ' after the Try block.
                                If PRG_Exit = True Then Exit Sub

                                '*** VIDEO URL
                                my_TitleURL = Parse_Page_Data(my_Data, TVDB_YouTube_Parser.YT_videourl, True, False, False, True)
                                If my_TitleURL = "" Then Exit Do

                                '*** SEE IF THIS WAS NOT ALREADY FOUND
                                If my_FoundVideos.Contains(my_TitleURL) = False Then

                                    '*** VIDEO TITLE
                                    my_TitleMovie = Trim(Parse_Page_Data(my_Data, TVDB_YouTube_Parser.YT_videotitle, True, False, False, True))
                                    ' Line breaks, three HTML entities and bold tags are removed
                                    ' only from a title that is not empty.
                                    If my_TitleMovie <> "" Then

                                        '*** CLEANUP TITLE OF VIDEO
                                        my_TitleMovie = my_TitleMovie.Replace(vbCr, "").Replace(vbLf, "")
                                        my_TitleMovie = my_TitleMovie.Replace("&quot;", Chr(34)).Replace("&amp;", "&").Replace("&#39;", Chr(39))
                                        my_TitleMovie = my_TitleMovie.Replace("<b>", "").Replace("</b>", "")
                                        my_TitleMovie = Trim(my_TitleMovie)

                                    End If

                                    '*** SCAN IF VIDEO IS FROM ORIGINAL TITLE
                                    Dim Nr_Matches As Integer = 0
                                    ' Counts the search words that appear as whole words in the
                                    ' title, ignoring case. For "Blade Runner" and the title
                                    ' "Blade Runner trailer", "BLADE " starts the title and "
                                    ' RUNNER " sits inside it, so the count is 2. The title
                                    ' "Runners" gives 0 and is dropped.
                                    For Each myWord As String In myMovieName
                                        If my_TitleMovie.ToUpper.StartsWith(myWord.ToUpper & " ") = True _
                                        Or my_TitleMovie.ToUpper.EndsWith(" " & myWord.ToUpper) = True _
                                        Or InStr(my_TitleMovie.ToUpper, " " & myWord.ToUpper & " ") > 0 Then

                                            Nr_Matches += 1

                                        End If
                                    Next

                                    '*** ADD TO THE ARRAY
                                    If Nr_Matches > 0 Then
                                        my_YouTube_Clips_Detail_Array.Add(my_TitleURL & "|" & my_TitleMovie)
                                    End If
                                    ' The URL is recorded even when the video was rejected, so it
                                    ' is not checked again on later pages of the same pass.
                                    my_FoundVideos.Add(my_TitleURL, my_TitleURL)

                                End If

                            Loop Until (my_Data.IndexOf(TVDB_YouTube_Parser.YT_enddata) > -1) AndAlso (my_Data.IndexOf(TVDB_YouTube_Parser.YT_enddata) < my_Data.IndexOf(TVDB_YouTube_Parser.YT_enddata_check))

                        End If

                    Next

                End If
            Next

            Dim my_Clip As String = ""
            Dim my_ClipList As New ArrayList

            '*** BUILD ARRAYLIST
            For Each my_Clip In my_YouTube_Clips_Detail_Array
                ' Copies the "url|title" entries into the list that is used to build the gallery.
                my_ClipList.Add(my_Clip)
            Next

            '*** CREATE IMAGE GALLERY
            Panel_YouTube_Opening_Video.AutoScroll = False

            ' ii starts at -1 and is raised before each thumbnail is placed, so the first
            ' thumbnail takes slot 0.
            ii = -1
            If my_ClipList.Count > 0 Then
                For Each my_Clip In my_ClipList
                    ' ii + 1 is shown before ii is raised, so the first message reads "0/N".
                    Show_Wait_Panel("Downloading thumbnails (" & ii + 1 & "/" & my_ClipList.Count & ")")
                    Dim mySplit() As String = Split(my_Clip, "|")
                    If PRG_Exit = True Then Exit Sub
                    Application.DoEvents()
                    ii += 1
                    myPB = New PictureBox
                    myPB.BorderStyle = BorderStyle.FixedSingle
                    myPB.Cursor = Cursors.Hand
                    myPB.Size = New Size(66, 50)
                    myPB.SizeMode = PictureBoxSizeMode.StretchImage
                    ' Each slot is 66 pixels wide with a 4 pixel gap, so x = 2 + 70 * ii. Slot 0
                    ' is at 2 and slot 2 is at 142.
                    myPB.Location = New Point(2 + 66 * ii + ii * 4, 1)
                    myPB.SendToBack()

                    'DOWNLOAD THE IMAGE
                    Show_Youtube_Image(myPB, mySplit(0))
                    ' A Tag that is still empty after Show_Youtube_Image is taken as a failed
                    ' download. In that case ii is lowered so the next thumbnail reuses the slot
                    ' and no gap is left.
                    If myPB.Tag <> "" Then

                        ' The Tag is replaced with the whole "url|title" string, which
                        ' Show_YouTube_Video splits on click.
                        myPB.Tag = my_Clip
                        Set_Tooltip(PRV_YouTube_Tooltip, myPB, mySplit(1))
                        AddHandler myPB.MouseClick, AddressOf Show_YouTube_Video
                        Panel_YouTube_Opening_Video.Controls.Add(myPB)

                    Else
                        ii -= 1
                    End If
                Next

                '*** UPDATE TEXT
                Label_YouTube_Opening.Text = "These are the most related video found on YouTube - click to view:"
                Label_Video_Series.Text = my_MovieName

            Else
                Label_YouTube_Opening.Text = "No video found on YouTube for this movie"

            End If


        Catch ex As Exception
            ' Any exception is logged and reported, and then the panel is still restored by the
            ' steps below.
            Update_LOG("ERROR [Find_YouTube_Video()] [" & ex.Message & "]", True, "", False)
            GA_Report_ERR("Find_YouTube_Video [" & ex.Message & "]")
        End Try

        '*** GUI CAN SHOW CLOSE BUTTON
        Panel_YouTube_Opening_Video.AutoScroll = True
        PB_Close_YT_Video.Visible = True

        '*** HIDE PANEL
        Show_Wait_Panel("")
        Me.Cursor = Cursors.Default
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Loads the embedded player for the clicked thumbnail. It fills the WB_YouTube_Browser HTML
    ''' template with the video part of the Tag and a fixed size of 528 by 330, and it shows the
    ''' title part of the Tag in the label.
    ''' </summary>
    Private Sub Show_YouTube_Video(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '*** SHOW YOUTUBE VIDEO IN THE ACTOR PANEL
        Try

            'EXTRACT VIDEO CODE
            Dim mySplit() As String = Split(sender.tag, "|")
            WebBrowser_Video.DocumentText = WB_YouTube_Browser.Replace("%VIDEO%", mySplit(0)).Replace("%WIDTH%", "528").Replace("%EIGHT%", "330")
            Label_Video_Series.Text = mySplit(1)

        Catch ex As Exception
            Update_LOG("ERROR [Show_YouTube_Video()] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("Show_YouTube_Video [" & ex.Message & "]")
        End Try
    End Sub

#End Region

#Region "DELETE XML CACHED DB"

    ''' <summary>
    ''' Returns True when the XML file must be rebuilt. A missing file, any error, or an unreadable
    ''' date or version all give True. With no tag name, the file's last write time is compared to
    ''' seven days ago: a file written eight days ago gives True. With a tag name, the first
    ''' matching node must have a lastupdate date and a version equal to DBXML_Version. That date
    ''' must also be no older than DB_IMDb_Update_Days.
    ''' </summary>
    Private Function Verify_DBFile_toUpdate(ByVal my_XML_File As String, Optional ByVal my_Tag_Info As String = "") As Boolean
        Try

            '*** IF FILE DOES NOT EXIST, ASK TO UPDATE
            If File.Exists(my_XML_File) = False Then Return True

            '*** CHECK FILE STATUS IF NEEDED
            If my_Tag_Info = "" Then

                '*** JUST SEE IF FILE IS OLDER THAN 1 WEEK
                Try
                    If File.Exists(my_XML_File) = True Then
                        Dim fi As New FileInfo(my_XML_File)
                        If fi.LastWriteTime.AddDays(7) < Now Then
                            fi = Nothing
                            Return True
                        Else
                            fi = Nothing
                            Return False
                        End If
                    End If
                Catch ex As Exception
                    Update_LOG("ERROR [Verify_XML_toUpdate.checkFileDate()] [" & ex.Message & "]", False, "", False)
                    Return True
                End Try

            Else

                '*** CHECK FOR XML DATE
                Dim myXMLnodes As XmlNodeList = readXMLdocument(my_XML_File, my_Tag_Info)
                Dim myXmlNode_Date As String = ""
                Dim myXmlNode_Version As String = ""
                Dim myXmlNode As XmlNode
                ' When the tag is not found, there is nothing to compare, so the file is treated
                ' as stale.
                If myXMLnodes.Count > 0 Then myXmlNode = myXMLnodes.Item(0) Else myXmlNode = Nothing
                If myXmlNode Is Nothing Then Return True
                myXmlNode_Date = readXML(myXmlNode, "lastupdate", "", False, "")
                myXmlNode_Version = readXML(myXmlNode, "version", "", False, "")

                '*** CHECK XML VERSION
                If myXmlNode_Date = "" Or myXmlNode_Version <> DBXML_Version Then Return True

                '*** CHECK IF IS NECESSARY TO UPDATE THE XML FILE BASED ON TIME PASSED
                Dim my_Date_toCheck() As String = myXmlNode_Date.Split("-")
                ' lastupdate is split on "-" and its parts are used in order as year, month and
                ' day. A value with fewer parts throws, and the outer Catch then returns True.
                Dim my_Date_ToCheck_Result As New DateTime(my_Date_toCheck(0), my_Date_toCheck(1), my_Date_toCheck(2))
                If Now > my_Date_ToCheck_Result.AddDays(DB_IMDb_Update_Days) Then Return True

            End If

            Return False

        Catch ex As Exception
            Update_LOG("ERROR [Verify_XML_Updated.checkDate()] [" & ex.Message & "]", False, "", False)
            Return True
        End Try
    End Function

#End Region

#Region "SHOW SERIES/MOVIE FROM DB"

    ''' <summary>
    ''' A double-click goes through the mouse-click handler with a Nothing sender, which opens the
    ''' poster action directly and skips the context menu.
    ''' </summary>
    Private Sub ListView_Filmography_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_Filmography.DoubleClick
        '*** SEE CLICK
        ListView_Filmography_MouseClick(Nothing, Nothing)
    End Sub

    Private Sub ListView_Filmography_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_Filmography.MouseClick
        ' A Nothing sender marks a call from the double-click handler. A real click goes on only
        ' for the right mouse button.
        Try
            '*** CHECK IF CLICK IS FROM USER (NOT CALLED FROM DOUBLECLICK)
            If sender IsNot Nothing Then If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

            '*** CHECK FOR DB CODE
            If ListView_Filmography.SelectedItems.Count > 0 Then

                '*** VERIFY TAG
                If Not IsNothing(ListView_Filmography.SelectedItems(0).Tag) Then

                    '*** EXTRACT TAG
                    Dim mySplit() As String = ListView_Filmography.SelectedItems(0).Tag.ToString.Split("|")
                    ' The second field of the item Tag is the id searched for in DBXML_Movies. The
                    ' menu Tag is built from that id, a literal "\\", and the text of the item's
                    ' second column, and it is set before either menu item can be chosen.
                    CMS_Filmography.Tag = mySplit(1) & "\\" & ListView_Filmography.SelectedItems(0).SubItems(1).Text

                    '*** VERIFY IF MOVIE IS ALREADY IN LOCAL DB
                    If DBXML_Movies.RS_Search("id='" & mySplit(1) & "'") Then
                        ' Only one of the two menu items is visible: "show" when the id is already
                        ' in the local DB, "search" otherwise.
                        TSM_Show_Movie.Visible = True
                        TSM_Search_Movie.Visible = False
                    Else
                        TSM_Show_Movie.Visible = False
                        TSM_Search_Movie.Visible = True
                    End If

                    '*** VERIFY IF IS FROM LISTVIEW CLICK OR FROM CMS OPTION
                    If sender Is Nothing Then
                        ' A call from the double-click skips the menu and passes the menu, with
                        ' its freshly set Tag, as the sender.
                        PB_Cast_Actor_Poster_Click(CMS_Filmography, Nothing)
                    Else
                        If e.Button = Windows.Forms.MouseButtons.Right Then
                            CMS_Filmography.Show(Control.MousePosition.X, Control.MousePosition.Y)
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            Update_LOG("ERROR [ListView_Filmography_MouseClick] [" & ex.Message & "]", False, "", False)
            GA_Report_ERR("ListView_Filmography_MouseClick [" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' Both menu items run the same poster handler with CMS_Filmography as the sender, so they rely
    ''' on the menu Tag set in ListView_Filmography_MouseClick.
    ''' </summary>
    Private Sub TSM_Show_Search_Movie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSM_Show_Movie.Click, TSM_Search_Movie.Click
        PB_Cast_Actor_Poster_Click(CMS_Filmography, Nothing)
    End Sub

#End Region

#Region "CLIPS LIST"

    ''' <summary>
    ''' The selected item's Tag is read as an integer key into DB_ClipsData. A missing key leaves
    ''' the browser unchanged.
    ''' </summary>
    Private Sub ListView_Clips_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_Clips.SelectedIndexChanged
        Try
            If ListView_Clips.SelectedItems.Count > 0 Then
                If Not IsNothing(ListView_Clips.SelectedItems(0).Tag) Then
                    '*** GRAB SELECTED VALUE
                    Dim my_Selected_Item As Integer = CInt(ListView_Clips.SelectedItems(0).Tag)
                    '*** CHECK IF KEY EXISTS AND GET VALUE
                    If DB_ClipsData.ContainsKey(my_Selected_Item) Then
                        ' The stored clip HTML is wrapped in a body with zero margin so it fills
                        ' the browser control.
                        WebBrowser_Clips.DocumentText = "<body style='margin: 0px 0px 0px 0px;'>" & DB_ClipsData.Item(my_Selected_Item) & "</body>"
                    End If
                End If
            End If
        Catch ex As Exception
            Update_LOG("ERROR [ListView_Clips_SelectedIndexChanged] [" & ex.Message & "]", False, "", False)
        End Try
    End Sub

#End Region

#Region "API"

    ''' <summary>
    ''' Builds DB_URL_Images by putting the images base_url from the API configuration JSON in place
    ''' of "&lt;imgurl&gt;". Only a non-empty base_url sets DB_API_Init. Otherwise the mirror URL is
    ''' used as a fallback and DB_API_Init stays False, so the next call tries the configuration
    ''' again.
    ''' </summary>
    Private Sub API_Init()

        '*** BUILD IMAGES URL IF NEEDED
        If DB_API_Init = False Then
            Try
                ' A Nothing result or an empty base_url falls through to the mirror fallback
                ' below, the same as an exception does.
                Dim my_RS As Object = WEB_Get_JSON(DB_Mirror & DB_Get_API_Config)
                If my_RS IsNot Nothing Then
                    Dim imagebase_url As String = Read_JSON_Value(my_RS, "images", "base_url", "")
                    If imagebase_url <> "" Then
                        DB_URL_Images = DB_URL_Images_Base.Replace("<imgurl>", imagebase_url)
                        DB_API_Init = True
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                Update_LOG("ERROR [API_Init] [" & ex.Message & "]", False, "", False)
            End Try
            '*** PUT DEFAULT FALLBACK
            DB_URL_Images = DB_URL_Images_Base.Replace("<imgurl>", DB_URL_Images_Mirror)
        End If

    End Sub

#End Region

End Class
