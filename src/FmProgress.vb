Option Strict Off
Option Explicit On
Imports System.Net.Mail

''' <summary>
''' E-mails the exercise program for FmEmail: builds the program from rptSettings as a PDF the
''' way FmPrint saves one, attaches it and sends it through the mail server of the settings.
''' CancelFlag stays True unless the message was sent.
''' </summary>
Friend Class FmProgress
    Public rptSettings As CRptSettings
    Public CancelFlag As Boolean = True
    ''' <summary>
    ''' The FmEmail that opens this dialog; the addresses and subject are read from its boxes.
    ''' </summary>
    Public Shadows ParentForm As FmEmail
    Private WithEvents Smtp As SmtpClient
    Private Message As MailMessage
    Private FilePDF As String
    Private Sending As Boolean = False

    Private Sub FmProgress_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Refresh()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            FilePDF = IO.Path.Combine(IO.Path.GetTempPath(), "ExerciseProgram.pdf")
            ExportProgram()
            PBar.Value = 50
            LStatus.Text = "Sending the email."
            LStatus.Refresh()

            Message = GetMessage()
            Message.Attachments.Add(New Attachment(FilePDF, "application/pdf"))
            Smtp = GetSmtpClient()
            Smtp.SendAsync(Message, Nothing)
            Sending = True
        Catch ex As Exception
            MsgBox("Unable to email the exercise program. " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
            Me.Close()
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes the program to FilePDF as FmPrint exports it; the topics' own file is not kept.
    ''' </summary>
    Private Sub ExportProgram()
        Dim FilePDFTopic As String = rptSettings.ExportPDF(FilePDF, TX)

        If FilePDFTopic <> "" Then IO.File.Delete(FilePDFTopic)
    End Sub

    Private Function GetMessage() As MailMessage
        Dim Msg As New MailMessage
        Dim Address As String

        Msg.From = New MailAddress(Trim(ParentForm.EnFromEmail.Text))
        For Each Address In ParentForm.LBTo.Items
            Msg.To.Add(Address)
        Next
        For Each Address In ParentForm.LBCC.Items
            Msg.CC.Add(Address)
        Next
        For Each Address In ParentForm.LBBCC.Items
            Msg.Bcc.Add(Address)
        Next
        ' Settings: "Always send a copy of the Exercise Program to the person sending the email".
        If GetReg("SendEmail", "False") = "True" Then Msg.Bcc.Add(Msg.From)

        ' The subject box is multi-line, but a subject must be one line.
        Msg.Subject = Trim(Replace(Replace(ParentForm.EnSubject.Text, vbCr, " "), vbLf, " "))
        Msg.Body = "Your exercise program from " & rptSettings.IssuedBy & " is attached."
        Return Msg
    End Function

    ''' <summary>
    ''' MailServer is the server's name, optionally followed by ":port" (25 when left out). The
    ''' "Do Not Use a SMTP Server" setting leaves it empty, and this machine's server is used.
    ''' </summary>
    Private Function GetSmtpClient() As SmtpClient
        Dim Server As String = Trim(GetReg("MailServer", ""))
        Dim Port As Integer = 25
        Dim Client As SmtpClient

        If Server = "" Then Server = "localhost"
        If InStr(Server, ":") > 0 Then
            Port = Val(Mid(Server, InStr(Server, ":") + 1))
            Server = Microsoft.VisualBasic.Left(Server, InStr(Server, ":") - 1)
        End If

        Client = New SmtpClient(Server, Port)
        If GetReg("EmailAuth", "False") = "True" Then
            ' FmSet saves the password under this spelling.
            Client.Credentials = New System.Net.NetworkCredential(GetReg("EmailUser", ""), GetReg("Emailpassword", ""))
        End If
        Return Client
    End Function

    Private Sub Smtp_SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Smtp.SendCompleted
        Sending = False
        If e.Error IsNot Nothing And Not e.Cancelled Then
            MsgBox("Unable to email the exercise program. " & e.Error.Message, MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Not e.Cancelled Then
            CancelFlag = False
        End If
        PBar.Value = 100
        Message.Dispose()
        IO.File.Delete(FilePDF)
        Me.Close()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing while the message is being sent asks the send to stop; SendCompleted then closes
    ''' the dialog. A message that went out all the same counts as sent.
    ''' </summary>
    Private Sub FmProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Sending Then
            Smtp.SendAsyncCancel()
            e.Cancel = True
        End If
    End Sub
End Class
