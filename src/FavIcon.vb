Imports System.IO
Imports System.Net

Public Class FavIcon
    ''' <summary>
    ''' Returns Nothing on any failure, such as a network error, a bad address or data that is not
    ''' an image. Callers must handle Nothing.
    ''' </summary>
    Public Shared Function GetFavIcon(ByVal PageURL As String) As Image
        Dim ImageURL As String = ""

        Try
            If PageURL.ToLower.StartsWith("http://") = False And PageURL.ToLower.StartsWith("https://") = False Then
                PageURL = "http://" & PageURL
            End If

            ImageURL = GetFavIconURL(PageURL)

            Dim HttpWR As HttpWebRequest = WebRequest.Create(ImageURL)
            HttpWR.Method = "GET"

            Dim HttpWReply As HttpWebResponse = HttpWR.GetResponse()

            Dim HttpS As Stream = HttpWReply.GetResponseStream()

            ' The image keeps reading its stream for as long as it lives, so it gets a copy in
            ' memory and the response is closed before the data is read as an image.
            Dim MemS As New MemoryStream
            HttpS.CopyTo(MemS)

            HttpS.Close()
            HttpWReply.Close()

            Return Image.FromStream(MemS)

        Catch E As Exception
            Return Nothing
        End Try

    End Function

    Private Shared Function GetFavIconURL(ByVal PageURL As String) As String

        Dim U As Uri = New Uri(PageURL)

        Dim HttpWR As HttpWebRequest = WebRequest.Create(U)
        HttpWR.Method = "GET"

        Dim HttpWReply As HttpWebResponse = HttpWR.GetResponse()

        Dim HtmlS As Stream = HttpWReply.GetResponseStream()
        Dim SR As StreamReader = New StreamReader(HtmlS)

        Dim Html As String = SR.ReadToEnd

        SR.Close()
        HtmlS.Close()
        HttpWReply.Close()

        ' load the html into ihtmldocument2 object
        Dim HDoc As mshtml.IHTMLDocument2 = New mshtml.HTMLDocumentClass
        With HDoc
            .write(New Object() {Html})
            .close()
        End With

        Dim H As Integer

        Dim LL As mshtml.IHTMLLinkElement
        ' loop through link elements
        For H = 0 To HDoc.all.tags("link").length - 1
            LL = HDoc.all.tags("link").item(H)
            ' Only the rel value "shortcut icon", in any case, is recognised. Any other value leads
            ' to the fallback.
            If LCase(LL.rel) = "shortcut icon" Then
                Dim ULink As New Uri(U, LL.href)
                Return ULink.ToString
            End If
        Next
        ' No icon link found: fall back to the root /favicon.ico
        Return (U.Scheme & "://" & U.Authority & "/favicon.ico")
    End Function

End Class
