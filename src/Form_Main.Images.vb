' Loads, checks, downloads and resizes cached images for picture boxes on the main form, and
' builds a grid of film posters for an actor. showImage works out a local file name from the
' folder, the file name and the URL. It deletes cached files that fail to load and downloads what
' is missing, unless PRG_OFFLINE_Mode is set. It then builds a thumbnail through Resize_Image and
' shows it, or falls back to a placeholder image or a hidden box. Show_Actor_Posters turns each
' filmography row into a 75x115 PictureBox and passes it to showImage, which caches posters in the
' filmography subfolder of DB_PATH_Images_Actor. PRG_Busy stays raised for the whole poster run
' and is cleared on both the normal path and the error path.
Imports System.IO

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region "Procedures"

#Region "Database_interaction"

    ''' <summary>
    ''' Returns False only when a WEB_Download call returns Nothing. Every other outcome returns
    ''' True unless a download has already failed, including no image to show, a thumbnail that
    ''' cannot be read, or an exception. my_DwlImage and my_NotImage only lend their Image to
    ''' my_PictureBox.
    ''' </summary>
    Public Function showImage(ByRef my_PictureBox As PictureBox, _
                              ByVal my_ImagePath As String, _
                              ByVal my_ImageFile As String, _
                              ByVal my_ImageURL As String, _
                              ByRef my_DwlImage As PictureBox, _
                              Optional ByRef my_NotImage As PictureBox = Nothing, _
                              Optional ByVal my_HideImage As Boolean = False, _
                              Optional ByRef my_ProgressBar As System.Windows.Forms.ProgressBar = Nothing, _
                              Optional ByVal my_CreateThumb As Boolean = True, _
                              Optional ByVal my_ThumbWidth As Integer = 0, _
                              Optional ByVal my_ThumbHeight As Integer = 0, _
                              Optional ByVal my_isIMDb As Boolean = False) As Boolean
        Dim bolResult As Boolean = True
        Try
            Dim MyCursor As System.Windows.Forms.Cursor
            Dim myThumb As Bitmap = Nothing
            Dim myImageFile As String
            Dim myThumbFile As String = ""
            my_PictureBox.Visible = True
            Dim wasDownloaded As Boolean = False
            Dim newWidth As Integer = 0
            Dim newHeight As Integer = 0
            'Add extension if not present in the image file name
            myImageFile = my_ImageFile
            ' When a URL is given, its last four characters are used as the extension. File
            ' "12345" with a URL ending in "poster.jpg" becomes "12345.jpg". "12345.JPG" is left
            ' unchanged because the comparison ignores case.
            If my_ImageURL <> "" Then
                If Not myImageFile.ToUpper.EndsWith(Microsoft.VisualBasic.Right(my_ImageURL, 4).ToUpper) Then
                    myImageFile += Microsoft.VisualBasic.Right(my_ImageURL, 4)
                End If
            End If
            'Add the final back-slash to the path if not present
            If Not my_ImagePath.EndsWith("\") Then
                my_ImagePath += "\"
            End If
            'Define thumb image
            If my_CreateThumb Then
                ' Without my_CreateThumb, the thumbnail path and the image path are the same file,
                ' so the original itself is what gets shown.
                myThumbFile = my_ImagePath + "tmb_" + myImageFile
            Else
                myThumbFile = my_ImagePath + myImageFile
            End If
            'Does not exists the local file and not exists a valid internet archive.
            If my_ImageURL = "" And Not File.Exists(my_ImagePath + my_ImageFile) Then
                'No file name in the contact we search for.
                'It means that the contact has no image to show.
                'We must hide the image box and the browse/dowload buttons
                my_PictureBox.Image = Nothing
                my_PictureBox.Tag = ""
                If my_HideImage Then
                    my_PictureBox.Visible = False
                Else
                    If my_NotImage IsNot Nothing Then
                        my_PictureBox.Image = my_NotImage.Image
                    End If
                End If
                ' This early exit returns True even though nothing is shown, so callers treat an
                ' entry with no URL and no cached file as a success.
                Return True
            End If
            'The file exists.
            'Create the folder
            If Not Directory.Exists(my_ImagePath) Then Directory.CreateDirectory(my_ImagePath)
            'Check if the photo file is corrupted
            Try
                ' Loading the bitmap and disposing it at once only tests that the file can be
                ' read. A file that throws here is logged and deleted, so the missing-file branch
                ' below fetches it again when a URL is present.
                If File.Exists(my_ImagePath + myImageFile) Then
                    myThumb = Read_Image(my_ImagePath + myImageFile, True)
                    myThumb.Dispose()
                End If
            Catch ex As Exception
                Update_LOG("ERROR [Show_Image.imageBitmapCK(" + my_ImagePath + myImageFile + ")] [" + ex.Message + "]", False, "", False)
                Try
                    File.Delete(my_ImagePath + myImageFile)
                Catch ex2 As Exception
                    Update_LOG("ERROR [Show_Image.imageBitmapCK.DeleteWrongImage(" + my_ImagePath + myImageFile + ")] [" + ex2.Message + "]", False, "", False)
                End Try
            End Try
            'Check if the thumbnail file is corrupted
            Try
                ' In IMDb mode the cached thumbnail must match my_ThumbWidth x my_ThumbHeight
                ' exactly. A 100x150 thumbnail requested at 120x180 is deleted here and rebuilt
                ' below, either from the original or by downloading it again.
                If my_isIMDb = True Then
                    If File.Exists(myThumbFile) Then
                        myThumb = Read_Image(myThumbFile, True)
                        Dim resize_IMDb As Boolean = False
                        If myThumb.Width <> my_ThumbWidth Or myThumb.Height <> my_ThumbHeight Then resize_IMDb = True
                        myThumb.Dispose()
                        myThumb = Nothing
                        If resize_IMDb Then
                            File.Delete(myThumbFile)
                        End If
                    End If
                End If
            Catch ex As Exception
                Update_LOG("ERROR [Show_Image.thumbBitmapCK(" + myThumbFile + ")] [" + ex.Message + "]", False, "", False)
                Try
                    File.Delete(myThumbFile)
                Catch ex2 As Exception
                    Update_LOG("ERROR [Show_Image.thumbBitmapCK.DeleteWrongThumb(" + myThumbFile + ")] [" + ex2.Message + "]", False, "", False)
                End Try
            End Try
            'Is not exists the thumb file and we have to create it OR not exists the contact image
            If Not File.Exists(myThumbFile) Or Not File.Exists(my_ImagePath + myImageFile) Then
                ' Reached when the thumbnail or the original is missing. If the original is on
                ' disk, only the thumbnail is rebuilt, so my_CreateThumb is forced on even if the
                ' caller passed False.
                If File.Exists(my_ImagePath + myImageFile) Then
                    my_CreateThumb = True
                Else
                    'Download the image file
                    Update_Status("Downloading image [" + myImageFile.Replace("@", "") + "]", False)
                    'Show the hourglass and set some important common variables
                    If my_DwlImage IsNot Nothing Then
                        ' The download placeholder is painted, and DoEvents lets the form repaint
                        ' before the blocking download starts.
                        my_PictureBox.Image = my_DwlImage.Image
                        Application.DoEvents()
                    End If
                    MyCursor = Me.Cursor
                    Me.Cursor = Cursors.WaitCursor
                    ' In offline mode nothing is fetched and bolResult stays True, so the resize
                    ' step below still runs.
                    If Not PRG_OFFLINE_Mode Then
                        'Only if the file does not exist on the thumbnail cache
                        If my_isIMDb Then
                            If Not File.Exists(myThumbFile) Then
                                ' IMDb images are downloaded straight to the thumbnail path.
                                ' wasDownloaded records this so that the resize below only touches
                                ' a thumbnail fetched in this call, not one that passed the size
                                ' check.
                                wasDownloaded = True
                                'If the user don't press cancel
                                If WEB_Download(my_ImageURL, _
                                                myThumbFile, _
                                                False, _
                                                my_ProgressBar, _
                                                False, _
                                                False, _
                                                False, _
                                                False, _
                                                False) Is Nothing Then bolResult = False
                            End If
                        Else
                            'Not exists in the live dir. Try to download it
                            'If the user don't press cancel
                            If WEB_Download(my_ImageURL, my_ImagePath + myImageFile, False, my_ProgressBar, False, False, False, False, False) Is Nothing Then bolResult = False
                        End If
                    End If
                    Me.Cursor = MyCursor
                    Update_Status("", False)
                End If
                ' Resizing runs only when a thumbnail is wanted and no download returned Nothing.
                If my_CreateThumb And bolResult = True Then
                    'Resize
                    my_PictureBox.Image = Nothing
                    Update_Status("Creating thumbnail [" + myImageFile.Replace("@", "") + "]", False)
                    ' A MaximumSize width of zero means the box has no size limit, so the target
                    ' comes from the box's current size or the given thumbnail size. Otherwise
                    ' MaximumSize is the bound.
                    If my_PictureBox.MaximumSize.Width = 0 Then
                        Dim my_MaximizeImage As Boolean = False
                        newWidth = my_PictureBox.Width
                        newHeight = my_PictureBox.Height
                        If my_isIMDb Then
                            my_MaximizeImage = True
                            newWidth = my_ThumbWidth
                            newHeight = my_ThumbHeight
                            If File.Exists(myThumbFile) Then
                                If wasDownloaded Then Resize_Image(myThumbFile, newWidth, newHeight, my_MaximizeImage, True)
                            Else
                                Resize_Image(my_ImagePath + myImageFile, newWidth, newHeight, my_MaximizeImage, False)
                            End If
                        Else
                            If my_ThumbWidth > 0 Or my_ThumbHeight > 0 Then
                                Dim myImage As System.Drawing.Image = Read_Image(my_ImagePath + myImageFile, True)
                                ' Only one given dimension is used, width first, and the other
                                ' keeps the source aspect ratio. My_ThumbWidth 100 on a 400x600
                                ' image gives a height of Floor(100*600/400) = 150. The box is set
                                ' to 100x150 before the resize.
                                If my_ThumbWidth > 0 Then
                                    newWidth = my_ThumbWidth
                                    newHeight = CInt(Math.Floor((my_ThumbWidth * myImage.Height) / myImage.Width))
                                Else
                                    newHeight = my_ThumbHeight
                                    newWidth = CInt(Math.Floor((my_ThumbHeight * myImage.Width) / myImage.Height))
                                End If
                                myImage.Dispose()
                                myImage = Nothing
                                my_PictureBox.Size = New Point(newWidth, newHeight)
                            End If

                            Resize_Image(my_ImagePath + myImageFile, newWidth, newHeight, my_MaximizeImage, False)
                        End If
                    Else
                        Resize_Image(my_ImagePath + myImageFile, _
                                     my_PictureBox.MaximumSize.Width, _
                                     my_PictureBox.MaximumSize.Height, _
                                     False, _
                                     False)
                    End If
                    Update_Status("", False)
                End If
            End If
            'Show the image if current contact has
            If File.Exists(myThumbFile) Then
                'Read the image in the tempory file
                Try
                    ' Tag keeps the path of the full original, not of the thumbnail that is
                    ' displayed.
                    my_PictureBox.Image = Read_Image(myThumbFile, True)
                    my_PictureBox.Tag = my_ImagePath + myImageFile
                    Dim my_ImageWidth As Integer = 0
                    Dim my_ImageHeigth As Integer = 0
                    ' With explicit thumbnail dimensions, the box takes the thumbnail's real pixel
                    ' size, read with a second load. Otherwise its size is set to the value it
                    ' already has.
                    If my_ThumbWidth > 0 Or my_ThumbHeight > 0 Then
                        Dim myImage As System.Drawing.Image = Read_Image(myThumbFile, True)
                        my_ImageWidth = myImage.Width
                        my_ImageHeigth = myImage.Height
                        myImage.Dispose()
                        myImage = Nothing
                    Else
                        my_ImageWidth = my_PictureBox.Size.Width
                        my_ImageHeigth = my_PictureBox.Size.Height
                    End If
                    my_PictureBox.Size = New Point(my_ImageWidth, my_ImageHeigth)
                    Application.DoEvents()
                Catch ex As Exception
                    'Found corrupted thumbnail image
                    'Remove it in case of corruption
                    Update_LOG("ERROR [Show_Image][" + myThumbFile + "]: " + ex.Message, False, "", False)
                    Try
                        ' Deleting a thumbnail that fails to load lets the next call rebuild it
                        ' from the original or download it again.
                        File.Delete(myThumbFile)
                    Catch ex2 As Exception
                        Update_LOG("ERROR [Show_Image.Delete][" + myThumbFile + "]: " + ex2.Message, False, "", False)
                    End Try
                    my_PictureBox.Image = Nothing
                    my_PictureBox.Tag = ""
                End Try
            Else
                my_PictureBox.Image = Nothing
                my_PictureBox.Tag = ""
            End If

            'Hide/show depending on the hide parameter
            If my_PictureBox.Image Is Nothing And my_HideImage Then
                my_PictureBox.Visible = False
            Else
                If my_PictureBox.Image Is Nothing And Not my_NotImage Is Nothing Then
                    my_PictureBox.Image = my_NotImage.Image
                End If
            End If
            Return bolResult
        Catch ex As Exception
            ' Unexpected errors are logged and reported, and the current bolResult is returned. An
            ' exception after a successful download therefore still yields True.
            Update_LOG("ERROR [Show_Image] [" + ex.Message + "]", False, "", False)
            GA_Report_ERR("Show_Image [" + ex.Message + "]")
            Return bolResult
        End Try
    End Function

    ''' <summary>
    ''' Builds a grid of poster boxes for the films in ListView_Filmography, six per row, one per
    ''' movie id.
    ''' </summary>
    Private Sub Show_Actor_Posters(ByVal my_ActorID As String)

        ' Panel_Actor_Posters.Tag remembers which actor the grid was built for. Asking again for
        ' the same actor while the panel has controls does nothing. Any other id clears the panel
        ' first, and an empty id leaves it empty.
        If Panel_Actor_Posters.Tag = my_ActorID And _
        Panel_Actor_Posters.Controls.Count > 0 Then
            Exit Sub
        Else
            Panel_Actor_Posters.Controls.Clear()
            Panel_Actor_Posters.Tag = my_ActorID
            If my_ActorID = "" Then
                Exit Sub
            End If
        End If

        PRG_Busy = True
        Try
            Dim myLabelWord As String
            Dim i As Integer
            Dim imageExists As Boolean
            Dim myGridRow As Integer
            Dim myGridColumn As Integer = -1
            Dim myCastRow As String()
            Dim myTitle As String = ""
            Dim myActImage As String = ""
            Dim myMovieID As String = ""
            Dim allActImages As New System.Collections.ArrayList
            Dim tmpPosterTagValue As New Hashtable

            ' AutoScroll is off while the boxes are added and is turned back on once the loop
            ' ends.
            Panel_Actor_Posters.AutoScroll = False

            Label_Cast_Images_Posters.Visible = True

            If Not Directory.Exists(DB_PATH_Images_Actor + "filmography") Then Directory.CreateDirectory(DB_PATH_Images_Actor + "filmography")

            'Look for the poster image and download/copy it.
            Show_Wait_Panel("Downloading images")

            ' Each filmography item's Tag is read as a pipe-separated row, and items with an empty
            ' Tag are skipped. Sorting and then walking backwards processes the rows in descending
            ' string order.
            For i = 0 To ListView_Filmography.Items.Count - 1
                If ListView_Filmography.Items(i).Tag.ToString <> "" Then
                    allActImages.Add(ListView_Filmography.Items(i).Tag.ToString)
                End If
            Next

            allActImages.Sort()

            Dim showImageCounter As Integer

            For i = allActImages.Count - 1 To 0 Step -1
                Try
                    ' The counter advances for every row, including malformed and duplicate ones.
                    ' The progress label can therefore jump numbers, and it reaches
                    ' allActImages.Count on the last row.
                    showImageCounter += 1
                    myCastRow = allActImages.Item(i).Split("|")
                    ' Only rows with exactly four "|" fields are used. Field 1 is the movie id,
                    ' field 2 the image URL and field 3 the title.
                    If myCastRow.Length = 4 Then
                        myMovieID = myCastRow(1)
                        myActImage = myCastRow(2)
                        myTitle = myCastRow(3)
                        If (myActImage <> "") And (myMovieID <> "") And Not tmpPosterTagValue.ContainsKey(myMovieID) Then
                            If File.Exists(DB_PATH_Images_Actor + "filmography\" + myMovieID + ".jpg") Then
                                myLabelWord = "Loading"
                            Else
                                myLabelWord = "Downloading"
                            End If
                            ' Right("000" & n, 3) pads the number to three digits: 7 shows as
                            ' "007", and 1234 would show as "234".
                            Label_Cast_Images_Posters.Text = myLabelWord + " images [" + Microsoft.VisualBasic.Right("000" & showImageCounter, 3) + "] / [" + Microsoft.VisualBasic.Right("000" & allActImages.Count, 3) + "]"

                            Application.DoEvents()
                            'Create the PictureBox
                            myGridColumn += 1
                            ' myGridColumn starts at -1, so the first poster sits in column 0.
                            ' After column 5 it wraps to a new row.
                            If myGridColumn > 5 Then
                                myGridColumn = 0
                                myGridRow += 1
                            End If

                            ' Each cell is 75x115 with a 4-pixel gap, so x = column*79 + 4 and y =
                            ' row*119 + 4. Column 2 of row 1 sits at (162, 123).
                            Dim imagepicturebox As New PictureBox With {
                            .Name = "PB_Cast_Actor_Poster_" + showImageCounter.ToString,
                            .Location = New Point(myGridColumn * 75 + 4 + myGridColumn * 4, myGridRow * 115 + 4 + myGridRow * 4),
                                     .Size = New System.Drawing.Size(75, 115),
                                     .BorderStyle = BorderStyle.FixedSingle,
                                     .SizeMode = PictureBoxSizeMode.StretchImage,
                                     .Cursor = Cursors.Hand}

                            imagepicturebox.SendToBack()

                            Panel_Actor_Posters.Controls.Add(imagepicturebox)
                            Application.DoEvents()
                            ' The new box has no MaximumSize, and zero thumbnail dimensions are
                            ' passed, so showImage sizes the "tmb_" thumbnail to the box's 75x115.
                            ' Hiding is requested, so a film without a poster leaves a hidden box
                            ' in its grid cell.
                            imageExists = showImage(imagepicturebox, _
                                                    DB_PATH_Images_Actor + "filmography\", _
                                                    myMovieID, _
                                                    myActImage, _
                                                    PB_DWL_Posters, _
                                                    Nothing, _
                                                    True, _
                                                    PBAR_Cast, _
                                                    True, _
                                                    0, _
                                                    0, _
                                                    False)
                            ' Only boxes for which showImage returned True get the click handler.
                            ' Their Tag becomes the movie id and title joined by "\-\", replacing
                            ' the image path that showImage stored there.
                            If imageExists Then
                                imagepicturebox.Tag = myMovieID + "\-\" + myTitle
                                AddHandler imagepicturebox.MouseClick, AddressOf PB_Cast_Actor_Poster_Click

                            End If
                            ' The id is recorded even when no image was found, so later rows
                            ' with the same film are skipped.
                            tmpPosterTagValue.Add(myMovieID, myMovieID)
                            Application.DoEvents()
                        End If
                    End If
                Catch ex As Exception
                    ' A failure on one row is logged, and the loop continues with the next row.
                    Update_LOG("ERROR [Show_Actor_Posters.imagebox(" + my_ActorID + ")] [" + ex.Message + "]", False, "", False)
                End Try
            Next

            Show_Wait_Panel("")
            Label_Cast_Images_Posters.Visible = False
            Panel_Actor_Posters.AutoScroll = True
            Panel_Actor_Posters.Refresh()

            PRG_Busy = False
        Catch ex As Exception
            ' The error path closes the wait panel and clears PRG_Busy. It leaves the progress
            ' label visible and AutoScroll off.
            Update_LOG("ERROR [Show_ActorImages(" + my_ActorID + ")] [" + ex.Message + "]", False, "", False)
            GA_Report_ERR("Show_ActorImages(" + my_ActorID + ") [" + ex.Message + "]")
            Show_Wait_Panel("")
            PRG_Busy = False
        End Try

    End Sub

#End Region 'Database_interaction

#End Region 'Procedures

End Class
