Imports System.Diagnostics

Public Class StartTests
    Inherits ProgramTest

    ''' <summary>Starts the program as a user does and waits for it to ask the site for the page.</summary>
    Private Sub StartsAndAsksFor(ByVal Site As TestSite, ByVal Path As String, ByVal Arguments As String)
        ' The executable path is wrapped in quotes so a startup folder containing spaces stays one
        ' argument, and UseShellExecute False starts it directly so the Process object can report
        ' its exit.
        Dim Program As Process = Process.Start(New ProcessStartInfo("mono", """" & Application.StartupPath & "/LittleExplorer.exe"" " & Arguments) With {.UseShellExecute = False})
        Try
            ' The wait also ends if the program exits, so a run that quits without requesting the
            ' page stops waiting early.
            WaitFor(Function() Site.Asked(Path) OrElse Program.HasExited)
            ' Checked again because the wait may have ended on exit rather than on the request.
            Assert.True(Site.Asked(Path))
        Finally
            ' Runs even when the assertion fails, so no instance outlives the test.
            If Not Program.HasExited Then Program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub TheProgramGoesToTheAddressGivenOrElseToTheHomePage()
        Using Site As New TestSite
            Site.Add("/given", "<title>Given</title>")
            Site.Add("/home", "<title>Home</title>")
            DB.AddAllowedSite("127.0.0.1")
            DB.HomePage = Site.Root & "home"
            StartsAndAsksFor(Site, "/given", Site.Root & "given")
            ' The first run, given an address, must not also have fetched the home page.
            Assert.False(Site.Asked("/home"))
            ' Empty arguments mean no address, so the home page is expected.
            StartsAndAsksFor(Site, "/home", "")
        End Using
    End Sub

    <Fact>
    Public Sub TheErrorDialogListsTheExceptionAndTheProduct()
        Dim Problem As Exception = Nothing
        Try
            ' This parse throws, giving a real exception with a message, source and stack trace.
            Integer.Parse("not a number")
        Catch ex As Exception
            Problem = ex
        End Try
        Dim Details As String = ""
        Answers.Enqueue(Sub(F)
                            Details = CType(F, frmException).txtDetails.Text
                            ' Closing the form lets ShowDialog return so the captured details can
                            ' be checked.
                            F.Close()
                        End Sub)
        Dim Dialog As New frmException(Problem)
        Dialog.ShowDialog()
        Assert.Contains("Message: " & Problem.Message, Details)
        Assert.Contains("Source: mscorlib", Details)
        Assert.Contains("Stack Trace: " & Problem.StackTrace, Details)
        Assert.Contains("Application: Little Explorer", Details)
    End Sub
End Class
