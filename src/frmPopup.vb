''' <summary>
''' Hosts a web browser control in a popup window that filters what the page may do. Each navigation
''' request passes through Browser_BeforeNavigate2, which cancels blank pages, malformed addresses
''' and schemes other than http, https or javascript, and checks http(s) addresses with DB unless
''' all sites are allowed. Each block is reported through ShowInfoBar, which plays a sound and
''' restarts a timer that later hides the bar. After each navigation and when the form is first
''' shown, HookDocumentEvents routes the page's keydown and contextmenu events to
''' Browser_DHTMLStandardEvent. Windows that a page opens become new instances of this same form,
''' and script requests for size, position and resizing are applied to the form.
''' </summary>
Public Class frmPopup

  ''' <summary>
  ''' Holds the document whose events are hooked. HookDocumentEvents replaces it together with
  ''' Handler each time it runs.
  ''' </summary>
  Private Doc As mshtml.HTMLDocument
  Private Handler As DhtmlEventHandler

  Private Sub Browser_BeforeNavigate2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_BeforeNavigate2Event) Handles Browser.BeforeNavigate2
    Try
      'Cancel blank pages
      If e.uRL.ToString.ToLower = "about:blank" Then
        ' The address is lowered first, so the comparison ignores case. A blank page is cancelled
        ' here and never reaches the scheme checks.
        e.cancel = True
        Exit Sub
      End If

      'Check is url is valid
      If Not Uri.IsWellFormedUriString(e.uRL, UriKind.Absolute) Then
        ' Only absolute, well-formed addresses get past this point. A relative or malformed one
        ' shows a message and is cancelled before it is parsed below.
        MsgBox("The address entered is not valid.", MsgBoxStyle.Exclamation, "Invalid Address")
        e.cancel = True
        Exit Sub
      End If

      'Parse uri
      Dim url As Uri = New Uri(e.uRL)

      'Check scheme
      Select Case url.Scheme.ToLower
        Case "http", "https"
          'Allowed
          If DB.AllowAllSites Then
            e.cancel = False
          Else
            e.cancel = Not DB.IsUrlAllowed(e.uRL)
          End If
          If e.cancel Then
            ShowInfoBar("Little Explorer blocked site '" & url.Host & "' because it is not in the allowed sites list.")
          End If
        ' The cancel flag is left as it arrived, so script links run.
        Case "javascript"
          'Allow
        Case "mailto"
          'Block
          e.cancel = True
          ShowInfoBar("Little Explorer blocked '" & e.uRL.ToString & "' because it is an e-mail link.")
        Case "aim", "msnim", "ymsgr"
          'Block
          e.cancel = True
          ShowInfoBar("Little Explorer blocked '" & e.uRL.ToString & "' because it is an instant messaging link.")
        ' Any other scheme, such as ftp or file, is cancelled.
        Case Else
          'Block
          e.cancel = True
          ShowInfoBar("Little Explorer blocked '" & e.uRL.ToString & "' because the link type is not allowed.")
      End Select
    Catch ex As Exception
      ' Errors are shown in a modal frmException dialog owned by this form instead of propagating
      ' into the browser control. Most handlers below follow the same pattern.
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  ''' <summary>
  ''' This has no Handles clause. It receives the document's keydown and contextmenu events through
  ''' the DhtmlEventHandler set up in HookDocumentEvents.
  ''' </summary>
  Private Sub Browser_DHTMLStandardEvent(ByVal e As mshtml.IHTMLEventObj)
    Try
      Select Case e.type
        Case "keydown"
          If e.ctrlKey Then
            'Block CTRL-P, -F, -D, -N, -S
            Select Case e.keyCode
              ' The print, favorites, find, new window and save shortcuts.
              Case Keys.P, Keys.D, Keys.F, Keys.N, Keys.S
                ' A keyCode of 0 marks the key as blocked, and the check below then stops bubbling
                ' and the default action. A keydown whose keyCode already arrives as 0 is
                ' cancelled the same way, even without Ctrl.
                e.keyCode = 0
            End Select
          End If
          If e.keyCode = 0 Then
            'Block further processing of key, even by other handlers:
            e.cancelBubble = True
            e.returnValue = False
          End If
        Case "contextmenu"
          ' Returning false suppresses the right-click menu on every page shown here.
          e.returnValue = False
      End Select
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_FileDownload(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_FileDownloadEvent) Handles Browser.FileDownload
    Try
      ' Downloads are cancelled unless activeDocument is set. The message names the current page
      ' address, not the file.
      If Not e.activeDocument Then
        e.cancel = True
        ShowInfoBar("Little Explorer blocked '" & Browser.LocationURL & "' from downloading a file.")
      End If
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_NewWindow2(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles Browser.NewWindow2
    Try
      ' Returning the new form's browser through ppDisp makes that browser host the window the
      ' page asked for, so the popup gets the same filtering. Under DB.LockDown it stays on top
      ' and cannot be minimised.
      Dim f As New frmPopup
      f.Browser.RegisterAsBrowser = True
      e.ppDisp = f.Browser.Application
      If DB.LockDown Then
        f.TopMost = True
        f.MinimizeBox = False
      End If
      f.Show(Me)
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_OnStatusBar(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_OnStatusBarEvent) Handles Browser.OnStatusBar
    Try
      ' Shows or hides the status strip as the page requests.
      StatusBar.Visible = e.statusBar
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_ProgressChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles Browser.ProgressChange
    Try
      ' Maximum is set before Value so that Value is checked against the new range. Any exception
      ' here is ignored rather than shown.
      pgrsLoading.Maximum = e.progressMax
      pgrsLoading.Value = e.progress
    Catch ex As Exception
    End Try
  End Sub

  Private Sub Browser_StatusTextChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles Browser.StatusTextChange
    Try
      lblStatus.Text = e.text
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_TitleChange(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_TitleChangeEvent) Handles Browser.TitleChange
    Try
      ' An empty title gives "Little Explorer", while a page titled "Home" gives "Home - Little
      ' Explorer".
      If Len(e.text) = 0 Then
        Me.Text = "Little Explorer"
      Else
        Me.Text = e.text & " - Little Explorer"
      End If
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowClosing(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowClosingEvent) Handles Browser.WindowClosing
    Try
      ' Closes the form when script in the page closes its window.
      Me.Close()
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowSetHeight(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowSetHeightEvent) Handles Browser.WindowSetHeight
    Try
      ' This and the left, top and width handlers apply script requests directly to the form's
      ' outer bounds.
      Me.Height = e.height
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowSetLeft(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowSetLeftEvent) Handles Browser.WindowSetLeft
    Try
      Me.Left = e.left
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowSetResizable(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowSetResizableEvent) Handles Browser.WindowSetResizable
    Try
      ' A resizable request restores the sizable border and maximise box, but under DB.LockDown
      ' the minimise box stays off, matching Browser_NewWindow2. A non-resizable request uses a
      ' fixed border with neither box.
      If e.resizable Then
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        If DB.LockDown Then
          Me.MinimizeBox = False
        Else
          Me.MinimizeBox = True
        End If
      Else
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
      End If
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowSetTop(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowSetTopEvent) Handles Browser.WindowSetTop
    Try
      Me.Top = e.top
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub Browser_WindowSetWidth(ByVal sender As Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_WindowSetWidthEvent) Handles Browser.WindowSetWidth
    Try
      Me.Width = e.width
    Catch ex As Exception
      Dim f As New frmException(ex)
      f.ShowDialog(Me)
    End Try
  End Sub

  Private Sub tmrHideInfoBar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrHideInfoBar.Tick
    ' The timer is stopped so the bar is hidden once per ShowInfoBar call, not on every tick.
    tmrHideInfoBar.Stop()
    pnlInfoBar.Visible = False
  End Sub

  Private Sub ShowInfoBar(ByVal Text As String)
    lblInfoBar.Text = Text
    pnlInfoBar.Visible = True
    Try
      ' Plays blocked.wav from the startup folder. Any failure to play it is ignored, so the bar
      ' still shows.
      My.Computer.Audio.Play(Application.StartupPath & "\blocked.wav")
    Catch
    End Try
    ' Stopping and then starting restarts the countdown, so a new message gets the full interval
    ' even while an earlier one is still showing.
    tmrHideInfoBar.Stop()
    tmrHideInfoBar.Start()
  End Sub

  Private Sub Browser_NavigateComplete2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles Browser.NavigateComplete2
    ' A completed navigation can bring a new document, so the hooks are attached again.
    HookDocumentEvents()
  End Sub

  Private Sub frmPopup_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    ' Hooks a document that is already loaded when the form first appears.
    HookDocumentEvents()
  End Sub

  Private Sub HookDocumentEvents()
    'Hook DHTML events
    Doc = Browser.Document
    ' Document is Nothing when no page is loaded, and then nothing is hooked. Otherwise a new
    ' handler replaces the previous one and serves both events.
    If Not Doc Is Nothing Then
      Handler = New DhtmlEventHandler(Doc)
      Handler.Handler = AddressOf Browser_DHTMLStandardEvent
      Doc.oncontextmenu = Handler
      Doc.onkeydown = Handler
    End If
  End Sub

  Private Sub frmPopup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
  End Sub
End Class
