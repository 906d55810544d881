''' <summary>
''' Donation window: each button opens the program's donation page in the default browser.
''' </summary>
Public Class Form_Donate

    Private Sub Form_Donate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Form_Main.Icon
        Me.Text = PRG_Name & " - Donate"
    End Sub

    Private Sub Button_PayPal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PayPal.Click
        Open_Page(WEB_Site_URL & "donate-paypal.html")
    End Sub

    Private Sub Button_Mobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Mobile.Click
        Open_Page(WEB_Site_URL & "donate-sms.html")
    End Sub

End Class
