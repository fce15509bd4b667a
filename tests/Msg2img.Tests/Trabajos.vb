' One test a job of the main window, through its buttons as a user works them.
Public Class Trabajos
    ''' <summary>
    ''' This key is used to cipher in every job; it has eight characters, over the six-character
    ''' minimum the program asks for.
    ''' </summary>
    Public Const Clave As String = "clave123"

    Public Shared Sub Abrir(f As msg2img, ruta As String)
        ' Choosing the tab and then pumping messages lets it show before its button is used.
        f.TabControl1.SelectedIndex = 0
        Application.DoEvents()
        ' The answer is queued before the click because PerformClick blocks inside the dialog's
        ' modal loop until the timer answers it.
        Responder(Elegir(ruta))
        f.btnLoad.PerformClick()
        ' This waits for the picture to finish loading, so later steps see the real image.
        Imagen_cargada(f.PictureBox1)
    End Sub

    Public Shared Sub Cifrar(f As msg2img, foto As String, texto As String, Optional archivo As String = Nothing)
        Abrir(f, foto)
        f.txtClave.Text = Clave
        f.txtTexto.Text = texto
        ' Only when a file is given is the file dialog answered and opened; otherwise only the
        ' text is ciphered.
        If archivo IsNot Nothing Then
            Responder(Elegir(archivo))
            f.btnArchivo.PerformClick()
        End If
        f.btnEncriptar.PerformClick()
    End Sub

    Public Shared Function Guardar(f As msg2img, carpeta As String) As String
        Responder(Guardar_en(carpeta))
        f.btnGuardar.PerformClick()
        ' The path comes from the global name_img2, which the save sets, because the dialog's
        ' choice is made inside the program.
        Return name_img2
    End Function

    Public Shared Sub Abrir_cifrada(f As msg2img, ruta As String)
        ' These are the same steps as Abrir, on the second tab with its own load button and
        ' picture box.
        f.TabControl1.SelectedIndex = 1
        Application.DoEvents()
        Responder(Elegir(ruta))
        f.btnLoad2.PerformClick()
        Imagen_cargada(f.PictureBox3)
    End Sub

    Public Shared Function Adjunto(carpeta As String) As String
        Dim ruta = IO.Path.Combine(carpeta, "adjunto.bin")
        Dim datos(499) As Byte
        ' Seed 3 gives the same 500 bytes on each run, so sizes and contents can be compared.
        Call New Random(3).NextBytes(datos)
        IO.File.WriteAllBytes(ruta, datos)
        Return ruta
    End Function

    Private Shared Function Centro(f As Form, c As Control) As Point
        ' This is the control's centre in screen coordinates, turned into the form's client
        ' coordinates so they can be given to xdotool with --window.
        Return f.PointToClient(c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2)))
    End Function

    ' Starts the program as a user does and clicks at points of its window.
    Private Shared Function Salida_del_programa(clics As String) As Integer
        ' The program runs as its own mono process, not in this test's window.
        Dim p = Process.Start("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Msg2img.exe") & """")
        ' timeout caps the xdotool run at 20 seconds; search --sync waits for the visible window
        ' titled Msg2Img_v2, and %1 in the clicks names the first window found.
        Ejecutar("timeout", "20 xdotool search --sync --onlyvisible --name Msg2Img_v2 sleep 1 " & clics)
        ' A program still open after 10 seconds is killed rather than left running.
        If Not p.WaitForExit(10000) Then p.Kill()
        Return p.ExitCode
    End Function

    <Fact>
    Public Sub Arranca_con_sus_dos_pestanas_y_Salir_lo_cierra_en_cada_una()
        ' The points are measured on an in-process window and then used on the separately started
        ' program.
        Dim salir, pestana, salir2 As Point
        Using f = Ventana()
            Assert.Equal({"Encriptar o cifrar un mensaje", "Desencriptar o descifrar un mensaje"},
                         f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            salir = Centro(f, f.btnSalir)
            Dim r = f.TabControl1.GetTabRect(1)
            ' GetTabRect is relative to the tab control, so its location is added to get form
            ' coordinates.
            pestana = f.TabControl1.Location + New Size(r.X + r.Width \ 2, r.Y + r.Height \ 2)
            f.TabControl1.SelectedIndex = 1
            Application.DoEvents()
            ' Salir on the second tab is only measured once that tab is shown.
            salir2 = Centro(f, f.btnSalir2)
        End Using
        ' Exit code 0 means the click on Salir closed the program.
        Assert.Equal(0, Salida_del_programa($"mousemove --window %1 {salir.X} {salir.Y} click 1"))
        ' This clicks the second tab, waits a second, then clicks that tab's Salir.
        Assert.Equal(0, Salida_del_programa($"mousemove --window %1 {pestana.X} {pestana.Y} click 1 sleep 1 mousemove --window %1 {salir2.X} {salir2.Y} click 1"))
    End Sub

    <Fact>
    Public Sub Abrir_imagen_muestra_sus_datos_y_rechaza_la_de_menos_de_100_pixeles()
        Dim foto = Usuario.Foto(Carpeta(), 200, 150)
        Using f = Ventana()
            ' Bitmap.Save writes BMP and JPG with no resolution: libgdiplus reads them back at 0 dpi.
            For Each formato In {("png", Imaging.ImageFormat.Png), ("bmp", Imaging.ImageFormat.Bmp), ("jpg", Imaging.ImageFormat.Jpeg)}
                Dim ruta = IO.Path.ChangeExtension(foto, formato.Item1)
                ' The PNG is the photo itself and isn't rewritten; the BMP and JPG copies are
                ' saved next to it.
                If ruta <> foto Then Call New Bitmap(foto).Save(ruta, formato.Item2)
                Abrir(f, ruta)
                Assert.Equal(ruta, f.PictureBox1.ImageLocation)
                Assert.Equal(New Size(200, 150), f.PictureBox1.Image.Size)
                ' The name, size, colour depth and file size must each appear in the info box.
                For Each dato In {"Nombre: foto." & formato.Item1, "200x150", "(24 bits/pixel)", "(" & str_Tamano_file(FileLen(ruta)) & ")"}
                    Assert.Contains(dato, f.rtxtInfo.Text)
                Next
                ' Capacity is 35% of the pixels less 61 header bits, in bytes: (30000−61)·0.35/8 ≈
                ' 1309.8, cut to 1309 and shown as 1.28 KB.
                Assert.Contains("  (usando 35% )   " & str_Tamano_file(Int(0.35 * (200 * 150 - 61) / 8)), f.rtxtInfo.Lines)
            Next

            ' 9×11 is 99 pixels, just under 100.
            Abrir(f, Usuario.Foto(Carpeta(), 9, 11))
            Assert.Contains("La imagen tiene muy pocos píxeles", Mensajes.Last)
        End Using
    End Sub

    <Fact>
    Public Sub Mostrar_clave_muestra_y_oculta_la_clave_en_ambas_pestanas()
        Using f = Ventana()
            f.chkVerclave.Checked = True
            Assert.False(f.txtClave.UseSystemPasswordChar)
            f.chkVerclave.Checked = False
            Assert.True(f.txtClave.UseSystemPasswordChar)
            f.chkverClave2.Checked = True
            Assert.False(f.txtClave2.UseSystemPasswordChar)
            f.chkverClave2.Checked = False
            Assert.True(f.txtClave2.UseSystemPasswordChar)
        End Using
    End Sub

    <Fact>
    Public Sub Archivo_a_encriptar_muestra_nombre_y_tamano_y_marca_archivo_y_escribir_marca_texto()
        Dim archivo = Adjunto(Carpeta())
        Using f = Ventana()
            Responder(Elegir(archivo))
            f.btnArchivo.PerformClick()
            Assert.Equal(archivo, f.txtArchivo.Text)
            ' 500 bytes is below 1 KB, so the size is shown in bytes.
            Assert.Equal("Tamaño: 500 Bytes", f.txtLongFile.Text)
            Assert.True(f.chkArchivo.Checked)
            Assert.False(f.chkTexto.Checked)
            f.txtTexto.Text = "Hola"
            ' Typing text also checks the text box.
            Assert.True(f.chkTexto.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub Encriptar_oculta_los_datos_en_la_imagen_o_lista_lo_que_falta()
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            f.btnEncriptar.PerformClick()
            ' With nothing done, all three missing steps are listed in one message, with the lines
            ' separated by vbCr.
            Assert.Equal("Errores:" & vbCr & "  - La clave debe de ser al menos de seis caracteres" &
                         vbCr & "  - Antes debes cargar una imagen" & vbCr & "  - Señala lo que quieres encriptar", Mensajes.Last)
            Assert.False(f.btnGuardar.Enabled)

            ' Mensajes is cleared so that Assert.Empty checks only the ciphering that follows.
            Mensajes.Clear()
            Cifrar(f, Foto(carpeta, 200, 150), "Hola", Adjunto(carpeta))
            Assert.Empty(Mensajes)
            Assert.Same(imagen2, f.PictureBox2.Image)
            Assert.True(f.btnGuardar.Enabled)
            ' Some pixel in column 100 must have changed, showing that data were written into the
            ' image.
            Assert.True(Enumerable.Range(0, 150).Any(Function(y) imagen1.GetPixel(100, y) <> imagen2.GetPixel(100, y)))

            ' A larger image opened on the other tab in between changes nothing here.
            Abrir_cifrada(f, Foto(Usuario.Carpeta(), 300, 250))
            f.TabControl1.SelectedIndex = 0
            f.btnEncriptar.PerformClick()
            ' Saving and reopening the new result checks that it deciphers to the same text.
            Abrir_cifrada(f, Guardar(f, carpeta))
            f.txtClave2.Text = Clave
            f.btnDesencriptar.PerformClick()
            Assert.Equal("Hola", f.txtTexto2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Guardar_escribe_un_PNG_fd2_y_habilita_Enviar_y_Eliminar()
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            Cifrar(f, Foto(carpeta, 200, 150), "Hola")
            Dim ruta = Guardar(f, carpeta)
            ' Guardar_en keeps the proposed name: the photo's name with -fd2.png.
            Assert.Equal(IO.Path.Combine(carpeta, "foto-fd2.png"), ruta)
            Using png As New Bitmap(ruta)
                ' The formats are compared by Guid, since RawFormat is a different ImageFormat
                ' instance.
                Assert.Equal(Imaging.ImageFormat.Png.Guid, png.RawFormat.Guid)
            End Using
            Assert.Equal("foto-fd2.png (" & str_Tamano_file(FileLen(ruta)) & ")", f.txtTamImg.Text)
            Assert.True(f.btnEnviar.Enabled And f.btnEliminar.Enabled)
            Assert.Equal("Imagen guardada", Mensajes.Last)
        End Using
    End Sub

    <Fact>
    Public Sub Ctrl_Mayus_clic_alterna_el_mapa_de_pixeles_que_Guardar_escribe_como_fd2b()
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            Cifrar(f, Foto(carpeta, 200, 150), "Hola")
            Ctrl_Mayus_clic(f.PictureBox2)
            ' The Ctrl+Shift click swaps the shown image for the map and reports counts of pixels.
            Assert.Same(imagen2b, f.PictureBox2.Image)
            Assert.StartsWith("Píxeles con información: ", Mensajes.Last)
            Assert.Contains("Píxeles modificados: ", Mensajes.Last)
            ' The map is checked at two pixels whose colours are known for this photo and text.
            Assert.Equal(Color.White.ToArgb(), imagen2b.GetPixel(0, 0).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), imagen2b.GetPixel(1, 2).ToArgb())
            ' While the map is shown, Guardar saves it under the -fd2b name.
            Assert.Equal(IO.Path.Combine(carpeta, "foto-fd2b.png"), Guardar(f, carpeta))

            ' A second click brings the ciphered image back.
            Ctrl_Mayus_clic(f.PictureBox2)
            Assert.Same(imagen2, f.PictureBox2.Image)
        End Using
    End Sub

    <Fact>
    Public Sub Eliminar_borra_la_imagen_guardada()
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            Cifrar(f, Foto(carpeta, 200, 150), "Hola")
            Dim ruta = Guardar(f, carpeta)
            f.btnEliminar.PerformClick()
            Assert.False(IO.File.Exists(ruta))
            Assert.Equal("Archivo borrado", Mensajes.Last)
            ' Or of two Falses means both buttons are disabled again.
            Assert.False(f.btnEnviar.Enabled Or f.btnEliminar.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_limpia_su_pestana()
        Dim foto = Usuario.Foto(Carpeta(), 200, 150)
        Using f = Ventana()
            Cifrar(f, foto, "Hola")
            f.btnNuevo.PerformClick()
            ' Concatenating checks three values at once; an unset ImageLocation adds nothing.
            Assert.Equal("", f.txtTexto.Text & f.rtxtInfo.Text & f.PictureBox1.ImageLocation)
            Assert.Null(f.PictureBox1.Image)
            Assert.Null(f.PictureBox2.Image)
            Assert.False(f.btnGuardar.Enabled Or f.chkTexto.Checked)

            ' The plain photo is enough to fill the second tab before its Nuevo is clicked.
            Abrir_cifrada(f, foto)
            f.btnNuevo2.PerformClick()
            Assert.Equal("", f.rtxtInfo2.Text & f.PictureBox3.ImageLocation)
            Assert.Null(f.PictureBox3.Image)
            Assert.False(f.btnDesencriptar.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Ayuda_muestra_los_pasos_de_su_pestana_y_Cerrar_la_cierra()
        Using f = Ventana()
            For Each paso In {(f.btnAyuda1, "Para encriptar o cifrar un mensaje"), (f.btnAyuda2, "Para desencriptar o descifrar el mensaje")}
                ' Each help button's Parent is its tab page, so selecting that page shows the
                ' right tab first.
                f.TabControl1.SelectedTab = paso.Item1.Parent
                Application.DoEvents()
                paso.Item1.PerformClick()
                Dim ventana_ayuda = Application.OpenForms.OfType(Of Ayuda).Single()
                Assert.Contains(paso.Item2, ventana_ayuda.rtxtAyuda.Text)
                ventana_ayuda.btnCerrar.PerformClick()
                ' Cerrar must dispose of the help window, not just hide it.
                Assert.True(ventana_ayuda.IsDisposed)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Abrir_imagen_para_descifrar_dice_lo_que_contiene()
        Dim carpeta = Usuario.Carpeta()
        Dim foto = Usuario.Foto(carpeta, 200, 150)
        Using f = Ventana()
            Cifrar(f, foto, "Hola", Adjunto(carpeta))
            Abrir_cifrada(f, Guardar(f, carpeta))
            ' The info lists the image size, then which kinds of data the header marks.
            Assert.Contains("Tamaño: 200x150", f.rtxtInfo2.Lines)
            Assert.EndsWith("Información cifrada:" & vbCrLf & "  - Texto" & vbCrLf & "  - Archivo adjunto", f.rtxtInfo2.Text)
            Assert.True(f.btnDesencriptar.Enabled)

            Abrir_cifrada(f, foto)
            ' An image that was never ciphered is reported as holding nothing, and Desencriptar
            ' stays off.
            Assert.EndsWith("No hay información cifrada", f.rtxtInfo2.Text)
            Assert.False(f.btnDesencriptar.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Desencriptar_devuelve_texto_y_nombre_del_archivo_solo_con_la_clave_correcta()
        Const texto = "¿Qué tal? Mañana a las 9, en el café."
        Dim carpeta = Usuario.Carpeta()
        Using f = Ventana()
            Cifrar(f, Foto(carpeta, 200, 150), texto, Adjunto(carpeta))
            Abrir_cifrada(f, Guardar(f, carpeta))
            f.btnDesencriptar.PerformClick()
            ' With no key typed, only a prompt is shown.
            Assert.Equal("Introduce la clave ", Mensajes.Last)

            f.txtClave2.Text = "clave124"
            f.btnDesencriptar.PerformClick()
            ' A wrong key gives text different from the original.
            Assert.NotEqual(texto, f.txtTexto2.Text)

            ' A larger image opened on the other tab in between changes nothing here.
            Abrir(f, Foto(Usuario.Carpeta(), 300, 250))
            f.TabControl1.SelectedIndex = 1
            f.txtClave2.Text = Clave
            f.btnDesencriptar.PerformClick()
            Assert.Equal(texto, f.txtTexto2.Text)
            Assert.Equal("adjunto.bin", f.txtArchivo2.Text)
            ' Guardar como is enabled once a file has come back.
            Assert.True(f.btnSalvar2.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Guardar_como_escribe_el_archivo_adjunto_tal_cual()
        Dim carpeta = Usuario.Carpeta()
        Dim archivo = Adjunto(carpeta)
        Using f = Ventana()
            Cifrar(f, Foto(carpeta, 200, 150), "Hola", archivo)
            Abrir_cifrada(f, Guardar(f, carpeta))
            f.txtClave2.Text = Clave
            f.btnDesencriptar.PerformClick()
            ' Neither a first Guardar como left without saving nor an encryption on the other tab changes the file.
            Responder()
            f.btnSalvar2.PerformClick()
            Cifrar(f, Foto(Usuario.Carpeta(), 300, 250), "Adiós")
            f.TabControl1.SelectedIndex = 1
            Dim salida = IO.Path.Combine(carpeta, "salida.bin")
            ' The save dialog gets the path, and the question that follows is answered No.
            Responder(Elegir(salida), Pulsar(DialogResult.No))
            f.btnSalvar2.PerformClick()
            Assert.Equal("¿Deseas abrir el archivo ahora?", Mensajes.Last)
            ' The saved file matches the original attachment byte for byte.
            Assert.Equal(IO.File.ReadAllBytes(archivo), IO.File.ReadAllBytes(salida))
        End Using
    End Sub
End Class
