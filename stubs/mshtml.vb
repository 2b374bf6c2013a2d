' Stand-in for MSHTML, Internet Explorer's HTML document (a renderer, not rebuilt here): only the
' members that the program calls. HTMLDocumentClass keeps the HTML written to it, and close()
' parses it into its title, its elements and its text with the places of its links, which is
' all that AxSHDocVw.AxWebBrowser's plain view shows.
Imports System.Net
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.mshtml

    Public Interface IHTMLDocument2
        Sub write(ByVal ParamArray psarray() As Object)
        Sub close()
        ReadOnly Property all() As HTMLElementCollection
        ReadOnly Property title() As String
        ReadOnly Property parentWindow() As HTMLWindow
        Property onkeydown() As Object
        Property oncontextmenu() As Object
    End Interface

    Public Interface DispHTMLDocument
        Inherits IHTMLDocument2
    End Interface

    Public Interface HTMLDocument
        Inherits DispHTMLDocument
    End Interface

    Public Interface IHTMLLinkElement
        ReadOnly Property rel() As String
        ReadOnly Property href() As String
    End Interface

    Public Interface IHTMLEventObj
        ReadOnly Property type() As String
        ReadOnly Property ctrlKey() As Boolean
        Property keyCode() As Integer
        Property cancelBubble() As Boolean
        Property returnValue() As Object
    End Interface

    Public Class HTMLEventObj
        Implements IHTMLEventObj
        Public Property type() As String Implements IHTMLEventObj.type
        Public Property ctrlKey() As Boolean Implements IHTMLEventObj.ctrlKey
        Public Property keyCode() As Integer Implements IHTMLEventObj.keyCode
        Public Property cancelBubble() As Boolean Implements IHTMLEventObj.cancelBubble
        Public Property returnValue() As Object Implements IHTMLEventObj.returnValue
    End Class

    Public Class HTMLWindow
        ''' <summary>The event being handled, as the page's script sees it.</summary>
        Public [event] As IHTMLEventObj
    End Class

    Public Class HTMLElement
        Implements IHTMLLinkElement

        Public ReadOnly tagName As String
        Friend Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>Where an anchor's text stands in the document's text.</summary>
        Friend Start, Length As Integer

        Friend Sub New(ByVal TagName As String, ByVal AttributeText As String)
            Me.tagName = TagName
            For Each M As Match In Regex.Matches(AttributeText, "([\w-]+)\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))")
                Attributes(M.Groups(1).Value) = WebUtility.HtmlDecode(M.Groups(2).Value & M.Groups(3).Value & M.Groups(4).Value)
            Next
        End Sub

        Public Function getAttribute(ByVal Name As String) As String
            Dim Value As String = Nothing
            Attributes.TryGetValue(Name, Value)
            Return Value
        End Function

        Public ReadOnly Property rel() As String Implements IHTMLLinkElement.rel
            Get
                Return getAttribute("rel")
            End Get
        End Property

        Public ReadOnly Property href() As String Implements IHTMLLinkElement.href
            Get
                ' Gives the attribute as written, so a relative link stays relative and a missing
                ' one gives Nothing. MSHTML's href is the absolute URL, which is why
                ' AxWebBrowser's View_LinkClicked resolves it against LocationURL itself.
                Return getAttribute("href")
            End Get
        End Property
    End Class

    Public Class HTMLElementCollection
        Private Items As List(Of HTMLElement)

        Friend Sub New(ByVal Items As List(Of HTMLElement))
            Me.Items = Items
        End Sub

        Public ReadOnly Property length() As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function item(ByVal index As Integer) As Object
            Return Items(index)
        End Function

        Public Function tags(ByVal tagName As String) As HTMLElementCollection
            Return New HTMLElementCollection(Items.FindAll(Function(E) E.tagName.Equals(tagName, StringComparison.OrdinalIgnoreCase)))
        End Function
    End Class

    Public Class HTMLDocumentClass
        Implements HTMLDocument

        Private Written As New StringBuilder
        Private Elements As New List(Of HTMLElement)
        Private PageTitle As String = ""
        ''' <summary>The page's text, as the view shows it.</summary>
        Friend Text As String = ""

        Public Property onkeydown() As Object Implements IHTMLDocument2.onkeydown
        Public Property oncontextmenu() As Object Implements IHTMLDocument2.oncontextmenu
        Public ReadOnly Property parentWindow() As HTMLWindow = New HTMLWindow Implements IHTMLDocument2.parentWindow

        Public Sub write(ByVal ParamArray psarray() As Object) Implements IHTMLDocument2.write
            For Each S As Object In psarray
                Written.Append(S)
            Next
        End Sub

        ''' <summary>Parses what was written: comments, scripts and styles are passed over.</summary>
        Public Sub close() Implements IHTMLDocument2.close
            Dim Body As New StringBuilder
            Dim InTitle As Boolean = False
            Dim Anchor As HTMLElement = Nothing
            For Each M As Match In Regex.Matches(Written.ToString, "<!--.*?-->|<(script|style)\b.*?</\1\s*>|<(/?)(\w+)([^>]*)>|[^<]+|<", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                If M.Groups(3).Success Then
                    Dim Tag As String = M.Groups(3).Value.ToLower
                    Dim Closing As Boolean = M.Groups(2).Value = "/"
                    If Not Closing Then
                        ' Elements go into one flat list in document order, with no parent or
                        ' child links, unlike MSHTML's tree. An anchor that is never closed keeps
                        ' a Length of 0.
                        Dim E As New HTMLElement(Tag, M.Groups(4).Value)
                        Elements.Add(E)
                        If Tag = "a" Then
                            E.Start = Body.Length
                            Anchor = E
                        End If
                    ElseIf Tag = "a" AndAlso Anchor IsNot Nothing Then
                        Anchor.Length = Body.Length - Anchor.Start
                        Anchor = Nothing
                    End If
                    If Tag = "title" Then InTitle = Not Closing
                    If Body.Length > 0 AndAlso Regex.IsMatch(Tag, "^(br|p|div|h\d|li|tr|table|ul|ol|hr)$") Then Body.AppendLine()
                ElseIf Not M.Value.StartsWith("<!--") AndAlso Not M.Groups(1).Success Then
                    Dim T As String = WebUtility.HtmlDecode(Regex.Replace(M.Value, "\s+", " "))
                    If InTitle Then
                        PageTitle &= T
                    ElseIf Body.Length > 0 OrElse T.Trim <> "" Then
                        Body.Append(If(Body.Length = 0, T.TrimStart, T))
                    End If
                End If
            Next
            PageTitle = PageTitle.Trim
            Text = Body.ToString
        End Sub

        Public ReadOnly Property all() As HTMLElementCollection Implements IHTMLDocument2.all
            Get
                Return New HTMLElementCollection(Elements)
            End Get
        End Property

        Public ReadOnly Property title() As String Implements IHTMLDocument2.title
            Get
                Return PageTitle
            End Get
        End Property

        ''' <summary>
        ''' Calls the handler object set for the event through its default (DispId 0) member, with
        ''' parentWindow.event describing the event, and returns that event.
        ''' </summary>
        Friend Function FireEvent(ByVal Type As String, ByVal CtrlKey As Boolean, ByVal KeyCode As Integer) As IHTMLEventObj
            Dim E As New HTMLEventObj With {.type = Type, .ctrlKey = CtrlKey, .keyCode = KeyCode}
            ' Any type other than keydown goes to the oncontextmenu handler, whereas MSHTML sends
            ' each event to the handler for its own type.
            Dim Handler As Object = If(Type = "keydown", onkeydown, oncontextmenu)
            parentWindow.event = E
            If Handler IsNot Nothing Then
                For Each M As MethodInfo In Handler.GetType.GetMethods
                    Dim D As DispIdAttribute = Attribute.GetCustomAttribute(M, GetType(DispIdAttribute))
                    If D IsNot Nothing AndAlso D.Value = 0 Then M.Invoke(Handler, Nothing)
                Next
            End If
            parentWindow.event = Nothing
            Return E
        End Function
    End Class

End Namespace
