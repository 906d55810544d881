''' <summary>Registration, donation prompt, update and integrity checks against the program's site (stand-in).</summary>
<Collection("App")>
Public Class SiteTests

    Private ReadOnly App As AppFixture

    Public Sub New(ByVal my_Fixture As AppFixture)
        App = my_Fixture
    End Sub

    <Fact>
    Public Sub DonationCheck_StaysUnregisteredAndPromptsOnce()
        ' Startup must have asked the bundle question and stored "Y". A later donation check stays
        ' unregistered and must not ask again.
        Assert.Contains(App.StartDialogs, Function(d) d.StartsWith("Form_Bundle_Q"))
        Assert.Equal("Y", Config_Read("bundleQuestion"))
        App.Dialogs.Clear()
        Donate_Check(PRG_Donate_Days)
        Assert.False(PRG_Donate)
        Assert.Equal("N", PRG_Donate_Last_State)
        Assert.DoesNotContain(App.Dialogs, Function(d) d.StartsWith("Form_Bundle_Q"))
        Assert.NotEqual("Registered version", App.Main.Label_Donate.Text)
    End Sub

    <Fact>
    Public Sub UpdateCheck_TellsANewerVersionOnly()
        App.Dialogs.Clear()
        ' The site offers v1.1, so the check reports it. Once PRG_Version equals v1.1 the check
        ' still succeeds but shows nothing.
        Assert.True(WEB_CheckUpdate(True, Nothing))
        Assert.Contains(App.Dialogs, Function(d) d.Contains("new version") And d.Contains("v1.1"))
        Dim my_Version As String = PRG_Version
        PRG_Version = "1.1"
        Try
            App.Dialogs.Clear()
            Assert.True(WEB_CheckUpdate(True, Nothing))
            Assert.Empty(App.Dialogs)
        Finally
            PRG_Version = my_Version
        End Try
    End Sub

    <Fact>
    Public Sub IntegrityCheck_ReportsAnExeThatIsNotThePublishedOne()
        ' Removing md5Told makes the first mismatch show a dialog. The second mismatch is only
        ' written to log.txt, which is deleted first so the check proves a fresh write.
        Config_Save("md5Told", "", "", True, True)
        App.Dialogs.Clear()
        WEB_Verify_MD5_EXE()
        Assert.Contains(App.Dialogs, Function(d) d.Contains("not the published one"))
        App.Dialogs.Clear()
        File.Delete(DAT_Path & "log.txt")
        WEB_Verify_MD5_EXE()
        Assert.Empty(App.Dialogs)
        Assert.Contains("not the published one", File.ReadAllText(DAT_Path & "log.txt"))
    End Sub

End Class
