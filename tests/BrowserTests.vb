Public Class BrowserTests
    Inherits ProgramTest

    ''' <summary>
    ''' Each test instance gets its own listener on a free port, and Dispose closes it.
    ''' </summary>
    Private Site As New TestSite

    Public Sub New()
        ' Page A's only link leads to B, and Tab then Return inside the page view follows it in
        ' the tests below.
        Site.Add("/a", "<html><head><title>Page A</title></head><body><p>Hello <a href=""/b"">to B</a></p></body></html>")
        Site.Add("/b", "<html><head><title>Page B</title></head><body>Second page</body></html>")
        ' The link has target _blank, which the popup test uses to get a separate frmPopup window.
        Site.Add("/popup", "<title>Pop</title><a href=""/b"" target=""_blank"">a new window</a>")
        ' Only the loopback address is allowed, so the same pages requested through 'localhost'
        ' fall outside the list.
        DB.AddAllowedSite("127.0.0.1")
        ' Root ends in a slash, so the home page is the /b path and the first title after Home is
        ' 'Page B'.
        DB.HomePage = Site.Root & "b"
    End Sub

    Private Sub StartAtHome()
        Start()
        Main.btnHome.PerformClick()
    End Sub

    ''' <summary>
    ''' Navigates the browser directly, so the address box and its own checks are bypassed and only
    ''' the program's filter decides.
    ''' </summary>
    Private Sub Go(ByVal URL As String)
        Main.Browser.Navigate(URL)
    End Sub

    ''' <summary>Presses keys on the X display in the control given the focus, as the user types them.</summary>
    Private Sub Press(ByVal Target As Control, ByVal Keys As String)
        ' The key goes to whichever window the X server has focused, so the form is activated and
        ' made active before the control takes the focus.
        Target.FindForm.Activate()
        WaitFor(Function() Form.ActiveForm Is Target.FindForm)
        Target.Focus()
        ' WaitForExit only waits for xdotool to send the key, and the form still has to handle it.
        Diagnostics.Process.Start("xdotool", "key " & Keys).WaitForExit()
        ' Pumps messages for a fixed 300 ms so the key and any navigation it starts can run.
        Dim Until As Date = Now.AddMilliseconds(300)
        Do While Now < Until
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub TypingAnAddressGoesThereAndTheFormFollowsThePage()
        StartAtHome()
        ' The request count is compared before and after, so an empty address must send no request
        ' and must show no dialog.
        Dim Asked As Integer = Site.Requests.Count
        Main.cboAddress.Text = ""
        Press(Main.cboAddress.Control, "Return")
        Assert.Equal(Asked, Site.Requests.Count)
        Assert.Empty(Dialogs)
        ' A valid address loads A, adds the program's name to the title, sets the status to Done,
        ' adds the address to the drop-down history and leaves the normal background colour.
        Main.cboAddress.Text = Site.Root & "a"
        Press(Main.cboAddress.Control, "Return")
        Assert.Equal("Page A - Little Explorer", Main.Text)
        Assert.Equal("Done", Main.lblStatus.Text)
        Assert.Contains(Site.Root & "a", Main.cboAddress.Items.Cast(Of Object).Select(Function(I) I.ToString))
        Assert.Equal(SystemColors.Window, Main.cboAddress.BackColor)
        ' Text that is not an address shows exactly one 'Invalid Address' box and leaves page A
        ' loaded.
        Main.cboAddress.Text = "not an address"
        Press(Main.cboAddress.Control, "Return")
        Assert.Equal({"MessageBoxForm: Invalid Address"}, Dialogs)
        Assert.Equal("Page A - Little Explorer", Main.Text)
    End Sub

    <Fact>
    Public Sub ButtonsAndKeysMoveThroughThePages()
        StartAtHome()
        Assert.Equal("Page B - Little Explorer", Main.Text)
        Go(Site.Root & "a")
        ' After one navigation from home there is history behind but none ahead.
        Assert.True(Main.btnBack.Enabled)
        Assert.False(Main.btnForward.Enabled)
        Main.btnBack.PerformClick()
        Assert.Equal("Page B - Little Explorer", Main.Text)
        Assert.True(Main.btnForward.Enabled)
        ' Alt+Right and alt+Left move forward and back while the address box has the focus.
        Press(Main.cboAddress.Control, "alt+Right")
        Assert.Equal("Page A - Little Explorer", Main.Text)
        Press(Main.cboAddress.Control, "alt+Left")
        Assert.Equal("Page B - Little Explorer", Main.Text)
        Go(Site.Root & "a")
        Press(Main.cboAddress.Control, "alt+Home")
        Assert.Equal("Page B - Little Explorer", Main.Text)
        ' For F5 only an increase is asserted, but the Refresh button below must cause exactly one
        ' request.
        Dim Asked As Integer = Site.Requests.Count
        Press(Main.cboAddress.Control, "F5")
        Assert.True(Site.Requests.Count > Asked)
        Asked = Site.Requests.Count
        Main.btnRefresh.PerformClick()
        Assert.Equal(Asked + 1, Site.Requests.Count)
        ' Stop and Escape are only exercised here, and nothing is asserted about their effect.
        Main.btnStop.PerformClick()
        Press(Main.cboAddress.Control, "Escape")
        Main.btnPrint.Select()
        ' Ctrl+d is sent to the toolbar that owns the Print button, not to the page, and it must
        ' move the focus to the address box.
        Press(Main.btnPrint.Owner, "ctrl+d")
        Assert.True(Main.cboAddress.Focused)
    End Sub

    <Fact>
    Public Sub TheFilterBlocksWhatItsRulesBlock()
        ' The path is the same /a that loads later, but 'localhost' is not on the allowed list.
        Dim Blocked As String = Site.Root.Replace("127.0.0.1", "localhost") & "a"
        StartAtHome()
        ' Each key is a URL to try, and each value is the ending the info bar text must have for
        ' it.
        Dim Cases As New Dictionary(Of String, String) From {
            {Blocked, "blocked site 'localhost' because it is not in the allowed sites list."},
            {"mailto:someone@example.org", "because it is an e-mail link."},
            {"aim:goim?screenname=someone", "because it is an instant messaging link."},
            {"ftp://127.0.0.1/file", "because the link type is not allowed."}}
        For Each Rule In Cases
            ' The bar is hidden before each case, so its being visible afterward shows that this
            ' navigation raised it.
            Main.pnlInfoBar.Visible = False
            Go(Rule.Key)
            Assert.True(Main.pnlInfoBar.Visible)
            Assert.EndsWith(Rule.Value, Main.lblInfoBar.Text)
            Assert.Equal("Page B - Little Explorer", Main.Text)
        Next
        ' Waits for the last case's bar to hide itself, so the later check that it is hidden means
        ' something.
        WaitFor(Function() Not Main.pnlInfoBar.Visible)
        ' With AllowAllSites set, the host check no longer applies, page A loads and no bar is
        ' shown.
        DB.AllowAllSites = True
        Go(Blocked)
        Assert.Equal("Page A - Little Explorer", Main.Text)
        Assert.False(Main.pnlInfoBar.Visible)
    End Sub

    <Fact>
    Public Sub ANewWindowOpensInAPopupWithTheSameFilter()
        StartAtHome()
        Go(Site.Root & "a")
        ' A link with no target opens inside the main form.
        Press(Main.Browser.Controls(0), "Tab Return")
        Assert.Equal("Page B - Little Explorer", Main.Text)
        Main.cboAddress.Focus()
        Assert.True(Main.cboAddress.Focused)
        ' The _blank link must open exactly one frmPopup, because Single fails on none or several.
        ' The popup loads B while the main form keeps the popup page.
        Go(Site.Root & "popup")
        Press(Main.Browser.Controls(0), "Tab Return")
        WaitFor(Function() Application.OpenForms.OfType(Of frmPopup).Any)
        Dim Popup As frmPopup = Application.OpenForms.OfType(Of frmPopup).Single
        Assert.Equal("Page B - Little Explorer", Popup.Text)
        Assert.Equal("Pop - Little Explorer", Main.Text)
        ' The popup applies the same allowed-sites check and shows its own info bar.
        Popup.Browser.Navigate(Site.Root.Replace("127.0.0.1", "localhost") & "a")
        Assert.True(Popup.pnlInfoBar.Visible)
        Assert.EndsWith("blocked site 'localhost' because it is not in the allowed sites list.", Popup.lblInfoBar.Text)
    End Sub

    <Fact>
    Public Sub ThePageSizesPlacesAndClosesItsPopup()
        ' The window.open features ask for 300×200 at (10, 20), not resizable and with no status
        ' bar. The asserts below map them to Size, Location, a fixed border, no maximize box and a
        ' hidden status bar.
        Site.Add("/opener", "<a href=""javascript:window.open('/closer','w','width=300,height=200,left=10,top=20,resizable=no,status=no')"">open</a>")
        Site.Add("/closer", "<title>Closer</title><a href=""javascript:window.close()"">close</a>")
        StartAtHome()
        Go(Site.Root & "opener")
        Press(Main.Browser.Controls(0), "Tab Return")
        Dim Popup As frmPopup = Application.OpenForms.OfType(Of frmPopup).Single
        Assert.Equal("Closer - Little Explorer", Popup.Text)
        Assert.Equal(New Size(300, 200), Popup.Size)
        Assert.Equal(New Point(10, 20), Popup.Location)
        Assert.Equal(FormBorderStyle.Fixed3D, Popup.FormBorderStyle)
        Assert.False(Popup.MaximizeBox Or Popup.StatusBar.Visible)
        ' Ctrl+p inside the popup must open no dialog, while the same keys in the main page open
        ' print preview.
        Press(Popup.Browser.Controls(0), "ctrl+p")
        Assert.Empty(Dialogs)
        Press(Popup.Browser.Controls(0), "Tab Return")
        Assert.True(Popup.IsDisposed)
        ' The same window.close() link in the main form's page must not close the main form.
        Go(Site.Root & "closer")
        Press(Main.Browser.Controls(0), "Tab Return")
        Assert.False(Main.IsDisposed)
    End Sub

    <Fact>
    Public Sub AFileDownloadIsBlocked()
        ' A zip content type makes the response a download rather than a page.
        Site.Add("/game.zip", "application/zip", {1, 2, 3})
        StartAtHome()
        Go(Site.Root & "game.zip")
        ' The file is requested but refused. The info bar names the page that was showing (B), and
        ' B stays loaded.
        Assert.True(Site.Asked("/game.zip"))
        Assert.Equal("Little Explorer blocked '" & Site.Root & "b' from downloading a file.", Main.lblInfoBar.Text)
        Assert.Equal("Page B - Little Explorer", Main.Text)
    End Sub

    <Fact>
    Public Sub KeysAndRightClicksInsideThePageGoToThePage()
        StartAtHome()
        ' The page view is the browser control's first child, and keys sent to it reach the page
        ' rather than the address box.
        Dim View As Control = Main.Browser.Controls(0)
        Press(View, "ctrl+p")
        Assert.Equal("PrintPreviewDialog: ", Dialogs(0))
        Press(View, "ctrl+d")
        Assert.True(Main.cboAddress.Focused)
        ' The context menu is shown by code and must no longer be visible after one pass of the
        ' message loop.
        View.ContextMenuStrip.Show(View, Point.Empty)
        Application.DoEvents()
        Assert.False(View.ContextMenuStrip.Visible)
    End Sub

    ''' <summary>
    ''' Serves the PNG bytes of the home button image as a site icon, so the favorite views have a
    ''' real image to load.
    ''' </summary>
    Private Shared Function IconPng() As Byte()
        Dim Png As New IO.MemoryStream
        My.Resources.IMG_HOME.Save(Png, Imaging.ImageFormat.Png)
        Return Png.ToArray
    End Function

    ''' <summary>
    ''' The site icons arrive while the form's thread sleeps, and show only once it is free: the
    ''' menu and the list of Options belong to that thread.
    ''' </summary>
    <Fact>
    Public Sub TheFavoritesMenuGoesToAFavorite()
        ' /favicon.ico at the site root is where the icon lookup falls back when a page links no
        ' icon.
        Site.Add("/favicon.ico", "image/png", IconPng)
        DB.AddFavorite("Page A", Site.Root & "a")
        StartAtHome()
        ' Reloads the menu with the form up, and the one stored favorite must be its only item.
        Main.LoadFavorites()
        Dim Favorite As ToolStripItem = Main.btnFavorites.DropDownItems.Cast(Of ToolStripItem).Single
        ' The item's first image is kept. After a one-second sleep of the form's thread it must be
        ' the same object, and it changes only once messages are pumped.
        Dim Document As Image = Favorite.Image
        Threading.Thread.Sleep(1000)
        Assert.Same(Document, Favorite.Image)
        WaitFor(Function() Favorite.Image IsNot Document)
        Assert.Equal("Page A", Favorite.Text)
        Favorite.PerformClick()
        Assert.Equal("Page A - Little Explorer", Main.Text)

        Dim Before As String = Nothing, After As String = Nothing
        ' Each answer now waits 500 ms, so the icon is not ready when the Options list is filled.
        Site.Delay = 500
        Answers.Enqueue(Password(DB.Password))
        Answers.Enqueue(Sub(F)
                            Dim Item As ListViewItem = CType(F, frmOptions).lvwFavorites.Items(0)
                            ' A 2 s sleep on the dialog's thread, longer than the 500 ms delay,
                            ' still leaves ImageKey empty. The key, which is the favorite's URL,
                            ' appears only after messages are pumped.
                            Threading.Thread.Sleep(2000)
                            Before = Item.ImageKey
                            WaitFor(Function() Item.ImageKey <> "")
                            After = Item.ImageKey
                            CType(F, frmOptions).btnCancel.PerformClick()
                        End Sub)
        Main.btnOptions.PerformClick()
        Assert.Equal("", Before)
        Assert.Equal(Site.Root & "a", After)
    End Sub

    <Fact>
    Public Sub FavIconFindsTheShortcutIconOrFallsBackToTheSiteRoot()
        Site.Add("/icon.png", "image/png", IconPng)
        Site.Add("/linked", "<head><LINK REL=""Shortcut Icon"" href=""icon.png""></head>")
        Assert.NotNull(FavIcon.GetFavIcon(Site.Root & "linked"))
        Assert.True(Site.Asked("/icon.png"))
        Assert.Null(FavIcon.GetFavIcon(Site.Root & "b"))
        Assert.True(Site.Asked("/favicon.ico"))
    End Sub

    Public Overrides Sub Dispose()
        ' The base class disposes the forms before the listener is closed.
        MyBase.Dispose()
        Site.Dispose()
    End Sub
End Class
