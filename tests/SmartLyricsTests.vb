Imports System.IO
Imports Form1 = SmartLyrics.Form1

' 002: the program that fetches the lyrics page and shows it as text.
Public Class SmartLyricsTests
    Inherits ProgramTests(Of Form1)

    ' The menu item of each player code, in code order.
    Private Shared Function ModeItem(ByVal form As Form1, ByVal code As String) As MenuItem
        ' "0" gives WMP, "1" AM, "2" LS and "3" AM2D, as in the saved "Player" value.
        Return {form.WMP, form.AM, form.LS, form.AM2D}(CInt(code))
    End Function

    <Fact>
    Public Sub FirstStartCreatesTheKeyAndALaterStartRestoresManualSearch()
        Using form As Form1 = Started()
            Assert.Equal("0", SavedValue("Player"))
            ' The first start also saves the font size code "1", the normal size.
            Assert.Equal("1", SavedValue("FontSize"))
            Assert.True(form.WMP.Checked)
            Assert.True(form.Timer.Enabled)
        End Using
        SetSaved("Player", "2")
        Using form As Form1 = Started()
            Assert.True(form.LS.Checked)
            Assert.True(form.TextBoxArtist.Visible)
            Assert.False(form.Timer.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AChosenModeIsCheckedSavedAndRestored()
        For Each code As String In {"1", "3", "2", "0"}
            Using form As Form1 = Started()
                ModeItem(form, code).PerformClick()
                Assert.Equal(code, SavedValue("Player"))
            End Using
            Using form As Form1 = Started()
                Assert.True(ModeItem(form, code).Checked)
                Assert.Equal(1, {form.WMP, form.AM, form.LS, form.AM2D}.Count(Function(item) item.Checked))
                Assert.Equal(code <> "2", form.Timer.Enabled)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AboutShowsTheAboutPageAndOkGoesBack()
        Using form As Form1 = Started()
            form.About.PerformClick()
            Assert.True(form.Label1.Visible)
            ' Here the about page replaces the lyrics text box rather than showing beside it.
            Assert.False(form.TextBox1.Visible)
            form.AboutButton.PerformClick()
            Assert.False(form.Label1.Visible)
            Assert.True(form.TextBox1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub QuitClosesTheProgram()
        Dim form As Form1 = Started()
        form.MenuQuit.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub FontSizeSetsTheLyricsFontIsSavedAndAnUnknownValueFallsBackToNormal()
        Using form As Form1 = Started()
            ' Each tuple holds the menu item, the point size it must give and the code it must
            ' save: 1 gives 10, 2 gives 12 and 3 gives 14; the order makes every click change the
            ' size.
            For Each choice In {(form.MenuFontSize2, 12.0F, "2"), (form.MenuFontSize1, 10.0F, "1"), (form.MenuFontSize3, 14.0F, "3")}
                choice.Item1.PerformClick()
                Assert.True(choice.Item1.Checked)
                Assert.Equal(choice.Item2, form.TextBox1.Font.Size)
                Assert.Equal(choice.Item3, SavedValue("FontSize"))
            Next
        End Using
        Using form As Form1 = Started()
            Assert.True(form.MenuFontSize3.Checked)
            Assert.Equal(14.0F, form.TextBox1.Font.Size)
        End Using
        ' "7" is no known code, so the next start must fall back to size 1 at 10 points, uncheck
        ' item 3 and write "1" back.
        SetSaved("FontSize", "7")
        Using form As Form1 = Started()
            Assert.True(form.MenuFontSize1.Checked)
            Assert.False(form.MenuFontSize3.Checked)
            Assert.Equal(10.0F, form.TextBox1.Font.Size)
            Assert.Equal("1", SavedValue("FontSize"))
        End Using
    End Sub

    <Fact>
    Public Sub ManualSearchNeedsBothFieldsThenShowsTheDecodedLyrics()
        UseLyricsServer()
        Using form As Form1 = Started()
            form.LS.PerformClick()
            form.TextBoxArtist.Text = "tin lantern"
            Assert.True(ShowsMessageBox(AddressOf form.ButtonSearch.PerformClick))
            Assert.True(form.ButtonSearch.Visible)
            form.TextBoxTitle.Text = "harbour lights"
            form.ButtonSearch.PerformClick()
            Assert.False(form.ButtonSearch.Visible)
            Assert.Equal("Harbour Lights - Tin Lantern" & vbCrLf & vbCrLf &
                         "Ropes & rust along the quay" & vbCrLf &
                         "The ferry hums a ""maybe""" & vbCrLf & vbCrLf &
                         "Count the lamps & count the tide" & vbCrLf &
                         "Harbour lights on the far side" & vbCrLf, form.TextBox1.Text)
            form.LS.PerformClick()
            form.TextBoxTitle.Text = "Salt & Smoke"
            form.ButtonSearch.PerformClick()
            Assert.Equal("Salt & Smoke - Tin Lantern" & vbCrLf & vbCrLf &
                         "Salt on the window, smoke in the hall" & vbCrLf, form.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AFailedFetchOffersRetryWhichFetchesTheSamePairAgain()
        UseLyricsServer()
        Dim song As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "songs", "Late Arrival - Second Try.txt")
        Using form As Form1 = Started()
            form.LS.PerformClick()
            form.TextBoxArtist.Text = "Late Arrival"
            form.TextBoxTitle.Text = "Second Try"
            form.ButtonSearch.PerformClick()
            Assert.Equal("Error while retrieving lyrics.", form.TextBox1.Text)
            Assert.True(form.ButtonRetry.Visible)
            ' The file appears only after the failure, so the Retry can succeed only by asking
            ' again for the same pair; Finally removes it whatever the outcome.
            File.WriteAllText(song, "Here at last")
            Try
                form.ButtonRetry.PerformClick()
            Finally
                File.Delete(song)
            End Try
            Assert.Equal("Second Try - Late Arrival" & vbCrLf & vbCrLf & "Here at last" & vbCrLf, form.TextBox1.Text)
            Assert.False(form.ButtonRetry.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EachPlayerModeShowsTheLyricsOfEachNewSongThePlayerReports()
        UseLyricsServer()
        For Each mode In {("wmp", "0"), ("am", "1"), ("am2d", "3")}
            Using form As Form1 = Started()
                ModeItem(form, mode.Item2).PerformClick()
                PlayerReports(mode.Item1, "Tin Lantern", "Harbour Lights")
                Assert.True(WaitFor(Function() form.TextBox1.Text.StartsWith("Harbour Lights - Tin Lantern")), mode.Item1)
                ' With the artist empty, the text must still show the earlier song after 2.5
                ' seconds of timer ticks, so a pair lacking the artist must not be fetched.
                PlayerReports(mode.Item1, "", "Quiet Engine")
                Assert.False(WaitFor(Function() Not form.TextBox1.Text.StartsWith("Harbour Lights"), 2.5), mode.Item1)
                PlayerReports(mode.Item1, "Juniper Row", "Quiet Engine")
                Assert.True(WaitFor(Function() form.TextBox1.Text.StartsWith("Quiet Engine - Juniper Row")), mode.Item1)
            End Using
        Next
    End Sub
End Class
