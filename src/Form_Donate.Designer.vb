<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Donate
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
        Me.TabControl_Donate = New System.Windows.Forms.TabControl
        Me.TabPage_PayPal = New System.Windows.Forms.TabPage
        Me.Label_PayPal = New System.Windows.Forms.Label
        Me.Button_PayPal = New System.Windows.Forms.Button
        Me.TabPage_Mobile = New System.Windows.Forms.TabPage
        Me.Label_Mobile = New System.Windows.Forms.Label
        Me.Button_Mobile = New System.Windows.Forms.Button
        Me.TabControl_Donate.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl_Donate
        '
        Me.TabControl_Donate.Controls.Add(Me.TabPage_PayPal)
        Me.TabControl_Donate.Controls.Add(Me.TabPage_Mobile)
        Me.TabControl_Donate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Donate.Name = "TabControl_Donate"
        '
        'TabPage_PayPal
        '
        Me.TabPage_PayPal.Controls.Add(Me.Label_PayPal)
        Me.TabPage_PayPal.Controls.Add(Me.Button_PayPal)
        Me.TabPage_PayPal.Name = "TabPage_PayPal"
        Me.TabPage_PayPal.Text = "PayPal"
        '
        'Label_PayPal
        '
        Me.Label_PayPal.Location = New System.Drawing.Point(12, 12)
        Me.Label_PayPal.Name = "Label_PayPal"
        Me.Label_PayPal.Size = New System.Drawing.Size(350, 60)
        Me.Label_PayPal.Text = "Donate with PayPal: the donation page opens in your browser."
        '
        'Button_PayPal
        '
        Me.Button_PayPal.Location = New System.Drawing.Point(100, 90)
        Me.Button_PayPal.Name = "Button_PayPal"
        Me.Button_PayPal.Size = New System.Drawing.Size(177, 34)
        Me.Button_PayPal.Text = "Donate with PayPal"
        '
        'TabPage_Mobile
        '
        Me.TabPage_Mobile.Controls.Add(Me.Label_Mobile)
        Me.TabPage_Mobile.Controls.Add(Me.Button_Mobile)
        Me.TabPage_Mobile.Name = "TabPage_Mobile"
        Me.TabPage_Mobile.Text = "SMS"
        '
        'Label_Mobile
        '
        Me.Label_Mobile.Location = New System.Drawing.Point(12, 12)
        Me.Label_Mobile.Name = "Label_Mobile"
        Me.Label_Mobile.Size = New System.Drawing.Size(350, 60)
        Me.Label_Mobile.Text = "Donate with SMS: the donation page opens in your browser."
        '
        'Button_Mobile
        '
        Me.Button_Mobile.Location = New System.Drawing.Point(100, 90)
        Me.Button_Mobile.Name = "Button_Mobile"
        Me.Button_Mobile.Size = New System.Drawing.Size(177, 34)
        Me.Button_Mobile.Text = "Donate with SMS"
        '
        'Form_Donate
        '
        Me.ClientSize = New System.Drawing.Size(384, 180)
        Me.Controls.Add(Me.TabControl_Donate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Donate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Donate"
        Me.TabControl_Donate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl_Donate As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_PayPal As System.Windows.Forms.TabPage
    Friend WithEvents Label_PayPal As System.Windows.Forms.Label
    Friend WithEvents Button_PayPal As System.Windows.Forms.Button
    Friend WithEvents TabPage_Mobile As System.Windows.Forms.TabPage
    Friend WithEvents Label_Mobile As System.Windows.Forms.Label
    Friend WithEvents Button_Mobile As System.Windows.Forms.Button
End Class
