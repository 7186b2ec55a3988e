<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Timer = New System.Windows.Forms.Timer
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.WMP = New System.Windows.Forms.MenuItem
        Me.AM = New System.Windows.Forms.MenuItem
        Me.AM2D = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.LS = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.About = New System.Windows.Forms.MenuItem
        Me.MenuQuit = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.AboutButton = New System.Windows.Forms.Button
        Me.LabelArtist = New System.Windows.Forms.Label
        Me.TextBoxTitle = New System.Windows.Forms.TextBox
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.TextBoxArtist = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(240, 268)
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu.MenuItems.Add(Me.MenuQuit)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.WMP)
        Me.MenuItem1.MenuItems.Add(Me.AM)
        Me.MenuItem1.MenuItems.Add(Me.AM2D)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem1.MenuItems.Add(Me.LS)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem1.MenuItems.Add(Me.About)
        Me.MenuItem1.Text = "Options"
        '
        'WMP
        '
        Me.WMP.Checked = True
        Me.WMP.Text = "Windows Media Player"
        '
        'AM
        '
        Me.AM.Text = "Audiomanager (TF3D)"
        '
        'AM2D
        '
        Me.AM2D.Text = "Audiomanager"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "-"
        '
        'LS
        '
        Me.LS.Text = "Manual Lyrics Search"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'About
        '
        Me.About.Text = "About"
        '
        'MenuQuit
        '
        Me.MenuQuit.Text = "Quit"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 268)
        Me.Label1.Text = vbCrLf + "SmartLyrics" + vbCrLf + "by tunesmith" + vbCrLf + vbCrLf + "v0.3"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Visible = False
        '
        'AboutButton
        '
        Me.AboutButton.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.AboutButton.Location = New System.Drawing.Point(81, 164)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(80, 35)
        Me.AboutButton.TabIndex = 2
        Me.AboutButton.Text = "OK"
        Me.AboutButton.Visible = False
        '
        'LabelArtist
        '
        Me.LabelArtist.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelArtist.Location = New System.Drawing.Point(4, 4)
        Me.LabelArtist.Name = "LabelArtist"
        Me.LabelArtist.Size = New System.Drawing.Size(233, 26)
        Me.LabelArtist.Text = "Artist :"
        Me.LabelArtist.Visible = False
        '
        'TextBoxTitle
        '
        Me.TextBoxTitle.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.TextBoxTitle.Location = New System.Drawing.Point(4, 96)
        Me.TextBoxTitle.Name = "TextBoxTitle"
        Me.TextBoxTitle.Size = New System.Drawing.Size(233, 29)
        Me.TextBoxTitle.TabIndex = 8
        Me.TextBoxTitle.Visible = False
        '
        'LabelTitle
        '
        Me.LabelTitle.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelTitle.Location = New System.Drawing.Point(4, 66)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(233, 26)
        Me.LabelTitle.Text = "Title :"
        Me.LabelTitle.Visible = False
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonSearch.Location = New System.Drawing.Point(81, 147)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(80, 35)
        Me.ButtonSearch.TabIndex = 10
        Me.ButtonSearch.Text = "Search"
        Me.ButtonSearch.Visible = False
        '
        'TextBoxArtist
        '
        Me.TextBoxArtist.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.TextBoxArtist.Location = New System.Drawing.Point(4, 34)
        Me.TextBoxArtist.Name = "TextBoxArtist"
        Me.TextBoxArtist.Size = New System.Drawing.Size(233, 29)
        Me.TextBoxArtist.TabIndex = 6
        Me.TextBoxArtist.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ButtonSearch)
        Me.Controls.Add(Me.TextBoxTitle)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.TextBoxArtist)
        Me.Controls.Add(Me.LabelArtist)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.WebBrowser)
        Me.Menu = Me.MainMenu
        Me.Name = "Form1"
        Me.Text = "SmartLyrics"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents WMP As System.Windows.Forms.MenuItem
    Friend WithEvents AM As System.Windows.Forms.MenuItem
    Friend WithEvents MenuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents About As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents LS As System.Windows.Forms.MenuItem
    Friend WithEvents LabelArtist As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitle As System.Windows.Forms.TextBox
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxArtist As System.Windows.Forms.TextBox
    Friend WithEvents AM2D As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem


End Class
