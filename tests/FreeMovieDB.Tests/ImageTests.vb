''' <summary>
''' Checks the picture windows and menus of a shown movie: the full-size window, the clipboard copy
''' items, the wallpaper items and which context menu a right-click opens. ShowBackdrop adds and
''' selects movie 501 and returns the backdrop path kept in the picture box's Tag, which the tests
''' then expect back as a file name or clipboard text.
''' </summary>
<Collection("App")>
Public Class ImageTests

    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    Private Function ShowBackdrop() As String
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        Return App.Main.PB_Movie_Backdrop.Tag.ToString
    End Function

    <Fact>
    Public Sub FullImage_OpensOnClickAndClosesOnEscOrLeftClick()
        Dim my_File As String = ShowBackdrop()
        ' A left click on the backdrop opens the shared full-image window tagged wallpaper.
        ' Escape, sent through OnKeyDown, must dispose it.
        App.CallPrivate("PB_Images_Click", App.Main.PB_Movie_Backdrop, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Dim my_Window As Form = FORM_FullImage
        Assert.True(my_Window.Visible)
        Assert.Equal("wallpaper", my_Window.Tag)
        Assert.Contains(Path.GetFileName(my_File), my_Window.Text)
        Dim my_Picture As PictureBox = my_Window.Controls.OfType(Of PictureBox).Single
        ' The backdrop of 501 is expected at 1280x720, the 16:9 shape the wallpaper test relies
        ' on.
        Assert.Equal(New Drawing.Size(1280, 720), my_Picture.Image.Size)
        App.CallOn(my_Window, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(my_Window.IsDisposed)

        ' Opened directly as a poster, the window has no Tag, and a left click on its picture
        ' closes it.
        ShowFull_Image(my_File, "poster", True, False)
        Assert.Null(FORM_FullImage.Tag)
        my_Picture = FORM_FullImage.Controls.OfType(Of PictureBox).Single
        App.CallOn(my_Picture, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(FORM_FullImage.IsDisposed)
    End Sub

    <Fact>
    Public Sub CopyItems_PutTheImageAndItsPathOnTheClipboard()
        Dim my_File As String = ShowBackdrop()
        ' The copy items act on DAT_ImageMenu_Picture, which a right-click sets; here the test
        ' sets it directly.
        App.Main.DAT_ImageMenu_Picture = App.Main.PB_Movie_Backdrop
        App.Click("TSM_Copy_Img_File_Click")
        Assert.Equal(my_File, Clipboard.GetText())
        App.Click("TSM_Copy_Img_Click")
        Assert.True(Clipboard.ContainsImage())
        ' Putting text on the clipboard first means the next ContainsImage can only pass if the
        ' thumbnail item put its own image there.
        Clipboard.SetText("x")
        App.Click("TSM_Copy_ImgTmb_Click")
        Assert.True(Clipboard.ContainsImage())
    End Sub

    <Fact>
    Public Sub Wallpaper_IsWrittenAtScreenSizeWithBandsOrCroppedThoughTheDesktopCannotBeSet()
        ShowBackdrop()
        App.Main.DAT_ImageMenu_Picture = App.Main.PB_Movie_Backdrop
        Dim my_Bitmap As String = DAT_Path & "moviedbWallpaper_" & Convert_To_Hex(Environment.UserName) & ".bmp"
        For Each my_Item As ToolStripMenuItem In {App.Main.TSM_Set_Wallpaper, App.Main.TSM_Set_Wallpaper_Crop}
            ' Deleting the bitmap each round means the read below sees the file this round's item
            ' wrote.
            If File.Exists(my_Bitmap) Then File.Delete(my_Bitmap)
            App.Dialogs.Clear()
            ' Both items go through one handler with the item as sender, and the band check below
            ' differs by item.
            App.CallPrivate("TSM_Set_Wallpaper_Click", my_Item, EventArgs.Empty)
            Assert.Contains(App.Dialogs, Function(d) d.Contains("Cannot set this image as wallpaper"))
            Using my_Image As New Drawing.Bitmap(New MemoryStream(File.ReadAllBytes(my_Bitmap)))
                Assert.Equal(Screen.PrimaryScreen.Bounds.Size, my_Image.Size)
                ' The 16:9 backdrop on a taller screen: empty bands above and below, unless cropped.
                Assert.Equal(my_Item Is App.Main.TSM_Set_Wallpaper, (my_Image.GetPixel(my_Image.Width \ 2, 0).ToArgb And &HFFFFFF) = 0)
            End Using
        Next
        Assert.Contains("SystemParametersInfo", File.ReadAllText(DAT_Path & "log.txt"))
    End Sub

    <Fact>
    Public Sub ImageMenus_FollowThePicture()
        App.Main.TB_SearchMovie.Text = "orbit small things"
        App.Click("PB_GetData_Click")
        App.Main.ListView_SearchMovie.Items(0).Selected = True
        App.Click("ListView_SearchMovie_Click")
        App.CallPrivate("PB_SearchPoster_Click", App.Main.PB_SearchPoster, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Same(App.Main.PB_SearchPoster, App.Main.DAT_ImageMenu_Picture)
        Assert.True(App.Main.CMS_FullImage.Visible)
        Assert.False(App.Main.TSM_Set_Wallpaper.Available)
        App.Main.CMS_FullImage.Close()

        ' A detached box named like a fanart slot, whose Tag names a missing file, should bring up
        ' the no-image menu.
        Dim my_Empty As New PictureBox With {.Name = "PB_Fanart_1", .Tag = "missing.jpg"}
        App.CallPrivate("PB_Images_Click", my_Empty, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.True(App.Main.CMS_NoImage.Visible)
        App.Main.CMS_NoImage.Close()
    End Sub

End Class
