Imports System.IO
Imports System.Net
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts on a fresh working copy of the default database, opened as the program opens
''' it, and answers the dialogs that the program shows: each of the program's own dialogs is handed
''' to the next answer queued by the test; the others, and those left without an answer, are closed.
''' Their names and captions are kept.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Shared ReadOnly DataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/VelvoVo/Little Explorer"
    Protected Answers As New Queue(Of Action(Of Form))
    Protected Dialogs As New List(Of String)
    Protected Main As frmBrowser
    Private Seen As New List(Of Form)
    Private Answered As New List(Of Form)
    Private WithEvents DialogTimer As New Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        Directory.CreateDirectory(DataFolder)
        File.Delete(DataFolder & "/LittleExplorer.mdb")
        DB = New LittleExplorerData
        DB.OpenDatabase()
        DialogTimer.Start()
    End Sub

    ''' <summary>
    ''' An answer runs from the dialog's own message loop, outside the timer, so that the dialogs it
    ''' opens are answered too. A dialog with no answer is closed, again until it is gone.
    ''' </summary>
    Private Sub DialogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles DialogTimer.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not (F.Modal AndAlso F.Visible AndAlso F.IsHandleCreated) Then Continue For
            If Not Seen.Contains(F) Then
                Seen.Add(F)
                Dialogs.Add(F.GetType.Name & ": " & F.Text)
                If F.GetType.Namespace = "LittleExplorer" AndAlso Answers.Count > 0 Then
                    Dim Answer As Action(Of Form) = Answers.Dequeue()
                    Answered.Add(F)
                    F.BeginInvoke(New MethodInvoker(Sub()
                                                        Try
                                                            Answer(F)
                                                        Catch ex As Exception
                                                            Dialogs.Add("The answer failed: " & ex.Message)
                                                            F.Close()
                                                        End Try
                                                    End Sub))
                End If
            End If
            If Not Answered.Contains(F) Then F.Close()
        Next
    End Sub

    ''' <summary>Lets the program run until the condition holds, or fails after ten seconds.</summary>
    Public Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(10)
        Do Until Condition()
            If Now > Until Then Throw New TimeoutException
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Shows the main form as the program does, once its start has gone by.</summary>
    Protected Sub Start()
        Main = New frmBrowser
        Main.Show()
        Application.DoEvents()
        Dialogs.Clear()
    End Sub

    ''' <summary>An answer that types the password into frmPassword and presses OK.</summary>
    Public Shared Function Password(ByVal Text As String) As Action(Of Form)
        Return Sub(F As Form)
                   CType(F, frmPassword).txtPassword.Text = Text
                   CType(F, frmPassword).btnOK.PerformClick()
               End Sub
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        DialogTimer.Stop()
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            F.Dispose()
        Next
        Application.DoEvents()
    End Sub
End Class

''' <summary>Pages served on 127.0.0.1 for the browser tests; it keeps the paths asked for.</summary>
Public Class TestSite
    Implements IDisposable

    Public ReadOnly Root As String
    Public ReadOnly Requests As New List(Of String)
    ''' <summary>How long each answer waits, in milliseconds.</summary>
    Public Delay As Integer
    Private Pages As New Dictionary(Of String, KeyValuePair(Of String, Byte()))
    Private Listener As New HttpListener

    Public Sub New()
        Dim Probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Root = "http://127.0.0.1:" & CType(Probe.LocalEndpoint, IPEndPoint).Port & "/"
        Probe.Stop()
        Listener.Prefixes.Add(Root)
        Listener.Prefixes.Add(Root.Replace("127.0.0.1", "localhost"))
        Listener.Start()
        Listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Public Sub Add(ByVal Path As String, ByVal Html As String)
        Add(Path, "text/html", Text.Encoding.UTF8.GetBytes(Html))
    End Sub

    Public Sub Add(ByVal Path As String, ByVal ContentType As String, ByVal Body As Byte())
        SyncLock Pages
            Pages(Path) = New KeyValuePair(Of String, Byte())(ContentType, Body)
        End SyncLock
    End Sub

    Private Sub Answer(ByVal Result As IAsyncResult)
        Dim Context As HttpListenerContext
        Try
            Context = Listener.EndGetContext(Result)
            Listener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim Path As String = Context.Request.Url.AbsolutePath
        Dim Page As KeyValuePair(Of String, Byte()) = Nothing
        SyncLock Pages
            Requests.Add(Path)
            If Not Pages.TryGetValue(Path, Page) Then Context.Response.StatusCode = 404
        End SyncLock
        Thread.Sleep(Delay)
        If Page.Value IsNot Nothing Then
            Context.Response.ContentType = Page.Key
            Context.Response.OutputStream.Write(Page.Value, 0, Page.Value.Length)
        End If
        Context.Response.Close()
    End Sub

    Public Function Asked(ByVal Path As String) As Boolean
        SyncLock Pages
            Return Requests.Contains(Path)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class
