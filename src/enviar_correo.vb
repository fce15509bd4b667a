Imports System.Net.Mail
Imports System.Net
''' <summary>
''' Form that mails the file at name_img2 as an attachment, through the SMTP provider picked in
''' cmbCorreo, using the typed address and password as the login.
''' </summary>
Public Class enviar_correo
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Disposing the form closes it without sending anything.
        Me.Dispose()
    End Sub

    Private Sub enviar_correo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preselects the first provider, so Case 0 applies unless the user changes it.
        cmbCorreo.SelectedIndex = 0
        ' The field shows only the name returned by Extraer_nombre_file, after a leading space;
        ' Button1_Click attaches the full path.
        txtAdjunto.Text = " " & Extraer_nombre_file(name_img2)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim mail As New MailMessage()
        Dim cliente_smtp As New SmtpClient()
        Try
            ' The attachment is built first, so a missing file ends up in the Catch like any other
            ' send failure.
            mail.Attachments.Add(New Attachment(name_img2))

            ' The same sender text is reused below as the login user name.
            mail.From = New MailAddress(txtFrom.Text)
            mail.To.Add(txtTo.Text)
            mail.Body = txtMensajeCorreo.Text
            mail.Subject = txtAsunto.Text
            mail.Priority = MailPriority.Normal


            ' Indexes follow the order of cmbCorreo.Items: 0 hotmail, 1 gmail, 2 yahoo. Any other
            ' index leaves Host unset, so Send fails inside the Try.
            Select Case cmbCorreo.SelectedIndex
                Case 0
                    cliente_smtp.Port = 25
                    cliente_smtp.Host = "smtp.live.com"
                Case 1
                    cliente_smtp.Port = 587
                    cliente_smtp.Host = "smtp.gmail.com"
                Case 2
                    cliente_smtp.Port = 25
                    cliente_smtp.Host = "smtp.mail.yahoo.com"
            End Select
            ' SSL is turned on for every provider, including the ones set to port 25.
            cliente_smtp.EnableSsl = True
            cliente_smtp.Credentials = New System.Net.NetworkCredential(txtFrom.Text, txtContrasena.Text)
            cliente_smtp.Send(mail)
            MsgBox("Correo enviado")
        Catch ex As Exception
            MsgBox("Correo no enviado. " + ex.Message)
        Finally
            ' Disposing the message releases the attachment's file, whether or not Send succeeded.
            mail.Dispose()
        End Try
    End Sub

End Class
