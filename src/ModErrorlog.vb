' Records exceptions in a text log beside the application and mails that log to a support address.
' ErrorEvent appends one timestamped line per exception. MailErrorLog copies the log to a second
' file, attaches the copy and sends asynchronously through an SMTP client built from the
' application settings. The SendCompleted handler disposes the message and client, then reports
' success on the main form's status label.
Imports System.IO
Imports System.Net.Mail

Module ModErrorlog
    Private WithEvents EmailSender As SmtpClient
    ''' <summary>
    ''' Both paths sit in the application folder; the copy is what gets attached.
    ''' </summary>
    Private m_AttachedErrorFile As String = My.Application.Info.DirectoryPath & "\errorlog.txt"
    Private m_CopyOfErrorFile As String = My.Application.Info.DirectoryPath & "\SendErrorLog.txt"
    Private EmailBusy As Boolean = False
    Private m_PendingMessage As MailMessage

    Public Sub ErrorEvent(ByVal ex As Exception)
        Dim sAppPath As String = My.Application.Info.DirectoryPath
        Dim sErrorLogPath As String = sAppPath & "\errorlog.txt"

        ' Resetting this field keeps the mailed log pointing at the file just written.
        m_AttachedErrorFile = sErrorLogPath
        Try
            ' The full exception text, including its stack trace, follows the timestamp; a write
            ' failure only shows a message box.
            AppendError(sErrorLogPath, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & ex.ToString)
        Catch era As Exception
            MsgBox("Problem recording error." & vbCrLf & era.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub AppendError(ByVal file As String, ByVal arg As String)
        My.Computer.FileSystem.WriteAllText(file, arg & vbCrLf, True) 'appends the string to the file
    End Sub
    Public Sub MailErrorLog()
        Const subject As String = "GP error state"
        Const mailAdmin As String = "Support Admin <support.admin@geoservices.example>"
        ' A new client is created on every call, and the completion handler disposes each one.
        EmailSender = New SmtpClient(My.Settings.SmtpHost, My.Settings.SmtpPort)
        Dim em As New MailMessage
        em.From = New MailAddress("GP_Error@geoservices.example")
        em.To.Add(mailAdmin)
        em.Subject = "GP_Horz.Net error log"
        em.Body = "Hello Admin, Attached is the latest errorlog. Email Created @ " & Format(Now, "yyyy-MM-dd  hh:mm:ss") & "From user:" & My.User.Name & " Computer:" & My.Computer.Name

        Try
            EmailBusy = True
            ' Attaches SendErrorLog.txt, a copy of errorlog.txt, so the log stays free for new
            ' errors while the mail is sent. Without a log the mail goes out with no attachment.
            If My.Computer.FileSystem.FileExists(m_AttachedErrorFile) Then My.Computer.FileSystem.CopyFile(m_AttachedErrorFile, m_CopyOfErrorFile, True)
            If My.Computer.FileSystem.FileExists(m_CopyOfErrorFile) Then
                Dim fa As New System.Net.Mail.Attachment(m_CopyOfErrorFile)
                fa.TransferEncoding = System.Net.Mime.TransferEncoding.Base64
                em.Attachments.Add(fa)
                ' The attachment keeps SendErrorLog.txt open until it is disposed, once sent.
                AddHandler EmailSender.SendCompleted, Sub() fa.Dispose()
            End If

            m_PendingMessage = em
            ' The subject string is passed as the user state and comes back in the completion
            ' event's UserState.
            EmailSender.SendAsync(em, subject)
        Catch emex As Exception
            ' On a synchronous failure the message and client are disposed here, since the
            ' completion handler will not run.
            m_PendingMessage = Nothing
            em.Dispose()
            EmailSender.Dispose()
            MsgBox(emex.Message)
        End Try

    End Sub
    Private Sub EmailSender_SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles EmailSender.SendCompleted
        Dim errmsg As String
        errmsg = e.UserState.ToString
        EmailBusy = False
        If m_PendingMessage IsNot Nothing Then
            m_PendingMessage.Dispose()
            m_PendingMessage = Nothing
        End If
        ' Disposing here ends the client created for this send.
        DirectCast(sender, SmtpClient).Dispose()
        ' Cancelled or failed sends return quietly without updating the status label.
        If e.Cancelled Then Exit Sub
        If e.Error IsNot Nothing Then
            Exit Sub
        End If
        With Form1
            .lblStatus.Text = "Error log send"
        End With
    End Sub
End Module
