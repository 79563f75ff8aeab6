''' <summary>
''' Collects a subject and an attachment path for an order request and enables Send only when both
''' are filled in. On load, the subject and company data file are prefilled from fields on
''' frmClientData. Send builds a MAPI message with the chosen file and the company data file
''' attached, opens the mail client's compose window, and then disposes both forms and ends the
''' application.
''' </summary>
Public Class frmSend

    Private Sub btnBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            edtAttachment.Text = OpenFileDialog1.FileName
        End If
    End Sub
    Private Sub EnableButtons()
        ' Both texts must be non-empty; the two TextChanged handlers rerun this after every edit.
        btnSend.Enabled = edtSubject.Text.Length > 0 AndAlso edtAttachment.Text.Length > 0
    End Sub

    Private Sub frmSend_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call EnableButtons()

        Dim SubjectText As String
        ' E.g. software "X" and company "Y" give "Request for X from Messrs. Y"; setting
        ' edtSubject fires its TextChanged, which re-evaluates the Send button.
        SubjectText = "Request for " & My.Forms.frmClientData.cboSoftware.Text & " from Messrs. " & My.Forms.frmClientData.Text1.Text
        edtSubject.Text = SubjectText

        TextCompanyData.Text = My.Forms.frmClientData.Text17.Text
    End Sub

    Private Sub edtSubject_TextChanged(sender As System.Object, e As System.EventArgs) Handles edtSubject.TextChanged
        Call EnableButtons()
    End Sub

    Private Sub edtAttachment_TextChanged(sender As System.Object, e As System.EventArgs) Handles edtAttachment.TextChanged
        Call EnableButtons()
    End Sub

    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSend.Click
        Dim mapi As SendFileTo.MAPI = New SendFileTo.MAPI
        mapi.AddAttachment(edtAttachment.Text)

        Dim msgbody As String
        ' Lines are separated with vbLf only, and the signature lines are added below.
        msgbody = "Dear Sales Manager," & vbLf & vbLf & "Please find here attached our request with our Company data," & vbLf & vbLf & "Best regards " & vbLf & vbLf
        msgbody = msgbody & iReplace(My.Forms.frmClientData.Text7.Text & " " & My.Forms.frmClientData.Text8.Text & " " & My.Forms.frmClientData.Text9.Text) & vbLf & My.Forms.frmClientData.Text1.Text
        ' Second attachment is the same company data path shown in TextCompanyData.
        mapi.AddAttachment(My.Forms.frmClientData.Text17.Text)
        mapi.AddRecipientTo("orders@brightline-instruments.example")
        mapi.AddRecipientTo("orders.backup@brightline-instruments.example")

        mapi.SendMailPopup(edtSubject.Text, msgbody)

        ' Once the popup returns, both forms are disposed and the whole application exits, so
        ' there is no return to the data form.
        My.Forms.frmClientData.Dispose()
        Call Me.Dispose()
        Call Application.Exit()
    End Sub

    Private Sub OpenFileDialog1_FileOk(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

End Class
