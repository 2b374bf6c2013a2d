' Stand-in for Internet Explorer's WebBrowser control (AxSHDocVw, SHDocVw), a renderer that is not
' rebuilt here. It fetches http and https pages for real, raises the DWebBrowserEvents2 events the
' way the forms expect them, and shows a page in its plainest form: the title and the text, with
' links that can be clicked. Pages are fetched while the caller waits, so Stop has nothing to stop.
' Of a page's script it runs only window.open and window.close.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Namespace Global.SHDocVw

    Public Enum OLECMDID
        OLECMDID_PRINTPREVIEW = 7
    End Enum

    Public Enum OLECMDEXECOPT
        OLECMDEXECOPT_DODEFAULT = 0
    End Enum

    Public Enum CommandStateChangeConstants
        CSC_UPDATECOMMANDS = -1
        CSC_NAVIGATEFORWARD = 1
        CSC_NAVIGATEBACK = 2
    End Enum

End Namespace

Namespace Global.AxSHDocVw

    Public Class DWebBrowserEvents2_BeforeNavigate2Event
        Public uRL As Object
        Public cancel As Boolean
    End Class

    Public Class DWebBrowserEvents2_NavigateComplete2Event
        Public uRL As Object
    End Class

    Public Class DWebBrowserEvents2_CommandStateChangeEvent
        Public command As Integer
        Public enable As Boolean
    End Class

    Public Class DWebBrowserEvents2_FileDownloadEvent
        Public activeDocument As Boolean
        Public cancel As Boolean
    End Class

    Public Class DWebBrowserEvents2_NewWindow2Event
        Public ppDisp As Object
        Public cancel As Boolean
    End Class

    Public Class DWebBrowserEvents2_ProgressChangeEvent
        Public progress As Integer
        Public progressMax As Integer
    End Class

    Public Class DWebBrowserEvents2_SetSecureLockIconEvent
        Public secureLockIcon As Integer
    End Class

    Public Class DWebBrowserEvents2_StatusTextChangeEvent
        Public text As String
    End Class

    Public Class DWebBrowserEvents2_TitleChangeEvent
        Public text As String
    End Class

    Public Class DWebBrowserEvents2_WindowClosingEvent
        Public cancel As Boolean
    End Class

    Public Class DWebBrowserEvents2_OnStatusBarEvent
        Public statusBar As Boolean
    End Class

    Public Class DWebBrowserEvents2_WindowSetHeightEvent
        Public height As Integer
    End Class

    Public Class DWebBrowserEvents2_WindowSetLeftEvent
        Public left As Integer
    End Class

    Public Class DWebBrowserEvents2_WindowSetTopEvent
        Public top As Integer
    End Class

    Public Class DWebBrowserEvents2_WindowSetWidthEvent
        Public width As Integer
    End Class

    Public Class DWebBrowserEvents2_WindowSetResizableEvent
        Public resizable As Boolean
    End Class

    Public Class AxWebBrowser
        Inherits Panel
        Implements ISupportInitialize

        Public Event BeforeNavigate2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_BeforeNavigate2Event)
        Public Event NavigateComplete2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NavigateComplete2Event)
        Public Event CommandStateChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_CommandStateChangeEvent)
        Public Event FileDownload(ByVal sender As Object, ByVal e As DWebBrowserEvents2_FileDownloadEvent)
        Public Event NewWindow2(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow2Event)
        Public Event ProgressChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_ProgressChangeEvent)
        Public Event SetSecureLockIcon(ByVal sender As Object, ByVal e As DWebBrowserEvents2_SetSecureLockIconEvent)
        Public Event StatusTextChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)
        Public Event TitleChange(ByVal sender As Object, ByVal e As DWebBrowserEvents2_TitleChangeEvent)
        Public Event WindowClosing(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowClosingEvent)
        Public Event OnStatusBar(ByVal sender As Object, ByVal e As DWebBrowserEvents2_OnStatusBarEvent)
        Public Event WindowSetHeight(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowSetHeightEvent)
        Public Event WindowSetLeft(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowSetLeftEvent)
        Public Event WindowSetTop(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowSetTopEvent)
        Public Event WindowSetWidth(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowSetWidthEvent)
        Public Event WindowSetResizable(ByVal sender As Object, ByVal e As DWebBrowserEvents2_WindowSetResizableEvent)

        ''' <summary>The control's saved state; none is kept here.</summary>
        Public Property OcxState() As AxHost.State
        Public Property RegisterAsBrowser() As Boolean
        Public ReadOnly Property Busy() As Boolean
        Public ReadOnly Property LocationURL() As String = ""
        Public ReadOnly Property Document() As Object

        Private History As New List(Of String)
        Private HistoryIndex As Integer = -1
        Private WithEvents View As New PageView
        Private WithEvents Menu As New ContextMenuStrip

        Public Sub New()
            AutoScroll = True
            BackColor = SystemColors.Window
            View.Location = New Point(8, 8)
            View.AutoSize = True
            View.ContextMenuStrip = Menu
            Menu.Items.Add("Back", Nothing, Sub() GoBack())
            Menu.Items.Add("Forward", Nothing, Sub() GoForward())
            Menu.Items.Add("Refresh", Nothing, Sub() Refresh())
            Controls.Add(View)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            View.MaximumSize = New Size(Math.Max(ClientSize.Width - 24, 1), 0)
        End Sub

        ''' <summary>The browser object handed to a new window (NewWindow2's ppDisp).</summary>
        Public ReadOnly Property Application() As Object
            Get
                ' Returns this control itself, so that OpenWindow's TryCast finds an AxWebBrowser
                ' in ppDisp. The real control's Application is the underlying WebBrowser COM
                ' object, not the AxWebBrowser wrapper.
                Return Me
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub Navigate(ByVal URL As String)
            Go(URL, -1)
        End Sub

        Public Sub Navigate2(ByVal URL As Object)
            Go(URL.ToString, -1)
        End Sub

        Public Sub GoBack()
            If HistoryIndex > 0 Then Go(History(HistoryIndex - 1), HistoryIndex - 1)
        End Sub

        Public Sub GoForward()
            If HistoryIndex < History.Count - 1 Then Go(History(HistoryIndex + 1), HistoryIndex + 1)
        End Sub

        Public Sub [Stop]()
        End Sub

        ''' <summary>Fetches the current page again, without asking BeforeNavigate2.</summary>
        Public Shadows Sub Refresh()
            If LocationURL <> "" Then Load(LocationURL, HistoryIndex)
        End Sub

        ''' <summary>
        ''' Only print preview is handled, and any other command is passed over. The preview draws
        ''' the page's plain text on a single page, clipped to the margins, whereas Internet
        ''' Explorer lays the rendered page out over as many pages as it needs.
        ''' </summary>
        Public Sub ExecWB(ByVal cmdID As SHDocVw.OLECMDID, ByVal cmdexecopt As SHDocVw.OLECMDEXECOPT)
            If cmdID = SHDocVw.OLECMDID.OLECMDID_PRINTPREVIEW Then
                Dim Page As New PrintDocument
                AddHandler Page.PrintPage, Sub(sender As Object, e As PrintPageEventArgs) e.Graphics.DrawString(View.Text, Font, Brushes.Black, e.MarginBounds)
                Using Preview As New PrintPreviewDialog
                    Preview.Document = Page
                    Preview.ShowDialog(FindForm)
                End Using
            End If
        End Sub

        ''' <summary>A navigation: BeforeNavigate2 first, and nothing more when it is cancelled.</summary>
        Private Sub Go(ByVal URL As String, ByVal ToHistoryIndex As Integer)
            Dim e As New DWebBrowserEvents2_BeforeNavigate2Event With {.uRL = URL}
            RaiseEvent BeforeNavigate2(Me, e)
            If Not e.cancel Then Load(URL, ToHistoryIndex)
        End Sub

        Private Sub Load(ByVal URL As String, ByVal ToHistoryIndex As Integer)
            Dim Scheme As String = URL.Split(":"c)(0).ToLower
            If Scheme = "javascript" Then RunScript(URL)
            ' A URL whose scheme is neither http nor https, such as about:blank or a file: path,
            ' leaves the view, the history and LocationURL as they were and raises no further
            ' event. Internet Explorer would show such a page.
            If Scheme <> "http" AndAlso Scheme <> "https" Then Exit Sub
            SetBusy(True)
            RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent With {.text = "Opening page " & URL & "..."})
            RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent With {.progress = 0, .progressMax = 100})
            Try
                Using Response As WebResponse = WebRequest.Create(URL).GetResponse
                    If Not Response.ContentType.ToLower.StartsWith("text/html") Then
                        ' A file to download: nothing is shown, and the stand-in saves nothing.
                        RaiseEvent FileDownload(Me, New DWebBrowserEvents2_FileDownloadEvent With {.activeDocument = False})
                    Else
                        Dim Page As New mshtml.HTMLDocumentClass
                        ' The body is read with StreamReader's default of UTF-8 (or whatever a
                        ' byte-order mark says), and any charset that the response or the page
                        ' declares is ignored; Internet Explorer honours that charset.
                        Using Reader As New StreamReader(Response.GetResponseStream)
                            Page.write(Reader.ReadToEnd)
                        End Using
                        Page.close()
                        ShowPage(Page, Response.ResponseUri.ToString, ToHistoryIndex)
                    End If
                End Using
            Catch ex As Exception
                ' A failed fetch raises no NavigateError event and keeps LocationURL and the
                ' history on the last page shown. Internet Explorer instead raises NavigateError
                ' and then shows its own error page.
                _Document = Nothing
                View.ClearLinks()
                View.Text = "The page " & URL & " cannot be shown." & vbCrLf & ex.Message
            End Try
            RaiseEvent ProgressChange(Me, New DWebBrowserEvents2_ProgressChangeEvent With {.progress = -1, .progressMax = 100})
            SetBusy(False)
            RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent With {.text = "Done"})
        End Sub

        Private Sub ShowPage(ByVal Page As mshtml.HTMLDocumentClass, ByVal URL As String, ByVal ToHistoryIndex As Integer)
            _Document = Page
            _LocationURL = URL
            If ToHistoryIndex < 0 Then
                History.RemoveRange(HistoryIndex + 1, History.Count - HistoryIndex - 1)
                History.Add(URL)
                HistoryIndex = History.Count - 1
            Else
                HistoryIndex = ToHistoryIndex
            End If
            View.ClearLinks()
            View.Text = Page.Text
            Dim Anchors As mshtml.HTMLElementCollection = Page.all.tags("a")
            For I As Integer = 0 To Anchors.length - 1
                Dim A As mshtml.HTMLElement = Anchors.item(I)
                If A.href <> "" AndAlso A.Length > 0 Then View.Links.Add(A.Start, A.Length, A)
            Next
            AutoScrollPosition = Point.Empty
            RaiseEvent NavigateComplete2(Me, New DWebBrowserEvents2_NavigateComplete2Event With {.uRL = URL})
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent With {.command = SHDocVw.CommandStateChangeConstants.CSC_NAVIGATEBACK, .enable = HistoryIndex > 0})
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent With {.command = SHDocVw.CommandStateChangeConstants.CSC_NAVIGATEFORWARD, .enable = HistoryIndex < History.Count - 1})
            RaiseEvent TitleChange(Me, New DWebBrowserEvents2_TitleChangeEvent With {.text = If(Page.title = "", URL, Page.title)})
            RaiseEvent SetSecureLockIcon(Me, New DWebBrowserEvents2_SetSecureLockIconEvent With {.secureLockIcon = If(URL.ToLower.StartsWith("https:"), 2, 0)})
        End Sub

        ''' <summary>
        ''' No script is run but the two calls by which a page handles windows: window.open(url,
        ''' name, features) and window.close().
        ''' </summary>
        Private Sub RunScript(ByVal Script As String)
            ' Only the single-quoted form, with no spaces after the commas, is recognised. For
            ' example, window.open('a.htm','w','width=300') gives URL a.htm, resolved against
            ' LocationURL, with features width=300, while window.open("a.htm") is ignored.
            ' Internet Explorer would run any script.
            Dim Open As Match = Regex.Match(Script, "window\.open\('([^']*)'(?:,'[^']*'(?:,'([^']*)')?)?\)")
            If Open.Success Then
                OpenWindow(New Uri(New Uri(LocationURL), Open.Groups(1).Value).ToString, Open.Groups(2).Value)
            ElseIf Script.Contains("window.close()") Then
                RaiseEvent WindowClosing(Me, New DWebBrowserEvents2_WindowClosingEvent)
            End If
        End Sub

        ''' <summary>The browser that NewWindow2 hands back takes the window's features, then navigates.</summary>
        Private Sub OpenWindow(ByVal URL As String, ByVal Features As String)
            Dim NewWindow As New DWebBrowserEvents2_NewWindow2Event
            RaiseEvent NewWindow2(Me, NewWindow)
            Dim Window As AxWebBrowser = TryCast(NewWindow.ppDisp, AxWebBrowser)
            ' If a NewWindow2 handler leaves ppDisp empty and cancel False, no window opens here;
            ' Internet Explorer would open the page in a window of its own.
            If NewWindow.cancel OrElse Window Is Nothing Then Exit Sub
            If Features <> "" Then Window.SetFeatures(Features)
            Window.Navigate(URL)
        End Sub

        ''' <summary>As in Internet Explorer, a feature that the list leaves out is off.</summary>
        Private Sub SetFeatures(ByVal Features As String)
            Dim F As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each M As Match In Regex.Matches(Features, "(\w+)=(\w+)")
                F(M.Groups(1).Value) = M.Groups(2).Value.ToLower
            Next
            Dim Value As Func(Of String, String) = Function(Name) If(F.ContainsKey(Name), F(Name), "")
            RaiseEvent WindowSetResizable(Me, New DWebBrowserEvents2_WindowSetResizableEvent With {.resizable = Value("resizable") = "yes" OrElse Value("resizable") = "1"})
            RaiseEvent OnStatusBar(Me, New DWebBrowserEvents2_OnStatusBarEvent With {.statusBar = Value("status") = "yes" OrElse Value("status") = "1"})
            If Value("left") <> "" Then RaiseEvent WindowSetLeft(Me, New DWebBrowserEvents2_WindowSetLeftEvent With {.left = Value("left")})
            If Value("top") <> "" Then RaiseEvent WindowSetTop(Me, New DWebBrowserEvents2_WindowSetTopEvent With {.top = Value("top")})
            If Value("width") <> "" Then RaiseEvent WindowSetWidth(Me, New DWebBrowserEvents2_WindowSetWidthEvent With {.width = Value("width")})
            If Value("height") <> "" Then RaiseEvent WindowSetHeight(Me, New DWebBrowserEvents2_WindowSetHeightEvent With {.height = Value("height")})
        End Sub

        Private Sub SetBusy(ByVal Value As Boolean)
            _Busy = Value
            RaiseEvent CommandStateChange(Me, New DWebBrowserEvents2_CommandStateChangeEvent With {.command = SHDocVw.CommandStateChangeConstants.CSC_UPDATECOMMANDS, .enable = True})
        End Sub

        Private Sub View_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles View.LinkClicked
            Dim A As mshtml.HTMLElement = e.Link.LinkData
            Dim Target As String = A.href
            If Not Target.ToLower.StartsWith("javascript:") Then Target = New Uri(New Uri(LocationURL), Target).ToString
            If String.Equals(A.getAttribute("target"), "_blank", StringComparison.OrdinalIgnoreCase) Then
                OpenWindow(Target, "")
            Else
                Navigate(Target)
            End If
        End Sub

        Private Sub View_HoverLink(ByVal Href As String) Handles View.HoverLink
            RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent With {.text = Href})
        End Sub

        Private Sub Menu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Menu.Opening
            e.Cancel = Not PageAllows("contextmenu", False, 0)
        End Sub

        ''' <summary>Hands an event to the page, and tells whether the page left its default action.</summary>
        Friend Function PageAllows(ByVal Type As String, ByVal CtrlKey As Boolean, ByVal KeyCode As Integer) As Boolean
            If Document Is Nothing Then Return True
            Dim E As mshtml.IHTMLEventObj = CType(Document, mshtml.HTMLDocumentClass).FireEvent(Type, CtrlKey, KeyCode)
            Return E.returnValue Is Nothing OrElse CBool(E.returnValue)
        End Function

        ''' <summary>The plain view of a page: its text, with its links.</summary>
        Private Class PageView
            Inherits LinkLabel

            Public Event HoverLink(ByVal Href As String)
            Private Hovered As Link

            ''' <summary>
            ''' Keys typed in the page go to the page, as in Internet Explorer's own window, and not
            ''' to the form's KeyPreview.
            ''' </summary>
            Protected Overrides Function ProcessKeyMessage(ByRef m As Message) As Boolean
                Const WM_KEYDOWN As Integer = &H100, WM_SYSKEYDOWN As Integer = &H104
                If m.Msg = WM_KEYDOWN OrElse m.Msg = WM_SYSKEYDOWN Then
                    Dim Browser As AxWebBrowser = Parent
                    If Not Browser.PageAllows("keydown", (ModifierKeys And Keys.Control) = Keys.Control, m.WParam.ToInt32) Then Return True
                End If
                Return ProcessKeyEventArgs(m)
            End Function

            ''' <summary>
            ''' Mono's LinkLabel keeps the index of its focused link when its links are cleared, and reads
            ''' it past the end of a shorter list when the focus moves; so the index goes with the links.
            ''' </summary>
            Public Sub ClearLinks()
                Links.Clear()
                GetType(LinkLabel).GetField("focused_index", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.SetValue(Me, -1)
            End Sub

            Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
                MyBase.OnMouseMove(e)
                Dim L As Link = PointInLink(e.X, e.Y)
                If L IsNot Hovered Then
                    Hovered = L
                    RaiseEvent HoverLink(If(L Is Nothing, "", CType(L.LinkData, mshtml.HTMLElement).href))
                End If
            End Sub
        End Class

    End Class

End Namespace
