' Stand-in for SendFileTo.MAPI, the borrowed class that hands a message to the Windows mail
' client through MAPI32.DLL, which these machines lack. Only the members frmSend calls are here.
' It composes the message and delivers it with System.Net.Mail, as an .eml file, into the pickup
' folder named by the environment variable SENDTOVB_MAIL_PICKUP (default: SendToVB-mail under
' the temp folder). The sender is the logged-in user at this machine.
Imports System.Net.Mail

Namespace SendFileTo

    Public Class MAPI

        Private ReadOnly m_Recipients As New List(Of String)
        Private ReadOnly m_Attachments As New List(Of String)

        Public Sub AddAttachment(ByVal strAttachmentFileName As String)
            m_Attachments.Add(strAttachmentFileName)
        End Sub

        Public Sub AddRecipientTo(ByVal email As String)
            m_Recipients.Add(email)
        End Sub

        Public Sub SendMailPopup(ByVal strSubject As String, ByVal strBody As String)
            Dim sPickupFolder As String = Environ("SENDTOVB_MAIL_PICKUP")
            If sPickupFolder = "" Then sPickupFolder = IO.Path.Combine(IO.Path.GetTempPath(), "SendToVB-mail")
            sPickupFolder = IO.Path.GetFullPath(sPickupFolder)
            IO.Directory.CreateDirectory(sPickupFolder)

            Using message As New MailMessage()
                message.From = New MailAddress(Environment.UserName & "@" & Environment.MachineName)
                For Each sAddress As String In m_Recipients
                    message.To.Add(sAddress)
                Next
                message.Subject = strSubject
                message.Body = strBody
                For Each sPath As String In m_Attachments
                    ' Named, as on Windows, by what follows the path's last \ (or /).
                    Dim attachment As New Attachment(sPath)
                    attachment.Name = sPath.Substring(sPath.LastIndexOfAny({"\"c, "/"c}) + 1)
                    message.Attachments.Add(attachment)
                Next
                Using client As New SmtpClient()
                    client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    client.PickupDirectoryLocation = sPickupFolder
                    client.Send(message)
                End Using
            End Using
        End Sub
    End Class
End Namespace
