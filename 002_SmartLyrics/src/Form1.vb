' Shows song lyrics, either for the track a media player reports through the registry or for an
' artist and title typed by the user. A timer polls one of three registry locations chosen from
' the player menu, and when the reported artist or title differs from the last search it calls
' Search_Function. Search_Function downloads a lyrics page, pulls the title, artist and lyrics
' blocks out of its HTML line by line, decodes entities with myCharArray and puts the text in
' TextBox1. The chosen player and font size persist under Software\SmartLyrics in the local
' machine registry; they are read on load and rewritten on each menu change. Pairs of
' Activate/Deactivate methods switch which group of controls is visible: lyrics text, about page
' or manual search.
Imports System.IO
Imports Microsoft.Win32
Imports System.Net

Public Class Form1

    ''' <summary>
    ''' Entry point; runs the default instance of the form, so My.Forms.Form1 is the same object
    ''' every handler below acts on.
    ''' </summary>
    Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    ''' <summary>
    ''' Artist and Title hold the pair of the last search started; Search_Function sets them before
    ''' downloading, and both Timer_Tick and ButtonRetry rely on them.
    ''' </summary>
    Private Artist As String = ""
    Private Title As String = ""
    ''' <summary>
    ''' Shared by every registry method and reassigned on each call rather than held open for the
    ''' life of the form.
    ''' </summary>
    Dim regKey As Microsoft.Win32.RegistryKey
    'Save lyrics
    Public Sub savelyrics(ByVal myText As String)

        Try
            If Directory.Exists("\Storage Card\My Documents\Lyrics") Then
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Lyrics detection
    Dim prevArtist As String = ""
    ''' <summary>
    ''' prevArtist and prevTitle hold what the selected player currently reports and are refreshed
    ''' on every timer tick; an empty value means there is nothing to search.
    ''' </summary>
    Dim prevTitle As String = ""

    ''' <summary>
    ''' Each row pairs a character (column 0) with its HTML entity (column 1); Search_Function
    ''' replaces column 1 with column 0, e.g. "Caf&amp;eacute; &amp;amp; Bar" becomes "Café &amp;
    ''' Bar".
    ''' </summary>
    Dim myCharArray(,) As String = New String(,) { _
                            {"""", "&quot;"}, _
    {"€", "&euro;"}, _
    {"<", "&lt;"}, _
    {">", "&gt;"}, _
    {"œ", "&oelig;"}, _
    {"Ÿ", "&Yuml;"}, _
    {" ", "&nbsp;"}, _
    {"¡", "&iexcl;"}, _
    {"¢", "&cent;"}, _
    {"£", "&pound;"}, _
    {"¤", "&curren;"}, _
    {"¥", "&yen;"}, _
    {"¦", "&brvbar;"}, _
    {"§", "&sect;"}, _
    {"¨", "&uml;"}, _
    {"©", "&copy;"}, _
    {"ª", "&ordf;"}, _
    {"«", "&laquo;"}, _
    {"¬", "&not;"}, _
    {ChrW(173), "&shy;"}, _
    {"®", "&reg;"}, _
    {"¯", "&macr;"}, _
    {"°", "&deg;"}, _
    {"±", "&plusmn;"}, _
    {"²", "&sup2;"}, _
    {"³", "&sup3;"}, _
    {"´", "&acute;"}, _
    {"µ", "&micro;"}, _
    {"¶", "&para;"}, _
    {"·", "&middot;"}, _
    {"¸", "&cedil;"}, _
    {"¹", "&sup1;"}, _
    {"º", "&ordm;"}, _
    {"»", "&raquo;"}, _
    {"¼", "&frac14;"}, _
    {"½", "&frac12;"}, _
    {"¾", "&frac34;"}, _
    {"¿", "&iquest;"}, _
    {"À", "&Agrave;"}, _
    {"Á", "&Aacute;"}, _
    {"Â", "&Acirc;"}, _
    {"Ã", "&Atilde;"}, _
    {"Ä", "&Auml;"}, _
    {"Å", "&Aring;"}, _
    {"Æ", "&AElig;"}, _
    {"Ç", "&Ccedil;"}, _
    {"È", "&Egrave;"}, _
    {"É", "&Eacute;"}, _
    {"Ê", "&Ecirc;"}, _
    {"Ë", "&Euml;"}, _
    {"Ì", "&Igrave;"}, _
    {"Í", "&Iacute;"}, _
    {"Î", "&Icirc;"}, _
    {"Ï", "&Iuml;"}, _
    {"Ð", "&ETH;"}, _
    {"Ñ", "&Ntilde;"}, _
    {"Ò", "&Ograve;"}, _
    {"Ó", "&Oacute;"}, _
    {"Ô", "&Ocirc;"}, _
    {"Õ", "&Otilde;"}, _
    {"Ö", "&Ouml;"}, _
    {"×", "&times;"}, _
    {"Ø", "&Oslash;"}, _
    {"Ù", "&Ugrave;"}, _
    {"Ú", "&Uacute;"}, _
    {"Û", "&Ucirc;"}, _
    {"Ü", "&Uuml;"}, _
    {"Ý", "&Yacute;"}, _
    {"Þ", "&THORN;"}, _
    {"ß", "&szlig;"}, _
    {"à", "&agrave;"}, _
    {"á", "&aacute;"}, _
    {"â", "&acirc;"}, _
    {"ã", "&atilde;"}, _
    {"ä", "&auml;"}, _
    {"å", "&aring;"}, _
    {"æ", "&aelig;"}, _
    {"ç", "&ccedil;"}, _
    {"è", "&egrave;"}, _
    {"é", "&eacute;"}, _
    {"ê", "&ecirc;"}, _
    {"ë", "&euml;"}, _
    {"ì", "&igrave;"}, _
    {"í", "&iacute;"}, _
    {"î", "&icirc;"}, _
    {"ï", "&iuml;"}, _
    {"ð", "&eth;"}, _
    {"ñ", "&ntilde;"}, _
    {"ò", "&ograve;"}, _
    {"ó", "&oacute;"}, _
    {"ô", "&ocirc;"}, _
    {"õ", "&otilde;"}, _
    {"ö", "&ouml;"}, _
    {"÷", "&divide;"}, _
    {"ø", "&oslash;"}, _
    {"ù", "&ugrave;"}, _
    {"ú", "&uacute;"}, _
    {"û", "&ucirc;"}, _
    {"ü", "&uuml;"}, _
    {"ý", "&yacute;"}, _
    {"þ", "&thorn;"}, _
    {"ÿ", "&yuml;"}, _
    {"&", "&amp;"}}

    Public Sub getlyrics()

    End Sub

    'Activate Timer
    Public Sub Activate_Timer()
        ' Enabling the timer starts polling the player registry through Timer_Tick.
        Timer.Enabled = True
    End Sub

    'Deactivate Timer
    Public Sub Deactivate_Timer()
        Timer.Enabled = False
    End Sub

    'Deactivate textbox1
    Public Sub Deactivate_Webbrowser()
        TextBox1.Visible = False
        ButtonRetry.Visible = False
    End Sub

    'Activate Textbox1
    Public Sub Activate_Webbrowser()
        TextBox1.Visible = True
        ' Retry is hidden here as well as in Deactivate_Webbrowser; only the catch in
        ' Search_Function makes it visible.
        ButtonRetry.Visible = False
    End Sub

    'Deactivate about page
    Public Sub Deactivate_About()
        Label1.Visible = False
        AboutButton.Visible = False
    End Sub

    'Activate about page
    Public Sub Activate_About()
        Label1.Visible = True
        AboutButton.Visible = True
    End Sub

    'Deactivate all search controls
    Public Sub Deactivate_Search()
        LabelArtist.Visible = False
        LabelTitle.Visible = False
        TextBoxArtist.Visible = False
        TextBoxTitle.Visible = False
        ButtonSearch.Visible = False
    End Sub

    'Activate all search controls
    Public Sub Activate_Search()
        LabelArtist.Visible = True
        LabelTitle.Visible = True
        TextBoxArtist.Visible = True
        TextBoxTitle.Visible = True
        ButtonSearch.Visible = True
    End Sub

    'Change Font size in registry and all associated functions
    Public Sub RegSetFontSize(ByVal size As String)
        ' Assumes the key exists, which Form1_Load ensures on first run; the value is stored as a
        ' string and converted back to Integer when Form1_Load reads it.
        regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)
        regKey.SetValue("FontSize", size)
    End Sub

    ''' <summary>
    ''' Saves the choice first, then ticks the matching menu item and sets TextBox1 to Tahoma 10, 12
    ''' or 14 points for 1, 2 or 3.
    ''' </summary>
    Public Sub CheckingSize(ByVal selection As Integer)

        RegSetFontSize(selection)
        Select Case selection


            Case 1
                MenuFontSize1.Checked = True
                MenuFontSize2.Checked = False
                MenuFontSize3.Checked = False
                TextBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)

            Case 2
                MenuFontSize1.Checked = False
                MenuFontSize2.Checked = True
                MenuFontSize3.Checked = False
                TextBox1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)

            Case 3
                MenuFontSize1.Checked = False
                MenuFontSize2.Checked = False
                MenuFontSize3.Checked = True
                TextBox1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
            ' Any other value, such as 0 from a missing registry value converted to Integer, falls
            ' back to size 1 and rewrites the stored value so the next load reads 1.
            Case Else
                MenuFontSize1.Checked = True
                MenuFontSize2.Checked = False
                MenuFontSize3.Checked = False
                TextBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
                RegSetFontSize(1)
        End Select
    End Sub


    'Retrieve artist and title from Audio Manager (TF3D)
    Public Sub Retrieve_AudioManager()

        ' If the key is missing, OpenSubKey returns Nothing and the GetValue call throws, so both
        ' values fall back to empty and Timer_Tick starts no search.
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\HTC\AudioManager_Eng\information", True)
            prevArtist = regKey.GetValue("artist", "")
            prevTitle = regKey.GetValue("title", "")
            regKey.Close()
        Catch ex As Exception
            prevArtist = ""
            prevTitle = ""
        End Try
    End Sub

    'Retrieve artist and title from Audio Manager
    Public Sub Retrieve_AudioManager2D()

        ' Same pattern as Retrieve_AudioManager, reading a different key path.
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\HTC\Audiomanager\information", True)
            prevArtist = regKey.GetValue("artist", "")
            prevTitle = regKey.GetValue("title", "")
            regKey.Close()
        Catch ex As Exception
            prevArtist = ""
            prevTitle = ""
        End Try
    End Sub

    'Retrieve artist and title from Windows Media Player
    Public Sub Retrieve_WMP()
        Try
            regKey = Registry.CurrentUser.OpenSubKey("System\State\MediaPlayer", True)
            ' The artist comes from the album-artist value, while the title comes from the track
            ' title value.
            prevArtist = regKey.GetValue("WM/AlbumArtist", "")
            prevTitle = regKey.GetValue("Title", "")
            regKey.Close()
        Catch ex As Exception
            prevArtist = ""
            prevTitle = ""
        End Try


    End Sub

    ''' <summary>
    ''' Fetches the page synchronously on the calling thread, so the form waits until the response
    ''' is read or an error is raised.
    ''' </summary>
    Public Sub Search_Function(ByVal searchArtist As String, ByVal searchTitle As String)


        Dim myUri As Uri
        Dim myHttpWResp As System.Net.HttpWebResponse
        Dim myHttpWReq As System.Net.HttpWebRequest
        Dim myStream As StreamReader
        Dim myStreamTxt As String

        Dim myStreamLine As String
        Dim i As Integer


        Artist = searchArtist
        Title = searchTitle
        ' EscapeDataString percent-encodes each part so spaces, '&' or '/' in a name stay inside
        ' its query value, e.g. "AC/DC" becomes "AC%2FDC".
        myUri = New Uri("http://www.lyricsplugin.com/wmplayer03/plugin/?artist=" & Uri.EscapeDataString(Artist) & "&title=" & Uri.EscapeDataString(Title))
        TextBox1.Text = "Retrieving Lyrics..."

        If myUri.Scheme = Uri.UriSchemeHttp Then

            Try

                myHttpWReq = System.Net.HttpWebRequest.Create(myUri)
                ' Timeout limits the wait for the response and ReadWriteTimeout each read from the
                ' stream; both allow 30 000 ms.
                myHttpWReq.Timeout = 30000
                myHttpWReq.ReadWriteTimeout = 30000
                myHttpWResp = myHttpWReq.GetResponse()

                myStream = New StreamReader(myHttpWResp.GetResponseStream())

                myStreamTxt = ""
                Do While Not (myStream.EndOfStream)
                    myStreamLine = myStream.ReadLine()

                    ' Only lines starting with a div id are examined; Substring(9) skips the 9
                    ' characters of <div id=" so the id itself is compared.
                    If myStreamLine.StartsWith("<div id=") Then

                        If myStreamLine.Substring(9).StartsWith("title") Then

                            ' The value sits on the line after the opening tag, so the next line
                            ' is taken as the title.
                            myStreamLine = myStream.ReadLine()

                            myStreamTxt = myStreamTxt & myStreamLine & " - "

                        ElseIf myStreamLine.Substring(9).StartsWith("artist") Then

                            myStreamLine = myStream.ReadLine()

                            ' The text is built as "title - artist" followed by a blank line when
                            ' the page gives title before artist, e.g. "Song - Band".
                            myStreamTxt = myStreamTxt & myStreamLine & vbCrLf & vbCrLf

                        ElseIf myStreamLine.Substring(9).StartsWith("lyrics") Then


                            myStreamLine = myStream.ReadLine()

                            ' Every line up to one starting with </div belongs to the lyrics; if
                            ' the stream ends first, ReadLine returns Nothing and StartsWith
                            ' throws, which lands in the catch below.
                            Do While Not myStreamLine.StartsWith("</div")

                                If myStreamLine.EndsWith("<br />") Then
                                    ' Drops the trailing 6-character "<br />" so each lyric line
                                    ' ends only with vbCrLf, e.g. "Hello<br />" becomes "Hello".
                                    myStreamLine = myStreamLine.Remove(myStreamLine.Length - 6, 6)
                                End If

                                myStreamTxt = myStreamTxt & myStreamLine & vbCrLf
                                myStreamLine = myStream.ReadLine()
                            Loop


                        End If

                    End If

                Loop


                myHttpWResp.Close()

                ' Rows are applied top to bottom, and &amp; comes last and once, so an entity that
                ' the page writes as text (&amp;lt;) is shown as written and not decoded again.
                For i = 0 To myCharArray.GetLength(0) - 1

                    ' Contains only skips rows that don't occur; Replace alone would give the same
                    ' text.
                    If myStreamTxt.Contains(myCharArray(i, 1)) Then
                        myStreamTxt = myStreamTxt.Replace(myCharArray(i, 1), myCharArray(i, 0))
                    End If

                Next i

                TextBox1.Text = myStreamTxt


            Catch
                ' Any failure, such as a timeout, an HTTP error status or a parse error, ends
                ' here; Artist and Title still hold the failed pair, so ButtonRetry can repeat it.
                If myHttpWResp IsNot Nothing Then myHttpWResp.Close()
                TextBox1.Text = "Error while retrieving lyrics."
                ButtonRetry.Visible = True


            End Try

        End If


    End Sub

    ''' <summary>
    ''' Stores the player code as a string, "0" to "3", matching the cases of CheckingMenu.
    ''' </summary>
    Public Sub RegSetPlayer(ByVal player As String)
        regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)
        regKey.SetValue("Player", player)
    End Sub

    ''' <summary>
    ''' Ticks exactly one player item; a value outside 0 to 3 leaves every item as it was.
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
        End Select

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.BackColor = Color.White

        'Registry
        Try
            regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)

            ' A missing key makes OpenSubKey return Nothing, so the call throws and the catch
            ' creates the defaults.
            CheckingMenu(regKey.GetValue("Player"))
            CheckingSize(regKey.GetValue("FontSize"))

        Catch ex As Exception

            ' Creates the key with player 0 and font size 1 but ticks no menu item, so on this
            ' first load the check below finds no player ticked and the form opens in manual
            ' search.
            regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            regKey.CreateSubKey("SmartLyrics")
            regKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics", True)
            regKey.SetValue("Player", 0)
            regKey.SetValue("FontSize", 1)
        End Try
        'Load
        Activate_Webbrowser()

        ' WMP, AM and AM2D are read from the registry by the timer; LS is manual search, so the
        ' timer stops and the search fields show.
        If WMP.Checked Or AM.Checked Or AM2D.Checked Then
            Activate_Timer()
        Else
            Deactivate_Timer()
            Deactivate_About()
            Deactivate_Webbrowser()
            Activate_Search()

        End If


    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick

        ' The ticked menu item picks which registry location to read; with LS or nothing ticked
        ' the pair is cleared so no search starts.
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


        ' Searches only when the player reports a different track and both parts are non-empty;
        ' because Search_Function sets Artist and Title before downloading, a track whose search
        ' failed is not fetched again on later ticks.
        If (prevArtist <> Artist Or prevTitle <> Title) And (prevArtist <> "" And prevTitle <> "") Then
            Search_Function(prevArtist, prevTitle)
        End If


    End Sub



    Private Sub MenuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuQuit.Click
        Me.Close()
    End Sub

    Private Sub WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WMP.Click
        ' Menu index and stored code agree (0 here); the timer takes over and the lyrics view
        ' replaces any search or about controls.
        CheckingMenu(0)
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
        ' AM2D uses code 3, since code 2 belongs to LS.
        RegSetPlayer("3")
        Activate_Timer()
        Deactivate_About()
        Deactivate_Search()
        Activate_Webbrowser()
    End Sub


    Private Sub LS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LS.Click
        ' Manual mode: polling stops and only the search fields remain visible.
        CheckingMenu(2)
        RegSetPlayer("2")
        Deactivate_Timer()
        Deactivate_Webbrowser()
        Deactivate_About()
        Activate_Search()

    End Sub


    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click

        ' The about page hides both the lyrics view and the search fields; the timer keeps running
        ' if it was on.
        Deactivate_Webbrowser()
        Deactivate_Search()
        Activate_About()

    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        ' Always returns to the lyrics text box, even when the about page was opened from manual
        ' search mode.
        Deactivate_About()
        Activate_Webbrowser()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        ' Both fields are required; the lyrics view replaces the search fields before the download
        ' starts.
        If TextBoxArtist.Text <> "" And TextBoxTitle.Text <> "" Then
            Deactivate_Search()
            Deactivate_About()

            Activate_Webbrowser()

            Search_Function(TextBoxArtist.Text, TextBoxTitle.Text)
        Else
            MsgBox("Please type the artist and the title to search lyrics")
        End If


    End Sub

    Private Sub MenuFontSize1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFontSize1.Click

        ' CheckingSize saves the choice and ticks its menu item; sizes 1, 2 and 3 map to 10, 12
        ' and 14 points here as well.
        CheckingSize(1)
        TextBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)

    End Sub

    Private Sub MenuFontSize2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFontSize2.Click
        CheckingSize(2)
        TextBox1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)

    End Sub

    Private Sub MenuFontSize3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFontSize3.Click
        CheckingSize(3)
        TextBox1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        myOpenFileDialog.ShowDialog()
    End Sub

    Private Sub ButtonRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRetry.Click
        ButtonRetry.Visible = False
        ' Repeats the last search with the pair kept from the failed attempt.
        Search_Function(Artist, Title)

    End Sub
End Class
