' Stand-in for the outside servers, for local runs and tests: draws the images that the stand-in
' serves (posters, backdrops, actor photos, video thumbnails) with the movie title, the person's
' name or the video's title on them.

Public Module Painter

    ''' <summary>A colour from a hue (0-359) and a lightness (0-1), at 60 % saturation.</summary>
    Private Function Hue(my_Degrees As Integer, my_Light As Double) As Color
        Dim a As Double = 0.6 * Math.Min(my_Light, 1 - my_Light)
        Dim my_Channel = Function(n As Integer) As Integer
                             Dim k As Double = (n + (my_Degrees Mod 360) / 30.0) Mod 12
                             Return CInt(255 * (my_Light - a * Math.Max(-1, Math.Min(Math.Min(k - 3, 9 - k), 1))))
                         End Function
        Return Color.FromArgb(my_Channel(0), my_Channel(8), my_Channel(4))
    End Function

    ''' <summary>The image as bytes of the given format, at the given size.</summary>
    Public Function Draw(my_Info As ImageInfo, my_Size As Size, my_Format As ImageFormat) As Byte()
        ' Mono's GDI+ can hang when two threads draw text at once, so one image is drawn at a time.
        SyncLock DrawLock
            Return Paint(my_Info, my_Size, my_Format)
        End SyncLock
    End Function

    Private ReadOnly DrawLock As New Object

    Private Function Paint(my_Info As ImageInfo, my_Size As Size, my_Format As ImageFormat) As Byte()
        Dim w As Integer = Math.Max(16, Math.Min(my_Size.Width, 2000))
        Dim h As Integer = Math.Max(16, Math.Min(my_Size.Height, 2000))
        Dim my_Seed As Integer = (my_Info.Owner.Id * 97 + my_Info.Number * 71 + If(my_Info.Kind = "backdrop", 180, 0)) Mod 360
        Dim my_Title As String
        Dim my_Caption As String
        Select Case my_Info.Kind
            Case "poster"
                my_Title = my_Info.Owner.Text("title", If(my_Info.Language = "", "en", my_Info.Language))
                my_Caption = Left(my_Info.Owner.Value("release_date"), 4) & " - poster " & my_Info.Number & "/" & my_Info.Count &
                             If(my_Info.Language = "", "", " (" & my_Info.Language & ")")
            Case "backdrop"
                my_Title = my_Info.Owner.Value("title")
                my_Caption = "backdrop " & my_Info.Number & "/" & my_Info.Count
            Case Else
                my_Title = my_Info.Owner.Value("name")
                my_Caption = "profile"
        End Select

        If my_Info.Title <> "" Then my_Title = my_Info.Title
        If my_Info.Caption <> "" Then my_Caption = my_Info.Caption

        Using my_Bitmap As New Bitmap(w, h), g As Graphics = Graphics.FromImage(my_Bitmap)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
            Using my_Brush As New LinearGradientBrush(New Rectangle(0, 0, w, h), Hue(my_Seed, 0.75), Hue(my_Seed + 40, 0.25), 70.0F)
                g.FillRectangle(my_Brush, 0, 0, w, h)
            End Using
            Dim my_Unit As Single = Math.Min(w, h) / 100.0F
            Using my_Light As New SolidBrush(Color.FromArgb(60, Color.White))
                If my_Info.Kind = "profile" Then
                    ' a head and shoulders
                    g.FillEllipse(my_Light, w / 2.0F - 22 * my_Unit, h * 0.12F, 44 * my_Unit, 44 * my_Unit)
                    g.FillEllipse(my_Light, w / 2.0F - 40 * my_Unit, h * 0.12F + 48 * my_Unit, 80 * my_Unit, 70 * my_Unit)
                Else
                    ' a few circles, placed by the seed, so each image of a movie looks different
                    For i As Integer = 0 To 2
                        Dim r As Single = (18 + (my_Seed * (i + 3)) Mod 30) * my_Unit
                        g.FillEllipse(my_Light, ((my_Seed * (i + 7)) Mod 100) / 100.0F * w - r, ((my_Seed * (i + 11)) Mod 100) / 100.0F * h - r, 2 * r, 2 * r)
                    Next
                End If
            End Using
            Using my_Pen As New Pen(Color.FromArgb(200, Color.White), Math.Max(1, 2 * my_Unit))
                g.DrawRectangle(my_Pen, 3 * my_Unit, 3 * my_Unit, w - 6 * my_Unit, h - 6 * my_Unit)
            End Using
            Dim my_Center As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim my_Top As Single = If(my_Info.Kind = "profile", h * 0.66F, h * 0.25F)
            Dim my_Height As Single = If(my_Info.Kind = "profile", h * 0.22F, h * 0.5F)
            ' the title's font shrinks until its longest word fits on one line
            Dim my_Box As New RectangleF(8 * my_Unit, my_Top, w - 16 * my_Unit, my_Height)
            Dim my_Longest As String = my_Title.Split(" "c).OrderByDescending(Function(s) s.Length).First
            Dim my_Points As Single = Math.Max(4, If(my_Info.Kind = "backdrop", 11, 12) * my_Unit)
            Dim my_Font As New Font(FontFamily.GenericSansSerif, my_Points, FontStyle.Bold, GraphicsUnit.Pixel)
            Do While my_Points > 4 AndAlso g.MeasureString(my_Longest, my_Font).Width > my_Box.Width
                my_Font.Dispose()
                my_Points *= 0.9F
                my_Font = New Font(FontFamily.GenericSansSerif, my_Points, FontStyle.Bold, GraphicsUnit.Pixel)
            Loop
            Using my_Small As New Font(FontFamily.GenericSansSerif, Math.Max(3, 5 * my_Unit), FontStyle.Regular, GraphicsUnit.Pixel)
                g.DrawString(my_Title, my_Font, Brushes.White, my_Box, my_Center)
                g.DrawString(my_Caption, my_Small, Brushes.White, New RectangleF(0, h - 16 * my_Unit, w, 10 * my_Unit), my_Center)
            End Using
            my_Font.Dispose()
            Using my_Stream As New MemoryStream
                my_Bitmap.Save(my_Stream, my_Format)
                Return my_Stream.ToArray
            End Using
        End Using
    End Function

End Module
