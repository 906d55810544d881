' Renders an image file onto a canvas the size of the primary screen, saves it as a per-user BMP
' and makes it the desktop wallpaper. Set_Wallpaper either pads the source above and below or
' crops its sides. It saves with GetEncoder's codec, first under the drive root and then under
' DAT_Path. Only once a file exists does it call SystemParametersInfo. It collects every
' HKEY_USERS hive's current Wallpaper value before that call, writes those values back afterwards,
' and then stores the new path for the current user.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports System.Windows.Forms

Module Module_Wallpaper

#Region "Set_Wallpaper"
    ''' <summary>
    ''' The action and the two flags are ORed together at the call, so the change is written to the
    ''' user profile and broadcast to running windows.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER As Integer = 20
    Private Const SPIF_UPDATEINIFILE As Integer = &H1
    Private Const SPIF_SENDWININICHANGE As Integer = &H2

    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" Alias "SystemParametersInfo" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    Private Declare Auto Function UpdatePerUserSystemParameters Lib "user32.dll" Alias "UpdatePerUserSystemParameters" (ByVal i As Integer, ByVal b As Boolean) As Integer

    'Default: my_Crop = False
    Public Function Set_Wallpaper(ByVal my_Image As String, ByVal my_Wallpaper As String, Optional ByVal my_Crop As Boolean = False) As Boolean
        Dim wallpaperFilename As String = ""
        Dim image_original As Bitmap
        Dim Info As ImageCodecInfo
        Dim scrrecWidth As Integer
        Dim scrrecHeight As Integer
        Dim scaleHeight As Integer
        Dim cropX As Integer
        Dim cropY As Integer
        Dim imgX As Integer
        Dim imgY As Integer
        Dim padT As Integer
        Dim drawHeight As Integer
        Dim graph As Graphics
        Dim bm As Bitmap
        Dim encSet As EncoderParameters
        Try
            If Not File.Exists(my_Image) Then Return False
            Dim My_UserName As String = Module_MyFunctions.Convert_To_Hex(Environment.UserName)
            ' Inserts an underscore and the hex form of the login name before the extension, so
            ' each user gets a distinct file; a name without ".bmp" is left unchanged.
            my_Wallpaper = my_Wallpaper.Replace(".bmp", "_" + My_UserName + ".bmp")
            Dim wallpaperPath(1) As String
            Dim saved As Boolean
            saved = False
            wallpaperPath(0) = "C:\"
            wallpaperPath(1) = Module_MyFunctions.DAT_Path

            image_original = New Bitmap(Module_Graphics.Read_Image(my_Image, True))
            If image_original Is Nothing Then Return False

            scrrecWidth = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
            scrrecHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
            scaleHeight = 0
            imgX = image_original.Width
            imgY = image_original.Height
            cropX = 0
            cropY = 0
            padT = 0
            drawHeight = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

            ' Landscape images are scaled to the screen width: a 1000x400 image on a 1920x1080
            ' screen gives scaleHeight = floor(1920*400/1000) = 768. Square and portrait images
            ' keep the full screen height and never crop.
            If imgY < imgX Then
                scaleHeight = Math.Floor(scrrecWidth * imgY / imgX)         ' Bitmap echelle via canvas de la hauteur de scaleHeight et largeur de scrrecWidth
            Else
                scaleHeight = scrrecHeight          ' Pas d'échelle du canvas pour la hauteur
                my_Crop = False
            End If

            If my_Crop Then
                If scaleHeight < drawHeight Then
                    ' With the 768 example, cropY = (1080-768)/2 = 156 and cropX = 1000-312 = 688,
                    ' so the source band starting at x=156, 688 wide and the full image height, is
                    ' stretched over the whole screen.
                    cropY = (scrrecHeight - scaleHeight) / 2
                    cropX = imgX - cropY * 2
                Else
                    cropX = imgX
                End If
            Else
                ' Without cropping, padT = floor((1080-768)/2) = 156 and drawHeight = 400+312 =
                ' 712; the source rectangle starts 156 rows above the image, so the rows outside
                ' the bitmap leave unpainted bands above and below the picture.
                padT = Math.Floor((scrrecHeight - scaleHeight) / 2)
                drawHeight = imgY + padT * 2
            End If

            ' The canvas is always the full primary-screen size, and both DrawImage branches
            ' stretch their source rectangle over all of it.
            bm = New Bitmap(scrrecWidth, scrrecHeight)
            graph = Graphics.FromImage(bm)

            Info = GetEncoder(ImageFormat.Bmp)
            encSet = New EncoderParameters(1)
            'Set interpolation mode for highest quality
            graph.InterpolationMode = InterpolationMode.HighQualityBilinear

            If my_Crop Then
                'Draw a filled image
                graph.DrawImage(image_original, New Rectangle(0, 0, scrrecWidth, scrrecHeight), New Rectangle(cropY, 0, cropX, imgY), System.Drawing.GraphicsUnit.Pixel)
            Else
                'Draw an image with padding
                graph.DrawImage(image_original, New Rectangle(0, 0, scrrecWidth, scrrecHeight), New Rectangle(0, 0 - padT, imgX, drawHeight), System.Drawing.GraphicsUnit.Pixel)
            End If
            graph.Dispose()

            ' Quality 100 is attached once, and the same codec and parameters serve both save
            ' attempts.
            encSet.Param(0) = New EncoderParameter(Imaging.Encoder.Quality, 100L)
            Try
                ' A failure here is only logged; saved stays False and the DAT_Path copy is tried.
                If Directory.Exists(wallpaperPath(0)) Then
                    wallpaperFilename = wallpaperPath(0) + my_Wallpaper
                    bm.Save(wallpaperFilename, Info, encSet)
                    saved = True
                End If
            Catch ex As Exception
                Update_LOG("ERROR [Set_Wallpaper.Save(" + wallpaperFilename + ")] [" + ex.Message + "]", False, "", False)
                saved = False
            End Try
            ' Falls back to DAT_Path when the root directory is missing or its save threw;
            ' wallpaperFilename is overwritten, so afterwards it names the last attempted path.
            If Not saved Then
                Try
                    wallpaperFilename = wallpaperPath(1) + my_Wallpaper
                    bm.Save(wallpaperFilename, Info, encSet)
                    saved = True
                Catch ex As Exception
                    Update_LOG("ERROR [Set_Wallpaper.Save(" + wallpaperFilename + ")] [" + ex.Message + "]", False, "", False)
                    saved = False
                End Try
            End If
            Try
                image_original.Dispose()
                bm.Dispose()
            Catch ex As Exception
            End Try
            If Not saved Then Return False
        Catch ex As Exception
            Update_LOG("ERROR [Set_Wallpaper(" + my_Image + " -> " + my_Wallpaper + ")] [" + ex.Message + "]", False, "", False)
            Return False
        End Try

        ' File.Exists on the last attempted path guards the registry and system calls; a missing
        ' file returns False.
        If File.Exists(wallpaperFilename) Then ' Update Desktop Wallpaper
            Dim All_Users As Boolean
            All_Users = False
            Dim userSids As Hashtable = New Hashtable()
            Try
                Dim key As String = ""
                Dim value As RegistryKey
                Dim thisWallpaper As String
                ' Each subkey of HKEY_USERS is a loaded profile hive; only those with a non-empty
                ' Wallpaper value are recorded, keyed by their Desktop subpath.
                Dim userSidArray As String() = Registry.Users.GetSubKeyNames()
                For Each key In userSidArray
                    value = Registry.Users.OpenSubKey(key + "\Control Panel\Desktop\", False)
                    If Not value Is Nothing Then
                        thisWallpaper = value.GetValue("Wallpaper")
                        If Not thisWallpaper Is Nothing Then
                            If thisWallpaper <> "" Then
                                userSids.Add(key + "\Control Panel\Desktop\", thisWallpaper)
                            End If
                        End If
                        value.Close()
                    End If
                Next
                ' All_Users becomes True only when the whole enumeration finished; an exception
                ' part way skips every registry write below.
                All_Users = True
            Catch ex As Exception
                Update_LOG("ERROR [Set_Wallpaper(Registry.Users.GetSubKeyNames)(" + wallpaperFilename + ")] [" + ex.Message + "]", False, "", False)
                All_Users = False
            End Try
            Try
                ' The return value is ignored; only an exception from the call makes the method
                ' return False.
                SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, wallpaperFilename, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
            Catch ex As Exception
                Update_LOG("ERROR [Set_Wallpaper(SystemParametersInfo)(" + wallpaperFilename + ")] [" + ex.Message + "]", False, "", False)
                Return False
            End Try
            ' Writes each recorded value back to its own hive after the system call, then passes
            ' the new path and WallpaperStyle "0" for HKEY_CURRENT_USER.
            If All_Users Then
                For Each de As Object In userSids
                    Registry_CreateKey("HKEY_USERS\" & de.Key, "Wallpaper", de.Value, True)
                Next
                Registry_CreateKey("HKEY_CURRENT_USER\Control Panel\Desktop", "Wallpaper", wallpaperFilename, True)
                Registry_CreateKey("HKEY_CURRENT_USER\Control Panel\Desktop", "WallpaperStyle", "0", True)
            End If
            Return True
        Else
            Return False
        End If
    End Function


    ' Returns the image codec for the given image format
    Public Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo

        ' Scans the codecs linearly for a FormatID equal to the format's Guid and returns Nothing
        ' when none matches.
        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders() ' Get image codecs for all image formats 
        Dim codec As ImageCodecInfo
        For Each codec In codecs ' Find the correct image codec 
            If codec.FormatID = format.Guid Then Return codec
        Next codec
        Return Nothing
    End Function

#End Region
End Module
