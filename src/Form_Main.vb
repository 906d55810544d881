' Holds the main window's state and control references. Plain fields record the current tree
' selection, search and image paging counters, filter positions and the form size, each with a
' simple starting value. The constructor only runs InitializeComponent, after every field
' initializer here has already run. Dispose releases the components container before handing off
' to the base Form. The WithEvents control fields at the end connect controls to their event
' handlers once they are assigned.
#Region " Options "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Web.HttpUtility
Imports System.Xml.Schema
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.ComponentModel.TypeConverter
Imports ICSharpCode.SharpZipLib.Zip

#End Region

Partial Public Class Form_Main : Inherits Form

#Region " Properties & Fields - Non-Settings "

#Region " Movie Database "

    ''' <summary>
    ''' Starts False, matching the Boolean default, so no save counts as in progress when the form
    ''' is built.
    ''' </summary>
    Private PRV_DB_Saving As Boolean = False

#End Region

#Region " Tree View "

    ''' <summary>
    ''' These start as empty strings rather than Nothing, so comparisons and concatenation on them
    ''' work before any tree node has been chosen.
    ''' </summary>
    Private PRV_TreeCategory As String = ""
    Private PRV_TreeMovieID As String = ""
    Private PRV_TreeMovieName As String = ""
    Private PRV_TreeRefreshing As Boolean = False

#End Region

#Region " Library "

    Private PRV_Library_Refresh As Boolean = False

#End Region

#Region " Categories, Video & Banners Database Files "

    ''' <summary>
    ''' Both file paths start empty, so code reading them must treat "" as not yet set.
    ''' </summary>
    Private PRV_DBFile_Categories As String = ""
    Private PRV_DBFile_Bloopers As String = ""

#End Region

#Region " Search IMDB "

    ''' <summary>
    ''' The ID strings start empty and the three page counters start at zero; the cast group below
    ''' repeats the same set in separate fields, so the two searches keep independent paging state.
    ''' </summary>
    Private PRV_IMDB_ID As String = ""
    Private PRV_IMDB_CPage As Integer = 0
    Private PRV_IMDB_LPage As Integer = 0
    Private PRV_IMDB_TPage As Integer = 0
    Private PRV_IMDB_NewID As String = ""

    Private PRV_IMDB_Cast_ID As String = ""
    Private PRV_IMDB_Cast_CPage As Integer = 0
    Private PRV_IMDB_Cast_LPage As Integer = 0
    Private PRV_IMDB_Cast_TPage As Integer = 0
    Private PRV_IMDB_Cast_NewID As String = ""

#End Region

#Region " Posters & Fanart "

    ''' <summary>
    ''' Posters and fanart each keep their own ID and two page counters, so moving through one set
    ''' never shifts the position in the other.
    ''' </summary>
    Private PRV_Posters_ID As String = ""
    Private PRV_Posters_CPage As Integer = 0
    Private PRV_Posters_TPage As Integer = 0

    Private PRV_Fanart_ID As String = ""
    Private PRV_Fanart_CPage As Integer = 0
    Private PRV_Fanart_TPage As Integer = 0

    Private PRV_Timer_Fanart As Integer = 0

#End Region

#Region " Blank Image "

    Private PRV_Selected_Actor As String = ""

#End Region

#Region " Back-Up Image "

    ''' <summary>
    ''' Friend lets other classes in the assembly set or read this picture box; it stays Nothing
    ''' until assigned, so readers must allow for that.
    ''' </summary>
    Friend DAT_ImageMenu_Picture As PictureBox = Nothing

#End Region

#Region " Rating "

    ''' <summary>
    ''' These ToolTips are created as plain fields rather than through the components container,
    ''' so the components.Dispose call does not reach them.
    ''' </summary>
    Private PRV_PBRND1_Tooltip As New ToolTip
    ''' <summary>
    ''' Each ToolTip is its own instance built during field initialization, before
    ''' InitializeComponent runs.
    ''' </summary>
    Private PRV_PBRND2_Tooltip As New ToolTip
    Private PRV_PBRND3_Tooltip As New ToolTip
    Private PRV_PBRND4_Tooltip As New ToolTip

#End Region

#Region " Rebuild Thumbnails "

    Private PRV_AlreadySearched As Boolean = False

#End Region

#Region " Form "

    ''' <summary>
    ''' Field initializers run before the constructor body, so Me.Size here is the form's size
    ''' before InitializeComponent applies any designer size.
    ''' </summary>
    Private FRM_Size As Size = Me.Size
    Private FRM_Maximized As Boolean = False

#End Region

#Region " Sort & Filter "

    Private FILTER_Text As String = ""
    Private FILTER_Last As String = ""
    Private FILTER_Highlight As Boolean = False
    ''' <summary>
    ''' Both positions start at -1, below any zero-based index, so neither can match a real item
    ''' until assigned.
    ''' </summary>
    Private FILTER_PosCat As Integer = -1
    Private FILTER_PosName As Integer = -1

    ''' <summary>
    ''' The bloopers filter keeps one position instead of the category and name pair, and its own
    ''' last text and highlight flag, so it never disturbs the main filter's state.
    ''' </summary>
    Private FILTER_Bloopers_Last As String = ""
    Private FILTER_Bloopers_Highlight As Boolean = False
    Private FILTER_Bloopers_Pos As Integer = -1

#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent creates the controls and assigns the WithEvents fields, which attaches
    ''' their Handles-bound event handlers at that moment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from finalization, and then the managed
        ' components are left alone; the Nothing check covers a form whose components container
        ' was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, whichever branch was taken above, so the Form can release its
        ' own resources and child controls.
        MyBase.Dispose(disposing)
    End Sub

#Region " Searching - List View Extension "

    ''' <summary>
    ''' With WithEvents, assigning a control attaches any handler declared with Handles, and
    ''' replacing it detaches those handlers from the old control; Friend makes these controls
    ''' reachable from elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents ListView_Cast As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl_Tv As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Series As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Cast As System.Windows.Forms.TabPage
    Friend WithEvents TreeView_TV As System.Windows.Forms.TreeView
    Friend WithEvents TB_Movie_Released As System.Windows.Forms.TextBox
    Friend WithEvents TB_Movie_Title As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TB_Movie_Writer As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TB_Movie_Director As System.Windows.Forms.TextBox
    Friend WithEvents TabPage_Posters As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TB_Movie_PG As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TB_Movie_Genre As System.Windows.Forms.TextBox
    Friend WithEvents TabPage_Fanart As System.Windows.Forms.TabPage
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents PB_Movie_Poster As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Cast_Actor As System.Windows.Forms.PictureBox
    Friend WithEvents Label_EpOverview As System.Windows.Forms.Label
    Friend WithEvents PB_Add_Movie As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Config As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Line As System.Windows.Forms.Label
    Friend WithEvents PB_Star_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_10 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_9 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_8 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_7 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_6 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_5 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Star_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_Star0 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_Star1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_Star2 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage_AddSeries As System.Windows.Forms.TabPage
    Friend WithEvents PB_GetData As System.Windows.Forms.PictureBox
    Friend WithEvents TB_SearchMovie As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents ListView_SearchMovie As System.Windows.Forms.ListView
    Friend WithEvents PB_SearchPoster As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader_ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Series As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Aired As System.Windows.Forms.ColumnHeader
    Friend WithEvents PB_Donate As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Blank_Actor As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Posters_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Posters_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Posters_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Posters_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Posters_5 As System.Windows.Forms.PictureBox

#End Region

End Class
