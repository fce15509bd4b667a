' Enviar, through the SMTP stand-in that .ci/run starts (stubs/smtp.sh) with this account and folder.
Public Class Correo
    Const Cuenta = "msg2img@hotmail.com", Contrasena = "secreto", Buzon = "/tmp/msg2img-correo"

    ' Saves a ciphered image, opens Enviar, sends it and leaves with Salir; gives the message shown.
    Private Shared Function Enviar(proveedor As Integer, contrasena As String, asunto As String, ByRef imagen As String, Optional remitente As String = Cuenta) As String
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            Trabajos.Cifrar(f, Foto(carpeta, 200, 150), "Hola")
            imagen = Trabajos.Guardar(f, carpeta)
            f.btnEnviar.PerformClick()
            Dim correo = Application.OpenForms.OfType(Of enviar_correo).Single()
            ' The attachment box shows the saved image's name after a leading space: the photo's
            ' name with -fd2.png.
            Assert.Equal(" foto-fd2.png", correo.txtAdjunto.Text)
            correo.cmbCorreo.SelectedIndex = proveedor
            correo.txtFrom.Text = remitente
            correo.txtContrasena.Text = contrasena
            correo.txtTo.Text = "amiga@gmail.com"
            correo.txtAsunto.Text = asunto
            correo.Button1.PerformClick()
            correo.Button2.PerformClick()
            Assert.True(correo.IsDisposed)
        End Using
        ' Mensajes.Last is the text of the last message box the program showed.
        Return Mensajes.Last
    End Function

    <Fact>
    Public Sub Enviar_entrega_la_imagen_guardada_por_cada_proveedor()
        For proveedor = 0 To 2
            ' A fresh GUID in the subject picks this run's message out of the mailbox folder,
            ' which can hold other messages.
            Dim asunto = "Foto " & Guid.NewGuid().ToString("N"), imagen As String = Nothing
            Assert.Equal("Correo enviado", Enviar(proveedor, Contrasena, asunto, imagen))
            Dim mensaje = IO.Directory.GetFiles(Buzon, "*.eml").Select(AddressOf IO.File.ReadAllText).Single(Function(m) m.Contains("Subject: " & asunto))
            Dim adjunto = mensaje.Substring(mensaje.IndexOf("filename=foto-fd2.png"))
            ' After the attachment's headers, a blank line starts its base64 body, and the body
            ' ends at the next MIME boundary; base64 has no '-', so splitting there cuts only at
            ' the boundary.
            adjunto = adjunto.Substring(adjunto.IndexOf(vbCrLf & vbCrLf)).Split("-"c)(0)
            Assert.Equal(IO.File.ReadAllBytes(imagen), Convert.FromBase64String(adjunto))
        Next
    End Sub

    <Fact>
    Public Sub Enviar_con_otra_contrasena_o_sin_remitente_no_envia()
        ' A wrong password, and then an empty sender, must each end with the failure message.
        Assert.StartsWith("Correo no enviado. ", Enviar(1, "otra", "Foto", Nothing))
        Assert.StartsWith("Correo no enviado. ", Enviar(1, Contrasena, "Foto", Nothing, ""))
    End Sub
End Class
