<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_About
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Title = New System.Windows.Forms.Label
        Me.Label_C = New System.Windows.Forms.Label
        Me.Label_Icon0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label_TheMovieDB = New System.Windows.Forms.Label
        Me.Label_ZipLib = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_Icon1 = New System.Windows.Forms.Label
        Me.Label_Icon2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label_Title
        '
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Title.ForeColor = System.Drawing.Color.Black
        Me.Label_Title.Location = New System.Drawing.Point(12, 7)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(549, 22)
        Me.Label_Title.TabIndex = 6
        Me.Label_Title.Text = "Label_Title"
        Me.Label_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_C
        '
        Me.Label_C.BackColor = System.Drawing.Color.Transparent
        Me.Label_C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_C.ForeColor = System.Drawing.Color.Black
        Me.Label_C.Location = New System.Drawing.Point(12, 34)
        Me.Label_C.Name = "Label_C"
        Me.Label_C.Size = New System.Drawing.Size(549, 18)
        Me.Label_C.TabIndex = 7
        Me.Label_C.Text = "(C)"
        Me.Label_C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Icon0
        '
        Me.Label_Icon0.BackColor = System.Drawing.Color.Transparent
        Me.Label_Icon0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Icon0.ForeColor = System.Drawing.Color.Black
        Me.Label_Icon0.Location = New System.Drawing.Point(93, 116)
        Me.Label_Icon0.Name = "Label_Icon0"
        Me.Label_Icon0.Size = New System.Drawing.Size(468, 18)
        Me.Label_Icon0.TabIndex = 8
        Me.Label_Icon0.Text = "Label_Icons"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 18)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Icons by:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(-1, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Movies data by:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_TheMovieDB
        '
        Me.Label_TheMovieDB.BackColor = System.Drawing.Color.Transparent
        Me.Label_TheMovieDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_TheMovieDB.ForeColor = System.Drawing.Color.Black
        Me.Label_TheMovieDB.Location = New System.Drawing.Point(93, 72)
        Me.Label_TheMovieDB.Name = "Label_TheMovieDB"
        Me.Label_TheMovieDB.Size = New System.Drawing.Size(468, 18)
        Me.Label_TheMovieDB.TabIndex = 11
        Me.Label_TheMovieDB.Text = "The MovieDB (http://www.themoviedb.org)"
        '
        'Label_ZipLib
        '
        Me.Label_ZipLib.BackColor = System.Drawing.Color.Transparent
        Me.Label_ZipLib.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_ZipLib.ForeColor = System.Drawing.Color.Black
        Me.Label_ZipLib.Location = New System.Drawing.Point(93, 94)
        Me.Label_ZipLib.Name = "Label_ZipLib"
        Me.Label_ZipLib.Size = New System.Drawing.Size(468, 18)
        Me.Label_ZipLib.TabIndex = 13
        Me.Label_ZipLib.Text = "SharpZipLib (http://sharpdevelop.net/OpenSource/SharpZipLib)"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(-1, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 18)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "ZIP library:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label_Icon1
        '
        Me.Label_Icon1.BackColor = System.Drawing.Color.Transparent
        Me.Label_Icon1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Icon1.ForeColor = System.Drawing.Color.Black
        Me.Label_Icon1.Location = New System.Drawing.Point(93, 134)
        Me.Label_Icon1.Name = "Label_Icon1"
        Me.Label_Icon1.Size = New System.Drawing.Size(468, 18)
        Me.Label_Icon1.TabIndex = 14
        Me.Label_Icon1.Text = "Label_Icons"
        '
        'Label_Icon2
        '
        Me.Label_Icon2.BackColor = System.Drawing.Color.Transparent
        Me.Label_Icon2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Icon2.ForeColor = System.Drawing.Color.Black
        Me.Label_Icon2.Location = New System.Drawing.Point(93, 152)
        Me.Label_Icon2.Name = "Label_Icon2"
        Me.Label_Icon2.Size = New System.Drawing.Size(468, 18)
        Me.Label_Icon2.TabIndex = 15
        Me.Label_Icon2.Text = "Label_Icons"
        '
        'Form_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(573, 178)
        Me.Controls.Add(Me.Label_Icon2)
        Me.Controls.Add(Me.Label_Icon1)
        Me.Controls.Add(Me.Label_ZipLib)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label_TheMovieDB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Icon0)
        Me.Controls.Add(Me.Label_C)
        Me.Controls.Add(Me.Label_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents Label_C As System.Windows.Forms.Label
    Friend WithEvents Label_Icon0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label_TheMovieDB As System.Windows.Forms.Label
    Friend WithEvents Label_ZipLib As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_Icon1 As System.Windows.Forms.Label
    Friend WithEvents Label_Icon2 As System.Windows.Forms.Label
End Class
