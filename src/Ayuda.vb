''' <summary>
''' Help window that explains how to use the program: on load it writes a general description into
''' rtxtAyuda, then the steps for either encrypting or decrypting, chosen by the text in
''' txtTipoAyuda. That text is read during Load, so whoever opens the form must set it before the
''' form is shown.
''' </summary>
Public Class Ayuda

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Disposing closes the window and releases its resources, so this instance cannot be shown
        ' again and a new Ayuda is needed each time.
        Me.Dispose()
    End Sub

    Private Sub Ayuda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Plain assignment replaces any earlier text, so the box always starts with the general
        ' description.
        rtxtAyuda.Text = vbCrLf + "Este programa encripta/desencripta mensajes y los oculta en imágenes (criptografía + esteganografía)."
        rtxtAyuda.Text = rtxtAyuda.Text + vbCrLf + vbCrLf
        ' Only the exact text "1" selects the encryption steps; an empty box or any other value
        ' shows the decryption steps.
        If txtTipoAyuda.Text = "1" Then
            rtxtAyuda.Text = rtxtAyuda.Text + "Para encriptar o cifrar un mensaje en una imagen:" + vbCrLf + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 1.- Abrimos una imagen (JPG, PNG, BMP). Dependiendo de su tamaño, en píxeles, podremos encriptar más o menos información." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 2.- Introducimos una clave de, al menos, seis caracteres. Es importante que la clave sea segura (letras, números, símbolos...)." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 3.- Escribimos el texto del mensaje y/o el archivo adjunto a enviar." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 4.- Pulsamos el botón de Encriptar." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 5.- Guardamos la imagen generada (PNG). Esta imagen no puede tener formato JPG por lo qque su tamaño puede ser grande." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 6.- (opcional) Enviamos la imagen por correo elctrónico (si disponemos de conexión a internet)." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 7.- (opcional) Eliminamos la imagen del disco duro."
        Else
            rtxtAyuda.Text = rtxtAyuda.Text + "Para desencriptar o descifrar el mensaje de una imagen:" + vbCrLf + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 1.- Abrimos la imagen (PNG) y comprobamos que contiene información cifrada." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 2.- Introducimos la clave correspondiente." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 3.- Pulsamos el botón de Desencriptar." + vbCrLf
            rtxtAyuda.Text = rtxtAyuda.Text + " 4.- Ya podemos leer el mensaje y, si contiene un archivo adjunto, lo guardamos." + vbCrLf
        End If
    End Sub


End Class
