''' <summary>
''' Options window: shows the saved settings, saves them with Config_Save and applies to the
''' running program what it reads at run time.
''' </summary>
Public Class Form_Config

    ''' <summary>
    ''' Each code here is added to CB_Language as it stands, and the selected text is what
    ''' Button_Save_Click stores under seriesLanguage and copies into DB_Language.
    ''' </summary>
    Private ReadOnly CFG_Languages() As String = {"en", "de", "fr", "it", "es", "pt", "nl", "sv", "da", "fi", "pl", "cs", "hu", "ru", "tr", "el", "he", "ja", "ko", "zh"}
    ''' <summary>
    ''' CFG_IMDbCodes and CFG_IMDbDays run parallel to the four captions added in Form_Config_Load,
    ''' so all three must keep the same order and length. For example, "2 weeks" is index 1, so "2w"
    ''' is saved and 14 days are applied.
    ''' </summary>
    Private ReadOnly CFG_IMDbCodes() As String = {"1w", "2w", "3w", "1m"}
    Private ReadOnly CFG_IMDbDays() As Integer = {7, 14, 21, 30}

    Private Sub Form_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Form_Main.Icon
        Me.Text = PRG_Name & " - Options"

        CB_Language.Items.Clear()
        CB_Language.Items.AddRange(CFG_Languages)
        ' A saved value that is not in the list selects nothing and leaves SelectedIndex at -1, so
        ' the next line falls back to the first entry, "en".
        CB_Language.SelectedItem = Config_Read("seriesLanguage", "en", True)
        If CB_Language.SelectedIndex < 0 Then CB_Language.SelectedIndex = 0

        CK_Proxy.Checked = Config_Read("proxy", "", True) = "Y"
        TB_ProxyAddress.Text = Config_Read("proxyAddress", "", True)
        TB_ProxyPort.Text = Config_Read("proxyPort", "8080", True)
        CK_AutoProxy.Checked = Config_Read("autoEnableProxy", "", True) = "Y"

        CB_IMDbUpdateDays.Items.Clear()
        CB_IMDbUpdateDays.Items.AddRange(New String() {"1 week", "2 weeks", "3 weeks", "1 month"})
        ' A missing or unknown code gives IndexOf -1, which Math.Max turns into 0 ("1 week").
        ' Index 0 or more is needed because Button_Save_Click indexes both arrays with it.
        CB_IMDbUpdateDays.SelectedIndex = Math.Max(0, Array.IndexOf(CFG_IMDbCodes, Config_Read("IMDbUpdateDays", "", True)))

        ' backupDB and showDBsize are checked for any value except "N", including an empty one.
        ' The other check boxes are checked only by "Y".
        CK_BackupDB.Checked = Config_Read("backupDB", "", True) <> "N"
        CK_BackupDBWeek.Checked = Config_Read("backupDBweek", "", True) = "Y"
        ' The saved text goes through Val and is clamped into the control's range, because
        ' assigning a value outside Minimum..Maximum throws. Non-numeric text gives 0, which is
        ' then raised to Minimum.
        NUD_MaxBackups.Value = Math.Min(NUD_MaxBackups.Maximum, Math.Max(NUD_MaxBackups.Minimum, Val(Config_Read("maxBackups", "25", True))))
        CK_NetbookRes.Checked = Config_Read("forceNetbookRes", "", True) = "Y"
        CK_ShowDBsize.Checked = Config_Read("showDBsize", "", True) <> "N"
        CK_ShowAssemblyVersion.Checked = Config_Read("showAssemblyVersion", "", True) = "Y"
    End Sub

    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        Config_Save("seriesLanguage", CB_Language.Text, "", False, True)
        Config_Save("proxy", If(CK_Proxy.Checked, "Y", "N"), "", False, True)
        Config_Save("proxyAddress", TB_ProxyAddress.Text.Trim, "", False, True)
        Config_Save("proxyPort", TB_ProxyPort.Text.Trim, "", False, True)
        Config_Save("autoEnableProxy", If(CK_AutoProxy.Checked, "Y", "N"), "", False, True)
        Config_Save("IMDbUpdateDays", CFG_IMDbCodes(CB_IMDbUpdateDays.SelectedIndex), "", False, True)
        Config_Save("backupDB", If(CK_BackupDB.Checked, "Y", "N"), "", False, True)
        Config_Save("backupDBweek", If(CK_BackupDBWeek.Checked, "Y", "N"), "", False, True)
        Config_Save("maxBackups", CStr(NUD_MaxBackups.Value), "", False, True)
        Config_Save("forceNetbookRes", If(CK_NetbookRes.Checked, "Y", "N"), "", False, True)
        Config_Save("showDBsize", If(CK_ShowDBsize.Checked, "Y", "N"), "", False, True)
        Config_Save("showAssemblyVersion", If(CK_ShowAssemblyVersion.Checked, "Y", "N"), "", False, True)

        'apply what the running program reads
        DB_Language = CB_Language.Text
        ' The running program takes the day count, while the file stores the code. "1 month" gives
        ' 30.
        DB_IMDb_Update_Days = CFG_IMDbDays(CB_IMDbUpdateDays.SelectedIndex)
        init_Proxy()
        Form_Main.set_FormTitle()
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

End Class
