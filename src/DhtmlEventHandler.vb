Imports System.Runtime.InteropServices

Public Delegate Sub DHTMLEvent(ByVal e As mshtml.IHTMLEventObj)

''' <summary>
''' The object that a page calls for one of its events, such as onkeydown or oncontextmenu. The
''' page calls the default member (DispId 0) with no arguments, so the event is read from the
''' document's window and handed to Handler.
''' </summary>
<ComVisible(True)> _
Public Class DhtmlEventHandler
    Public Handler As DHTMLEvent
    Private Document As mshtml.HTMLDocument

    Public Sub New(ByVal Document As mshtml.HTMLDocument)
        Me.Document = Document
    End Sub

    <DispId(0)> _
    Public Sub [Call]()
        Handler(Document.parentWindow.event)
    End Sub
End Class
