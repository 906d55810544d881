''' <summary>
''' Shows a prompt whose text gets the program name, then closes. Donate and license buttons open
''' Form_Donate first, the license one on the mobile tab.
''' </summary>
Public Class Form_Bundle_Q

    Private FRM_Button_Click As Boolean = False

    Private Sub Form_Bundle_Q_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, including the window's close box, so the shared wait flag is
        ' cleared whichever button was used.
        DAT_Bundle_Question_Wait = False
    End Sub

    Private Sub Form_Bundle_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = PRG_Title
        Me.Icon = Form_Main.Icon
        Me.WindowState = FormWindowState.Normal
        Me.Label_Bundle.Text = Me.Label_Bundle.Text.Replace("%PRGNAME%", PRG_Name)

        ' Setting TopMost and pumping messages before clearing it raises the window once without
        ' keeping it above others.
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False
    End Sub

    Private Sub Button_DWL_License_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DWL_License.Click
        Form_Donate.Show()
        Form_Donate.TabControl_Donate.SelectTab(Form_Donate.TabPage_Mobile)
        Me.Close()
    End Sub

    Private Sub Button_Continue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Continue.Click
        Me.Close()
    End Sub

    Private Sub Button_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Donate.Click
        Form_Donate.Show()
        Me.Close()
    End Sub

End Class
