''' <summary>
''' Opens the options window on the shared program, switches the language, the IMDb update days and
''' the DB-size display, saves, and checks that the program's config, globals, window title and
''' proxy setup follow. The finally block writes the language and display back so later tests in the
''' App collection start from the same values.
''' </summary>
<Collection("App")>
Public Class ConfigTests

    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    <Fact>
    Public Sub OptionsWindow_SavedValuesAreWhatTheProgramUses()
        Dim my_Config As Form_Config = Free_MovieDB.My.MyProject.Forms.Form_Config
        my_Config.Show()
        Application.DoEvents()
        ' The proxy values come from the config.ini the fixture wrote. The language is expected to
        ' start as en.
        Assert.Equal("en", my_Config.CB_Language.Text)
        Assert.True(my_Config.CK_Proxy.Checked)
        Assert.Equal(CStr(App.StandInPort), my_Config.TB_ProxyPort.Text)
        my_Config.CB_Language.SelectedItem = "de"
        my_Config.CB_IMDbUpdateDays.SelectedIndex = 3
        my_Config.CK_ShowDBsize.Checked = False
        App.CallOn(my_Config, "Button_Save_Click", my_Config, EventArgs.Empty)
        Try
            Assert.Equal("de", Config_Read("seriesLanguage"))
            Assert.Contains("&language=de", API_Language(DB_Mirror & DB_QueryMovie))
            Assert.Equal(30, DB_IMDb_Update_Days)
            Assert.DoesNotContain("DB size", App.Main.Text)
            Using my_Client As New Net.WebClient
                Assert.True(WEB_SetProxy(my_Client))
                Assert.Equal(App.StandInPort, CType(my_Client.Proxy, Net.WebProxy).Address.Port)
            End Using
        Finally
            Config_Save("seriesLanguage", "en", "", False, True)
            Config_Save("showDBsize", "", "", True, True)
            DB_Language = "en"
        End Try
    End Sub

End Class
