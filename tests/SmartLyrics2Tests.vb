Imports Form1 = SmartLyrics2.Form1

' 001: the older program, which hands the lyrics address to its WebBrowser (Mono's has no engine
' here and never shows, so these tests look at the other controls).
Public Class SmartLyrics2Tests
    Inherits ProgramTests(Of Form1)

    ' The menu item of each player code, in code order.
    Private Shared Function ModeItem(ByVal form As Form1, ByVal code As String) As MenuItem
        ' The code string becomes an index through CInt, so "0" gives WMP, "1" gives AM, "2" gives
        ' LS and "3" gives AM2D, the same order as the codes saved under "Player".
        Return {form.WMP, form.AM, form.LS, form.AM2D}(CInt(code))
    End Function

    <Fact>
    Public Sub FirstStartCreatesTheKeyAndALaterStartRestoresManualSearch()
        ' The base class constructor has just removed the keys, so this first form finds no saved
        ' player and must write "0", check WMP and start polling.
        Using form As Form1 = Started()
            Assert.Equal("0", SavedValue("Player"))
            Assert.True(form.WMP.Checked)
            Assert.True(form.Timer.Enabled)
        End Using
        ' Writing code 2 between the two forms stands in for an earlier manual-search choice,
        ' which the next start must turn into visible fields and a stopped timer.
        SetSaved("Player", "2")
        Using form As Form1 = Started()
            Assert.True(form.LS.Checked)
            Assert.True(form.TextBoxArtist.Visible)
            Assert.False(form.Timer.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AChosenModeIsCheckedSavedAndRestored()
        ' Each code is clicked in one form and checked in a new one, so only the saved value can
        ' carry it over; the order makes every pass start from a different saved code than it
        ' sets.
        For Each code As String In {"1", "3", "2", "0"}
            Using form As Form1 = Started()
                ModeItem(form, code).PerformClick()
                Assert.Equal(code, SavedValue("Player"))
            End Using
            Using form As Form1 = Started()
                Assert.True(ModeItem(form, code).Checked)
                ' Exactly one of the four items may be checked, so a check left over from the
                ' previous pass fails here.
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
            Assert.True(form.AboutButton.Visible)
            form.AboutButton.PerformClick()
            Assert.False(form.Label1.Visible)
            Assert.False(form.AboutButton.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub QuitClosesTheProgram()
        ' No Using block here, because the Quit item itself must close and dispose the form.
        Dim form As Form1 = Started()
        form.MenuQuit.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ManualSearchNeedsBothFieldsThenHidesTheFields()
        Using form As Form1 = Started()
            form.LS.PerformClick()
            form.TextBoxArtist.Text = "Tin Lantern"
            ' With only the artist filled in, the click must open a message box, which
            ' ShowsMessageBox closes, and the search button must stay up.
            Assert.True(ShowsMessageBox(AddressOf form.ButtonSearch.PerformClick))
            Assert.True(form.ButtonSearch.Visible)
            form.TextBoxTitle.Text = "Harbour Lights"
            form.ButtonSearch.PerformClick()
            Assert.False(form.ButtonSearch.Visible)
            Assert.False(form.TextBoxArtist.Visible)
        End Using
    End Sub
End Class
