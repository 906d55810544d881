Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage_NEWS_Movies_BoxOffice As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_NEWS_Movies_ComingSoon As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents WB_NEWS_Movies_BoxOffice As System.Windows.Forms.WebBrowser
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents WB_NEWS_Movies_ComingSoon As System.Windows.Forms.WebBrowser
    Friend WithEvents TabPage_Clips As System.Windows.Forms.TabPage
    Friend WithEvents Label_Clips As System.Windows.Forms.Label
    Friend WithEvents WebBrowser_Clips As System.Windows.Forms.WebBrowser
    Friend WithEvents ListView_Clips As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer_Close As System.Windows.Forms.Timer
    Friend WithEvents TB_Actor_Age As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PB_Movie_Backdrop As System.Windows.Forms.PictureBox
End Class
