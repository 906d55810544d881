Public Class Form_About

    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reuses the main form's icon through Form_Main's default instance so both windows show
        ' the same one.
        Me.Icon = Form_Main.Icon

        Me.Text = PRG_Name & " - About"
        Me.Label_Title.Text = PRG_Name & " v" & PRG_Version
        Me.Label_C.Text = PRG_Copyright & " - " & WEB_Site_URL
        Me.Label_Icon0.Text = PRG_Icon0
        Me.Label_Icon1.Text = PRG_Icon1
        Me.Label_Icon2.Text = PRG_Icon2
    End Sub

    Private Sub Label_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_C.Click
        Open_Page(WEB_Site_URL)
    End Sub

    Private Sub Label_TheMovieDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_TheMovieDB.Click
        Open_Page("http://www.themoviedb.org")
    End Sub

    Private Sub Label_ZipLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_ZipLib.Click
        Open_Page("http://sharpdevelop.net/OpenSource/SharpZipLib")
    End Sub

    Private Sub Label_Icon0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Icon0.Click
        Open_Page(PRG_IconUrl0)
    End Sub

    Private Sub Label_Icon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Icon1.Click
        Open_Page(PRG_IconUrl1)
    End Sub

    Private Sub Label_Icon2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Icon2.Click
        Open_Page(PRG_IconUrl2)
    End Sub

End Class
