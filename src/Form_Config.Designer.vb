<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Language = New System.Windows.Forms.Label
        Me.CB_Language = New System.Windows.Forms.ComboBox
        Me.CK_Proxy = New System.Windows.Forms.CheckBox
        Me.Label_ProxyAddress = New System.Windows.Forms.Label
        Me.TB_ProxyAddress = New System.Windows.Forms.TextBox
        Me.Label_ProxyPort = New System.Windows.Forms.Label
        Me.TB_ProxyPort = New System.Windows.Forms.TextBox
        Me.CK_AutoProxy = New System.Windows.Forms.CheckBox
        Me.Label_IMDbUpdateDays = New System.Windows.Forms.Label
        Me.CB_IMDbUpdateDays = New System.Windows.Forms.ComboBox
        Me.CK_BackupDB = New System.Windows.Forms.CheckBox
        Me.CK_BackupDBWeek = New System.Windows.Forms.CheckBox
        Me.Label_MaxBackups = New System.Windows.Forms.Label
        Me.NUD_MaxBackups = New System.Windows.Forms.NumericUpDown
        Me.CK_NetbookRes = New System.Windows.Forms.CheckBox
        Me.CK_ShowDBsize = New System.Windows.Forms.CheckBox
        Me.CK_ShowAssemblyVersion = New System.Windows.Forms.CheckBox
        Me.Button_Save = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label_Language
        '
        Me.Label_Language.Location = New System.Drawing.Point(12, 15)
        Me.Label_Language.Name = "Label_Language"
        Me.Label_Language.Size = New System.Drawing.Size(150, 20)
        Me.Label_Language.Text = "Movies language:"
        '
        'CB_Language
        '
        Me.CB_Language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Language.Location = New System.Drawing.Point(170, 12)
        Me.CB_Language.Name = "CB_Language"
        Me.CB_Language.Size = New System.Drawing.Size(120, 21)
        '
        'CK_Proxy
        '
        Me.CK_Proxy.Location = New System.Drawing.Point(12, 45)
        Me.CK_Proxy.Name = "CK_Proxy"
        Me.CK_Proxy.Size = New System.Drawing.Size(150, 20)
        Me.CK_Proxy.Text = "Use a proxy"
        '
        'Label_ProxyAddress
        '
        Me.Label_ProxyAddress.Location = New System.Drawing.Point(30, 70)
        Me.Label_ProxyAddress.Name = "Label_ProxyAddress"
        Me.Label_ProxyAddress.Size = New System.Drawing.Size(130, 20)
        Me.Label_ProxyAddress.Text = "Proxy address:"
        '
        'TB_ProxyAddress
        '
        Me.TB_ProxyAddress.Location = New System.Drawing.Point(170, 67)
        Me.TB_ProxyAddress.Name = "TB_ProxyAddress"
        Me.TB_ProxyAddress.Size = New System.Drawing.Size(150, 20)
        '
        'Label_ProxyPort
        '
        Me.Label_ProxyPort.Location = New System.Drawing.Point(30, 95)
        Me.Label_ProxyPort.Name = "Label_ProxyPort"
        Me.Label_ProxyPort.Size = New System.Drawing.Size(130, 20)
        Me.Label_ProxyPort.Text = "Proxy port:"
        '
        'TB_ProxyPort
        '
        Me.TB_ProxyPort.Location = New System.Drawing.Point(170, 92)
        Me.TB_ProxyPort.Name = "TB_ProxyPort"
        Me.TB_ProxyPort.Size = New System.Drawing.Size(60, 20)
        '
        'CK_AutoProxy
        '
        Me.CK_AutoProxy.Location = New System.Drawing.Point(12, 120)
        Me.CK_AutoProxy.Name = "CK_AutoProxy"
        Me.CK_AutoProxy.Size = New System.Drawing.Size(330, 20)
        Me.CK_AutoProxy.Text = "Detect the proxy automatically at start"
        '
        'Label_IMDbUpdateDays
        '
        Me.Label_IMDbUpdateDays.Location = New System.Drawing.Point(12, 153)
        Me.Label_IMDbUpdateDays.Name = "Label_IMDbUpdateDays"
        Me.Label_IMDbUpdateDays.Size = New System.Drawing.Size(150, 20)
        Me.Label_IMDbUpdateDays.Text = "Update IMDb data every:"
        '
        'CB_IMDbUpdateDays
        '
        Me.CB_IMDbUpdateDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_IMDbUpdateDays.Location = New System.Drawing.Point(170, 150)
        Me.CB_IMDbUpdateDays.Name = "CB_IMDbUpdateDays"
        Me.CB_IMDbUpdateDays.Size = New System.Drawing.Size(120, 21)
        '
        'CK_BackupDB
        '
        Me.CK_BackupDB.Location = New System.Drawing.Point(12, 185)
        Me.CK_BackupDB.Name = "CK_BackupDB"
        Me.CK_BackupDB.Size = New System.Drawing.Size(330, 20)
        Me.CK_BackupDB.Text = "Back up the database at every start"
        '
        'CK_BackupDBWeek
        '
        Me.CK_BackupDBWeek.Location = New System.Drawing.Point(12, 210)
        Me.CK_BackupDBWeek.Name = "CK_BackupDBWeek"
        Me.CK_BackupDBWeek.Size = New System.Drawing.Size(330, 20)
        Me.CK_BackupDBWeek.Text = "Back up the database every week"
        '
        'Label_MaxBackups
        '
        Me.Label_MaxBackups.Location = New System.Drawing.Point(12, 240)
        Me.Label_MaxBackups.Name = "Label_MaxBackups"
        Me.Label_MaxBackups.Size = New System.Drawing.Size(150, 20)
        Me.Label_MaxBackups.Text = "Backups kept:"
        '
        'NUD_MaxBackups
        '
        Me.NUD_MaxBackups.Location = New System.Drawing.Point(170, 238)
        Me.NUD_MaxBackups.Name = "NUD_MaxBackups"
        Me.NUD_MaxBackups.Size = New System.Drawing.Size(60, 20)
        Me.NUD_MaxBackups.Minimum = New Decimal(5)
        Me.NUD_MaxBackups.Maximum = New Decimal(100)
        Me.NUD_MaxBackups.Value = New Decimal(25)
        '
        'CK_NetbookRes
        '
        Me.CK_NetbookRes.Location = New System.Drawing.Point(12, 270)
        Me.CK_NetbookRes.Name = "CK_NetbookRes"
        Me.CK_NetbookRes.Size = New System.Drawing.Size(330, 20)
        Me.CK_NetbookRes.Text = "Netbook layout (from the next start)"
        '
        'CK_ShowDBsize
        '
        Me.CK_ShowDBsize.Location = New System.Drawing.Point(12, 295)
        Me.CK_ShowDBsize.Name = "CK_ShowDBsize"
        Me.CK_ShowDBsize.Size = New System.Drawing.Size(330, 20)
        Me.CK_ShowDBsize.Text = "Show movies count and DB size in the title"
        '
        'CK_ShowAssemblyVersion
        '
        Me.CK_ShowAssemblyVersion.Location = New System.Drawing.Point(12, 320)
        Me.CK_ShowAssemblyVersion.Name = "CK_ShowAssemblyVersion"
        Me.CK_ShowAssemblyVersion.Size = New System.Drawing.Size(330, 20)
        Me.CK_ShowAssemblyVersion.Text = "Show the version in the title"
        '
        'Button_Save
        '
        Me.Button_Save.Location = New System.Drawing.Point(150, 355)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(90, 28)
        Me.Button_Save.Text = "Save"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(250, 355)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(90, 28)
        Me.Button_Cancel.Text = "Cancel"
        '
        'Form_Config
        '
        Me.AcceptButton = Me.Button_Save
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(354, 395)
        Me.Controls.Add(Me.Label_Language)
        Me.Controls.Add(Me.CB_Language)
        Me.Controls.Add(Me.CK_Proxy)
        Me.Controls.Add(Me.Label_ProxyAddress)
        Me.Controls.Add(Me.TB_ProxyAddress)
        Me.Controls.Add(Me.Label_ProxyPort)
        Me.Controls.Add(Me.TB_ProxyPort)
        Me.Controls.Add(Me.CK_AutoProxy)
        Me.Controls.Add(Me.Label_IMDbUpdateDays)
        Me.Controls.Add(Me.CB_IMDbUpdateDays)
        Me.Controls.Add(Me.CK_BackupDB)
        Me.Controls.Add(Me.CK_BackupDBWeek)
        Me.Controls.Add(Me.Label_MaxBackups)
        Me.Controls.Add(Me.NUD_MaxBackups)
        Me.Controls.Add(Me.CK_NetbookRes)
        Me.Controls.Add(Me.CK_ShowDBsize)
        Me.Controls.Add(Me.CK_ShowAssemblyVersion)
        Me.Controls.Add(Me.Button_Save)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Language As System.Windows.Forms.Label
    Friend WithEvents CB_Language As System.Windows.Forms.ComboBox
    Friend WithEvents CK_Proxy As System.Windows.Forms.CheckBox
    Friend WithEvents Label_ProxyAddress As System.Windows.Forms.Label
    Friend WithEvents TB_ProxyAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label_ProxyPort As System.Windows.Forms.Label
    Friend WithEvents TB_ProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents CK_AutoProxy As System.Windows.Forms.CheckBox
    Friend WithEvents Label_IMDbUpdateDays As System.Windows.Forms.Label
    Friend WithEvents CB_IMDbUpdateDays As System.Windows.Forms.ComboBox
    Friend WithEvents CK_BackupDB As System.Windows.Forms.CheckBox
    Friend WithEvents CK_BackupDBWeek As System.Windows.Forms.CheckBox
    Friend WithEvents Label_MaxBackups As System.Windows.Forms.Label
    Friend WithEvents NUD_MaxBackups As System.Windows.Forms.NumericUpDown
    Friend WithEvents CK_NetbookRes As System.Windows.Forms.CheckBox
    Friend WithEvents CK_ShowDBsize As System.Windows.Forms.CheckBox
    Friend WithEvents CK_ShowAssemblyVersion As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Save As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
