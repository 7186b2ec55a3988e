' Shows lyrics for the current song in an embedded browser. A timer polls registry values written
' by the selected source, and when a new, non-empty artist and title pair appears, it navigates
' the browser to a lyrics lookup URL. The selected mode (0 WMP, 1 AM, 2 LS, 3 AM2D) is saved under
' Software\SmartLyrics and restored on load through CheckingMenu. Mode 2 turns polling off and
' shows manual search fields instead. The Activate_/Deactivate_ subs swap which of three panels is
' visible: browser, about or search.
Option Strict On
Imports Microsoft.Win32


Public Class Form1

    '#############################
    '#####  Global Variables #####
    '#############################

    Dim Artist As String = ""
    ''' <summary>
    ''' Artist and Title hold the last pair passed to Search_Function, so Timer_Tick can tell when a
    ''' polled song is new.
    ''' </summary>
    Dim Title As String = ""
    Dim regKey As RegistryKey
    ''' <summary>
    ''' Each Retrieve_ sub overwrites prevArtist and prevTitle on every tick and resets both to
    ''' empty on any failure, which makes Timer_Tick skip the search.
    ''' </summary>
    Dim prevArtist As String = ""
    Dim prevTitle As String = ""


    '#############################
    '##### Subs and function #####
    '#############################

    Public Sub Activate_Timer()
        Timer.Enabled = True
    End Sub

    Public Sub Deactivate_Timer()
        Timer.Enabled = False
    End Sub

    Public Sub Deactivate_Webbrowser()
        WebBrowser.Visible = False
    End Sub

    Public Sub Activate_Webbrowser()
        WebBrowser.Visible = True
    End Sub

    Public Sub Deactivate_About()
        Label1.Visible = False
        AboutButton.Visible = False
    End Sub

    Public Sub Activate_About()
        Label1.Visible = True
        AboutButton.Visible = True
    End Sub

    Public Sub Deactivate_Search()
        LabelArtist.Visible = False
        LabelTitle.Visible = False
        TextBoxArtist.Visible = False
        TextBoxTitle.Visible = False
        ButtonSearch.Visible = False
    End Sub

    Public Sub Activate_Search()
        LabelArtist.Visible = True
        LabelTitle.Visible = True
        TextBoxArtist.Visible = True
        TextBoxTitle.Visible = True
        ButtonSearch.Visible = True
    End Sub

    Public Sub Retrieve_AudioManager()

        Try

            ' If the key is absent, OpenSubKey returns Nothing and the following GetValue throws
            ' into the Catch, so a missing source counts as no song playing.
            regKey = Registry.LocalMachine.OpenSubKey("Software\HTC\AudioManager_Eng\information", True)

            prevArtist = CType(regKey.GetValue("artist", ""), String)
            prevTitle = CType(regKey.GetValue("title", ""), String)
            regKey.Close()

        Catch ex As Exception

            prevArtist = ""
            prevTitle = ""
        End Try


    End Sub

    Public Sub Retrieve_AudioManager2D()

        Try

            regKey = Registry.LocalMachine.OpenSubKey("Software\HTC\Audiomanager\information", True)

            prevArtist = CType(regKey.GetValue("artist", ""), String)
            prevTitle = CType(regKey.GetValue("title", ""), String)
            regKey.Close()

        Catch ex As Exception

            prevArtist = ""
            prevTitle = ""
        End Try


    End Sub
    Public Sub Retrieve_WMP()

        Try

            regKey = Registry.CurrentUser.OpenSubKey("System\State\MediaPlayer", True)

            ' The artist comes from the album artist value, not a track artist value.
            prevArtist = CType(regKey.GetValue("WM/AlbumArtist", ""), String)
            prevTitle = CType(regKey.GetValue("Title", ""), String)
            regKey.Close()

        Catch ex As Exception

            prevArtist = ""
            prevTitle = ""
        End Try


    End Sub

    Public Sub Search_Function(ByVal searchArtist As String, ByVal searchTitle As String)
        Artist = searchArtist
        Title = searchTitle
        ' Both parts are percent-escaped so characters like spaces, slashes or ampersands cannot
        ' break the query string, e.g. "AC/DC" becomes "AC%2FDC".
        WebBrowser.Navigate(New Uri("http://www.lyricsplugin.com/wmplayer03/plugin/?artist=" & Uri.EscapeDataString(Artist) & "&title=" & Uri.EscapeDataString(Title)))
    End Sub

    Public Sub RegSetPlayer(ByVal player As String)
        ' The mode is written as a string such as "3", and Form1_Load turns it back into an
        ' Integer with CType.
        regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)
        regKey.SetValue("Player", player)

    End Sub

    ''' <summary>
    ''' Keeps exactly one mode item checked for values 0 to 3. Any other value leaves the current
    ''' checks unchanged.
    ''' </summary>
    Public Sub CheckingMenu(ByVal selection As Integer)
        Select Case selection
            Case 0
                WMP.Checked = True
                AM.Checked = False
                LS.Checked = False
                AM2D.Checked = False
            Case 1
                WMP.Checked = False
                AM.Checked = True
                LS.Checked = False
                AM2D.Checked = False
            Case 2
                WMP.Checked = False
                AM.Checked = False
                LS.Checked = True
                AM2D.Checked = False
            Case 3
                WMP.Checked = False
                AM.Checked = False
                LS.Checked = False
                AM2D.Checked = True
            Case Else
        End Select

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Retrieving last player choice in registry
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)

            ' A missing Player value comes back as Nothing, which CType turns into 0, so mode 0 is
            ' selected. A missing key throws instead.
            CheckingMenu(CType(regKey.GetValue("Player"), Integer))

        Catch ex As Exception

            ' This first-run path creates the key and stores mode 0, but it does not call
            ' CheckingMenu, so the menu keeps its designer checks.
            regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            regKey.CreateSubKey("SmartLyrics")
            regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)
            regKey.SetValue("Player", 0)

        End Try

        'Disabling Search fields and searching for player input
        If WMP.Checked Or AM.Checked Or AM2D.Checked Then
            Activate_Timer()
        Else
            ' Only mode 2, or no checked item, reaches this branch. Polling stops and the manual
            ' search panel is shown.
            Deactivate_Timer()
            Deactivate_About()
            Deactivate_Webbrowser()
            Activate_Search()
        End If

    End Sub


    '#########################
    '####   Main Program  ####
    '#########################


    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick

        ' Only one source is read per tick, chosen by whichever menu item is checked.
        If WMP.Checked Then
            Retrieve_WMP()
        ElseIf AM.Checked Then
            Retrieve_AudioManager()
        ElseIf AM2D.Checked Then
            Retrieve_AudioManager2D()
        Else
            prevArtist = ""
            prevTitle = ""
        End If


        ' The pair is searched only if it differs from the last search and both parts are
        ' non-empty. For example, if the title changes from "A" to "B" with the same artist, one
        ' search runs. Search_Function then stores "B", so later ticks with the same values do
        ' nothing.
        If ((prevArtist <> Artist) Or (prevTitle <> Title)) And (prevArtist <> "") And (prevTitle <> "") Then
            Search_Function(prevArtist, prevTitle)
        End If
    End Sub

    Private Sub MenuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuQuit.Click
        Me.Close()
    End Sub

    Private Sub WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WMP.Click
        CheckingMenu(0)
        ' Each mode handler saves its number, so the choice is restored at the next load.
        RegSetPlayer("0")
        Activate_Timer()
        Deactivate_About()
        Deactivate_Search()
        Activate_Webbrowser()


    End Sub

    Private Sub AM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AM.Click
        CheckingMenu(1)
        RegSetPlayer("1")
        Activate_Timer()
        Deactivate_About()
        Deactivate_Search()
        Activate_Webbrowser()
    End Sub

    Private Sub AM2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AM2D.Click
        CheckingMenu(3)
        RegSetPlayer("3")
        Activate_Timer()
        Deactivate_About()
        Deactivate_Search()
        Activate_Webbrowser()
    End Sub

    Private Sub LS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LS.Click
        ' Mode 2 is numbered 2 even though it is handled after AM2D here, matching the Case
        ' numbers in CheckingMenu.
        CheckingMenu(2)
        RegSetPlayer("2")
        Deactivate_Timer()
        Deactivate_Webbrowser()
        Deactivate_About()
        Activate_Search()

    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click

        ' The About panel replaces whatever was showing. AboutButton later returns to the browser,
        ' even if the search panel was visible before.
        Deactivate_Webbrowser()
        Deactivate_Search()
        Activate_About()


    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        Deactivate_About()
        Activate_Webbrowser()

    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Both fields must be filled before the search panel is hidden and the lookup runs.
        If (TextBoxArtist.Text <> "") And (TextBoxTitle.Text <> "") Then
            Deactivate_Search()
            Deactivate_About()
            Activate_Webbrowser()
            Search_Function(TextBoxArtist.Text, TextBoxTitle.Text)
        Else
            MsgBox("Please type the artist and the title to search lyrics")
        End If
    End Sub
End Class
