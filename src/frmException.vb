' Shows the details of an exception handed to the constructor, writes them to the Windows
' Application event log, and lets the user email them or quit. The Load handler builds one text
' report from the exception plus application and machine info into txtDetails. That same text
' becomes the event log entry (after the header label) and the email body. Both closing and a
' successful send end the whole application.
Imports System.Net.Mail
Imports System.Text

Public Class frmException

#Region " Private Variables "

    ''' <summary>
    ''' Set only by the constructor; Load reads its members directly, so passing Nothing would throw
    ''' there.
    ''' </summary>
    Private m_Ex As Exception

#End Region

#Region " Constructors "

    Public Sub New(ByVal Ex As Exception)
        InitializeComponent()
        m_Ex = Ex
    End Sub

#End Region

#Region " Form Load "

    Private Sub frmException_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim strBuild As New StringBuilder

        With strBuild
            .AppendLine("Message: " & m_Ex.Message)
            .AppendLine("Date: " & Now.ToString)
            .AppendLine("Source: " & m_Ex.Source)
            .AppendLine("Stack Trace: " & m_Ex.StackTrace)
            .AppendLine()
            .AppendLine("Application: " & My.Application.Info.ProductName)
            .AppendLine("Version: " & My.Application.Info.Version.ToString)
            .AppendLine("Directory Path: " & My.Application.Info.DirectoryPath)
            .AppendLine()
            .AppendLine("Computer Name: " & My.Computer.Name)
            .AppendLine("OS: " & My.Computer.Info.OSFullName)
            .AppendLine("Version: " & My.Computer.Info.OSVersion)
            ' Divides bytes by 1048576 (1024 × 1024) to get megabytes and CInt rounds the result,
            ' e.g. 8,589,934,592 bytes gives 8192 MB.
            .AppendLine("Total RAM: " & CInt(My.Computer.Info.TotalPhysicalMemory / 1048576) & " MB")
            .AppendLine("Available RAM: " & CInt(My.Computer.Info.AvailablePhysicalMemory / 1048576) & " MB")
            .AppendLine("User: " & My.User.Name)
        End With

        txtDetails.Text = strBuild.ToString()

        ' Checking for or creating an event source can throw when the process lacks the rights to
        ' do so; any failure is only reported, and the form stays usable.
        Try
            ' Create the event source
            If Not EventLog.SourceExists("Little Explorer") Then
                EventLog.CreateEventSource("Little Explorer", "Application")
            End If
            ' Write the event to the event log
            EventLog.WriteEntry("Little Explorer", lblHeader.Text & ControlChars.CrLf & ControlChars.CrLf & txtDetails.Text, EventLogEntryType.Error)

        Catch Ex As Exception
            MsgBox("Could not write to the event log.  " & Ex.Message, MsgBoxStyle.Exclamation, "Event Log Write Error")
        End Try

    End Sub

#End Region

#Region " Button Press "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Ends the whole application, not just this form.
        Application.Exit()

    End Sub

    Private Sub btnSendError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendError.Click

        Dim mMessage As New MailMessage
        With mMessage
            .From = New MailAddress("error@errorreports.example", "Exception Handler")
            .To.Add(New MailAddress("support@errorreports.example", "Support"))
            .Subject = "Little Explorer Unhandled Exception"
            .Body = txtDetails.Text
        End With

        Dim smtp As New SmtpClient
        With smtp
            .Host = "mail.mailrelay.example"
            .Port = 25
            .Credentials = New Net.NetworkCredential("relay@mailrelay.example", "<SMTP_PASSWORD>")
        End With

        Try

            ' Send is synchronous, so the form is unresponsive until the server answers or the
            ' attempt fails.
            smtp.Send(mMessage)
            MsgBox("Your error report was was successfully sent.  Please contact " & vbCrLf & "technical support for more assistance.", MsgBoxStyle.Information, "Error Report Sent")

            ' Reached only after a successful send; on failure the Catch leaves the form open so
            ' the user can retry or close.
            Application.Exit()

        Catch Ex As Exception

            MsgBox("Could not send error report.  Please check your " & vbCrLf & "Internet connection and try again.", MsgBoxStyle.Exclamation, "Could Not Send Error Report")

        Finally
            ' Runs whether the send succeeded or failed, releasing the message and the SMTP
            ' connection.
            mMessage.Dispose()
            smtp.Dispose()
        End Try

    End Sub

#End Region

End Class
