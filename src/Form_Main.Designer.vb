Partial Class Form_Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Bloopers", System.Windows.Forms.HorizontalAlignment.Left)
        Me.components = New System.ComponentModel.Container()
        Me.Panel_Wait = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label_Wait = New System.Windows.Forms.Label()
        Me.Label_Offline = New System.Windows.Forms.Label()
        Me.PB_PRG_Icon = New System.Windows.Forms.PictureBox()
        Me.Label_PRG_Title = New System.Windows.Forms.Label()
        Me.Label_Line = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TB_Filter = New System.Windows.Forms.TextBox()
        Me.PB_Search_Movie = New System.Windows.Forms.PictureBox()
        Me.PB_Search_Clear = New System.Windows.Forms.PictureBox()
        Me.TabControl_MovieList = New System.Windows.Forms.TabControl()
        Me.TabPage_ML_Tree = New System.Windows.Forms.TabPage()
        Me.TreeView_TV = New System.Windows.Forms.TreeView()
        Me.TabPage_ML_Library = New System.Windows.Forms.TabPage()
        Me.Label_ML_Library = New System.Windows.Forms.Label()
        Me.Panel_Library = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage_ML_News_People = New System.Windows.Forms.TabPage()
        Me.TabControl_NEWS_People = New System.Windows.Forms.TabControl()
        Me.TabPage_NEWS_PeopleBorn = New System.Windows.Forms.TabPage()
        Me.Panel_News_People = New System.Windows.Forms.Panel()
        Me.WB_News_People_Born = New System.Windows.Forms.WebBrowser()
        Me.TabPage_ML_News_Movies = New System.Windows.Forms.TabPage()
        Me.TabControl_NEWS_Movies = New System.Windows.Forms.TabControl()
        Me.TabPage_NEWS_Movies_BoxOffice = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.WB_NEWS_Movies_BoxOffice = New System.Windows.Forms.WebBrowser()
        Me.TabPage_NEWS_Movies_ComingSoon = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.WB_NEWS_Movies_ComingSoon = New System.Windows.Forms.WebBrowser()
        Me.TabPage_NEWS_Movies_Theaters = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.WB_NEWS_Movies_Theaters = New System.Windows.Forms.WebBrowser()
        Me.PB_RND_IMG_1 = New System.Windows.Forms.PictureBox()
        Me.PB_RND_IMG_2 = New System.Windows.Forms.PictureBox()
        Me.PB_RND_IMG_3 = New System.Windows.Forms.PictureBox()
        Me.PB_RND_IMG_4 = New System.Windows.Forms.PictureBox()
        Me.PB_Rotate_Fanart = New System.Windows.Forms.PictureBox()
        Me.TabControl_Tv = New System.Windows.Forms.TabControl()
        Me.TabPage_AddSeries = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TB_SearchMovie = New System.Windows.Forms.TextBox()
        Me.PB_GetData = New System.Windows.Forms.PictureBox()
        Me.Button_GetData = New System.Windows.Forms.Button()
        Me.ListView_SearchMovie = New System.Windows.Forms.ListView()
        Me.ColumnHeader_ID = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader_Series = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader_Aired = New System.Windows.Forms.ColumnHeader()
        Me.PBAR_SearchBanner = New System.Windows.Forms.ProgressBar()
        Me.PB_SearchPoster = New System.Windows.Forms.PictureBox()
        Me.TB_SearchOverview = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CB_Category = New System.Windows.Forms.ComboBox()
        Me.Button_Remove_Category = New System.Windows.Forms.Button()
        Me.Button_Add_Movie = New System.Windows.Forms.Button()
        Me.TabPage_Series = New System.Windows.Forms.TabPage()
        Me.TabControl_MovieInfo = New System.Windows.Forms.TabControl()
        Me.TabPage_MovieInfo = New System.Windows.Forms.TabPage()
        Me.PictureBox_Star0 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Star1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Star2 = New System.Windows.Forms.PictureBox()
        Me.PB_Location_C = New System.Windows.Forms.PictureBox()
        Me.PB_Location_M = New System.Windows.Forms.PictureBox()
        Me.PB_DWL_Screens = New System.Windows.Forms.PictureBox()
        Me.PB_NOT_Screens = New System.Windows.Forms.PictureBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.PBAR_Season = New System.Windows.Forms.ProgressBar()
        Me.PB_Movie_Poster = New System.Windows.Forms.PictureBox()
        Me.TB_Movie_Title = New System.Windows.Forms.TextBox()
        Me.TB_Movie_Released = New System.Windows.Forms.TextBox()
        Me.TB_Movie_Tagline = New System.Windows.Forms.Label()
        Me.PB_Star_1 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_2 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_3 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_4 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_5 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_6 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_7 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_8 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_9 = New System.Windows.Forms.PictureBox()
        Me.PB_Star_10 = New System.Windows.Forms.PictureBox()
        Me.TB_Movie_Votes = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TB_Movie_Genre = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_Movie_Director = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TB_Movie_Writer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_Movie_Studio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_Movie_Country = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TB_Movie_Language = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_Movie_Runtime = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TB_Movie_PG = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label_Budget = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label_Revenue = New System.Windows.Forms.Label()
        Me.CK_Watched = New System.Windows.Forms.CheckBox()
        Me.Label_Movie_Update = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CB_Movie_Location = New System.Windows.Forms.ComboBox()
        Me.PB_Location = New System.Windows.Forms.PictureBox()
        Me.Label_Data_Line = New System.Windows.Forms.Label()
        Me.Label_EpOverview = New System.Windows.Forms.Label()
        Me.TB_Movie_Overview = New System.Windows.Forms.TextBox()
        Me.PBAR_Screen = New System.Windows.Forms.ProgressBar()
        Me.PB_Movie_Backdrop = New System.Windows.Forms.PictureBox()
        Me.TabPage_MovieQuotes = New System.Windows.Forms.TabPage()
        Me.WB_Movie_Quotes = New System.Windows.Forms.WebBrowser()
        Me.TabPage_MovieTrivia = New System.Windows.Forms.TabPage()
        Me.WB_Movie_Trivia = New System.Windows.Forms.WebBrowser()
        Me.TabPage_MovieGoofs = New System.Windows.Forms.TabPage()
        Me.WB_Movie_Goofs = New System.Windows.Forms.WebBrowser()
        Me.TabPage_Cast = New System.Windows.Forms.TabPage()
        Me.PB_Blank_Actor = New System.Windows.Forms.PictureBox()
        Me.ListView_Cast = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.PBAR_Cast = New System.Windows.Forms.ProgressBar()
        Me.PB_Cast_Actor = New System.Windows.Forms.PictureBox()
        Me.TabControl_Cast = New System.Windows.Forms.TabControl()
        Me.TabPage_Biography = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TB_Actor_Birthday = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TB_Actor_Age = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TB_Actor_Height = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TB_Actor_Birthplace = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TB_Actor_Birthname = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TB_Actor_Nickname = New System.Windows.Forms.TextBox()
        Me.Panel_Cast_Biography = New System.Windows.Forms.Panel()
        Me.WB_Cast_Biography = New System.Windows.Forms.WebBrowser()
        Me.TabPage_Filmography = New System.Windows.Forms.TabPage()
        Me.ListView_Filmography = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.TabPage_Filmography_posters = New System.Windows.Forms.TabPage()
        Me.Panel_Actor_Posters = New System.Windows.Forms.Panel()
        Me.Label_Cast_Images_Posters = New System.Windows.Forms.Label()
        Me.TabPage_Images = New System.Windows.Forms.TabPage()
        Me.Panel_IMDb_Cast_Images = New System.Windows.Forms.Panel()
        Me.Panel_IMDb_Cast_Download = New System.Windows.Forms.Panel()
        Me.Label_IMDb_Cast_Images = New System.Windows.Forms.Label()
        Me.PBAR_IMDb_Cast = New System.Windows.Forms.ProgressBar()
        Me.Button_IMDB_Cast_Stop = New System.Windows.Forms.Button()
        Me.TabPage_Cast_Trivia = New System.Windows.Forms.TabPage()
        Me.Panel_Cast_Trivia = New System.Windows.Forms.Panel()
        Me.WB_Cast_Trivia = New System.Windows.Forms.WebBrowser()
        Me.TabPage_Cast_Quotes = New System.Windows.Forms.TabPage()
        Me.Panel_Cast_Quotes = New System.Windows.Forms.Panel()
        Me.WB_Cast_Quotes = New System.Windows.Forms.WebBrowser()
        Me.TabPage_Cast_Various = New System.Windows.Forms.TabPage()
        Me.Panel_Cast_Various = New System.Windows.Forms.Panel()
        Me.WB_Cast_Various = New System.Windows.Forms.WebBrowser()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Label_Actor_Update = New System.Windows.Forms.Label()
        Me.TabPage_Posters = New System.Windows.Forms.TabPage()
        Me.PB_DWL_Posters = New System.Windows.Forms.PictureBox()
        Me.PB_NOT_Seasons = New System.Windows.Forms.PictureBox()
        Me.PBAR_Posters_1 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Posters_2 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Posters_3 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Posters_4 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Posters_5 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Posters_6 = New System.Windows.Forms.ProgressBar()
        Me.PB_Posters_1 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_2 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_3 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_4 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_5 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_6 = New System.Windows.Forms.PictureBox()
        Me.PB_Posters_Prev = New System.Windows.Forms.PictureBox()
        Me.Label_Posters_Prev = New System.Windows.Forms.Label()
        Me.Label_Posters_Page = New System.Windows.Forms.Label()
        Me.Label_Posters_Next = New System.Windows.Forms.Label()
        Me.PB_Posters_Next = New System.Windows.Forms.PictureBox()
        Me.TabPage_Fanart = New System.Windows.Forms.TabPage()
        Me.PB_DWL_Fanart = New System.Windows.Forms.PictureBox()
        Me.PBAR_Fanart_1 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Fanart_2 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Fanart_3 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Fanart_4 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Fanart_5 = New System.Windows.Forms.ProgressBar()
        Me.PBAR_Fanart_6 = New System.Windows.Forms.ProgressBar()
        Me.PB_Fanart_1 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_2 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_3 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_4 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_5 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_6 = New System.Windows.Forms.PictureBox()
        Me.PB_Fanart_Prev = New System.Windows.Forms.PictureBox()
        Me.Label_Fanart_Prev = New System.Windows.Forms.Label()
        Me.Label_Fanart_Page = New System.Windows.Forms.Label()
        Me.Label_Fanart_Next = New System.Windows.Forms.Label()
        Me.PB_Fanart_Next = New System.Windows.Forms.PictureBox()
        Me.TabPage_IMDB_Images = New System.Windows.Forms.TabPage()
        Me.Panel_IMDB_Movie_Images = New System.Windows.Forms.Panel()
        Me.Panel_IMDb_Movie_Download = New System.Windows.Forms.Panel()
        Me.Label_IMDb_Movie_Images = New System.Windows.Forms.Label()
        Me.PBAR_IMDb_Movie = New System.Windows.Forms.ProgressBar()
        Me.Button_IMDB_Stop = New System.Windows.Forms.Button()
        Me.TabPage_Video = New System.Windows.Forms.TabPage()
        Me.Panel_YouTube_Opening = New System.Windows.Forms.Panel()
        Me.PB_Close_YT_Video = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.Label_YouTube_Opening = New System.Windows.Forms.Label()
        Me.Panel_YouTube_Opening_Video = New System.Windows.Forms.Panel()
        Me.PB_YTOP_01 = New System.Windows.Forms.PictureBox()
        Me.Label_Video_Series = New System.Windows.Forms.Label()
        Me.WebBrowser_Video = New System.Windows.Forms.WebBrowser()
        Me.Label_Video_URL = New System.Windows.Forms.Label()
        Me.Label_Video_Disclaimer = New System.Windows.Forms.Label()
        Me.Label_Video_Line = New System.Windows.Forms.Label()
        Me.Button_Find_YouTube_Video = New System.Windows.Forms.Button()
        Me.Button_Find_YouTube_Bloopers = New System.Windows.Forms.Button()
        Me.TabPage_Clips = New System.Windows.Forms.TabPage()
        Me.Label_Clips = New System.Windows.Forms.Label()
        Me.WebBrowser_Clips = New System.Windows.Forms.WebBrowser()
        Me.ListView_Clips = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.TabPage_Bloopers = New System.Windows.Forms.TabPage()
        Me.WebBrowser_Bloopers = New System.Windows.Forms.WebBrowser()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PB_Bloopers_1 = New System.Windows.Forms.PictureBox()
        Me.PB_Bloopers_2 = New System.Windows.Forms.PictureBox()
        Me.PB_Bloopers_3 = New System.Windows.Forms.PictureBox()
        Me.PB_Bloopers_4 = New System.Windows.Forms.PictureBox()
        Me.PB_Bloopers_5 = New System.Windows.Forms.PictureBox()
        Me.PB_Bloopers_6 = New System.Windows.Forms.PictureBox()
        Me.PB_Rotate_Bloopers = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TB_Bloopers_Search = New System.Windows.Forms.TextBox()
        Me.PB_Bloopers_Search = New System.Windows.Forms.PictureBox()
        Me.ListView_Bloopers = New System.Windows.Forms.ListView()
        Me.ColumnHeader_Bloopers = New System.Windows.Forms.ColumnHeader()
        Me.Label_Line_Bloopers = New System.Windows.Forms.Label()
        Me.Label_Bloopers_Indexed = New System.Windows.Forms.Label()
        Me.Label_Bloopers_Disclaimer = New System.Windows.Forms.Label()
        Me.PB_Add_Movie = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PB_ScanDir = New System.Windows.Forms.PictureBox()
        Me.Label_ScanDir = New System.Windows.Forms.Label()
        Me.PB_UpdateAll = New System.Windows.Forms.PictureBox()
        Me.Label_UpdateAll = New System.Windows.Forms.Label()
        Me.PB_CompactDB = New System.Windows.Forms.PictureBox()
        Me.Label_CompactDB = New System.Windows.Forms.Label()
        Me.PB_ExportDB = New System.Windows.Forms.PictureBox()
        Me.Label_ExportDB = New System.Windows.Forms.Label()
        Me.PB_Config = New System.Windows.Forms.PictureBox()
        Me.Label_Config = New System.Windows.Forms.Label()
        Me.PB_Donate = New System.Windows.Forms.PictureBox()
        Me.Label_Donate = New System.Windows.Forms.Label()
        Me.PB_About = New System.Windows.Forms.PictureBox()
        Me.Label_About = New System.Windows.Forms.Label()
        Me.PBAR_Tree = New System.Windows.Forms.ProgressBar()
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.IMG_List = New System.Windows.Forms.ImageList(Me.components)
        Me.CMS_Movie = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Upd_Movie = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Del_Movie = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSCB_Movie = New System.Windows.Forms.ToolStripComboBox()
        Me.CMS_FullImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Browse_Path = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Copy_Img = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Copy_ImgTmb = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Copy_Img_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSS_CMS_Images = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_Set_Wallpaper = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Set_Wallpaper_Crop = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_NoImage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_Info = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Info = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMS_Filmography = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSM_Show_Movie = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSM_Search_Movie = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowserDialog_Movie = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer_Alert = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Fanart = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_IMDb_Movie = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_IMDb_Cast = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Update = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Close = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_Wait.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_PRG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Search_Movie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Search_Clear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_MovieList.SuspendLayout()
        Me.TabPage_ML_Tree.SuspendLayout()
        Me.TabPage_ML_Library.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_ML_News_People.SuspendLayout()
        Me.TabControl_NEWS_People.SuspendLayout()
        Me.TabPage_NEWS_PeopleBorn.SuspendLayout()
        Me.Panel_News_People.SuspendLayout()
        Me.TabPage_ML_News_Movies.SuspendLayout()
        Me.TabControl_NEWS_Movies.SuspendLayout()
        Me.TabPage_NEWS_Movies_BoxOffice.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage_NEWS_Movies_ComingSoon.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage_NEWS_Movies_Theaters.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PB_RND_IMG_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_RND_IMG_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_RND_IMG_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_RND_IMG_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Rotate_Fanart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Tv.SuspendLayout()
        Me.TabPage_AddSeries.SuspendLayout()
        CType(Me.PB_GetData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_SearchPoster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Series.SuspendLayout()
        Me.TabControl_MovieInfo.SuspendLayout()
        Me.TabPage_MovieInfo.SuspendLayout()
        CType(Me.PictureBox_Star0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Star1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Star2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Location_C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Location_M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_DWL_Screens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_NOT_Screens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Movie_Poster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Star_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Movie_Backdrop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_MovieQuotes.SuspendLayout()
        Me.TabPage_MovieTrivia.SuspendLayout()
        Me.TabPage_MovieGoofs.SuspendLayout()
        Me.TabPage_Cast.SuspendLayout()
        CType(Me.PB_Blank_Actor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Cast_Actor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl_Cast.SuspendLayout()
        Me.TabPage_Biography.SuspendLayout()
        Me.Panel_Cast_Biography.SuspendLayout()
        Me.TabPage_Filmography.SuspendLayout()
        Me.TabPage_Filmography_posters.SuspendLayout()
        Me.TabPage_Images.SuspendLayout()
        Me.Panel_IMDb_Cast_Download.SuspendLayout()
        Me.TabPage_Cast_Trivia.SuspendLayout()
        Me.Panel_Cast_Trivia.SuspendLayout()
        Me.TabPage_Cast_Quotes.SuspendLayout()
        Me.Panel_Cast_Quotes.SuspendLayout()
        Me.TabPage_Cast_Various.SuspendLayout()
        Me.Panel_Cast_Various.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage_Posters.SuspendLayout()
        CType(Me.PB_DWL_Posters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_NOT_Seasons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_Prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Posters_Next, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Fanart.SuspendLayout()
        CType(Me.PB_DWL_Fanart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_Prev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Fanart_Next, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_IMDB_Images.SuspendLayout()
        Me.Panel_IMDb_Movie_Download.SuspendLayout()
        Me.TabPage_Video.SuspendLayout()
        Me.Panel_YouTube_Opening.SuspendLayout()
        CType(Me.PB_Close_YT_Video, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_YouTube_Opening_Video.SuspendLayout()
        CType(Me.PB_YTOP_01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Clips.SuspendLayout()
        Me.TabPage_Bloopers.SuspendLayout()
        CType(Me.PB_Bloopers_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Rotate_Bloopers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Bloopers_Search, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Add_Movie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_ScanDir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_UpdateAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_CompactDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_ExportDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Config, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Donate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_About, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS_Movie.SuspendLayout()
        Me.CMS_FullImage.SuspendLayout()
        Me.CMS_NoImage.SuspendLayout()
        Me.CMS_Info.SuspendLayout()
        Me.CMS_Filmography.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Wait
        '
        Me.Panel_Wait.Controls.Add(Me.PictureBox2)
        Me.Panel_Wait.Controls.Add(Me.Label21)
        Me.Panel_Wait.Controls.Add(Me.Label_Wait)
        Me.Panel_Wait.BackColor = System.Drawing.Color.White
        Me.Panel_Wait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Wait.Location = New System.Drawing.Point(498, 165)
        Me.Panel_Wait.Name = "Panel_Wait"
        Me.Panel_Wait.Size = New System.Drawing.Size(260, 90)
        Me.Panel_Wait.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(46, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(204, 32)
        Me.Label21.Text = "Please wait..."
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Wait
        '
        Me.Label_Wait.Location = New System.Drawing.Point(8, 46)
        Me.Label_Wait.Name = "Label_Wait"
        Me.Label_Wait.Size = New System.Drawing.Size(242, 36)
        Me.Label_Wait.Text = "Loading..."
        Me.Label_Wait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Offline
        '
        Me.Label_Offline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Offline.BackColor = System.Drawing.Color.Red
        Me.Label_Offline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Offline.ForeColor = System.Drawing.Color.White
        Me.Label_Offline.Location = New System.Drawing.Point(832, 1)
        Me.Label_Offline.Name = "Label_Offline"
        Me.Label_Offline.Size = New System.Drawing.Size(78, 42)
        Me.Label_Offline.Text = "OFFLINE - click to go online"
        Me.Label_Offline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Offline.Visible = False
        '
        'PB_PRG_Icon
        '
        Me.PB_PRG_Icon.Location = New System.Drawing.Point(4, 4)
        Me.PB_PRG_Icon.Name = "PB_PRG_Icon"
        Me.PB_PRG_Icon.Size = New System.Drawing.Size(32, 32)
        Me.PB_PRG_Icon.TabStop = False
        '
        'Label_PRG_Title
        '
        Me.Label_PRG_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_PRG_Title.Location = New System.Drawing.Point(40, 4)
        Me.Label_PRG_Title.Name = "Label_PRG_Title"
        Me.Label_PRG_Title.Size = New System.Drawing.Size(234, 32)
        Me.Label_PRG_Title.Text = "Free MovieDB"
        Me.Label_PRG_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Line
        '
        Me.Label_Line.BackColor = System.Drawing.Color.DarkGray
        Me.Label_Line.Location = New System.Drawing.Point(4, 40)
        Me.Label_Line.Name = "Label_Line"
        Me.Label_Line.Size = New System.Drawing.Size(270, 1)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(4, 51)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 16)
        Me.Label18.Text = "Filter:"
        '
        'TB_Filter
        '
        Me.TB_Filter.Location = New System.Drawing.Point(46, 48)
        Me.TB_Filter.Name = "TB_Filter"
        Me.TB_Filter.Size = New System.Drawing.Size(176, 20)
        '
        'PB_Search_Movie
        '
        Me.PB_Search_Movie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Search_Movie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Search_Movie.Location = New System.Drawing.Point(226, 48)
        Me.PB_Search_Movie.Name = "PB_Search_Movie"
        Me.PB_Search_Movie.Size = New System.Drawing.Size(20, 20)
        Me.PB_Search_Movie.TabStop = False
        '
        'PB_Search_Clear
        '
        Me.PB_Search_Clear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Search_Clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Search_Clear.Location = New System.Drawing.Point(250, 48)
        Me.PB_Search_Clear.Name = "PB_Search_Clear"
        Me.PB_Search_Clear.Size = New System.Drawing.Size(20, 20)
        Me.PB_Search_Clear.TabStop = False
        '
        'TabControl_MovieList
        '
        Me.TabControl_MovieList.Controls.Add(Me.TabPage_ML_Tree)
        Me.TabControl_MovieList.Controls.Add(Me.TabPage_ML_Library)
        Me.TabControl_MovieList.Controls.Add(Me.TabPage_ML_News_People)
        Me.TabControl_MovieList.Controls.Add(Me.TabPage_ML_News_Movies)
        Me.TabControl_MovieList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl_MovieList.Location = New System.Drawing.Point(4, 72)
        Me.TabControl_MovieList.Name = "TabControl_MovieList"
        Me.TabControl_MovieList.Size = New System.Drawing.Size(270, 546)
        '
        'TabPage_ML_Tree
        '
        Me.TabPage_ML_Tree.Controls.Add(Me.TreeView_TV)
        Me.TabPage_ML_Tree.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ML_Tree.Name = "TabPage_ML_Tree"
        Me.TabPage_ML_Tree.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ML_Tree.Size = New System.Drawing.Size(262, 520)
        Me.TabPage_ML_Tree.Text = "Movies"
        Me.TabPage_ML_Tree.UseVisualStyleBackColor = True
        '
        'TreeView_TV
        '
        Me.TreeView_TV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_TV.HideSelection = False
        Me.TreeView_TV.ImageList = Me.IMG_List
        Me.TreeView_TV.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_TV.Name = "TreeView_TV"
        Me.TreeView_TV.Size = New System.Drawing.Size(262, 520)
        '
        'TabPage_ML_Library
        '
        Me.TabPage_ML_Library.Controls.Add(Me.Label_ML_Library)
        Me.TabPage_ML_Library.Controls.Add(Me.Panel_Library)
        Me.TabPage_ML_Library.Controls.Add(Me.PictureBox1)
        Me.TabPage_ML_Library.Controls.Add(Me.Label11)
        Me.TabPage_ML_Library.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ML_Library.Name = "TabPage_ML_Library"
        Me.TabPage_ML_Library.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ML_Library.Size = New System.Drawing.Size(262, 520)
        Me.TabPage_ML_Library.Text = "Library"
        Me.TabPage_ML_Library.UseVisualStyleBackColor = True
        '
        'Label_ML_Library
        '
        Me.Label_ML_Library.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_ML_Library.Location = New System.Drawing.Point(0, 0)
        Me.Label_ML_Library.Name = "Label_ML_Library"
        Me.Label_ML_Library.Size = New System.Drawing.Size(262, 18)
        Me.Label_ML_Library.Text = "Building library"
        Me.Label_ML_Library.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_ML_Library.Visible = False
        '
        'Panel_Library
        '
        Me.Panel_Library.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Library.AutoScroll = True
        Me.Panel_Library.Location = New System.Drawing.Point(0, 18)
        Me.Panel_Library.Name = "Panel_Library"
        Me.Panel_Library.Size = New System.Drawing.Size(262, 480)
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 502)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(20, 501)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(240, 16)
        Me.Label11.Text = "Click a poster to show the movie"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage_ML_News_People
        '
        Me.TabPage_ML_News_People.Controls.Add(Me.TabControl_NEWS_People)
        Me.TabPage_ML_News_People.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ML_News_People.Name = "TabPage_ML_News_People"
        Me.TabPage_ML_News_People.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ML_News_People.Size = New System.Drawing.Size(262, 520)
        Me.TabPage_ML_News_People.Text = "People"
        Me.TabPage_ML_News_People.UseVisualStyleBackColor = True
        '
        'TabControl_NEWS_People
        '
        Me.TabControl_NEWS_People.Controls.Add(Me.TabPage_NEWS_PeopleBorn)
        Me.TabControl_NEWS_People.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_NEWS_People.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_NEWS_People.Name = "TabControl_NEWS_People"
        Me.TabControl_NEWS_People.Size = New System.Drawing.Size(262, 520)
        '
        'TabPage_NEWS_PeopleBorn
        '
        Me.TabPage_NEWS_PeopleBorn.Controls.Add(Me.Panel_News_People)
        Me.TabPage_NEWS_PeopleBorn.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_NEWS_PeopleBorn.Name = "TabPage_NEWS_PeopleBorn"
        Me.TabPage_NEWS_PeopleBorn.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_NEWS_PeopleBorn.Size = New System.Drawing.Size(254, 494)
        Me.TabPage_NEWS_PeopleBorn.Text = "Born today"
        Me.TabPage_NEWS_PeopleBorn.UseVisualStyleBackColor = True
        '
        'Panel_News_People
        '
        Me.Panel_News_People.Controls.Add(Me.WB_News_People_Born)
        Me.Panel_News_People.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_News_People.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_News_People.Location = New System.Drawing.Point(0, 0)
        Me.Panel_News_People.Name = "Panel_News_People"
        Me.Panel_News_People.Size = New System.Drawing.Size(254, 494)
        '
        'WB_News_People_Born
        '
        Me.WB_News_People_Born.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_News_People_Born.Location = New System.Drawing.Point(0, 0)
        Me.WB_News_People_Born.Name = "WB_News_People_Born"
        Me.WB_News_People_Born.Size = New System.Drawing.Size(252, 492)
        '
        'TabPage_ML_News_Movies
        '
        Me.TabPage_ML_News_Movies.Controls.Add(Me.TabControl_NEWS_Movies)
        Me.TabPage_ML_News_Movies.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ML_News_Movies.Name = "TabPage_ML_News_Movies"
        Me.TabPage_ML_News_Movies.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_ML_News_Movies.Size = New System.Drawing.Size(262, 520)
        Me.TabPage_ML_News_Movies.Text = "News"
        Me.TabPage_ML_News_Movies.UseVisualStyleBackColor = True
        '
        'TabControl_NEWS_Movies
        '
        Me.TabControl_NEWS_Movies.Controls.Add(Me.TabPage_NEWS_Movies_BoxOffice)
        Me.TabControl_NEWS_Movies.Controls.Add(Me.TabPage_NEWS_Movies_ComingSoon)
        Me.TabControl_NEWS_Movies.Controls.Add(Me.TabPage_NEWS_Movies_Theaters)
        Me.TabControl_NEWS_Movies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_NEWS_Movies.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_NEWS_Movies.Name = "TabControl_NEWS_Movies"
        Me.TabControl_NEWS_Movies.Size = New System.Drawing.Size(262, 520)
        '
        'TabPage_NEWS_Movies_BoxOffice
        '
        Me.TabPage_NEWS_Movies_BoxOffice.Controls.Add(Me.Panel3)
        Me.TabPage_NEWS_Movies_BoxOffice.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_NEWS_Movies_BoxOffice.Name = "TabPage_NEWS_Movies_BoxOffice"
        Me.TabPage_NEWS_Movies_BoxOffice.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_NEWS_Movies_BoxOffice.Size = New System.Drawing.Size(254, 494)
        Me.TabPage_NEWS_Movies_BoxOffice.Text = "Box office"
        Me.TabPage_NEWS_Movies_BoxOffice.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.WB_NEWS_Movies_BoxOffice)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(254, 494)
        '
        'WB_NEWS_Movies_BoxOffice
        '
        Me.WB_NEWS_Movies_BoxOffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_NEWS_Movies_BoxOffice.Location = New System.Drawing.Point(0, 0)
        Me.WB_NEWS_Movies_BoxOffice.Name = "WB_NEWS_Movies_BoxOffice"
        Me.WB_NEWS_Movies_BoxOffice.Size = New System.Drawing.Size(252, 492)
        '
        'TabPage_NEWS_Movies_ComingSoon
        '
        Me.TabPage_NEWS_Movies_ComingSoon.Controls.Add(Me.Panel4)
        Me.TabPage_NEWS_Movies_ComingSoon.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_NEWS_Movies_ComingSoon.Name = "TabPage_NEWS_Movies_ComingSoon"
        Me.TabPage_NEWS_Movies_ComingSoon.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_NEWS_Movies_ComingSoon.Size = New System.Drawing.Size(254, 494)
        Me.TabPage_NEWS_Movies_ComingSoon.Text = "Coming soon"
        Me.TabPage_NEWS_Movies_ComingSoon.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.WB_NEWS_Movies_ComingSoon)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(254, 494)
        '
        'WB_NEWS_Movies_ComingSoon
        '
        Me.WB_NEWS_Movies_ComingSoon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_NEWS_Movies_ComingSoon.Location = New System.Drawing.Point(0, 0)
        Me.WB_NEWS_Movies_ComingSoon.Name = "WB_NEWS_Movies_ComingSoon"
        Me.WB_NEWS_Movies_ComingSoon.Size = New System.Drawing.Size(252, 492)
        '
        'TabPage_NEWS_Movies_Theaters
        '
        Me.TabPage_NEWS_Movies_Theaters.Controls.Add(Me.Panel2)
        Me.TabPage_NEWS_Movies_Theaters.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_NEWS_Movies_Theaters.Name = "TabPage_NEWS_Movies_Theaters"
        Me.TabPage_NEWS_Movies_Theaters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_NEWS_Movies_Theaters.Size = New System.Drawing.Size(254, 494)
        Me.TabPage_NEWS_Movies_Theaters.Text = "In theaters"
        Me.TabPage_NEWS_Movies_Theaters.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.WB_NEWS_Movies_Theaters)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(254, 494)
        '
        'WB_NEWS_Movies_Theaters
        '
        Me.WB_NEWS_Movies_Theaters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_NEWS_Movies_Theaters.Location = New System.Drawing.Point(0, 0)
        Me.WB_NEWS_Movies_Theaters.Name = "WB_NEWS_Movies_Theaters"
        Me.WB_NEWS_Movies_Theaters.Size = New System.Drawing.Size(252, 492)
        '
        'PB_RND_IMG_1
        '
        Me.PB_RND_IMG_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_RND_IMG_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_RND_IMG_1.Location = New System.Drawing.Point(278, 4)
        Me.PB_RND_IMG_1.Name = "PB_RND_IMG_1"
        Me.PB_RND_IMG_1.Size = New System.Drawing.Size(128, 72)
        Me.PB_RND_IMG_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_RND_IMG_1.TabStop = False
        Me.PB_RND_IMG_1.Visible = False
        '
        'PB_RND_IMG_2
        '
        Me.PB_RND_IMG_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_RND_IMG_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_RND_IMG_2.Location = New System.Drawing.Point(410, 4)
        Me.PB_RND_IMG_2.Name = "PB_RND_IMG_2"
        Me.PB_RND_IMG_2.Size = New System.Drawing.Size(128, 72)
        Me.PB_RND_IMG_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_RND_IMG_2.TabStop = False
        Me.PB_RND_IMG_2.Visible = False
        '
        'PB_RND_IMG_3
        '
        Me.PB_RND_IMG_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_RND_IMG_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_RND_IMG_3.Location = New System.Drawing.Point(542, 4)
        Me.PB_RND_IMG_3.Name = "PB_RND_IMG_3"
        Me.PB_RND_IMG_3.Size = New System.Drawing.Size(128, 72)
        Me.PB_RND_IMG_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_RND_IMG_3.TabStop = False
        Me.PB_RND_IMG_3.Visible = False
        '
        'PB_RND_IMG_4
        '
        Me.PB_RND_IMG_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_RND_IMG_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_RND_IMG_4.Location = New System.Drawing.Point(674, 4)
        Me.PB_RND_IMG_4.Name = "PB_RND_IMG_4"
        Me.PB_RND_IMG_4.Size = New System.Drawing.Size(128, 72)
        Me.PB_RND_IMG_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_RND_IMG_4.TabStop = False
        Me.PB_RND_IMG_4.Visible = False
        '
        'PB_Rotate_Fanart
        '
        Me.PB_Rotate_Fanart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Rotate_Fanart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Rotate_Fanart.Location = New System.Drawing.Point(808, 30)
        Me.PB_Rotate_Fanart.Name = "PB_Rotate_Fanart"
        Me.PB_Rotate_Fanart.Size = New System.Drawing.Size(20, 20)
        Me.PB_Rotate_Fanart.TabStop = False
        Me.PB_Rotate_Fanart.Visible = False
        '
        'TabControl_Tv
        '
        Me.TabControl_Tv.Controls.Add(Me.TabPage_AddSeries)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Series)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Cast)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Posters)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Fanart)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_IMDB_Images)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Video)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Clips)
        Me.TabControl_Tv.Controls.Add(Me.TabPage_Bloopers)
        Me.TabControl_Tv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Tv.Location = New System.Drawing.Point(278, 80)
        Me.TabControl_Tv.Name = "TabControl_Tv"
        Me.TabControl_Tv.Size = New System.Drawing.Size(550, 538)
        '
        'TabPage_AddSeries
        '
        Me.TabPage_AddSeries.Controls.Add(Me.Label13)
        Me.TabPage_AddSeries.Controls.Add(Me.TB_SearchMovie)
        Me.TabPage_AddSeries.Controls.Add(Me.PB_GetData)
        Me.TabPage_AddSeries.Controls.Add(Me.Button_GetData)
        Me.TabPage_AddSeries.Controls.Add(Me.ListView_SearchMovie)
        Me.TabPage_AddSeries.Controls.Add(Me.PBAR_SearchBanner)
        Me.TabPage_AddSeries.Controls.Add(Me.PB_SearchPoster)
        Me.TabPage_AddSeries.Controls.Add(Me.TB_SearchOverview)
        Me.TabPage_AddSeries.Controls.Add(Me.Label1)
        Me.TabPage_AddSeries.Controls.Add(Me.CB_Category)
        Me.TabPage_AddSeries.Controls.Add(Me.Button_Remove_Category)
        Me.TabPage_AddSeries.Controls.Add(Me.Button_Add_Movie)
        Me.TabPage_AddSeries.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_AddSeries.Name = "TabPage_AddSeries"
        Me.TabPage_AddSeries.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_AddSeries.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_AddSeries.Text = "Add movie"
        Me.TabPage_AddSeries.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(4, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 16)
        Me.Label13.Text = "Movie title:"
        '
        'TB_SearchMovie
        '
        Me.TB_SearchMovie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_SearchMovie.Location = New System.Drawing.Point(76, 5)
        Me.TB_SearchMovie.Name = "TB_SearchMovie"
        Me.TB_SearchMovie.Size = New System.Drawing.Size(300, 20)
        '
        'PB_GetData
        '
        Me.PB_GetData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_GetData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_GetData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_GetData.Location = New System.Drawing.Point(380, 4)
        Me.PB_GetData.Name = "PB_GetData"
        Me.PB_GetData.Size = New System.Drawing.Size(22, 22)
        Me.PB_GetData.TabStop = False
        '
        'Button_GetData
        '
        Me.Button_GetData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_GetData.Location = New System.Drawing.Point(406, 3)
        Me.Button_GetData.Name = "Button_GetData"
        Me.Button_GetData.Size = New System.Drawing.Size(132, 24)
        Me.Button_GetData.Text = "Search"
        Me.Button_GetData.UseVisualStyleBackColor = True
        '
        'ListView_SearchMovie
        '
        Me.ListView_SearchMovie.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_ID, Me.ColumnHeader_Series, Me.ColumnHeader_Aired})
        Me.ListView_SearchMovie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_SearchMovie.CheckBoxes = True
        Me.ListView_SearchMovie.FullRowSelect = True
        Me.ListView_SearchMovie.HideSelection = False
        Me.ListView_SearchMovie.Location = New System.Drawing.Point(4, 32)
        Me.ListView_SearchMovie.MultiSelect = False
        Me.ListView_SearchMovie.Name = "ListView_SearchMovie"
        Me.ListView_SearchMovie.Size = New System.Drawing.Size(424, 210)
        Me.ListView_SearchMovie.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_ID
        '
        Me.ColumnHeader_ID.Text = "ID"
        Me.ColumnHeader_ID.Width = 60
        '
        'ColumnHeader_Series
        '
        Me.ColumnHeader_Series.Text = "Title"
        Me.ColumnHeader_Series.Width = 250
        '
        'ColumnHeader_Aired
        '
        Me.ColumnHeader_Aired.Text = "Release date"
        Me.ColumnHeader_Aired.Width = 85
        '
        'PBAR_SearchBanner
        '
        Me.PBAR_SearchBanner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_SearchBanner.Location = New System.Drawing.Point(436, 176)
        Me.PBAR_SearchBanner.Name = "PBAR_SearchBanner"
        Me.PBAR_SearchBanner.Size = New System.Drawing.Size(100, 10)
        Me.PBAR_SearchBanner.Visible = False
        '
        'PB_SearchPoster
        '
        Me.PB_SearchPoster.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_SearchPoster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_SearchPoster.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_SearchPoster.Location = New System.Drawing.Point(434, 32)
        Me.PB_SearchPoster.Name = "PB_SearchPoster"
        Me.PB_SearchPoster.Size = New System.Drawing.Size(104, 156)
        Me.PB_SearchPoster.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_SearchPoster.TabStop = False
        '
        'TB_SearchOverview
        '
        Me.TB_SearchOverview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_SearchOverview.Location = New System.Drawing.Point(4, 248)
        Me.TB_SearchOverview.Name = "TB_SearchOverview"
        Me.TB_SearchOverview.ReadOnly = True
        Me.TB_SearchOverview.Size = New System.Drawing.Size(534, 224)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(4, 484)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.Text = "Category:"
        '
        'CB_Category
        '
        Me.CB_Category.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_Category.Location = New System.Drawing.Point(62, 480)
        Me.CB_Category.Name = "CB_Category"
        Me.CB_Category.Size = New System.Drawing.Size(190, 21)
        '
        'Button_Remove_Category
        '
        Me.Button_Remove_Category.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Remove_Category.Location = New System.Drawing.Point(258, 479)
        Me.Button_Remove_Category.Name = "Button_Remove_Category"
        Me.Button_Remove_Category.Size = New System.Drawing.Size(120, 23)
        Me.Button_Remove_Category.Text = "Remove category"
        Me.Button_Remove_Category.UseVisualStyleBackColor = True
        '
        'Button_Add_Movie
        '
        Me.Button_Add_Movie.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Add_Movie.Location = New System.Drawing.Point(418, 479)
        Me.Button_Add_Movie.Name = "Button_Add_Movie"
        Me.Button_Add_Movie.Size = New System.Drawing.Size(120, 23)
        Me.Button_Add_Movie.Text = "Add movie(s)"
        Me.Button_Add_Movie.UseVisualStyleBackColor = True
        '
        'TabPage_Series
        '
        Me.TabPage_Series.Controls.Add(Me.TabControl_MovieInfo)
        Me.TabPage_Series.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Series.Name = "TabPage_Series"
        Me.TabPage_Series.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Series.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Series.Text = "Movie"
        Me.TabPage_Series.UseVisualStyleBackColor = True
        '
        'TabControl_MovieInfo
        '
        Me.TabControl_MovieInfo.Controls.Add(Me.TabPage_MovieInfo)
        Me.TabControl_MovieInfo.Controls.Add(Me.TabPage_MovieQuotes)
        Me.TabControl_MovieInfo.Controls.Add(Me.TabPage_MovieTrivia)
        Me.TabControl_MovieInfo.Controls.Add(Me.TabPage_MovieGoofs)
        Me.TabControl_MovieInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_MovieInfo.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_MovieInfo.Name = "TabControl_MovieInfo"
        Me.TabControl_MovieInfo.Size = New System.Drawing.Size(542, 512)
        '
        'TabPage_MovieInfo
        '
        Me.TabPage_MovieInfo.Controls.Add(Me.PictureBox_Star0)
        Me.TabPage_MovieInfo.Controls.Add(Me.PictureBox_Star1)
        Me.TabPage_MovieInfo.Controls.Add(Me.PictureBox_Star2)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Location_C)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Location_M)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_DWL_Screens)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_NOT_Screens)
        Me.TabPage_MovieInfo.Controls.Add(Me.TextBox40)
        Me.TabPage_MovieInfo.Controls.Add(Me.PBAR_Season)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Movie_Poster)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Title)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Released)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Tagline)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_1)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_2)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_3)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_4)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_5)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_6)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_7)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_8)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_9)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Star_10)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Votes)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label10)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Genre)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label7)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Director)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label6)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Writer)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label2)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Studio)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label3)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Country)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label15)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Language)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label4)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Runtime)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label9)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_PG)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label5)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label_Budget)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label14)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label_Revenue)
        Me.TabPage_MovieInfo.Controls.Add(Me.CK_Watched)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label_Movie_Update)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label8)
        Me.TabPage_MovieInfo.Controls.Add(Me.CB_Movie_Location)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Location)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label_Data_Line)
        Me.TabPage_MovieInfo.Controls.Add(Me.Label_EpOverview)
        Me.TabPage_MovieInfo.Controls.Add(Me.TB_Movie_Overview)
        Me.TabPage_MovieInfo.Controls.Add(Me.PBAR_Screen)
        Me.TabPage_MovieInfo.Controls.Add(Me.PB_Movie_Backdrop)
        Me.TabPage_MovieInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MovieInfo.Name = "TabPage_MovieInfo"
        Me.TabPage_MovieInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_MovieInfo.Size = New System.Drawing.Size(534, 486)
        Me.TabPage_MovieInfo.Text = "Info"
        Me.TabPage_MovieInfo.UseVisualStyleBackColor = True
        '
        'PictureBox_Star0
        '
        Me.PictureBox_Star0.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox_Star0.Location = New System.Drawing.Point(450, 470)
        Me.PictureBox_Star0.Name = "PictureBox_Star0"
        Me.PictureBox_Star0.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Star0.TabStop = False
        Me.PictureBox_Star0.Visible = False
        '
        'PictureBox_Star1
        '
        Me.PictureBox_Star1.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox_Star1.Location = New System.Drawing.Point(468, 470)
        Me.PictureBox_Star1.Name = "PictureBox_Star1"
        Me.PictureBox_Star1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Star1.TabStop = False
        Me.PictureBox_Star1.Visible = False
        '
        'PictureBox_Star2
        '
        Me.PictureBox_Star2.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox_Star2.Location = New System.Drawing.Point(486, 470)
        Me.PictureBox_Star2.Name = "PictureBox_Star2"
        Me.PictureBox_Star2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Star2.TabStop = False
        Me.PictureBox_Star2.Visible = False
        '
        'PB_Location_C
        '
        Me.PB_Location_C.Image = New System.Drawing.Bitmap(22, 22)
        Me.PB_Location_C.Location = New System.Drawing.Point(296, 290)
        Me.PB_Location_C.Name = "PB_Location_C"
        Me.PB_Location_C.Size = New System.Drawing.Size(22, 22)
        Me.PB_Location_C.TabStop = False
        Me.PB_Location_C.Visible = False
        '
        'PB_Location_M
        '
        Me.PB_Location_M.Image = New System.Drawing.Bitmap(22, 22)
        Me.PB_Location_M.Location = New System.Drawing.Point(320, 290)
        Me.PB_Location_M.Name = "PB_Location_M"
        Me.PB_Location_M.Size = New System.Drawing.Size(22, 22)
        Me.PB_Location_M.TabStop = False
        Me.PB_Location_M.Visible = False
        '
        'PB_DWL_Screens
        '
        Me.PB_DWL_Screens.Image = New System.Drawing.Bitmap(200, 113)
        Me.PB_DWL_Screens.Location = New System.Drawing.Point(330, 420)
        Me.PB_DWL_Screens.Name = "PB_DWL_Screens"
        Me.PB_DWL_Screens.Size = New System.Drawing.Size(200, 113)
        Me.PB_DWL_Screens.TabStop = False
        Me.PB_DWL_Screens.Visible = False
        '
        'PB_NOT_Screens
        '
        Me.PB_NOT_Screens.Image = New System.Drawing.Bitmap(200, 113)
        Me.PB_NOT_Screens.Location = New System.Drawing.Point(330, 420)
        Me.PB_NOT_Screens.Name = "PB_NOT_Screens"
        Me.PB_NOT_Screens.Size = New System.Drawing.Size(200, 113)
        Me.PB_NOT_Screens.TabStop = False
        Me.PB_NOT_Screens.Visible = False
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(4, 470)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(100, 20)
        Me.TextBox40.Visible = False
        '
        'PBAR_Season
        '
        Me.PBAR_Season.Location = New System.Drawing.Point(6, 213)
        Me.PBAR_Season.Name = "PBAR_Season"
        Me.PBAR_Season.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Season.Visible = False
        '
        'PB_Movie_Poster
        '
        Me.PB_Movie_Poster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Movie_Poster.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Movie_Poster.Location = New System.Drawing.Point(4, 4)
        Me.PB_Movie_Poster.Name = "PB_Movie_Poster"
        Me.PB_Movie_Poster.Size = New System.Drawing.Size(150, 225)
        Me.PB_Movie_Poster.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Movie_Poster.TabStop = False
        '
        'TB_Movie_Title
        '
        Me.TB_Movie_Title.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Movie_Title.Location = New System.Drawing.Point(160, 4)
        Me.TB_Movie_Title.Name = "TB_Movie_Title"
        Me.TB_Movie_Title.ReadOnly = True
        Me.TB_Movie_Title.Size = New System.Drawing.Size(278, 24)
        '
        'TB_Movie_Released
        '
        Me.TB_Movie_Released.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Released.Location = New System.Drawing.Point(442, 6)
        Me.TB_Movie_Released.Name = "TB_Movie_Released"
        Me.TB_Movie_Released.ReadOnly = True
        Me.TB_Movie_Released.Size = New System.Drawing.Size(88, 20)
        Me.TB_Movie_Released.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TB_Movie_Tagline
        '
        Me.TB_Movie_Tagline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Tagline.AutoEllipsis = True
        Me.TB_Movie_Tagline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Movie_Tagline.Location = New System.Drawing.Point(160, 32)
        Me.TB_Movie_Tagline.Name = "TB_Movie_Tagline"
        Me.TB_Movie_Tagline.Size = New System.Drawing.Size(370, 16)
        '
        'PB_Star_1
        '
        Me.PB_Star_1.Location = New System.Drawing.Point(160, 52)
        Me.PB_Star_1.Name = "PB_Star_1"
        Me.PB_Star_1.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_1.TabStop = False
        '
        'PB_Star_2
        '
        Me.PB_Star_2.Location = New System.Drawing.Point(177, 52)
        Me.PB_Star_2.Name = "PB_Star_2"
        Me.PB_Star_2.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_2.TabStop = False
        '
        'PB_Star_3
        '
        Me.PB_Star_3.Location = New System.Drawing.Point(194, 52)
        Me.PB_Star_3.Name = "PB_Star_3"
        Me.PB_Star_3.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_3.TabStop = False
        '
        'PB_Star_4
        '
        Me.PB_Star_4.Location = New System.Drawing.Point(211, 52)
        Me.PB_Star_4.Name = "PB_Star_4"
        Me.PB_Star_4.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_4.TabStop = False
        '
        'PB_Star_5
        '
        Me.PB_Star_5.Location = New System.Drawing.Point(228, 52)
        Me.PB_Star_5.Name = "PB_Star_5"
        Me.PB_Star_5.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_5.TabStop = False
        '
        'PB_Star_6
        '
        Me.PB_Star_6.Location = New System.Drawing.Point(245, 52)
        Me.PB_Star_6.Name = "PB_Star_6"
        Me.PB_Star_6.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_6.TabStop = False
        '
        'PB_Star_7
        '
        Me.PB_Star_7.Location = New System.Drawing.Point(262, 52)
        Me.PB_Star_7.Name = "PB_Star_7"
        Me.PB_Star_7.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_7.TabStop = False
        '
        'PB_Star_8
        '
        Me.PB_Star_8.Location = New System.Drawing.Point(279, 52)
        Me.PB_Star_8.Name = "PB_Star_8"
        Me.PB_Star_8.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_8.TabStop = False
        '
        'PB_Star_9
        '
        Me.PB_Star_9.Location = New System.Drawing.Point(296, 52)
        Me.PB_Star_9.Name = "PB_Star_9"
        Me.PB_Star_9.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_9.TabStop = False
        '
        'PB_Star_10
        '
        Me.PB_Star_10.Location = New System.Drawing.Point(313, 52)
        Me.PB_Star_10.Name = "PB_Star_10"
        Me.PB_Star_10.Size = New System.Drawing.Size(16, 16)
        Me.PB_Star_10.TabStop = False
        '
        'TB_Movie_Votes
        '
        Me.TB_Movie_Votes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Votes.Location = New System.Drawing.Point(334, 53)
        Me.TB_Movie_Votes.Name = "TB_Movie_Votes"
        Me.TB_Movie_Votes.Size = New System.Drawing.Size(196, 16)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(160, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 16)
        Me.Label10.Text = "Genre:"
        '
        'TB_Movie_Genre
        '
        Me.TB_Movie_Genre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Genre.Location = New System.Drawing.Point(228, 74)
        Me.TB_Movie_Genre.Name = "TB_Movie_Genre"
        Me.TB_Movie_Genre.ReadOnly = True
        Me.TB_Movie_Genre.Size = New System.Drawing.Size(302, 20)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(160, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 16)
        Me.Label7.Text = "Director:"
        '
        'TB_Movie_Director
        '
        Me.TB_Movie_Director.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Director.Location = New System.Drawing.Point(228, 98)
        Me.TB_Movie_Director.Name = "TB_Movie_Director"
        Me.TB_Movie_Director.ReadOnly = True
        Me.TB_Movie_Director.Size = New System.Drawing.Size(302, 20)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(160, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 16)
        Me.Label6.Text = "Writer:"
        '
        'TB_Movie_Writer
        '
        Me.TB_Movie_Writer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Writer.Location = New System.Drawing.Point(228, 122)
        Me.TB_Movie_Writer.Name = "TB_Movie_Writer"
        Me.TB_Movie_Writer.ReadOnly = True
        Me.TB_Movie_Writer.Size = New System.Drawing.Size(302, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.Text = "Studio:"
        '
        'TB_Movie_Studio
        '
        Me.TB_Movie_Studio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Studio.Location = New System.Drawing.Point(228, 146)
        Me.TB_Movie_Studio.Name = "TB_Movie_Studio"
        Me.TB_Movie_Studio.ReadOnly = True
        Me.TB_Movie_Studio.Size = New System.Drawing.Size(302, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(160, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 16)
        Me.Label3.Text = "Country:"
        '
        'TB_Movie_Country
        '
        Me.TB_Movie_Country.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Country.Location = New System.Drawing.Point(228, 170)
        Me.TB_Movie_Country.Name = "TB_Movie_Country"
        Me.TB_Movie_Country.ReadOnly = True
        Me.TB_Movie_Country.Size = New System.Drawing.Size(302, 20)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(160, 197)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 16)
        Me.Label15.Text = "Language:"
        '
        'TB_Movie_Language
        '
        Me.TB_Movie_Language.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Language.Location = New System.Drawing.Point(228, 194)
        Me.TB_Movie_Language.Name = "TB_Movie_Language"
        Me.TB_Movie_Language.ReadOnly = True
        Me.TB_Movie_Language.Size = New System.Drawing.Size(302, 20)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(160, 221)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 16)
        Me.Label4.Text = "Runtime:"
        '
        'TB_Movie_Runtime
        '
        Me.TB_Movie_Runtime.Location = New System.Drawing.Point(228, 218)
        Me.TB_Movie_Runtime.Name = "TB_Movie_Runtime"
        Me.TB_Movie_Runtime.ReadOnly = True
        Me.TB_Movie_Runtime.Size = New System.Drawing.Size(70, 20)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(304, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.Text = "Rated:"
        '
        'TB_Movie_PG
        '
        Me.TB_Movie_PG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_PG.Location = New System.Drawing.Point(356, 218)
        Me.TB_Movie_PG.Name = "TB_Movie_PG"
        Me.TB_Movie_PG.ReadOnly = True
        Me.TB_Movie_PG.Size = New System.Drawing.Size(174, 20)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 245)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 16)
        Me.Label5.Text = "Budget:"
        '
        'Label_Budget
        '
        Me.Label_Budget.Location = New System.Drawing.Point(228, 245)
        Me.Label_Budget.Name = "Label_Budget"
        Me.Label_Budget.Size = New System.Drawing.Size(110, 16)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(342, 245)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.Text = "Revenue:"
        '
        'Label_Revenue
        '
        Me.Label_Revenue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Revenue.Location = New System.Drawing.Point(404, 245)
        Me.Label_Revenue.Name = "Label_Revenue"
        Me.Label_Revenue.Size = New System.Drawing.Size(126, 16)
        '
        'CK_Watched
        '
        Me.CK_Watched.Enabled = False
        Me.CK_Watched.Location = New System.Drawing.Point(4, 234)
        Me.CK_Watched.Name = "CK_Watched"
        Me.CK_Watched.Size = New System.Drawing.Size(150, 17)
        Me.CK_Watched.Text = "Watched"
        Me.CK_Watched.UseVisualStyleBackColor = True
        '
        'Label_Movie_Update
        '
        Me.Label_Movie_Update.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Movie_Update.Location = New System.Drawing.Point(4, 254)
        Me.Label_Movie_Update.Name = "Label_Movie_Update"
        Me.Label_Movie_Update.Size = New System.Drawing.Size(150, 30)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 293)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.Text = "Location:"
        '
        'CB_Movie_Location
        '
        Me.CB_Movie_Location.Enabled = False
        Me.CB_Movie_Location.Location = New System.Drawing.Point(66, 290)
        Me.CB_Movie_Location.Name = "CB_Movie_Location"
        Me.CB_Movie_Location.Size = New System.Drawing.Size(200, 21)
        '
        'PB_Location
        '
        Me.PB_Location.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Location.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Location.Enabled = False
        Me.PB_Location.Location = New System.Drawing.Point(270, 290)
        Me.PB_Location.Name = "PB_Location"
        Me.PB_Location.Size = New System.Drawing.Size(22, 22)
        Me.PB_Location.TabStop = False
        '
        'Label_Data_Line
        '
        Me.Label_Data_Line.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Data_Line.BackColor = System.Drawing.Color.DarkGray
        Me.Label_Data_Line.Location = New System.Drawing.Point(4, 318)
        Me.Label_Data_Line.Name = "Label_Data_Line"
        Me.Label_Data_Line.Size = New System.Drawing.Size(526, 1)
        '
        'Label_EpOverview
        '
        Me.Label_EpOverview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_EpOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_EpOverview.Location = New System.Drawing.Point(4, 327)
        Me.Label_EpOverview.Name = "Label_EpOverview"
        Me.Label_EpOverview.Size = New System.Drawing.Size(320, 16)
        Me.Label_EpOverview.Text = "Overview"
        Me.Label_EpOverview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TB_Movie_Overview
        '
        Me.TB_Movie_Overview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Movie_Overview.Location = New System.Drawing.Point(4, 345)
        Me.TB_Movie_Overview.Multiline = True
        Me.TB_Movie_Overview.Name = "TB_Movie_Overview"
        Me.TB_Movie_Overview.ReadOnly = True
        Me.TB_Movie_Overview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TB_Movie_Overview.Size = New System.Drawing.Size(320, 137)
        '
        'PBAR_Screen
        '
        Me.PBAR_Screen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_Screen.Location = New System.Drawing.Point(333, 428)
        Me.PBAR_Screen.Name = "PBAR_Screen"
        Me.PBAR_Screen.Size = New System.Drawing.Size(194, 10)
        Me.PBAR_Screen.Visible = False
        '
        'PB_Movie_Backdrop
        '
        Me.PB_Movie_Backdrop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Movie_Backdrop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Movie_Backdrop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Movie_Backdrop.Location = New System.Drawing.Point(330, 327)
        Me.PB_Movie_Backdrop.Name = "PB_Movie_Backdrop"
        Me.PB_Movie_Backdrop.Size = New System.Drawing.Size(200, 113)
        Me.PB_Movie_Backdrop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Movie_Backdrop.TabStop = False
        '
        'TabPage_MovieQuotes
        '
        Me.TabPage_MovieQuotes.Controls.Add(Me.WB_Movie_Quotes)
        Me.TabPage_MovieQuotes.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MovieQuotes.Name = "TabPage_MovieQuotes"
        Me.TabPage_MovieQuotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_MovieQuotes.Size = New System.Drawing.Size(534, 486)
        Me.TabPage_MovieQuotes.Text = "Quotes"
        Me.TabPage_MovieQuotes.UseVisualStyleBackColor = True
        '
        'WB_Movie_Quotes
        '
        Me.WB_Movie_Quotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Movie_Quotes.Location = New System.Drawing.Point(0, 0)
        Me.WB_Movie_Quotes.Name = "WB_Movie_Quotes"
        Me.WB_Movie_Quotes.Size = New System.Drawing.Size(534, 486)
        '
        'TabPage_MovieTrivia
        '
        Me.TabPage_MovieTrivia.Controls.Add(Me.WB_Movie_Trivia)
        Me.TabPage_MovieTrivia.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MovieTrivia.Name = "TabPage_MovieTrivia"
        Me.TabPage_MovieTrivia.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_MovieTrivia.Size = New System.Drawing.Size(534, 486)
        Me.TabPage_MovieTrivia.Text = "Trivia"
        Me.TabPage_MovieTrivia.UseVisualStyleBackColor = True
        '
        'WB_Movie_Trivia
        '
        Me.WB_Movie_Trivia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Movie_Trivia.Location = New System.Drawing.Point(0, 0)
        Me.WB_Movie_Trivia.Name = "WB_Movie_Trivia"
        Me.WB_Movie_Trivia.Size = New System.Drawing.Size(534, 486)
        '
        'TabPage_MovieGoofs
        '
        Me.TabPage_MovieGoofs.Controls.Add(Me.WB_Movie_Goofs)
        Me.TabPage_MovieGoofs.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_MovieGoofs.Name = "TabPage_MovieGoofs"
        Me.TabPage_MovieGoofs.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_MovieGoofs.Size = New System.Drawing.Size(534, 486)
        Me.TabPage_MovieGoofs.Text = "Goofs"
        Me.TabPage_MovieGoofs.UseVisualStyleBackColor = True
        '
        'WB_Movie_Goofs
        '
        Me.WB_Movie_Goofs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Movie_Goofs.Location = New System.Drawing.Point(0, 0)
        Me.WB_Movie_Goofs.Name = "WB_Movie_Goofs"
        Me.WB_Movie_Goofs.Size = New System.Drawing.Size(534, 486)
        '
        'TabPage_Cast
        '
        Me.TabPage_Cast.Controls.Add(Me.PB_Blank_Actor)
        Me.TabPage_Cast.Controls.Add(Me.ListView_Cast)
        Me.TabPage_Cast.Controls.Add(Me.PBAR_Cast)
        Me.TabPage_Cast.Controls.Add(Me.PB_Cast_Actor)
        Me.TabPage_Cast.Controls.Add(Me.TabControl_Cast)
        Me.TabPage_Cast.Controls.Add(Me.Label_Actor_Update)
        Me.TabPage_Cast.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Cast.Name = "TabPage_Cast"
        Me.TabPage_Cast.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Cast.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Cast.Text = "Cast"
        Me.TabPage_Cast.UseVisualStyleBackColor = True
        '
        'PB_Blank_Actor
        '
        Me.PB_Blank_Actor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Blank_Actor.Image = New System.Drawing.Bitmap(110, 165)
        Me.PB_Blank_Actor.Location = New System.Drawing.Point(428, 4)
        Me.PB_Blank_Actor.Name = "PB_Blank_Actor"
        Me.PB_Blank_Actor.Size = New System.Drawing.Size(110, 165)
        Me.PB_Blank_Actor.TabStop = False
        Me.PB_Blank_Actor.Visible = False
        '
        'ListView_Cast
        '
        Me.ListView_Cast.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView_Cast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_Cast.FullRowSelect = True
        Me.ListView_Cast.HideSelection = False
        Me.ListView_Cast.Location = New System.Drawing.Point(4, 4)
        Me.ListView_Cast.MultiSelect = False
        Me.ListView_Cast.Name = "ListView_Cast"
        Me.ListView_Cast.Size = New System.Drawing.Size(420, 184)
        Me.ListView_Cast.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Actor"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Character"
        Me.ColumnHeader2.Width = 210
        '
        'PBAR_Cast
        '
        Me.PBAR_Cast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_Cast.Location = New System.Drawing.Point(430, 157)
        Me.PBAR_Cast.Name = "PBAR_Cast"
        Me.PBAR_Cast.Size = New System.Drawing.Size(106, 10)
        Me.PBAR_Cast.Visible = False
        '
        'PB_Cast_Actor
        '
        Me.PB_Cast_Actor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Cast_Actor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Cast_Actor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Cast_Actor.Location = New System.Drawing.Point(428, 4)
        Me.PB_Cast_Actor.Name = "PB_Cast_Actor"
        Me.PB_Cast_Actor.Size = New System.Drawing.Size(110, 165)
        Me.PB_Cast_Actor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Cast_Actor.TabStop = False
        '
        'TabControl_Cast
        '
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Biography)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Filmography)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Filmography_posters)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Images)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Cast_Trivia)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Cast_Quotes)
        Me.TabControl_Cast.Controls.Add(Me.TabPage_Cast_Various)
        Me.TabControl_Cast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl_Cast.Location = New System.Drawing.Point(4, 208)
        Me.TabControl_Cast.Name = "TabControl_Cast"
        Me.TabControl_Cast.Size = New System.Drawing.Size(534, 300)
        '
        'TabPage_Biography
        '
        Me.TabPage_Biography.Controls.Add(Me.Label16)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Birthday)
        Me.TabPage_Biography.Controls.Add(Me.Label29)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Age)
        Me.TabPage_Biography.Controls.Add(Me.Label28)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Height)
        Me.TabPage_Biography.Controls.Add(Me.Label17)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Birthplace)
        Me.TabPage_Biography.Controls.Add(Me.Label22)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Birthname)
        Me.TabPage_Biography.Controls.Add(Me.Label23)
        Me.TabPage_Biography.Controls.Add(Me.TB_Actor_Nickname)
        Me.TabPage_Biography.Controls.Add(Me.Panel_Cast_Biography)
        Me.TabPage_Biography.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Biography.Name = "TabPage_Biography"
        Me.TabPage_Biography.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Biography.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Biography.Text = "Biography"
        Me.TabPage_Biography.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(4, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 16)
        Me.Label16.Text = "Birthday:"
        '
        'TB_Actor_Birthday
        '
        Me.TB_Actor_Birthday.Location = New System.Drawing.Point(72, 4)
        Me.TB_Actor_Birthday.Name = "TB_Actor_Birthday"
        Me.TB_Actor_Birthday.ReadOnly = True
        Me.TB_Actor_Birthday.Size = New System.Drawing.Size(90, 20)
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(170, 7)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 16)
        Me.Label29.Text = "Age:"
        '
        'TB_Actor_Age
        '
        Me.TB_Actor_Age.Location = New System.Drawing.Point(204, 4)
        Me.TB_Actor_Age.Name = "TB_Actor_Age"
        Me.TB_Actor_Age.ReadOnly = True
        Me.TB_Actor_Age.Size = New System.Drawing.Size(40, 20)
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(252, 7)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 16)
        Me.Label28.Text = "Height:"
        '
        'TB_Actor_Height
        '
        Me.TB_Actor_Height.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Actor_Height.Location = New System.Drawing.Point(300, 4)
        Me.TB_Actor_Height.Name = "TB_Actor_Height"
        Me.TB_Actor_Height.ReadOnly = True
        Me.TB_Actor_Height.Size = New System.Drawing.Size(218, 20)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(4, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 16)
        Me.Label17.Text = "Birthplace:"
        '
        'TB_Actor_Birthplace
        '
        Me.TB_Actor_Birthplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Actor_Birthplace.Location = New System.Drawing.Point(72, 28)
        Me.TB_Actor_Birthplace.Name = "TB_Actor_Birthplace"
        Me.TB_Actor_Birthplace.ReadOnly = True
        Me.TB_Actor_Birthplace.Size = New System.Drawing.Size(446, 20)
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(4, 55)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 16)
        Me.Label22.Text = "Birth name:"
        '
        'TB_Actor_Birthname
        '
        Me.TB_Actor_Birthname.Location = New System.Drawing.Point(72, 52)
        Me.TB_Actor_Birthname.Name = "TB_Actor_Birthname"
        Me.TB_Actor_Birthname.ReadOnly = True
        Me.TB_Actor_Birthname.Size = New System.Drawing.Size(190, 20)
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(268, 55)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 16)
        Me.Label23.Text = "Nickname:"
        '
        'TB_Actor_Nickname
        '
        Me.TB_Actor_Nickname.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Actor_Nickname.Location = New System.Drawing.Point(330, 52)
        Me.TB_Actor_Nickname.Name = "TB_Actor_Nickname"
        Me.TB_Actor_Nickname.ReadOnly = True
        Me.TB_Actor_Nickname.Size = New System.Drawing.Size(188, 20)
        '
        'Panel_Cast_Biography
        '
        Me.Panel_Cast_Biography.Controls.Add(Me.WB_Cast_Biography)
        Me.Panel_Cast_Biography.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Cast_Biography.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Cast_Biography.Location = New System.Drawing.Point(4, 78)
        Me.Panel_Cast_Biography.Name = "Panel_Cast_Biography"
        Me.Panel_Cast_Biography.Size = New System.Drawing.Size(514, 192)
        '
        'WB_Cast_Biography
        '
        Me.WB_Cast_Biography.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Cast_Biography.Location = New System.Drawing.Point(0, 0)
        Me.WB_Cast_Biography.Name = "WB_Cast_Biography"
        Me.WB_Cast_Biography.Size = New System.Drawing.Size(512, 190)
        '
        'TabPage_Filmography
        '
        Me.TabPage_Filmography.Controls.Add(Me.ListView_Filmography)
        Me.TabPage_Filmography.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Filmography.Name = "TabPage_Filmography"
        Me.TabPage_Filmography.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Filmography.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Filmography.Text = "Filmography"
        Me.TabPage_Filmography.UseVisualStyleBackColor = True
        '
        'ListView_Filmography
        '
        Me.ListView_Filmography.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView_Filmography.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_Filmography.FullRowSelect = True
        Me.ListView_Filmography.HideSelection = False
        Me.ListView_Filmography.Location = New System.Drawing.Point(0, 0)
        Me.ListView_Filmography.MultiSelect = False
        Me.ListView_Filmography.Name = "ListView_Filmography"
        Me.ListView_Filmography.Size = New System.Drawing.Size(526, 274)
        Me.ListView_Filmography.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date"
        Me.ColumnHeader3.Width = 75
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Title"
        Me.ColumnHeader4.Width = 200
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Character"
        Me.ColumnHeader5.Width = 140
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Job"
        Me.ColumnHeader6.Width = 90
        '
        'TabPage_Filmography_posters
        '
        Me.TabPage_Filmography_posters.Controls.Add(Me.Panel_Actor_Posters)
        Me.TabPage_Filmography_posters.Controls.Add(Me.Label_Cast_Images_Posters)
        Me.TabPage_Filmography_posters.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Filmography_posters.Name = "TabPage_Filmography_posters"
        Me.TabPage_Filmography_posters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Filmography_posters.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Filmography_posters.Text = "Posters"
        Me.TabPage_Filmography_posters.UseVisualStyleBackColor = True
        '
        'Panel_Actor_Posters
        '
        Me.Panel_Actor_Posters.AutoScroll = True
        Me.Panel_Actor_Posters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Actor_Posters.Location = New System.Drawing.Point(0, 18)
        Me.Panel_Actor_Posters.Name = "Panel_Actor_Posters"
        Me.Panel_Actor_Posters.Size = New System.Drawing.Size(526, 256)
        '
        'Label_Cast_Images_Posters
        '
        Me.Label_Cast_Images_Posters.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label_Cast_Images_Posters.Location = New System.Drawing.Point(0, 0)
        Me.Label_Cast_Images_Posters.Name = "Label_Cast_Images_Posters"
        Me.Label_Cast_Images_Posters.Size = New System.Drawing.Size(526, 18)
        Me.Label_Cast_Images_Posters.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label_Cast_Images_Posters.Visible = False
        '
        'TabPage_Images
        '
        Me.TabPage_Images.Controls.Add(Me.Panel_IMDb_Cast_Images)
        Me.TabPage_Images.Controls.Add(Me.Panel_IMDb_Cast_Download)
        Me.TabPage_Images.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Images.Name = "TabPage_Images"
        Me.TabPage_Images.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Images.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Images.Text = "IMDb images"
        Me.TabPage_Images.UseVisualStyleBackColor = True
        '
        'Panel_IMDb_Cast_Images
        '
        Me.Panel_IMDb_Cast_Images.AutoScroll = True
        Me.Panel_IMDb_Cast_Images.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_IMDb_Cast_Images.Location = New System.Drawing.Point(0, 0)
        Me.Panel_IMDb_Cast_Images.Name = "Panel_IMDb_Cast_Images"
        Me.Panel_IMDb_Cast_Images.Size = New System.Drawing.Size(526, 244)
        '
        'Panel_IMDb_Cast_Download
        '
        Me.Panel_IMDb_Cast_Download.Controls.Add(Me.Label_IMDb_Cast_Images)
        Me.Panel_IMDb_Cast_Download.Controls.Add(Me.PBAR_IMDb_Cast)
        Me.Panel_IMDb_Cast_Download.Controls.Add(Me.Button_IMDB_Cast_Stop)
        Me.Panel_IMDb_Cast_Download.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_IMDb_Cast_Download.Location = New System.Drawing.Point(0, 244)
        Me.Panel_IMDb_Cast_Download.Name = "Panel_IMDb_Cast_Download"
        Me.Panel_IMDb_Cast_Download.Size = New System.Drawing.Size(526, 30)
        Me.Panel_IMDb_Cast_Download.Visible = False
        '
        'Label_IMDb_Cast_Images
        '
        Me.Label_IMDb_Cast_Images.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_IMDb_Cast_Images.Location = New System.Drawing.Point(4, 8)
        Me.Label_IMDb_Cast_Images.Name = "Label_IMDb_Cast_Images"
        Me.Label_IMDb_Cast_Images.Size = New System.Drawing.Size(290, 16)
        '
        'PBAR_IMDb_Cast
        '
        Me.PBAR_IMDb_Cast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_IMDb_Cast.Location = New System.Drawing.Point(300, 6)
        Me.PBAR_IMDb_Cast.Name = "PBAR_IMDb_Cast"
        Me.PBAR_IMDb_Cast.Size = New System.Drawing.Size(130, 16)
        '
        'Button_IMDB_Cast_Stop
        '
        Me.Button_IMDB_Cast_Stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_IMDB_Cast_Stop.Location = New System.Drawing.Point(436, 3)
        Me.Button_IMDB_Cast_Stop.Name = "Button_IMDB_Cast_Stop"
        Me.Button_IMDB_Cast_Stop.Size = New System.Drawing.Size(80, 23)
        Me.Button_IMDB_Cast_Stop.Text = "Stop"
        Me.Button_IMDB_Cast_Stop.UseVisualStyleBackColor = True
        Me.Button_IMDB_Cast_Stop.Visible = False
        '
        'TabPage_Cast_Trivia
        '
        Me.TabPage_Cast_Trivia.Controls.Add(Me.Panel_Cast_Trivia)
        Me.TabPage_Cast_Trivia.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Cast_Trivia.Name = "TabPage_Cast_Trivia"
        Me.TabPage_Cast_Trivia.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Cast_Trivia.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Cast_Trivia.Text = "Trivia"
        Me.TabPage_Cast_Trivia.UseVisualStyleBackColor = True
        '
        'Panel_Cast_Trivia
        '
        Me.Panel_Cast_Trivia.Controls.Add(Me.WB_Cast_Trivia)
        Me.Panel_Cast_Trivia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Cast_Trivia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Cast_Trivia.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Cast_Trivia.Name = "Panel_Cast_Trivia"
        Me.Panel_Cast_Trivia.Size = New System.Drawing.Size(526, 274)
        '
        'WB_Cast_Trivia
        '
        Me.WB_Cast_Trivia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Cast_Trivia.Location = New System.Drawing.Point(0, 0)
        Me.WB_Cast_Trivia.Name = "WB_Cast_Trivia"
        Me.WB_Cast_Trivia.Size = New System.Drawing.Size(524, 272)
        '
        'TabPage_Cast_Quotes
        '
        Me.TabPage_Cast_Quotes.Controls.Add(Me.Panel_Cast_Quotes)
        Me.TabPage_Cast_Quotes.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Cast_Quotes.Name = "TabPage_Cast_Quotes"
        Me.TabPage_Cast_Quotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Cast_Quotes.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Cast_Quotes.Text = "Quotes"
        Me.TabPage_Cast_Quotes.UseVisualStyleBackColor = True
        '
        'Panel_Cast_Quotes
        '
        Me.Panel_Cast_Quotes.Controls.Add(Me.WB_Cast_Quotes)
        Me.Panel_Cast_Quotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Cast_Quotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Cast_Quotes.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Cast_Quotes.Name = "Panel_Cast_Quotes"
        Me.Panel_Cast_Quotes.Size = New System.Drawing.Size(526, 274)
        '
        'WB_Cast_Quotes
        '
        Me.WB_Cast_Quotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Cast_Quotes.Location = New System.Drawing.Point(0, 0)
        Me.WB_Cast_Quotes.Name = "WB_Cast_Quotes"
        Me.WB_Cast_Quotes.Size = New System.Drawing.Size(524, 272)
        '
        'TabPage_Cast_Various
        '
        Me.TabPage_Cast_Various.Controls.Add(Me.Panel_Cast_Various)
        Me.TabPage_Cast_Various.Controls.Add(Me.Label24)
        Me.TabPage_Cast_Various.Controls.Add(Me.TextBox1)
        Me.TabPage_Cast_Various.Controls.Add(Me.Label25)
        Me.TabPage_Cast_Various.Controls.Add(Me.TextBox2)
        Me.TabPage_Cast_Various.Controls.Add(Me.Label26)
        Me.TabPage_Cast_Various.Controls.Add(Me.TextBox3)
        Me.TabPage_Cast_Various.Controls.Add(Me.Label27)
        Me.TabPage_Cast_Various.Controls.Add(Me.TextBox4)
        Me.TabPage_Cast_Various.Controls.Add(Me.Panel1)
        Me.TabPage_Cast_Various.Controls.Add(Me.WebBrowser1)
        Me.TabPage_Cast_Various.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Cast_Various.Name = "TabPage_Cast_Various"
        Me.TabPage_Cast_Various.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Cast_Various.Size = New System.Drawing.Size(526, 274)
        Me.TabPage_Cast_Various.Text = "Various"
        Me.TabPage_Cast_Various.UseVisualStyleBackColor = True
        '
        'Panel_Cast_Various
        '
        Me.Panel_Cast_Various.Controls.Add(Me.WB_Cast_Various)
        Me.Panel_Cast_Various.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Cast_Various.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Cast_Various.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Cast_Various.Name = "Panel_Cast_Various"
        Me.Panel_Cast_Various.Size = New System.Drawing.Size(526, 274)
        '
        'WB_Cast_Various
        '
        Me.WB_Cast_Various.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WB_Cast_Various.Location = New System.Drawing.Point(0, 0)
        Me.WB_Cast_Various.Name = "WB_Cast_Various"
        Me.WB_Cast_Various.Size = New System.Drawing.Size(524, 272)
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(4, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(66, 16)
        Me.Label24.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(72, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(4, 31)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(66, 16)
        Me.Label25.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(72, 28)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.Visible = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(4, 55)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(66, 16)
        Me.Label26.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(72, 52)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.Visible = False
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(4, 79)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(66, 16)
        Me.Label27.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(72, 76)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.WebBrowser2)
        Me.Panel1.Location = New System.Drawing.Point(4, 100)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.Visible = False
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser2.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(200, 100)
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(210, 100)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(200, 100)
        Me.WebBrowser1.Visible = False
        '
        'Label_Actor_Update
        '
        Me.Label_Actor_Update.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Actor_Update.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Actor_Update.Location = New System.Drawing.Point(4, 190)
        Me.Label_Actor_Update.Name = "Label_Actor_Update"
        Me.Label_Actor_Update.Size = New System.Drawing.Size(420, 16)
        '
        'TabPage_Posters
        '
        Me.TabPage_Posters.Controls.Add(Me.PB_DWL_Posters)
        Me.TabPage_Posters.Controls.Add(Me.PB_NOT_Seasons)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_1)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_2)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_3)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_4)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_5)
        Me.TabPage_Posters.Controls.Add(Me.PBAR_Posters_6)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_1)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_2)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_3)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_4)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_5)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_6)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_Prev)
        Me.TabPage_Posters.Controls.Add(Me.Label_Posters_Prev)
        Me.TabPage_Posters.Controls.Add(Me.Label_Posters_Page)
        Me.TabPage_Posters.Controls.Add(Me.Label_Posters_Next)
        Me.TabPage_Posters.Controls.Add(Me.PB_Posters_Next)
        Me.TabPage_Posters.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Posters.Name = "TabPage_Posters"
        Me.TabPage_Posters.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Posters.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Posters.Text = "Posters"
        Me.TabPage_Posters.UseVisualStyleBackColor = True
        '
        'PB_DWL_Posters
        '
        Me.PB_DWL_Posters.Image = New System.Drawing.Bitmap(150, 220)
        Me.PB_DWL_Posters.Location = New System.Drawing.Point(22, 28)
        Me.PB_DWL_Posters.Name = "PB_DWL_Posters"
        Me.PB_DWL_Posters.Size = New System.Drawing.Size(150, 220)
        Me.PB_DWL_Posters.TabStop = False
        Me.PB_DWL_Posters.Visible = False
        '
        'PB_NOT_Seasons
        '
        Me.PB_NOT_Seasons.Image = New System.Drawing.Bitmap(150, 220)
        Me.PB_NOT_Seasons.Location = New System.Drawing.Point(22, 28)
        Me.PB_NOT_Seasons.Name = "PB_NOT_Seasons"
        Me.PB_NOT_Seasons.Size = New System.Drawing.Size(150, 220)
        Me.PB_NOT_Seasons.TabStop = False
        Me.PB_NOT_Seasons.Visible = False
        '
        'PBAR_Posters_1
        '
        Me.PBAR_Posters_1.Location = New System.Drawing.Point(24, 226)
        Me.PBAR_Posters_1.Name = "PBAR_Posters_1"
        Me.PBAR_Posters_1.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_1.Visible = False
        '
        'PBAR_Posters_2
        '
        Me.PBAR_Posters_2.Location = New System.Drawing.Point(198, 226)
        Me.PBAR_Posters_2.Name = "PBAR_Posters_2"
        Me.PBAR_Posters_2.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_2.Visible = False
        '
        'PBAR_Posters_3
        '
        Me.PBAR_Posters_3.Location = New System.Drawing.Point(372, 226)
        Me.PBAR_Posters_3.Name = "PBAR_Posters_3"
        Me.PBAR_Posters_3.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_3.Visible = False
        '
        'PBAR_Posters_4
        '
        Me.PBAR_Posters_4.Location = New System.Drawing.Point(24, 450)
        Me.PBAR_Posters_4.Name = "PBAR_Posters_4"
        Me.PBAR_Posters_4.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_4.Visible = False
        '
        'PBAR_Posters_5
        '
        Me.PBAR_Posters_5.Location = New System.Drawing.Point(198, 450)
        Me.PBAR_Posters_5.Name = "PBAR_Posters_5"
        Me.PBAR_Posters_5.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_5.Visible = False
        '
        'PBAR_Posters_6
        '
        Me.PBAR_Posters_6.Location = New System.Drawing.Point(372, 450)
        Me.PBAR_Posters_6.Name = "PBAR_Posters_6"
        Me.PBAR_Posters_6.Size = New System.Drawing.Size(146, 10)
        Me.PBAR_Posters_6.Visible = False
        '
        'PB_Posters_1
        '
        Me.PB_Posters_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_1.Location = New System.Drawing.Point(22, 28)
        Me.PB_Posters_1.Name = "PB_Posters_1"
        Me.PB_Posters_1.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_1.TabStop = False
        Me.PB_Posters_1.Visible = False
        '
        'PB_Posters_2
        '
        Me.PB_Posters_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_2.Location = New System.Drawing.Point(196, 28)
        Me.PB_Posters_2.Name = "PB_Posters_2"
        Me.PB_Posters_2.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_2.TabStop = False
        Me.PB_Posters_2.Visible = False
        '
        'PB_Posters_3
        '
        Me.PB_Posters_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_3.Location = New System.Drawing.Point(370, 28)
        Me.PB_Posters_3.Name = "PB_Posters_3"
        Me.PB_Posters_3.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_3.TabStop = False
        Me.PB_Posters_3.Visible = False
        '
        'PB_Posters_4
        '
        Me.PB_Posters_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_4.Location = New System.Drawing.Point(22, 252)
        Me.PB_Posters_4.Name = "PB_Posters_4"
        Me.PB_Posters_4.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_4.TabStop = False
        Me.PB_Posters_4.Visible = False
        '
        'PB_Posters_5
        '
        Me.PB_Posters_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_5.Location = New System.Drawing.Point(196, 252)
        Me.PB_Posters_5.Name = "PB_Posters_5"
        Me.PB_Posters_5.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_5.TabStop = False
        Me.PB_Posters_5.Visible = False
        '
        'PB_Posters_6
        '
        Me.PB_Posters_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_6.Location = New System.Drawing.Point(370, 252)
        Me.PB_Posters_6.Name = "PB_Posters_6"
        Me.PB_Posters_6.Size = New System.Drawing.Size(150, 220)
        Me.PB_Posters_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Posters_6.TabStop = False
        Me.PB_Posters_6.Visible = False
        '
        'PB_Posters_Prev
        '
        Me.PB_Posters_Prev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_Prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_Prev.Location = New System.Drawing.Point(100, 2)
        Me.PB_Posters_Prev.Name = "PB_Posters_Prev"
        Me.PB_Posters_Prev.Size = New System.Drawing.Size(20, 20)
        Me.PB_Posters_Prev.TabStop = False
        '
        'Label_Posters_Prev
        '
        Me.Label_Posters_Prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Posters_Prev.Location = New System.Drawing.Point(122, 4)
        Me.Label_Posters_Prev.Name = "Label_Posters_Prev"
        Me.Label_Posters_Prev.Size = New System.Drawing.Size(90, 16)
        Me.Label_Posters_Prev.Text = "Previous page"
        Me.Label_Posters_Prev.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Posters_Page
        '
        Me.Label_Posters_Page.Location = New System.Drawing.Point(216, 4)
        Me.Label_Posters_Page.Name = "Label_Posters_Page"
        Me.Label_Posters_Page.Size = New System.Drawing.Size(110, 16)
        Me.Label_Posters_Page.Text = "Page 0/0"
        Me.Label_Posters_Page.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Posters_Next
        '
        Me.Label_Posters_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Posters_Next.Location = New System.Drawing.Point(330, 4)
        Me.Label_Posters_Next.Name = "Label_Posters_Next"
        Me.Label_Posters_Next.Size = New System.Drawing.Size(90, 16)
        Me.Label_Posters_Next.Text = "Next page"
        Me.Label_Posters_Next.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PB_Posters_Next
        '
        Me.PB_Posters_Next.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Posters_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Posters_Next.Location = New System.Drawing.Point(422, 2)
        Me.PB_Posters_Next.Name = "PB_Posters_Next"
        Me.PB_Posters_Next.Size = New System.Drawing.Size(20, 20)
        Me.PB_Posters_Next.TabStop = False
        '
        'TabPage_Fanart
        '
        Me.TabPage_Fanart.Controls.Add(Me.PB_DWL_Fanart)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_1)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_2)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_3)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_4)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_5)
        Me.TabPage_Fanart.Controls.Add(Me.PBAR_Fanart_6)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_1)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_2)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_3)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_4)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_5)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_6)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_Prev)
        Me.TabPage_Fanart.Controls.Add(Me.Label_Fanart_Prev)
        Me.TabPage_Fanart.Controls.Add(Me.Label_Fanart_Page)
        Me.TabPage_Fanart.Controls.Add(Me.Label_Fanart_Next)
        Me.TabPage_Fanart.Controls.Add(Me.PB_Fanart_Next)
        Me.TabPage_Fanart.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Fanart.Name = "TabPage_Fanart"
        Me.TabPage_Fanart.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Fanart.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Fanart.Text = "Fanart"
        Me.TabPage_Fanart.UseVisualStyleBackColor = True
        '
        'PB_DWL_Fanart
        '
        Me.PB_DWL_Fanart.Image = New System.Drawing.Bitmap(260, 146)
        Me.PB_DWL_Fanart.Location = New System.Drawing.Point(9, 28)
        Me.PB_DWL_Fanart.Name = "PB_DWL_Fanart"
        Me.PB_DWL_Fanart.Size = New System.Drawing.Size(260, 146)
        Me.PB_DWL_Fanart.TabStop = False
        Me.PB_DWL_Fanart.Visible = False
        '
        'PBAR_Fanart_1
        '
        Me.PBAR_Fanart_1.Location = New System.Drawing.Point(11, 158)
        Me.PBAR_Fanart_1.Name = "PBAR_Fanart_1"
        Me.PBAR_Fanart_1.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_1.Visible = False
        '
        'PBAR_Fanart_2
        '
        Me.PBAR_Fanart_2.Location = New System.Drawing.Point(275, 158)
        Me.PBAR_Fanart_2.Name = "PBAR_Fanart_2"
        Me.PBAR_Fanart_2.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_2.Visible = False
        '
        'PBAR_Fanart_3
        '
        Me.PBAR_Fanart_3.Location = New System.Drawing.Point(11, 308)
        Me.PBAR_Fanart_3.Name = "PBAR_Fanart_3"
        Me.PBAR_Fanart_3.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_3.Visible = False
        '
        'PBAR_Fanart_4
        '
        Me.PBAR_Fanart_4.Location = New System.Drawing.Point(275, 308)
        Me.PBAR_Fanart_4.Name = "PBAR_Fanart_4"
        Me.PBAR_Fanart_4.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_4.Visible = False
        '
        'PBAR_Fanart_5
        '
        Me.PBAR_Fanart_5.Location = New System.Drawing.Point(11, 458)
        Me.PBAR_Fanart_5.Name = "PBAR_Fanart_5"
        Me.PBAR_Fanart_5.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_5.Visible = False
        '
        'PBAR_Fanart_6
        '
        Me.PBAR_Fanart_6.Location = New System.Drawing.Point(275, 458)
        Me.PBAR_Fanart_6.Name = "PBAR_Fanart_6"
        Me.PBAR_Fanart_6.Size = New System.Drawing.Size(256, 10)
        Me.PBAR_Fanart_6.Visible = False
        '
        'PB_Fanart_1
        '
        Me.PB_Fanart_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_1.Location = New System.Drawing.Point(9, 28)
        Me.PB_Fanart_1.Name = "PB_Fanart_1"
        Me.PB_Fanart_1.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_1.TabStop = False
        Me.PB_Fanart_1.Visible = False
        '
        'PB_Fanart_2
        '
        Me.PB_Fanart_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_2.Location = New System.Drawing.Point(273, 28)
        Me.PB_Fanart_2.Name = "PB_Fanart_2"
        Me.PB_Fanart_2.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_2.TabStop = False
        Me.PB_Fanart_2.Visible = False
        '
        'PB_Fanart_3
        '
        Me.PB_Fanart_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_3.Location = New System.Drawing.Point(9, 178)
        Me.PB_Fanart_3.Name = "PB_Fanart_3"
        Me.PB_Fanart_3.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_3.TabStop = False
        Me.PB_Fanart_3.Visible = False
        '
        'PB_Fanart_4
        '
        Me.PB_Fanart_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_4.Location = New System.Drawing.Point(273, 178)
        Me.PB_Fanart_4.Name = "PB_Fanart_4"
        Me.PB_Fanart_4.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_4.TabStop = False
        Me.PB_Fanart_4.Visible = False
        '
        'PB_Fanart_5
        '
        Me.PB_Fanart_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_5.Location = New System.Drawing.Point(9, 328)
        Me.PB_Fanart_5.Name = "PB_Fanart_5"
        Me.PB_Fanart_5.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_5.TabStop = False
        Me.PB_Fanart_5.Visible = False
        '
        'PB_Fanart_6
        '
        Me.PB_Fanart_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_6.Location = New System.Drawing.Point(273, 328)
        Me.PB_Fanart_6.Name = "PB_Fanart_6"
        Me.PB_Fanart_6.Size = New System.Drawing.Size(260, 146)
        Me.PB_Fanart_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PB_Fanart_6.TabStop = False
        Me.PB_Fanart_6.Visible = False
        '
        'PB_Fanart_Prev
        '
        Me.PB_Fanart_Prev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_Prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_Prev.Location = New System.Drawing.Point(100, 2)
        Me.PB_Fanart_Prev.Name = "PB_Fanart_Prev"
        Me.PB_Fanart_Prev.Size = New System.Drawing.Size(20, 20)
        Me.PB_Fanart_Prev.TabStop = False
        '
        'Label_Fanart_Prev
        '
        Me.Label_Fanart_Prev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Fanart_Prev.Location = New System.Drawing.Point(122, 4)
        Me.Label_Fanart_Prev.Name = "Label_Fanart_Prev"
        Me.Label_Fanart_Prev.Size = New System.Drawing.Size(90, 16)
        Me.Label_Fanart_Prev.Text = "Previous page"
        Me.Label_Fanart_Prev.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Fanart_Page
        '
        Me.Label_Fanart_Page.Location = New System.Drawing.Point(216, 4)
        Me.Label_Fanart_Page.Name = "Label_Fanart_Page"
        Me.Label_Fanart_Page.Size = New System.Drawing.Size(110, 16)
        Me.Label_Fanart_Page.Text = "Page 0/0"
        Me.Label_Fanart_Page.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Fanart_Next
        '
        Me.Label_Fanart_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Fanart_Next.Location = New System.Drawing.Point(330, 4)
        Me.Label_Fanart_Next.Name = "Label_Fanart_Next"
        Me.Label_Fanart_Next.Size = New System.Drawing.Size(90, 16)
        Me.Label_Fanart_Next.Text = "Next page"
        Me.Label_Fanart_Next.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PB_Fanart_Next
        '
        Me.PB_Fanart_Next.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Fanart_Next.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Fanart_Next.Location = New System.Drawing.Point(422, 2)
        Me.PB_Fanart_Next.Name = "PB_Fanart_Next"
        Me.PB_Fanart_Next.Size = New System.Drawing.Size(20, 20)
        Me.PB_Fanart_Next.TabStop = False
        '
        'TabPage_IMDB_Images
        '
        Me.TabPage_IMDB_Images.Controls.Add(Me.Panel_IMDB_Movie_Images)
        Me.TabPage_IMDB_Images.Controls.Add(Me.Panel_IMDb_Movie_Download)
        Me.TabPage_IMDB_Images.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_IMDB_Images.Name = "TabPage_IMDB_Images"
        Me.TabPage_IMDB_Images.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_IMDB_Images.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_IMDB_Images.Text = "IMDb images"
        Me.TabPage_IMDB_Images.UseVisualStyleBackColor = True
        '
        'Panel_IMDB_Movie_Images
        '
        Me.Panel_IMDB_Movie_Images.AutoScroll = True
        Me.Panel_IMDB_Movie_Images.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_IMDB_Movie_Images.Location = New System.Drawing.Point(0, 0)
        Me.Panel_IMDB_Movie_Images.Name = "Panel_IMDB_Movie_Images"
        Me.Panel_IMDB_Movie_Images.Size = New System.Drawing.Size(542, 482)
        '
        'Panel_IMDb_Movie_Download
        '
        Me.Panel_IMDb_Movie_Download.Controls.Add(Me.Label_IMDb_Movie_Images)
        Me.Panel_IMDb_Movie_Download.Controls.Add(Me.PBAR_IMDb_Movie)
        Me.Panel_IMDb_Movie_Download.Controls.Add(Me.Button_IMDB_Stop)
        Me.Panel_IMDb_Movie_Download.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_IMDb_Movie_Download.Location = New System.Drawing.Point(0, 482)
        Me.Panel_IMDb_Movie_Download.Name = "Panel_IMDb_Movie_Download"
        Me.Panel_IMDb_Movie_Download.Size = New System.Drawing.Size(542, 30)
        Me.Panel_IMDb_Movie_Download.Visible = False
        '
        'Label_IMDb_Movie_Images
        '
        Me.Label_IMDb_Movie_Images.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_IMDb_Movie_Images.Location = New System.Drawing.Point(4, 8)
        Me.Label_IMDb_Movie_Images.Name = "Label_IMDb_Movie_Images"
        Me.Label_IMDb_Movie_Images.Size = New System.Drawing.Size(300, 16)
        '
        'PBAR_IMDb_Movie
        '
        Me.PBAR_IMDb_Movie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_IMDb_Movie.Location = New System.Drawing.Point(310, 6)
        Me.PBAR_IMDb_Movie.Name = "PBAR_IMDb_Movie"
        Me.PBAR_IMDb_Movie.Size = New System.Drawing.Size(130, 16)
        '
        'Button_IMDB_Stop
        '
        Me.Button_IMDB_Stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_IMDB_Stop.Location = New System.Drawing.Point(448, 3)
        Me.Button_IMDB_Stop.Name = "Button_IMDB_Stop"
        Me.Button_IMDB_Stop.Size = New System.Drawing.Size(80, 23)
        Me.Button_IMDB_Stop.Text = "Stop"
        Me.Button_IMDB_Stop.UseVisualStyleBackColor = True
        Me.Button_IMDB_Stop.Visible = False
        '
        'TabPage_Video
        '
        Me.TabPage_Video.Controls.Add(Me.Panel_YouTube_Opening)
        Me.TabPage_Video.Controls.Add(Me.Label_Video_Series)
        Me.TabPage_Video.Controls.Add(Me.WebBrowser_Video)
        Me.TabPage_Video.Controls.Add(Me.Label_Video_URL)
        Me.TabPage_Video.Controls.Add(Me.Label_Video_Disclaimer)
        Me.TabPage_Video.Controls.Add(Me.Label_Video_Line)
        Me.TabPage_Video.Controls.Add(Me.Button_Find_YouTube_Video)
        Me.TabPage_Video.Controls.Add(Me.Button_Find_YouTube_Bloopers)
        Me.TabPage_Video.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Video.Name = "TabPage_Video"
        Me.TabPage_Video.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Video.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Video.Text = "Video"
        Me.TabPage_Video.UseVisualStyleBackColor = True
        '
        'Panel_YouTube_Opening
        '
        Me.Panel_YouTube_Opening.Controls.Add(Me.PB_Close_YT_Video)
        Me.Panel_YouTube_Opening.Controls.Add(Me.PictureBox19)
        Me.Panel_YouTube_Opening.Controls.Add(Me.Label_YouTube_Opening)
        Me.Panel_YouTube_Opening.Controls.Add(Me.Panel_YouTube_Opening_Video)
        Me.Panel_YouTube_Opening.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_YouTube_Opening.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_YouTube_Opening.Location = New System.Drawing.Point(6, 367)
        Me.Panel_YouTube_Opening.Name = "Panel_YouTube_Opening"
        Me.Panel_YouTube_Opening.Size = New System.Drawing.Size(530, 100)
        Me.Panel_YouTube_Opening.Visible = False
        '
        'PB_Close_YT_Video
        '
        Me.PB_Close_YT_Video.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Close_YT_Video.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Close_YT_Video.Location = New System.Drawing.Point(508, 2)
        Me.PB_Close_YT_Video.Name = "PB_Close_YT_Video"
        Me.PB_Close_YT_Video.Size = New System.Drawing.Size(18, 18)
        Me.PB_Close_YT_Video.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox19.TabStop = False
        '
        'Label_YouTube_Opening
        '
        Me.Label_YouTube_Opening.Location = New System.Drawing.Point(24, 4)
        Me.Label_YouTube_Opening.Name = "Label_YouTube_Opening"
        Me.Label_YouTube_Opening.Size = New System.Drawing.Size(478, 16)
        Me.Label_YouTube_Opening.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_YouTube_Opening_Video
        '
        Me.Panel_YouTube_Opening_Video.Controls.Add(Me.PB_YTOP_01)
        Me.Panel_YouTube_Opening_Video.AutoScroll = True
        Me.Panel_YouTube_Opening_Video.Location = New System.Drawing.Point(4, 24)
        Me.Panel_YouTube_Opening_Video.Name = "Panel_YouTube_Opening_Video"
        Me.Panel_YouTube_Opening_Video.Size = New System.Drawing.Size(520, 70)
        '
        'PB_YTOP_01
        '
        Me.PB_YTOP_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_YTOP_01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_YTOP_01.Location = New System.Drawing.Point(2, 1)
        Me.PB_YTOP_01.Name = "PB_YTOP_01"
        Me.PB_YTOP_01.Size = New System.Drawing.Size(66, 50)
        Me.PB_YTOP_01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_YTOP_01.TabStop = False
        '
        'Label_Video_Series
        '
        Me.Label_Video_Series.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Video_Series.Location = New System.Drawing.Point(4, 4)
        Me.Label_Video_Series.Name = "Label_Video_Series"
        Me.Label_Video_Series.Size = New System.Drawing.Size(534, 16)
        Me.Label_Video_Series.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WebBrowser_Video
        '
        Me.WebBrowser_Video.Location = New System.Drawing.Point(7, 22)
        Me.WebBrowser_Video.Name = "WebBrowser_Video"
        Me.WebBrowser_Video.Size = New System.Drawing.Size(528, 326)
        '
        'Label_Video_URL
        '
        Me.Label_Video_URL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Video_URL.ForeColor = System.Drawing.Color.Blue
        Me.Label_Video_URL.Location = New System.Drawing.Point(4, 350)
        Me.Label_Video_URL.Name = "Label_Video_URL"
        Me.Label_Video_URL.Size = New System.Drawing.Size(534, 16)
        Me.Label_Video_URL.Text = "Youtube URL: ----"
        Me.Label_Video_URL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Video_Disclaimer
        '
        Me.Label_Video_Disclaimer.Location = New System.Drawing.Point(4, 374)
        Me.Label_Video_Disclaimer.Name = "Label_Video_Disclaimer"
        Me.Label_Video_Disclaimer.Size = New System.Drawing.Size(534, 90)
        Me.Label_Video_Disclaimer.Text = "Videos are played from YouTube and belong to their owners. Use the buttons below to look for other videos of this movie on YouTube."
        '
        'Label_Video_Line
        '
        Me.Label_Video_Line.BackColor = System.Drawing.Color.DarkGray
        Me.Label_Video_Line.Location = New System.Drawing.Point(4, 468)
        Me.Label_Video_Line.Name = "Label_Video_Line"
        Me.Label_Video_Line.Size = New System.Drawing.Size(534, 1)
        '
        'Button_Find_YouTube_Video
        '
        Me.Button_Find_YouTube_Video.Enabled = False
        Me.Button_Find_YouTube_Video.Location = New System.Drawing.Point(4, 474)
        Me.Button_Find_YouTube_Video.Name = "Button_Find_YouTube_Video"
        Me.Button_Find_YouTube_Video.Size = New System.Drawing.Size(200, 23)
        Me.Button_Find_YouTube_Video.Text = "Find related videos on YouTube"
        Me.Button_Find_YouTube_Video.UseVisualStyleBackColor = True
        '
        'Button_Find_YouTube_Bloopers
        '
        Me.Button_Find_YouTube_Bloopers.Enabled = False
        Me.Button_Find_YouTube_Bloopers.Location = New System.Drawing.Point(210, 474)
        Me.Button_Find_YouTube_Bloopers.Name = "Button_Find_YouTube_Bloopers"
        Me.Button_Find_YouTube_Bloopers.Size = New System.Drawing.Size(200, 23)
        Me.Button_Find_YouTube_Bloopers.Text = "Find bloopers on YouTube"
        Me.Button_Find_YouTube_Bloopers.UseVisualStyleBackColor = True
        '
        'TabPage_Clips
        '
        Me.TabPage_Clips.Controls.Add(Me.Label_Clips)
        Me.TabPage_Clips.Controls.Add(Me.WebBrowser_Clips)
        Me.TabPage_Clips.Controls.Add(Me.ListView_Clips)
        Me.TabPage_Clips.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Clips.Name = "TabPage_Clips"
        Me.TabPage_Clips.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Clips.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Clips.Text = "Clips"
        Me.TabPage_Clips.UseVisualStyleBackColor = True
        '
        'Label_Clips
        '
        Me.Label_Clips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Clips.Location = New System.Drawing.Point(4, 4)
        Me.Label_Clips.Name = "Label_Clips"
        Me.Label_Clips.Size = New System.Drawing.Size(534, 16)
        Me.Label_Clips.Text = "Clips"
        Me.Label_Clips.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WebBrowser_Clips
        '
        Me.WebBrowser_Clips.Location = New System.Drawing.Point(7, 22)
        Me.WebBrowser_Clips.Name = "WebBrowser_Clips"
        Me.WebBrowser_Clips.Size = New System.Drawing.Size(528, 300)
        '
        'ListView_Clips
        '
        Me.ListView_Clips.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
        Me.ListView_Clips.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_Clips.FullRowSelect = True
        Me.ListView_Clips.HideSelection = False
        Me.ListView_Clips.Location = New System.Drawing.Point(4, 328)
        Me.ListView_Clips.MultiSelect = False
        Me.ListView_Clips.Name = "ListView_Clips"
        Me.ListView_Clips.Size = New System.Drawing.Size(534, 180)
        Me.ListView_Clips.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Clip"
        Me.ColumnHeader7.Width = 500
        '
        'TabPage_Bloopers
        '
        Me.TabPage_Bloopers.Controls.Add(Me.WebBrowser_Bloopers)
        Me.TabPage_Bloopers.Controls.Add(Me.Label20)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_1)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_2)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_3)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_4)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_5)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_6)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Rotate_Bloopers)
        Me.TabPage_Bloopers.Controls.Add(Me.Label12)
        Me.TabPage_Bloopers.Controls.Add(Me.TB_Bloopers_Search)
        Me.TabPage_Bloopers.Controls.Add(Me.PB_Bloopers_Search)
        Me.TabPage_Bloopers.Controls.Add(Me.ListView_Bloopers)
        Me.TabPage_Bloopers.Controls.Add(Me.Label_Line_Bloopers)
        Me.TabPage_Bloopers.Controls.Add(Me.Label_Bloopers_Indexed)
        Me.TabPage_Bloopers.Controls.Add(Me.Label_Bloopers_Disclaimer)
        Me.TabPage_Bloopers.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Bloopers.Name = "TabPage_Bloopers"
        Me.TabPage_Bloopers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Bloopers.Size = New System.Drawing.Size(542, 512)
        Me.TabPage_Bloopers.Text = "Bloopers"
        Me.TabPage_Bloopers.UseVisualStyleBackColor = True
        '
        'WebBrowser_Bloopers
        '
        Me.WebBrowser_Bloopers.Location = New System.Drawing.Point(4, 4)
        Me.WebBrowser_Bloopers.Name = "WebBrowser_Bloopers"
        Me.WebBrowser_Bloopers.Size = New System.Drawing.Size(387, 250)
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(397, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(141, 16)
        Me.Label20.Text = "Random videos:"
        '
        'PB_Bloopers_1
        '
        Me.PB_Bloopers_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_1.Location = New System.Drawing.Point(397, 20)
        Me.PB_Bloopers_1.Name = "PB_Bloopers_1"
        Me.PB_Bloopers_1.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_1.TabStop = False
        '
        'PB_Bloopers_2
        '
        Me.PB_Bloopers_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_2.Location = New System.Drawing.Point(471, 20)
        Me.PB_Bloopers_2.Name = "PB_Bloopers_2"
        Me.PB_Bloopers_2.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_2.TabStop = False
        '
        'PB_Bloopers_3
        '
        Me.PB_Bloopers_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_3.Location = New System.Drawing.Point(397, 76)
        Me.PB_Bloopers_3.Name = "PB_Bloopers_3"
        Me.PB_Bloopers_3.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_3.TabStop = False
        '
        'PB_Bloopers_4
        '
        Me.PB_Bloopers_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_4.Location = New System.Drawing.Point(471, 76)
        Me.PB_Bloopers_4.Name = "PB_Bloopers_4"
        Me.PB_Bloopers_4.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_4.TabStop = False
        '
        'PB_Bloopers_5
        '
        Me.PB_Bloopers_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_5.Location = New System.Drawing.Point(397, 132)
        Me.PB_Bloopers_5.Name = "PB_Bloopers_5"
        Me.PB_Bloopers_5.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_5.TabStop = False
        '
        'PB_Bloopers_6
        '
        Me.PB_Bloopers_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_6.Location = New System.Drawing.Point(471, 132)
        Me.PB_Bloopers_6.Name = "PB_Bloopers_6"
        Me.PB_Bloopers_6.Size = New System.Drawing.Size(70, 52)
        Me.PB_Bloopers_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Bloopers_6.TabStop = False
        '
        'PB_Rotate_Bloopers
        '
        Me.PB_Rotate_Bloopers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Rotate_Bloopers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Rotate_Bloopers.Location = New System.Drawing.Point(397, 190)
        Me.PB_Rotate_Bloopers.Name = "PB_Rotate_Bloopers"
        Me.PB_Rotate_Bloopers.Size = New System.Drawing.Size(20, 20)
        Me.PB_Rotate_Bloopers.TabStop = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 263)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 16)
        Me.Label12.Text = "Search:"
        '
        'TB_Bloopers_Search
        '
        Me.TB_Bloopers_Search.Location = New System.Drawing.Point(52, 260)
        Me.TB_Bloopers_Search.Name = "TB_Bloopers_Search"
        Me.TB_Bloopers_Search.Size = New System.Drawing.Size(200, 20)
        '
        'PB_Bloopers_Search
        '
        Me.PB_Bloopers_Search.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Bloopers_Search.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Bloopers_Search.Location = New System.Drawing.Point(256, 260)
        Me.PB_Bloopers_Search.Name = "PB_Bloopers_Search"
        Me.PB_Bloopers_Search.Size = New System.Drawing.Size(20, 20)
        Me.PB_Bloopers_Search.TabStop = False
        '
        'ListView_Bloopers
        '
        Me.ListView_Bloopers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Bloopers})
        ListViewGroup1.Header = "Bloopers"
        ListViewGroup1.Name = "ListViewGroup_Bloopers"
        Me.ListView_Bloopers.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1})
        Me.ListView_Bloopers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_Bloopers.FullRowSelect = True
        Me.ListView_Bloopers.HideSelection = False
        Me.ListView_Bloopers.Location = New System.Drawing.Point(4, 284)
        Me.ListView_Bloopers.MultiSelect = False
        Me.ListView_Bloopers.Name = "ListView_Bloopers"
        Me.ListView_Bloopers.Size = New System.Drawing.Size(534, 160)
        Me.ListView_Bloopers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Bloopers
        '
        Me.ColumnHeader_Bloopers.Text = "0 video"
        Me.ColumnHeader_Bloopers.Width = 500
        '
        'Label_Line_Bloopers
        '
        Me.Label_Line_Bloopers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Line_Bloopers.BackColor = System.Drawing.Color.DarkGray
        Me.Label_Line_Bloopers.Location = New System.Drawing.Point(4, 450)
        Me.Label_Line_Bloopers.Name = "Label_Line_Bloopers"
        Me.Label_Line_Bloopers.Size = New System.Drawing.Size(534, 1)
        '
        'Label_Bloopers_Indexed
        '
        Me.Label_Bloopers_Indexed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Bloopers_Indexed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Bloopers_Indexed.Location = New System.Drawing.Point(4, 454)
        Me.Label_Bloopers_Indexed.Name = "Label_Bloopers_Indexed"
        Me.Label_Bloopers_Indexed.Size = New System.Drawing.Size(534, 16)
        Me.Label_Bloopers_Indexed.Text = "Total video indexed: 0"
        Me.Label_Bloopers_Indexed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_Bloopers_Disclaimer
        '
        Me.Label_Bloopers_Disclaimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Bloopers_Disclaimer.Location = New System.Drawing.Point(4, 472)
        Me.Label_Bloopers_Disclaimer.Name = "Label_Bloopers_Disclaimer"
        Me.Label_Bloopers_Disclaimer.Size = New System.Drawing.Size(534, 36)
        Me.Label_Bloopers_Disclaimer.Text = "Videos are played from YouTube and belong to their owners."
        '
        'PB_Add_Movie
        '
        Me.PB_Add_Movie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Add_Movie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Add_Movie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Add_Movie.Location = New System.Drawing.Point(855, 44)
        Me.PB_Add_Movie.Name = "PB_Add_Movie"
        Me.PB_Add_Movie.Size = New System.Drawing.Size(32, 32)
        Me.PB_Add_Movie.TabStop = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.Location = New System.Drawing.Point(832, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 26)
        Me.Label19.Text = "Add movie"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_ScanDir
        '
        Me.PB_ScanDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_ScanDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_ScanDir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_ScanDir.Location = New System.Drawing.Point(855, 106)
        Me.PB_ScanDir.Name = "PB_ScanDir"
        Me.PB_ScanDir.Size = New System.Drawing.Size(32, 32)
        Me.PB_ScanDir.TabStop = False
        '
        'Label_ScanDir
        '
        Me.Label_ScanDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_ScanDir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_ScanDir.Location = New System.Drawing.Point(832, 140)
        Me.Label_ScanDir.Name = "Label_ScanDir"
        Me.Label_ScanDir.Size = New System.Drawing.Size(78, 26)
        Me.Label_ScanDir.Text = "Scan folder"
        Me.Label_ScanDir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_UpdateAll
        '
        Me.PB_UpdateAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_UpdateAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_UpdateAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_UpdateAll.Location = New System.Drawing.Point(855, 168)
        Me.PB_UpdateAll.Name = "PB_UpdateAll"
        Me.PB_UpdateAll.Size = New System.Drawing.Size(32, 32)
        Me.PB_UpdateAll.TabStop = False
        '
        'Label_UpdateAll
        '
        Me.Label_UpdateAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_UpdateAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_UpdateAll.Location = New System.Drawing.Point(832, 202)
        Me.Label_UpdateAll.Name = "Label_UpdateAll"
        Me.Label_UpdateAll.Size = New System.Drawing.Size(78, 26)
        Me.Label_UpdateAll.Text = "Update all"
        Me.Label_UpdateAll.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_CompactDB
        '
        Me.PB_CompactDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_CompactDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_CompactDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_CompactDB.Location = New System.Drawing.Point(855, 230)
        Me.PB_CompactDB.Name = "PB_CompactDB"
        Me.PB_CompactDB.Size = New System.Drawing.Size(32, 32)
        Me.PB_CompactDB.TabStop = False
        '
        'Label_CompactDB
        '
        Me.Label_CompactDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_CompactDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_CompactDB.Location = New System.Drawing.Point(832, 264)
        Me.Label_CompactDB.Name = "Label_CompactDB"
        Me.Label_CompactDB.Size = New System.Drawing.Size(78, 26)
        Me.Label_CompactDB.Text = "Compact DB"
        Me.Label_CompactDB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_ExportDB
        '
        Me.PB_ExportDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_ExportDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_ExportDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_ExportDB.Location = New System.Drawing.Point(855, 292)
        Me.PB_ExportDB.Name = "PB_ExportDB"
        Me.PB_ExportDB.Size = New System.Drawing.Size(32, 32)
        Me.PB_ExportDB.TabStop = False
        '
        'Label_ExportDB
        '
        Me.Label_ExportDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_ExportDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_ExportDB.Location = New System.Drawing.Point(832, 326)
        Me.Label_ExportDB.Name = "Label_ExportDB"
        Me.Label_ExportDB.Size = New System.Drawing.Size(78, 26)
        Me.Label_ExportDB.Text = "Export DB"
        Me.Label_ExportDB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_Config
        '
        Me.PB_Config.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Config.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Config.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Config.Location = New System.Drawing.Point(855, 354)
        Me.PB_Config.Name = "PB_Config"
        Me.PB_Config.Size = New System.Drawing.Size(32, 32)
        Me.PB_Config.TabStop = False
        '
        'Label_Config
        '
        Me.Label_Config.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Config.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Config.Location = New System.Drawing.Point(832, 388)
        Me.Label_Config.Name = "Label_Config"
        Me.Label_Config.Size = New System.Drawing.Size(78, 26)
        Me.Label_Config.Text = "Options"
        Me.Label_Config.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_Donate
        '
        Me.PB_Donate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Donate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Donate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Donate.Location = New System.Drawing.Point(855, 416)
        Me.PB_Donate.Name = "PB_Donate"
        Me.PB_Donate.Size = New System.Drawing.Size(32, 32)
        Me.PB_Donate.TabStop = False
        '
        'Label_Donate
        '
        Me.Label_Donate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Donate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Donate.Location = New System.Drawing.Point(832, 450)
        Me.Label_Donate.Name = "Label_Donate"
        Me.Label_Donate.Size = New System.Drawing.Size(78, 26)
        Me.Label_Donate.Text = "Donate"
        Me.Label_Donate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PB_About
        '
        Me.PB_About.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_About.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_About.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_About.Location = New System.Drawing.Point(855, 478)
        Me.PB_About.Name = "PB_About"
        Me.PB_About.Size = New System.Drawing.Size(32, 32)
        Me.PB_About.TabStop = False
        '
        'Label_About
        '
        Me.Label_About.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_About.Location = New System.Drawing.Point(832, 512)
        Me.Label_About.Name = "Label_About"
        Me.Label_About.Size = New System.Drawing.Size(78, 26)
        Me.Label_About.Text = "About"
        Me.Label_About.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PBAR_Tree
        '
        Me.PBAR_Tree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBAR_Tree.Location = New System.Drawing.Point(758, 624)
        Me.PBAR_Tree.Name = "PBAR_Tree"
        Me.PBAR_Tree.Size = New System.Drawing.Size(152, 16)
        Me.PBAR_Tree.Visible = False
        '
        'Label_Status
        '
        Me.Label_Status.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Status.BackColor = System.Drawing.Color.Gainsboro
        Me.Label_Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_Status.Location = New System.Drawing.Point(4, 622)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(750, 20)
        Me.Label_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IMG_List
        '
        Me.IMG_List.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.IMG_List.ImageSize = New System.Drawing.Size(16, 16)
        Me.IMG_List.TransparentColor = System.Drawing.Color.Transparent
        Me.IMG_List.Images.Add("Category", New System.Drawing.Bitmap(16, 16))
        Me.IMG_List.Images.Add("Watched", New System.Drawing.Bitmap(16, 16))
        Me.IMG_List.Images.Add("ToWatch", New System.Drawing.Bitmap(16, 16))
        '
        'CMS_Movie
        '
        Me.CMS_Movie.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Upd_Movie, Me.TSM_Del_Movie, Me.ToolStripSeparator1, Me.TSCB_Movie})
        Me.CMS_Movie.Name = "CMS_Movie"
        Me.CMS_Movie.Size = New System.Drawing.Size(221, 92)
        '
        'TSM_Upd_Movie
        '
        Me.TSM_Upd_Movie.Name = "TSM_Upd_Movie"
        Me.TSM_Upd_Movie.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Upd_Movie.Text = "Update movie"
        '
        'TSM_Del_Movie
        '
        Me.TSM_Del_Movie.Name = "TSM_Del_Movie"
        Me.TSM_Del_Movie.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Del_Movie.Text = "Delete movie"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(217, 6)
        '
        'TSCB_Movie
        '
        Me.TSCB_Movie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSCB_Movie.Name = "TSCB_Movie"
        Me.TSCB_Movie.Size = New System.Drawing.Size(160, 23)
        '
        'CMS_FullImage
        '
        Me.CMS_FullImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Browse_Path, Me.ToolStripSeparator5, Me.TSM_Copy_Img, Me.TSM_Copy_ImgTmb, Me.TSM_Copy_Img_File, Me.TSS_CMS_Images, Me.TSM_Set_Wallpaper, Me.TSM_Set_Wallpaper_Crop})
        Me.CMS_FullImage.Name = "CMS_FullImage"
        Me.CMS_FullImage.Size = New System.Drawing.Size(221, 180)
        '
        'TSM_Browse_Path
        '
        Me.TSM_Browse_Path.Name = "TSM_Browse_Path"
        Me.TSM_Browse_Path.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Browse_Path.Text = "Open image folder"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(217, 6)
        '
        'TSM_Copy_Img
        '
        Me.TSM_Copy_Img.Name = "TSM_Copy_Img"
        Me.TSM_Copy_Img.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Copy_Img.Text = "Copy image"
        '
        'TSM_Copy_ImgTmb
        '
        Me.TSM_Copy_ImgTmb.Name = "TSM_Copy_ImgTmb"
        Me.TSM_Copy_ImgTmb.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Copy_ImgTmb.Text = "Copy thumbnail"
        '
        'TSM_Copy_Img_File
        '
        Me.TSM_Copy_Img_File.Name = "TSM_Copy_Img_File"
        Me.TSM_Copy_Img_File.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Copy_Img_File.Text = "Copy image file path"
        '
        'TSS_CMS_Images
        '
        Me.TSS_CMS_Images.Name = "TSS_CMS_Images"
        Me.TSS_CMS_Images.Size = New System.Drawing.Size(217, 6)
        '
        'TSM_Set_Wallpaper
        '
        Me.TSM_Set_Wallpaper.Name = "TSM_Set_Wallpaper"
        Me.TSM_Set_Wallpaper.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Set_Wallpaper.Text = "Set as wallpaper"
        '
        'TSM_Set_Wallpaper_Crop
        '
        Me.TSM_Set_Wallpaper_Crop.Name = "TSM_Set_Wallpaper_Crop"
        Me.TSM_Set_Wallpaper_Crop.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Set_Wallpaper_Crop.Tag = "C"
        Me.TSM_Set_Wallpaper_Crop.Text = "Set as wallpaper (cropped)"
        '
        'CMS_NoImage
        '
        Me.CMS_NoImage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.CMS_NoImage.Name = "CMS_NoImage"
        Me.CMS_NoImage.Size = New System.Drawing.Size(221, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem1.Text = "No image available"
        '
        'CMS_Info
        '
        Me.CMS_Info.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Info})
        Me.CMS_Info.Name = "CMS_Info"
        Me.CMS_Info.Size = New System.Drawing.Size(221, 26)
        '
        'TSM_Info
        '
        Me.TSM_Info.Name = "TSM_Info"
        Me.TSM_Info.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Info.Text = "Movie id"
        '
        'CMS_Filmography
        '
        Me.CMS_Filmography.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSM_Show_Movie, Me.TSM_Search_Movie})
        Me.CMS_Filmography.Name = "CMS_Filmography"
        Me.CMS_Filmography.Size = New System.Drawing.Size(221, 48)
        '
        'TSM_Show_Movie
        '
        Me.TSM_Show_Movie.Name = "TSM_Show_Movie"
        Me.TSM_Show_Movie.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Show_Movie.Text = "Show movie"
        '
        'TSM_Search_Movie
        '
        Me.TSM_Search_Movie.Name = "TSM_Search_Movie"
        Me.TSM_Search_Movie.Size = New System.Drawing.Size(220, 22)
        Me.TSM_Search_Movie.Text = "Search movie"
        '
        'FolderBrowserDialog_Movie
        '
        Me.FolderBrowserDialog_Movie.Description = "Select the folder to scan for movies"
        Me.FolderBrowserDialog_Movie.ShowNewFolderButton = False
        '
        'Timer_Alert
        '
        Me.Timer_Alert.Interval = 500
        '
        'Timer_Fanart
        '
        Me.Timer_Fanart.Interval = 60000
        '
        'Timer_IMDb_Movie
        '
        Me.Timer_IMDb_Movie.Interval = 500
        '
        'Timer_IMDb_Cast
        '
        Me.Timer_IMDb_Cast.Interval = 500
        '
        'Form_Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(914, 646)
        Me.Controls.Add(Me.Panel_Wait)
        Me.Controls.Add(Me.Label_Offline)
        Me.Controls.Add(Me.PB_PRG_Icon)
        Me.Controls.Add(Me.Label_PRG_Title)
        Me.Controls.Add(Me.Label_Line)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TB_Filter)
        Me.Controls.Add(Me.PB_Search_Movie)
        Me.Controls.Add(Me.PB_Search_Clear)
        Me.Controls.Add(Me.TabControl_MovieList)
        Me.Controls.Add(Me.PB_RND_IMG_1)
        Me.Controls.Add(Me.PB_RND_IMG_2)
        Me.Controls.Add(Me.PB_RND_IMG_3)
        Me.Controls.Add(Me.PB_RND_IMG_4)
        Me.Controls.Add(Me.PB_Rotate_Fanart)
        Me.Controls.Add(Me.TabControl_Tv)
        Me.Controls.Add(Me.PB_Add_Movie)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.PB_ScanDir)
        Me.Controls.Add(Me.Label_ScanDir)
        Me.Controls.Add(Me.PB_UpdateAll)
        Me.Controls.Add(Me.Label_UpdateAll)
        Me.Controls.Add(Me.PB_CompactDB)
        Me.Controls.Add(Me.Label_CompactDB)
        Me.Controls.Add(Me.PB_ExportDB)
        Me.Controls.Add(Me.Label_ExportDB)
        Me.Controls.Add(Me.PB_Config)
        Me.Controls.Add(Me.Label_Config)
        Me.Controls.Add(Me.PB_Donate)
        Me.Controls.Add(Me.Label_Donate)
        Me.Controls.Add(Me.PB_About)
        Me.Controls.Add(Me.Label_About)
        Me.Controls.Add(Me.PBAR_Tree)
        Me.Controls.Add(Me.Label_Status)
        Me.MinimumSize = New System.Drawing.Size(930, 580)
        Me.Name = "Form_Main"
        Me.Text = "Free MovieDB"
        Me.Panel_Wait.ResumeLayout(False)
        Me.Panel_Wait.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_PRG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Search_Movie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Search_Clear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_MovieList.ResumeLayout(False)
        Me.TabPage_ML_Tree.ResumeLayout(False)
        Me.TabPage_ML_Tree.PerformLayout()
        Me.TabPage_ML_Library.ResumeLayout(False)
        Me.TabPage_ML_Library.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_ML_News_People.ResumeLayout(False)
        Me.TabPage_ML_News_People.PerformLayout()
        Me.TabControl_NEWS_People.ResumeLayout(False)
        Me.TabPage_NEWS_PeopleBorn.ResumeLayout(False)
        Me.TabPage_NEWS_PeopleBorn.PerformLayout()
        Me.Panel_News_People.ResumeLayout(False)
        Me.Panel_News_People.PerformLayout()
        Me.TabPage_ML_News_Movies.ResumeLayout(False)
        Me.TabPage_ML_News_Movies.PerformLayout()
        Me.TabControl_NEWS_Movies.ResumeLayout(False)
        Me.TabPage_NEWS_Movies_BoxOffice.ResumeLayout(False)
        Me.TabPage_NEWS_Movies_BoxOffice.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage_NEWS_Movies_ComingSoon.ResumeLayout(False)
        Me.TabPage_NEWS_Movies_ComingSoon.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage_NEWS_Movies_Theaters.ResumeLayout(False)
        Me.TabPage_NEWS_Movies_Theaters.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PB_RND_IMG_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_RND_IMG_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_RND_IMG_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_RND_IMG_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Rotate_Fanart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Tv.ResumeLayout(False)
        Me.TabPage_AddSeries.ResumeLayout(False)
        Me.TabPage_AddSeries.PerformLayout()
        CType(Me.PB_GetData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_SearchPoster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Series.ResumeLayout(False)
        Me.TabPage_Series.PerformLayout()
        Me.TabControl_MovieInfo.ResumeLayout(False)
        Me.TabPage_MovieInfo.ResumeLayout(False)
        Me.TabPage_MovieInfo.PerformLayout()
        CType(Me.PictureBox_Star0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Star1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Star2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Location_C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Location_M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_DWL_Screens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_NOT_Screens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Movie_Poster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Star_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Movie_Backdrop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_MovieQuotes.ResumeLayout(False)
        Me.TabPage_MovieQuotes.PerformLayout()
        Me.TabPage_MovieTrivia.ResumeLayout(False)
        Me.TabPage_MovieTrivia.PerformLayout()
        Me.TabPage_MovieGoofs.ResumeLayout(False)
        Me.TabPage_MovieGoofs.PerformLayout()
        Me.TabPage_Cast.ResumeLayout(False)
        Me.TabPage_Cast.PerformLayout()
        CType(Me.PB_Blank_Actor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Cast_Actor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl_Cast.ResumeLayout(False)
        Me.TabPage_Biography.ResumeLayout(False)
        Me.TabPage_Biography.PerformLayout()
        Me.Panel_Cast_Biography.ResumeLayout(False)
        Me.Panel_Cast_Biography.PerformLayout()
        Me.TabPage_Filmography.ResumeLayout(False)
        Me.TabPage_Filmography.PerformLayout()
        Me.TabPage_Filmography_posters.ResumeLayout(False)
        Me.TabPage_Filmography_posters.PerformLayout()
        Me.TabPage_Images.ResumeLayout(False)
        Me.TabPage_Images.PerformLayout()
        Me.Panel_IMDb_Cast_Download.ResumeLayout(False)
        Me.Panel_IMDb_Cast_Download.PerformLayout()
        Me.TabPage_Cast_Trivia.ResumeLayout(False)
        Me.TabPage_Cast_Trivia.PerformLayout()
        Me.Panel_Cast_Trivia.ResumeLayout(False)
        Me.Panel_Cast_Trivia.PerformLayout()
        Me.TabPage_Cast_Quotes.ResumeLayout(False)
        Me.TabPage_Cast_Quotes.PerformLayout()
        Me.Panel_Cast_Quotes.ResumeLayout(False)
        Me.Panel_Cast_Quotes.PerformLayout()
        Me.TabPage_Cast_Various.ResumeLayout(False)
        Me.TabPage_Cast_Various.PerformLayout()
        Me.Panel_Cast_Various.ResumeLayout(False)
        Me.Panel_Cast_Various.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage_Posters.ResumeLayout(False)
        Me.TabPage_Posters.PerformLayout()
        CType(Me.PB_DWL_Posters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_NOT_Seasons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_Prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Posters_Next, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Fanart.ResumeLayout(False)
        Me.TabPage_Fanart.PerformLayout()
        CType(Me.PB_DWL_Fanart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_Prev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Fanart_Next, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_IMDB_Images.ResumeLayout(False)
        Me.TabPage_IMDB_Images.PerformLayout()
        Me.Panel_IMDb_Movie_Download.ResumeLayout(False)
        Me.Panel_IMDb_Movie_Download.PerformLayout()
        Me.TabPage_Video.ResumeLayout(False)
        Me.TabPage_Video.PerformLayout()
        Me.Panel_YouTube_Opening.ResumeLayout(False)
        Me.Panel_YouTube_Opening.PerformLayout()
        CType(Me.PB_Close_YT_Video, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_YouTube_Opening_Video.ResumeLayout(False)
        Me.Panel_YouTube_Opening_Video.PerformLayout()
        CType(Me.PB_YTOP_01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Clips.ResumeLayout(False)
        Me.TabPage_Clips.PerformLayout()
        Me.TabPage_Bloopers.ResumeLayout(False)
        Me.TabPage_Bloopers.PerformLayout()
        CType(Me.PB_Bloopers_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Rotate_Bloopers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Bloopers_Search, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Add_Movie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_ScanDir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_UpdateAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_CompactDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_ExportDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Config, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Donate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_About, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS_Movie.ResumeLayout(False)
        Me.CMS_FullImage.ResumeLayout(False)
        Me.CMS_NoImage.ResumeLayout(False)
        Me.CMS_Info.ResumeLayout(False)
        Me.CMS_Filmography.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents PB_Posters_6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Config As System.Windows.Forms.Label
    Friend WithEvents PB_Posters_Next As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Posters_Prev As System.Windows.Forms.Label
    Friend WithEvents PB_Posters_Prev As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Posters_Next As System.Windows.Forms.Label
    Friend WithEvents Label_Posters_Page As System.Windows.Forms.Label
    Friend WithEvents PB_DWL_Posters As System.Windows.Forms.PictureBox
    Friend WithEvents PB_DWL_Screens As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_6 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_5 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Fanart_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_DWL_Fanart As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Fanart_Page As System.Windows.Forms.Label
    Friend WithEvents Label_Fanart_Next As System.Windows.Forms.Label
    Friend WithEvents PB_Fanart_Next As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Fanart_Prev As System.Windows.Forms.Label
    Friend WithEvents PB_Fanart_Prev As System.Windows.Forms.PictureBox
    Friend WithEvents PB_PRG_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents Label_PRG_Title As System.Windows.Forms.Label
    Friend WithEvents PB_About As System.Windows.Forms.PictureBox
    Friend WithEvents PB_UpdateAll As System.Windows.Forms.PictureBox
    Friend WithEvents Label_UpdateAll As System.Windows.Forms.Label
    Friend WithEvents PB_NOT_Screens As System.Windows.Forms.PictureBox
    Friend WithEvents PB_NOT_Seasons As System.Windows.Forms.PictureBox
    Friend WithEvents PB_RND_IMG_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_RND_IMG_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_RND_IMG_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_RND_IMG_4 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_Fanart As System.Windows.Forms.Timer
    Friend WithEvents CMS_Movie As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Del_Movie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PBAR_Fanart_1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Fanart_6 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Fanart_5 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Fanart_4 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Fanart_3 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Fanart_2 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_2 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_6 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_5 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_4 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Posters_3 As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Screen As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_Season As System.Windows.Forms.ProgressBar
    Friend WithEvents TSM_Upd_Movie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PBAR_Cast As System.Windows.Forms.ProgressBar
    Friend WithEvents PBAR_SearchBanner As System.Windows.Forms.ProgressBar
    Friend WithEvents PB_Rotate_Fanart As System.Windows.Forms.PictureBox
    Friend WithEvents CB_Category As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
