<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.MenuFontSize = New System.Windows.Forms.MenuItem
        Me.MenuFontSize1 = New System.Windows.Forms.MenuItem
        Me.MenuFontSize2 = New System.Windows.Forms.MenuItem
        Me.MenuFontSize3 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.About = New System.Windows.Forms.MenuItem
        Me.MenuQuit = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.AboutButton = New System.Windows.Forms.Button
        Me.LabelArtist = New System.Windows.Forms.Label
        Me.TextBoxTitle = New System.Windows.Forms.TextBox
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.TextBoxArtist = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.myOpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonRetry = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'WebBrowser
        '
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(240, 10)
        Me.WebBrowser.Visible = False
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
        Me.MenuItem1.MenuItems.Add(Me.MenuFontSize)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem2)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem8)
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
        'MenuFontSize
        '
        Me.MenuFontSize.MenuItems.Add(Me.MenuFontSize1)
        Me.MenuFontSize.MenuItems.Add(Me.MenuFontSize2)
        Me.MenuFontSize.MenuItems.Add(Me.MenuFontSize3)
        Me.MenuFontSize.Text = "Font size"
        '
        'MenuFontSize1
        '
        Me.MenuFontSize1.Checked = True
        Me.MenuFontSize1.Text = "Normal"
        '
        'MenuFontSize2
        '
        Me.MenuFontSize2.Text = "Large"
        '
        'MenuFontSize3
        '
        Me.MenuFontSize3.Text = "Larger"
        '
        'MenuItem2
        '
        Me.MenuItem2.Enabled = False
        Me.MenuItem2.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem2.Text = "Save lyrics..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "Auto. saving"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "Location"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "-"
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
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 161)
        Me.Label1.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SmartLyrics" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by jdoe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW( _
            10) & "v0.4"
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
        Me.LabelArtist.Location = New System.Drawing.Point(3, 10)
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
        'TextBoxArtist
        '
        Me.TextBoxArtist.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.TextBoxArtist.Location = New System.Drawing.Point(4, 34)
        Me.TextBoxArtist.Name = "TextBoxArtist"
        Me.TextBoxArtist.Size = New System.Drawing.Size(233, 29)
        Me.TextBoxArtist.TabIndex = 6
        Me.TextBoxArtist.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.MaxLength = 65000000
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(240, 268)
        Me.TextBox1.TabIndex = 15
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'ButtonRetry
        '
        Me.ButtonRetry.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ButtonRetry.Location = New System.Drawing.Point(81, 205)
        Me.ButtonRetry.Name = "ButtonRetry"
        Me.ButtonRetry.Size = New System.Drawing.Size(80, 35)
        Me.ButtonRetry.TabIndex = 16
        Me.ButtonRetry.Text = "Retry"
        Me.ButtonRetry.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ButtonRetry)
        Me.Controls.Add(Me.ButtonSearch)
        Me.Controls.Add(Me.TextBoxTitle)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.TextBoxArtist)
        Me.Controls.Add(Me.LabelArtist)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.WebBrowser)
        Me.Controls.Add(Me.TextBox1)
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
    Friend WithEvents TextBoxArtist As System.Windows.Forms.TextBox
    Friend WithEvents AM2D As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuFontSize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFontSize1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFontSize2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFontSize3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents myOpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonRetry As System.Windows.Forms.Button

End Class
