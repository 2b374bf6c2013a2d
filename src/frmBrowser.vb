' A browser form built around a WebBrowser control for a parent-controlled setting, with DB
' supplying the home page, favorites, allowed sites and password and lockdown flags. Every
' navigation passes through Browser_BeforeNavigate2, which filters by scheme and allowed sites and
' reports each block through a timed info bar. With DB.LockDown set, loading or saving options
' makes the form borderless, maximized and topmost, hooks the keyboard and disables the task
' manager; closing then needs the parent password, which undoes both. After each navigation the
' new document's key and context-menu events are routed into Browser_DHTMLStandardEvent. Favorites
' come from DB, and one BackgroundWorker per item fetches its icon and hands it back through
' BeginInvoke.
Imports mshtml

Public Class frmBrowser
    ''' <summary>
    ''' One hook instance serves load, options and closing: it is hooked whenever lockdown is
    ''' applied and unhooked on exit or when lockdown is turned off.
    ''' </summary>
    Dim KeyboardHook As New KeyboardHook
    Dim Doc As HTMLDocument
    ''' <summary>
    ''' Replaced on every completed navigation; the field keeps the latest document handler
    ''' referenced from the form.
    ''' </summary>
    Dim Handler As DhtmlEventHandler

    ''' <summary>
    ''' In lockdown only an OK from the password dialog lets the close go ahead; without lockdown
    ''' the database is closed straight away.
    ''' </summary>
    Private Sub frmBrowser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Check to see if lockdown is enabled
        If DB.LockDown Then
            ' Show the password form
            Dim f As New frmPassword()
            f.lblPassword.Text = "Please enter the parent password to exit:"

            ' Check the result of the password prompt
            If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                e.Cancel = True
            End If
            f.Dispose()

            ' Returning here leaves the hook, the task manager state and the database as they
            ' were, so a refused close changes nothing.
            If e.Cancel = True Then Exit Sub

            ' unhook keyboard so windows form close will work
            KeyboardHook.UnhookKeyboard()
            TaskManager.Enable()
        End If
        ' Reached by every close that was not cancelled, whether or not lockdown is on.
        DB.CloseDatabase()
    End Sub

    ''' <summary>
    ''' Alt takes priority over Ctrl, and Escape and F5 act only when neither is held. Shortcuts go
    ''' through PerformClick so the button handlers, including the print password check, still
    ''' apply.
    ''' </summary>
    Private Sub frmBrowser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' alt shortcuts
        If e.Alt Then
            Select Case e.KeyCode
                Case Keys.Left
                    btnBack.PerformClick()
                Case Keys.Right
                    btnForward.PerformClick()
                Case Keys.Home
                    btnHome.PerformClick()
            End Select

            ' ctrl shortcuts
        ElseIf e.Control Then
            Select Case e.KeyCode
                Case Keys.P
                    btnPrint.PerformClick()
                Case Keys.D
                    cboAddress.Focus()
            End Select

            ' function keys
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    Browser.Stop()
                Case Keys.F5
                    Browser.Refresh()
            End Select
        End If
    End Sub

    Private Sub frmBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim args As String() = Environment.GetCommandLineArgs

        ' Do we have a url on the command line?
        If args.Length > 1 Then
            ' Navigate to the URL on the command line
            Browser.Navigate2(args(1))
        Else
            ' Navigate to the home page
            btnHome.PerformClick()
        End If

        ' enable cross thread calls
        Control.CheckForIllegalCrossThreadCalls = False

        ' load the favorites
        LoadFavorites()

        ' do we want lockdown?
        If DB.LockDown Then
            ' Disable certain options
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.TopMost = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized

            ' Add the lockdown functionality
            btnExit.Visible = True
            ' Hooked only after the window is set up; frmBrowser_FormClosing and btnOptions_Click
            ' are the places that undo this pair of calls.
            KeyboardHook.HookKeyboard()
            TaskManager.Disable()
        Else
            btnExit.Visible = False
        End If
    End Sub

    Private Sub frmBrowser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The address box gets whatever width the other toolbar items leave. Example: an 800 pixel
        ' toolbar with 10 of margin and padding and 400 taken by the other items leaves 390 before
        ' the address box's own margin.
        Dim Width As Integer = Toolbar.Width - Toolbar.Margin.Horizontal - Toolbar.Padding.Horizontal
        Toolbar.Visible = True
        For Each ctl As ToolStripItem In Toolbar.Items
            If ctl IsNot cboAddress Then
                Width -= ctl.Width + ctl.Margin.Horizontal
            End If
        Next
        ' The loop subtracts btnExit like any other item, but it is hidden when lockdown is off,
        ' so its width is given back to the address box.
        If DB.LockDown = False Then
            Width += btnExit.Width + btnExit.Margin.Horizontal
        End If
        cboAddress.Width = Width - cboAddress.Margin.Horizontal
    End Sub

    ''' <summary>
    ''' Rebuilds the dropdown from DB.GetFavorites: the Name column becomes the text and the URL is
    ''' kept in ToolTipText, which mnuFavorite_Click and FavIconWorker_DoWork read back as the
    ''' address. An empty table leaves an empty menu.
    ''' </summary>
    Public Sub LoadFavorites()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Dim dt As DataTable = DB.GetFavorites

        ' Clear the favorites menu item
        btnFavorites.DropDownItems.Clear()

        ' Loop through the favorites in the table
        For Each dr As DataRow In dt.Rows
            ' Add a favorite for each item
            Dim Favorite As New ToolStripMenuItem
            With Favorite
                .Text = dr.Item("Name").ToString
                .ToolTipText = dr.Item("URL").ToString
                ' A generic document icon stays in place until the worker supplies a fetched icon.
                .Image = My.Resources.ICO_DOCUMENT.ToBitmap
                Dim FavIconWorker As New System.ComponentModel.BackgroundWorker
                AddHandler FavIconWorker.DoWork, AddressOf FavIconWorker_DoWork
                ' The menu item itself is the worker's argument, so each worker knows which item
                ' to update; the workers for all favorites run concurrently.
                FavIconWorker.RunWorkerAsync(Favorite)
                AddHandler Favorite.Click, AddressOf mnuFavorite_Click
            End With
            btnFavorites.DropDownItems.Add(Favorite)
        Next
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Go back a page
        Browser.GoBack()
    End Sub

    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click
        ' Go forward a page
        Browser.GoForward()
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Stop browsing
        Browser.Stop()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refresh the page
        Browser.Refresh()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Go to the homepage
        Browser.Navigate(DB.HomePage)
    End Sub

    Private Sub mnuFavorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Navigate to the favorite URL
        Dim f As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' The favorite's address was stored in ToolTipText by LoadFavorites.
        Browser.Navigate(f.ToolTipText)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Check to see if we have to show the password prompt
        Dim DoPrint As Boolean = False
        ' DoPrint becomes True only when no password is required or the prompt returns OK.
        If DB.PrintPassword Then
            ' Show the password form
            Dim f As New frmPassword()
            f.lblPassword.Text = "Please enter the parent password to print:"

            ' Check the result of the password prompt
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                DoPrint = True
            End If
            f.Dispose()
        Else
            DoPrint = True
        End If

        ' Print the page
        If DoPrint Then
            ' Opens the print preview rather than printing straight away.
            Browser.ExecWB(SHDocVw.OLECMDID.OLECMDID_PRINTPREVIEW, SHDocVw.OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT)
        End If
    End Sub

    Private Sub cboAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAddress.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on an empty box does nothing, and the key press is then not suppressed.
                If Len(cboAddress.Text) > 0 Then
                    ' Navigate to the address in the combobox
                    Browser.Navigate(cboAddress.Text)

                    ' Suppress the beep sound Windows makes
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The password comes first, and only an OK from frmOptions reapplies favorites and lockdown,
    ''' reading the flag from DB again.
    ''' </summary>
    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' Show the password form
        Dim f As New frmPassword()
        f.lblPassword.Text = "Please enter the parent password to change options:"

        ' Check the result of the password prompt
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim Options As New frmOptions()
            If Options.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Reload favourites
                btnFavorites.DropDownItems.Clear()
                LoadFavorites()

                If DB.LockDown Then
                    ' Fix the display with lockdown
                    Me.Hide()
                    Me.MaximizeBox = False
                    Me.MinimizeBox = False
                    Me.TopMost = True
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    Me.Show()
                    Me.WindowState = FormWindowState.Maximized

                    ' Add the lockdown functionality
                    btnExit.Visible = True
                    KeyboardHook.HookKeyboard()
                    TaskManager.Disable()
                Else
                    ' Fix the display with lockdown disabled
                    Me.MaximizeBox = True
                    Me.MinimizeBox = True
                    Me.TopMost = False
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                    btnExit.Visible = False
                    KeyboardHook.UnhookKeyboard()
                    TaskManager.Enable()
                End If
            End If
            Options.Dispose()
        End If
        f.Dispose()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Close raises FormClosing, so in lockdown the password is still asked here.
        Me.Close()
    End Sub

    Private Sub Browser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles Browser.BeforeNavigate2
        Try
            ' Compared in lower case, so "About:Blank" is cancelled too.
            If e.uRL.ToString.ToLower = "about:blank" Then
                e.cancel = True
                Exit Sub
            End If

            If Not Uri.IsWellFormedUriString(e.uRL, UriKind.Absolute) Then
                cboAddress.Focus()
                MsgBox("The address entered is not valid.", MsgBoxStyle.Exclamation, "Invalid Address")
                e.cancel = True
                Exit Sub
            End If

            Dim u As New Uri(e.uRL)
            Select Case u.Scheme.ToLower
                Case "http", "https"
                    ' Cancel the navigation if the URL is not allowed
                    If DB.AllowAllSites Then
                        e.cancel = False
                    Else
                        ' Navigation goes ahead exactly when DB.IsUrlAllowed returns True for the
                        ' full URL.
                        e.cancel = Not DB.IsUrlAllowed(e.uRL)
                    End If

                    If e.cancel Then ShowInfoBar("Little Explorer blocked site '" + u.Host + "' because it is not in the allowed sites list.")

                Case "javascript"
                    ' Allow javascript links to operate
                    Exit Sub

                Case "mailto"
                    ' Disallow mailto links
                    e.cancel = True
                    ShowInfoBar("Little Explorer blocked '" + e.uRL.ToString + "' because it is an e-mail link.")

                Case "aim", "msnim", "ymsgr"
                    ' Disallow instant messaging links
                    e.cancel = True
                    ShowInfoBar("Little Explorer blocked '" + e.uRL.ToString + "' because it is an instant messaging link.")

                Case Else
                    ' Invalid or unknown URL
                    e.cancel = True
                    ShowInfoBar("Little Explorer blocked '" + e.uRL.ToString + "' because the link type is not allowed.")
            End Select

        Catch ex As Exception
            ' Any failure in the checks is shown in frmException; e.cancel keeps whatever was set
            ' before the exception.
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_CommandStateChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_CommandStateChangeEvent) Handles Browser.CommandStateChange
        ' Update the UI with the navigation status
        Try
            Select Case e.command
                Case SHDocVw.CommandStateChangeConstants.CSC_NAVIGATEBACK
                    ' Back and forward stay enabled only while the control reports history in that
                    ' direction.
                    btnBack.Enabled = e.enable
                Case SHDocVw.CommandStateChangeConstants.CSC_NAVIGATEFORWARD
                    btnForward.Enabled = e.enable
                Case SHDocVw.CommandStateChangeConstants.CSC_UPDATECOMMANDS
                    ' On a general command update the stop button follows whether the control is
                    ' still busy.
                    btnStop.Enabled = Browser.Busy
            End Select
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_NavigateComplete2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles Browser.NavigateComplete2
        ' Each navigation can produce a new document object, so the DHTML handlers are attached
        ' again here.
        Me.HookDocumentEvents()
        Dim u As New Uri(e.uRL)
        Select Case u.Scheme.ToLower
            ' Only http and https addresses are shown in the address box.
            Case "http", "https"
                cboAddress.Text = e.uRL.ToString
        End Select

        ' Add the URL to the combobox
        If Not cboAddress.Items.Contains(e.uRL) AndAlso Not e.uRL.ToString.ToLower.StartsWith("javascript") Then
            cboAddress.Items.Add(e.uRL)
        End If
    End Sub

    Private Sub Browser_DHTMLStandardEvent(ByVal e As mshtml.IHTMLEventObj)
        Try
            ' Letter codes line up with the DOM keyCode, so Ctrl+P arrives as 80, which equals
            ' Keys.P.
            Select Case e.type
                Case "keydown"
                    If e.ctrlKey Then
                        Select Case e.keyCode
                            Case Keys.P ' print
                                btnPrint.PerformClick()
                                e.keyCode = 0
                            Case Keys.D ' url
                                cboAddress.Focus()
                                e.keyCode = 0

                            ' disable save, find and new window
                            Case Keys.S, Keys.N, Keys.F
                                ' Save, find and new window get no action; zeroing keyCode only
                                ' marks them to be cancelled below.
                                e.keyCode = 0
                        End Select
                    End If
                    ' A zeroed keyCode marks the key as handled: bubbling stops and returnValue
                    ' False cancels the browser's own action.
                    If e.keyCode = 0 Then
                        e.cancelBubble = True
                        e.returnValue = False
                    End If
                Case "contextmenu"
                    ' disable the context menu
                    e.returnValue = False
            End Select
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_FileDownload(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_FileDownloadEvent) Handles Browser.FileDownload
        Try
            ' Don't allow file downloads
            If e.activeDocument = False Then
                e.cancel = True
                ' The message names the current page from LocationURL, not the file being
                ' downloaded.
                ShowInfoBar("Little Explorer blocked '" + Browser.LocationURL + "' from downloading a file.")
            End If
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_NewWindow2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles Browser.NewWindow2
        ' Open new windows in a popup form
        Try
            Dim f As New frmPopup
            ' Setting ppDisp to the popup control's Application makes the new window load in
            ' frmPopup instead of a separate browser.
            f.Browser.RegisterAsBrowser = True
            e.ppDisp = f.Browser.Application
            ' In lockdown the popup also stays on top and cannot be minimized.
            If DB.LockDown Then
                f.TopMost = True
                f.MinimizeBox = False
            End If
            ' Shown with this form as owner, without blocking.
            f.Show(Me)
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_ProgressChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles Browser.ProgressChange
        ' Update the UI with the navigation status
        Try
            ' Maximum is set before Value so a new, larger range is in place first. A negative or
            ' too-large progress makes the ProgressBar throw, which the empty Catch ignores,
            ' leaving the bar unchanged.
            pgrsLoading.Maximum = e.progressMax
            pgrsLoading.Value = e.progress
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Browser_SetSecureLockIcon(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_SetSecureLockIconEvent) Handles Browser.SetSecureLockIcon
        ' Update the UI based on the SSL security
        Try
            ' Zero means no secure lock icon, giving the normal colours; any other value turns the
            ' address box yellow.
            If e.secureLockIcon = 0 Then
                cboAddress.ForeColor = SystemColors.WindowText
                cboAddress.BackColor = SystemColors.Window
            Else
                cboAddress.ForeColor = Color.Black
                cboAddress.BackColor = Color.FromArgb(255, 255, 128)
            End If
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles Browser.StatusTextChange
        ' Update the status text with the current status
        Try
            lblStatus.Text = e.text
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_TitleChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_TitleChangeEvent) Handles Browser.TitleChange
        ' Update the form's title with the web page title
        Try
            ' A page with no title shows just "Little Explorer".
            If Len(e.text) = 0 Then
                Me.Text = "Little Explorer"
            Else
                Me.Text = e.text + " - Little Explorer"
            End If
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub Browser_WindowClosing(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowClosingEvent) Handles Browser.WindowClosing
        ' Disable the page being closed
        Try
            ' Every request from the page to close its window is refused.
            e.cancel = True
        Catch ex As Exception
            Dim f As New frmException(ex)
            f.ShowDialog(Me)
        End Try
    End Sub

    Private Sub tmrHideInfoBar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrHideInfoBar.Tick
        ' Stopping first makes each timer start hide the bar only once.
        tmrHideInfoBar.Stop()
        pnlInfoBar.Visible = False
    End Sub

    Private Sub ShowInfoBar(ByVal Text As String)
        ' Show the infobar
        lblInfoBar.Text = Text
        pnlInfoBar.Visible = True

        ' Play the sound
        Try
            ' The sound file is expected next to the executable; a missing or unplayable file is
            ' ignored.
            My.Computer.Audio.Play(Application.StartupPath & "\blocked.wav")
        Catch
        End Try

        ' Set the infobar timer
        tmrHideInfoBar.Stop()
        tmrHideInfoBar.Start()
    End Sub

    Private Sub FavIconWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Runs on a worker thread and reads the address from the item's ToolTipText.
        Dim existingFav = CType(e.Argument, ToolStripMenuItem)
        ' When no icon comes back, the placeholder set by LoadFavorites stays.
        Dim bmp As Image = FavIcon.GetFavIcon(existingFav.ToolTipText)
        ' The menu belongs to the form's thread, so the icon is handed over to it.
        If (bmp IsNot Nothing) And (existingFav IsNot Nothing) Then Me.BeginInvoke(New MethodInvoker(Sub() existingFav.Image = bmp))

        ' Cleanup the background worker
        Dim FavIconWorker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        ' Each worker disposes itself once its single job is done.
        FavIconWorker.Dispose()
    End Sub

    ''' <summary>Create a Handler for the Doc's context menu and key down events</summary>
    Private Sub HookDocumentEvents()
        ' Before any page has loaded the document can be Nothing, and then nothing is hooked.
        Doc = CType(Browser.Document, HTMLDocument)
        If Not (Doc Is Nothing) Then
            Handler = New DhtmlEventHandler(Doc)
            ' One handler object serves both events, and Browser_DHTMLStandardEvent tells them
            ' apart by the event type.
            Handler.Handler = New DHTMLEvent(AddressOf Browser_DHTMLStandardEvent)
            CType(Doc, DispHTMLDocument).oncontextmenu = Handler
            CType(Doc, DispHTMLDocument).onkeydown = Handler
        End If
    End Sub
End Class
