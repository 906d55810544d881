''' <summary>The movie database jobs, started as a user starts them, against the stand-in.</summary>
<Collection("App")>
Public Class JobTests

    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    <Fact>
    Public Sub Search_ListsMatchingMoviesAndShowsOverview()
        App.Main.TB_SearchMovie.Text = "lantern keeper"
        App.Click("PB_GetData_Click")
        Dim my_IDs = App.Main.ListView_SearchMovie.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList
        Assert.Equal({"501", "502"}, my_IDs.OrderBy(Function(i) i))
        App.Main.ListView_SearchMovie.Items(0).Selected = True
        App.Click("ListView_SearchSeries_SelectedIndexChanged")
        Assert.NotEqual("", App.Main.TB_SearchOverview.Text)
        Assert.NotNull(App.Main.PB_SearchPoster.Image)

        App.Dialogs.Clear()
        App.Main.TB_SearchMovie.Text = "  "
        App.Click("PB_GetData_Click")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Insert a movie title"))
    End Sub

    <Fact>
    Public Sub AddMovie_StoresItInItsCategoryOnce()
        App.AddMovie("winter glass", "504", "Drama")
        Assert.True(DBXML_Movies.RS_Search("id='504'"))
        Assert.Equal("Drama", DBXML_Movies.RS_SearchResult(0)("category"))
        Assert.Equal("Drama", App.Main.TreeView_TV.Nodes.Find("504", True).First.Parent.Name)
        Assert.True(File.Exists(DB_PATH_Movies & "504.json"))

        App.Dialogs.Clear()
        App.AddMovie("winter glass", "504", "Drama")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("already present"))

        App.Dialogs.Clear()
        App.AddMovie("winter glass", "504", " ")
        Assert.Contains(App.Dialogs, Function(d) d.Contains("Select or enter a category"))
    End Sub

    <Fact>
    Public Sub ShowMovie_FillsFieldsPicturesAndCast()
        App.AddMovie("lantern keeper brask", "501", "Action")
        App.SelectMovie("501")
        Assert.Equal("The Lantern Keeper of Brask", App.Main.TB_Movie_Title.Text)
        Assert.NotEqual("", App.Main.TB_Movie_Director.Text)
        Assert.NotNull(App.Main.PB_Movie_Poster.Image)
        Assert.NotNull(App.Main.PB_Movie_Backdrop.Image)
        Assert.NotEmpty(App.Main.ListView_Cast.Items)
    End Sub

End Class
