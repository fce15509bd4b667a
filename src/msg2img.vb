Imports System.IO

Public Class msg2img
    ''' <summary>
    ''' Ticking the box shows the key as plain text, and unticking masks it again.
    ''' </summary>
    Private Sub chkVerclave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerclave.CheckedChanged
        If chkVerclave.Checked Then
            txtClave.UseSystemPasswordChar = False
        Else
            txtClave.UseSystemPasswordChar = True
        End If
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged

    End Sub

    ''' <summary>
    ''' Loads the cover image and makes two 24-bit copies of it. imagen2 receives the hidden bits,
    ''' and imagen2b is later repainted by Hallar_img2b as a map of the pixels that were used.
    ''' Nothing is stored in the shared fields if the image fails either the pixel-count check or
    ''' the bit-depth check.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ' Cargar imagen de origen

        Using abrir As OpenFileDialog = New OpenFileDialog()
            With abrir
                .CheckFileExists = True
                .ShowReadOnly = False
                .Filter = "Imagen JPG (*.jpg)|*.jpg|Imagen PNG (*.png)|*.png|Imagen BMP (*.bmp)|*.bmp"
                .FilterIndex = 1
                If .ShowDialog() = DialogResult.OK Then
                    ' Clears any earlier output so that a previous result is not saved or shown
                    ' against the new cover.
                    btnGuardar.Enabled = False
                    PictureBox2.Image = Nothing
                    txtArchivo.Text = ""
                    txtTexto.Text = ""
                    txtTamImg.Text = ""
                    txtTamImg.Refresh()
                    imagen1 = New Bitmap(.FileName) 'creamos la imagen a partir del nombre encontrado
                    ' Drawing into a new Format24bppRgb bitmap gives GetPixel and SetPixel plain
                    ' R, G and B channels, whatever the format of the source file.
                    imagen2 = New Bitmap(imagen1.Width, imagen1.Height, Imaging.PixelFormat.Format24bppRgb)
                    ' DrawImage at a point uses each image's physical size, so matching the
                    ' resolution keeps the copy at one source pixel per destination pixel.
                    If imagen1.HorizontalResolution > 0 Then imagen2.SetResolution(imagen1.HorizontalResolution, imagen1.VerticalResolution) ' Se establece la misma resolución para imagen1 e imagen2
                    Dim g As Graphics = Graphics.FromImage(imagen2)
                    g.DrawImage(imagen1, 0, 0)
                    g.Dispose()
                    imagen2b = New Bitmap(imagen1.Width, imagen1.Height, Imaging.PixelFormat.Format24bppRgb)
                    If imagen1.HorizontalResolution > 0 Then imagen2b.SetResolution(imagen1.HorizontalResolution, imagen1.VerticalResolution) ' Se establece la misma resolución para imagen1 e imagen2b
                    Dim g1 As Graphics = Graphics.FromImage(imagen2b)
                    g1.DrawImage(imagen1, 0, 0)
                    g1.Dispose()

                    Dim profundidad_bits_img1 As Int16 = Image.GetPixelFormatSize(imagen1.PixelFormat)
                    ' imagen1's depth is shown in the info box, while the check below tests
                    ' imagen2's depth.
                    Dim profundidad_bits_img2 As Int16 = Image.GetPixelFormatSize(imagen2.PixelFormat)

                    ' Images under 100 pixels are rejected; for example, 9x11 = 99 fails and 10x10
                    ' = 100 passes.
                    If imagen1.Width * imagen1.Height < 100 Then
                        MsgBox("Error: " + vbCr + "    La imagen tiene muy pocos píxeles")
                        Exit Sub
                    End If
                    If Not profundidad_bits_img2 >= 24 Then
                        MsgBox("    (" & profundidad_bits_img2 & " bits por píxel) " & vbCr & "    La imagen debe tener, al menos, 24 bpp")
                        Exit Sub
                    End If
                    ' btnGuardar builds its default output name from name_img.
                    name_img = .FileName

                    Dim nombre_archivo As String = Extraer_nombre_file(.FileName)
                    PictureBox1.ImageLocation = .FileName
                    ' filas, columnas and num_pixeles are the shared bounds that Buscar_pixel and
                    ' Escribir_dato read.
                    filas = imagen1.Height
                    columnas = imagen1.Width
                    num_pixeles = imagen1.Width * imagen1.Height
                    rtxtInfo.Text = "Nombre: " + nombre_archivo + vbCrLf
                    rtxtInfo.Text = rtxtInfo.Text + "Tamaño: " & imagen1.Width & "x" & imagen1.Height & vbCrLf
                    rtxtInfo.Text = rtxtInfo.Text + "       (" & profundidad_bits_img1 & " bits/pixel)" & vbCrLf
                    rtxtInfo.Text = rtxtInfo.Text + "       (" & str_Tamano_file(FileLen(.FileName)) & ")" & vbCrLf & vbCrLf
                    rtxtInfo.Text = rtxtInfo.Text + "Capacidad para encriptar:" & vbCrLf
                    ' The capacity shown is 35% of the pixels left after the 61 header bits,
                    ' divided by 8 bits per byte. For 100x100 this is Int(0.35 * 9939 / 8) = 434
                    ' bytes.
                    rtxtInfo.Text = rtxtInfo.Text + "  (usando 35% )   " & str_Tamano_file(Int(35 / 100 * (imagen1.Width * imagen1.Height - 61) / 8)) + vbCrLf
                    ' Selection starts right after "Nombre: ", so only the file name is coloured.
                    rtxtInfo.SelectionStart = Len("Nombre: ")
                    rtxtInfo.SelectionLength = nombre_archivo.Length()
                    rtxtInfo.SelectionColor = Color.Blue
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' End stops the whole application at once without closing forms normally.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        End
    End Sub


    ''' <summary>
    ''' Resets both the screen and the hidden-data state. Inicializar_tabla frees every pixel again,
    ''' and estado_PB2 = 0 disables the Shift+Ctrl map toggle on PictureBox2.
    ''' </summary>
    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        txtTexto.Text = ""
        txtArchivo.Text = ""
        rtxtInfo.Text = ""
        PictureBox1.ImageLocation = ""
        PictureBox1.Image = Nothing
        PictureBox1.Refresh()
        PictureBox2.ImageLocation = ""
        txtLongFile.Text = ""
        txtTamImg.Text = ""

        Inicializar_tabla()
        estado_PB2 = 0
        hallada_img2b = False
        PictureBox2.Image = Nothing
        btnGuardar.Enabled = False
        btnEnviar.Enabled = False
        btnEliminar.Enabled = False
        chkTexto.Checked = False
        chkArchivo.Checked = False
    End Sub


    ''' <summary>
    ''' Clears the encrypt side like btnNuevo, but leaves tabla, estado_PB2 and hallada_img2b
    ''' untouched. Escribir_dato calls it when pixels run out.
    ''' </summary>
    Private Sub Reinicio()
        txtTexto.Text = ""
        txtArchivo.Text = ""
        rtxtInfo.Text = ""
        PictureBox1.ImageLocation = ""
        PictureBox1.Refresh()
        PictureBox2.ImageLocation = ""
        txtLongFile.Text = ""
        txtTamImg.Text = ""

        PictureBox2.Image = Nothing
        btnGuardar.Enabled = False
        btnEnviar.Enabled = False
        btnEliminar.Enabled = False
        chkTexto.Checked = False
        chkArchivo.Checked = False
    End Sub

    ''' <summary>
    ''' Picks the file to embed and records long_archivo and name_archivo, which btnEncriptar and
    ''' Escribir_file use. Setting txtArchivo.Text also ticks chkArchivo through
    ''' txtArchivo_TextChanged.
    ''' </summary>
    Private Sub btnArchivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivo.Click
        Dim fi As FileInfo
        Using abrir As OpenFileDialog = New OpenFileDialog()
            With abrir
                .CheckFileExists = True
                .ShowReadOnly = False
                .FilterIndex = 2

                If .ShowDialog() = DialogResult.OK Then
                    txtArchivo.Text = .FileName
                    txtLongFile.Text = "Tamaño: "
                    fi = New FileInfo(.FileName)
                    If fi.Exists Then
                        long_archivo = fi.Length
                        name_archivo = fi.Name
                        ' The unit is chosen by size. For example, 2,500,000 bytes shows "2.38
                        ' Mb", 1,500 bytes shows "1.46 KB", and exactly 1,024 bytes is not above 1
                        ' KB, so it shows "1024 Bytes".
                        If (fi.Length / 1024) > 1024 Then
                            txtLongFile.Text += Math.Round(fi.Length / 1024 / 1024, 2).ToString + " Mb"
                        Else
                            If (fi.Length / 1024) > 1 Then
                                txtLongFile.Text += Math.Round(fi.Length / 1024, 2).ToString + " KB"
                            Else
                                txtLongFile.Text += fi.Length.ToString + " Bytes"
                            End If
                        End If
                    Else
                        txtLongFile.Text = String.Empty
                    End If
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Runs the whole hiding sequence, and the reader must replay it in the same order. The steps
    ''' are: validate the input, seed the pixel chooser, reset the used-pixel table, size the
    ''' payload, check capacity, write the header, then write the text and finally the file.
    ''' </summary>
    Private Sub btnEncriptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncriptar.Click
        Rnd(-1)

        If Comprobar_entrada() Then
            ' The seed comes from pixel (1,2). Inicializar_tabla marks (1,2) as used, so it is
            ' never rewritten, and the saved image yields the same seed when read back.
            Dim c As Color = imagen2.GetPixel(1, 2)
            ' Mod binds tighter than +, so only Width + Height is reduced. For RGB (10,20,30) on
            ' an 800x600 image, this gives 60 + (1400 Mod 1000) = 460. The read handlers use the
            ' identical expression.
            Dim num_code As Integer = CInt(c.R) + c.G + c.B + (imagen2.Width + imagen2.Height) Mod 1000
            ' The same seed gives the same sequence of Next values, so Buscar_pixel picks the same
            ' pixels in the same order when reading.
            Dim rando1 As Random = New Random(num_code) ' para elegir pixel
            filas = imagen2.Height
            columnas = imagen2.Width
            num_pixeles = imagen2.Width * imagen2.Height
            ' A fresh table makes pixel selection start from an empty image, just as the reader
            ' does.
            Inicializar_tabla()
            ' indice_pixel counts bits written, starting at 1. It feeds the channel choice in
            ' Escribir_dato.
            indice_pixel = 1
            num_img = 1
            long_datos = 0

            ' Hallar longitud de los datos
            If chkTexto.Checked Then long_datos = long_datos + 2 + txtTexto.TextLength
            ' The file block holds a marker byte, a name-length byte, the name, 4 size bytes and
            ' the content. For "a.txt" with 100 bytes, this is 1 + 1 + 5 + 4 + 100 = 111.
            If chkArchivo.Checked Then long_datos = long_datos + 1 + 1 + name_archivo.Length + 4 + long_archivo
            indice_datos = 0
            If HaySitio() Then
                txtMensaje.Text = "Encriptando mensaje..."
                Cursor = Cursors.WaitCursor
                txtMensaje.Refresh()
                ' Fills the fh_* fields that Escribir_cabecera stores in the header.
                Hallar_fecha_hora()
                ' The header is written with offset 0, so its channel choice does not depend on
                ' the key. btnLoad2 reads it back with offset 0 as well.
                offset = 0
                Escribir_cabecera(rando1)
                ' clavebis and indice_clave are reset before any byte goes through cifrar. The
                ' decrypt handler sets them the same way from txtClave2.
                clavebis = Modificar_clave(txtClave.Text)
                indice_clave = 1
                indice_datos = 0
                ' Text is written before the file, and btnDesencriptar reads in that same order.
                If chkTexto.Checked Then Escribir_texto(rando1)
                If chkArchivo.Checked Then Escribir_file(rando1)

                PictureBox2.Image = imagen2
                ' estado_PB2 = 1 enables the map toggle. Clearing hallada_img2b forces the map to
                ' be rebuilt for this new result.
                estado_PB2 = 1
                hallada_img2b = False
                btnGuardar.Enabled = True
                txtMensaje.Text = ""
                Cursor = Cursors.Default
                btnGuardar.Focus()
            Else
                MsgBox("La imagen no tiene píxeles suficientes para enviar el mensaje (" + str_Tamano_file(long_datos) + ")", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Collects every problem into a single message. Each failing check calls Focus, so focus ends
    ''' on the last failing control.
    ''' </summary>
    Private Function Comprobar_entrada() As Boolean
        Dim mensaje As String = "Errores:"
        Dim salida As Boolean = True
        If txtClave.TextLength < 6 Then
            mensaje += vbCr + "  - La clave debe de ser al menos de seis caracteres"
            txtClave.Focus()
            salida = False
        End If
        ' ImageLocation is set only after btnLoad's checks pass, so an empty value means no usable
        ' cover is loaded.
        If PictureBox1.ImageLocation = "" Then
            mensaje += vbCr + "  - Antes debes cargar una imagen"
            btnLoad.Focus()
            salida = False
        End If
        If chkTexto.Checked And (txtTexto.TextLength = 0) Then
            mensaje += vbCr + "  - No hay texto a encriptar"
            txtTexto.Focus()
            salida = False
        End If
        If chkArchivo.Checked And (txtArchivo.TextLength = 0) Then
            mensaje += vbCr + "  - No hay archivo a encriptar"
            btnArchivo.Focus()
            salida = False
        End If
        If Not chkTexto.Checked And Not chkArchivo.Checked Then
            mensaje += vbCr + "  - Señala lo que quieres encriptar"
            chkTexto.Focus()
            salida = False
        End If

        If Not salida Then
            MsgBox(mensaje)
        End If

        Return salida
    End Function
    ''' <summary>
    ''' Each field is sized to its header width. The year minus 2000 fits in 7 bits (0-127), the
    ''' month in 4, the day and hour in 5, and the minute and second in 6.
    ''' </summary>
    Private Sub Hallar_fecha_hora()
        fh_anho = Today.Year - 2000
        fh_mes = Today.Month
        fh_dia = Today.Day
        fh_hora = TimeOfDay.Hour
        fh_minuto = TimeOfDay.Minute
        fh_segundo = TimeOfDay.Second
    End Sub


    ''' <summary>
    ''' Adds each character code Mod 20 (Mod binds before +), then reduces the total Mod 20, giving
    ''' 0-19. For "abcdef", this is 17+18+19+0+1+2 = 57, so offset = 17.
    ''' </summary>
    Private Sub Hallar_offset()
        Dim i As Integer = 1
        offset = 0
        Do While (i <= txtClave.TextLength)
            offset = offset + Asc(txtClave.Text.Substring(i - 1, 1)) Mod 20
            i = i + 1
        Loop
        offset = offset Mod 20
    End Sub


    ''' <summary>
    ''' The header is 8+8+2+2+7+4+5+5+6+6+8 = 61 bits. This matches the 61 used in HaySitio, the
    ''' capacity text and the 61-pixel skip in btnDesencriptar.
    ''' </summary>
    Private Sub Escribir_cabecera(ByRef rando As Random)
        Dim tipo As Byte = 0
        Dim multiplicidad As Byte = 0
        ' These two fixed bytes are what Leer_cabecera compares against. Any other values make the
        ' reader report that there is no hidden data.
        Escribir_dato(70, 8, rando)
        Escribir_dato(68, 8, rando)
        If chkTexto.Checked Then
            ' tipo is 1 for text only, 2 for a file only, and 3 for both.
            tipo = tipo + 1
        End If
        If chkArchivo.Checked Then
            tipo = tipo + 2
        End If

        Escribir_dato(tipo, 2, rando)

        multiplicidad = 0
        ' On the btnEncriptar path, HaySitio has already passed and num_img is 1, so 0 is written
        ' here. The decrypt handler gives up when this field is above 0.
        If HaySitio() Then
            If num_img > 1 Then
                multiplicidad = 2
            End If
        Else
            multiplicidad = 1
        End If
        Escribir_dato(multiplicidad, 2, rando)
        Escribir_dato(fh_anho, 7, rando)
        Escribir_dato(fh_mes, 4, rando)
        Escribir_dato(fh_dia, 5, rando)
        Escribir_dato(fh_hora, 5, rando)
        Escribir_dato(fh_minuto, 6, rando)
        Escribir_dato(fh_segundo, 6, rando)
        Escribir_dato(num_img, 8, rando)
    End Sub


    ''' <summary>
    ''' Writes the text length as two bytes, high byte first, then each character through cifrar.
    ''' For a length of 300, the bytes are 1 and 44.
    ''' </summary>
    Private Sub Escribir_texto(ByRef rando As Random)
        Dim dato As Byte = txtTexto.TextLength And 255
        Dim dato2 As Byte = (txtTexto.TextLength >> 8)
        Escribir_dato(dato2, 8, rando)
        Escribir_dato(dato, 8, rando)
        indice_datos = indice_datos + 2
        ' The length bytes use the offset of 0 left from the header, and the characters use the
        ' key-derived offset. The reader switches offset at the same point.
        Hallar_offset()
        For i As Integer = 1 To txtTexto.TextLength
            ' Asc gives the character's code, and CByte needs it to lie in 0-255.
            Escribir_dato(cifrar(CByte(Asc(txtTexto.Text.Substring(i - 1, 1)))), 8, rando)
            indice_datos = indice_datos + 1
        Next i
    End Sub

    ''' <summary>
    ''' Writes the file block in order: marker byte, name length and the name through cifrar with
    ''' the key offset. Then come 4 size bytes at offset 0, and finally the content through cifrar
    ''' with the key offset again. btnDesencriptar and btnSalvar2 read it in this exact order.
    ''' </summary>
    Private Sub Escribir_file(ByRef rando As Random)
        Dim dato As Byte
        Dim dato2, dato3, dato4, dato5 As Byte
        Dim porcentaje_aumento As Integer = 5
        Dim porcentaje_actual As Integer = 0

        ' Escribir en la imagen el nombre del archivo
        offset = 0
        Escribir_dato(1, 8, rando)
        Escribir_dato(name_archivo.Length, 8, rando)
        indice_datos = indice_datos + 1
        Hallar_offset()
        For i As Integer = 1 To name_archivo.Length
            Escribir_dato(cifrar(CByte(Asc(name_archivo.Substring(i - 1, 1)))), 8, rando)
            indice_datos = indice_datos + 1
        Next i
        offset = 0
        ' Escribir en la imagen la longitud del archivo
        dato2 = long_archivo >> 24
        dato3 = (long_archivo And 16777215) >> 16
        dato4 = (long_archivo And 65535) >> 8
        dato5 = long_archivo And 255
        Escribir_dato(dato2, 8, rando)
        Escribir_dato(dato3, 8, rando)
        Escribir_dato(dato4, 8, rando)
        Escribir_dato(dato5, 8, rando)
        indice_datos = indice_datos + 4
        ' The key offset is restored here, so the content bytes use the same channel pattern as
        ' the name.
        Hallar_offset()
        Try
            Dim fi As Stream = File.Open(txtArchivo.Text, FileMode.Open, FileAccess.Read)
            Using br As New BinaryReader(fi)
                Do While fi.Position < fi.Length
                    dato = br.ReadByte()

                    Escribir_dato(cifrar(dato), 8, rando)

                    ' Progress is updated each time another 5% of long_datos has been written.
                    If (indice_datos / long_datos) * 100 >= porcentaje_actual + porcentaje_aumento Then
                        porcentaje_actual += porcentaje_aumento
                        txtMensaje.Text = "Encriptando mensaje... (" & porcentaje_actual & "%)"
                        txtMensaje.Refresh()
                    End If
                    indice_datos = indice_datos + 1
                Loop
                ' Disposing the BinaryReader also closes the underlying stream.
                br.Close()
                fi.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the low nbits of dato, taking bit positions nbits down to 1, one bit per fresh pixel.
    ''' Each bit goes into bit position 1 of the channel chosen by the formula below. Each call uses
    ''' nbits pixels and advances indice_pixel by nbits.
    ''' </summary>
    Private Sub Escribir_dato(ByVal dato As Byte, ByVal nbits As Int16, ByRef rando As Random)
        Dim bit, color_pseudoaleat, canal As Byte
        Dim y As Int16
        Dim x As Double
        Dim fila, colu As Integer
        Dim posicion_pixel As Long
        Dim pixelAleat As Color

        ' If fewer than 8 pixels remain, it shows an error, clears the screen and writes nothing.
        If (num_pixeles - indice_pixel) < 8 Then
            MsgBox("Error: No hay píxeles suficientes")
            Reinicio()
            Return
        End If

        For i As Int16 = nbits To 1 Step -1
            ' The channel depends only on indice_pixel and offset, never on the Random, so the
            ' reader can compute it again. The value is the y-th decimal digit of the cube root of
            ' (1.5 + Int((p-1)/5)), rounded by CByte, then Mod 3. For p = 1, x = 1.1447 and y = 1,
            ' so 11.447 Mod 10 rounds to 1, which selects G.
            posicion_pixel = indice_pixel Mod 100 + offset
            x = (1.5 + Int((posicion_pixel - 1) / 5)) ^ (1 / 3)
            y = (posicion_pixel - 1) Mod 5 + 1
            color_pseudoaleat = CByte(x * 10 ^ y Mod 10)

            ' Buscar_pixel returns an unused pixel and marks it, so no pixel ever carries two
            ' bits.
            Buscar_pixel(rando, colu, fila)
            bit = GetBit(dato, i)
            pixelAleat = imagen2.GetPixel(colu, fila)
            ' Only the chosen channel is rewritten. The other two channels are copied, and
            ' FromArgb with three arguments gives alpha 255.
            Select Case color_pseudoaleat Mod 3
                Case 0
                    canal = pixelAleat.R
                    PutBit(canal, 1, bit)
                    imagen2.SetPixel(colu, fila, Color.FromArgb(canal, pixelAleat.G, pixelAleat.B))
                Case 1
                    canal = pixelAleat.G
                    PutBit(canal, 1, bit)
                    imagen2.SetPixel(colu, fila, Color.FromArgb(pixelAleat.R, canal, pixelAleat.B))
                Case 2
                    canal = pixelAleat.B
                    PutBit(canal, 1, bit)
                    imagen2.SetPixel(colu, fila, Color.FromArgb(pixelAleat.R, pixelAleat.G, canal))
            End Select
            indice_pixel = indice_pixel + 1
        Next


    End Sub


    ''' <summary>
    ''' Mirrors Escribir_dato on imagen3 using the same channel formula and the same Buscar_pixel
    ''' sequence. It rebuilds the byte from bit position nbits down to 1. It returns 0 without
    ''' consuming any pixels if fewer than 8 remain.
    ''' </summary>
    Private Function Leer_dato(ByVal nbits As Integer, ByRef rando As Random) As Byte
        Dim color_pseudoaleat, bin As Byte
        Dim y As Int16
        Dim x As Double
        Dim fila, colu As Integer
        Dim posicion_pixel As Long
        Dim dato As Byte = 0
        Dim pixelAleat As Color
        If (num_pixeles - indice_pixel) < 8 Then Return dato

        For i As Int16 = nbits To 1 Step -1
            posicion_pixel = indice_pixel Mod 100 + offset
            x = (1.5 + Int((posicion_pixel - 1) / 5)) ^ (1 / 3)
            y = (posicion_pixel - 1) Mod 5 + 1
            color_pseudoaleat = CByte(x * 10 ^ y Mod 10)

            Buscar_pixel(rando, colu, fila)
            pixelAleat = imagen3.GetPixel(colu, fila)
            Select Case color_pseudoaleat Mod 3
                Case 0
                    bin = GetBit(pixelAleat.R, 1)
                Case 1
                    bin = GetBit(pixelAleat.G, 1)
                Case 2
                    bin = GetBit(pixelAleat.B, 1)
            End Select
            PutBit(dato, i, bin)
            indice_pixel = indice_pixel + 1
        Next
        Return dato


    End Function


    ''' <summary>
    ''' Capacity passes when the remaining payload bits plus the 61 header bits fit within 35% of
    ''' the pixels. For 100x100, the limit is 3500 bits, so up to 429 bytes are accepted (3493 bits)
    ''' and 430 bytes are refused (3501 bits). Keeping at least 65% of the pixels free also bounds
    ''' how often Buscar_pixel has to retry.
    ''' </summary>
    Private Function HaySitio() As Boolean
        Dim hay_sitio As Boolean = True

        If (long_datos - indice_datos) * 8 + 61 > 0.35 * num_pixeles Then
            hay_sitio = False
        End If

        Return hay_sitio
    End Function


    ''' <summary>
    ''' Loads an image that may hold hidden data and reads only its header. This sets tipo_datos,
    ''' multiplicidad, the fh_* fields and num_img, which btnDesencriptar relies on.
    ''' </summary>
    Private Sub btnLoad2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad2.Click
        Using abrir As OpenFileDialog = New OpenFileDialog()
            With abrir
                .CheckFileExists = True
                .ShowReadOnly = False
                ' Only PNG is offered, because the hidden bits sit in exact pixel values that a
                ' lossless format keeps.
                .Filter = "Imagen PNG|*.png"
                .FilterIndex = 2
                If .ShowDialog() = DialogResult.OK Then
                    PictureBox3.ImageLocation = .FileName
                    imagen3 = New Bitmap(.FileName)
                    Dim nombre_archivo As String = Extraer_nombre_file(.FileName)
                    filas = imagen3.Height
                    columnas = imagen3.Width
                    num_pixeles = imagen3.Width * imagen3.Height
                    rtxtInfo2.Text = "Nombre: " + nombre_archivo
                    rtxtInfo2.Text = rtxtInfo2.Text + vbCrLf + "Tamaño: " & imagen3.Width & "x" & imagen3.Height & vbCrLf & vbCrLf
                    rtxtInfo2.Text = rtxtInfo2.Text + "Información cifrada:"
                    Dim long_nombre_archivo As Integer = rtxtInfo2.TextLength

                    indice_pixel = 1
                    Rnd(-1)
                    Dim c As Color = imagen3.GetPixel(1, 2)
                    Dim num_code As Integer = CInt(c.R) + c.G + c.B + (imagen3.Width + imagen3.Height) Mod 1000
                    Dim rando1 As Random = New Random(num_code) ' para elegir pixel
                    ' Offset 0 and a fresh table match the state used when the header was written.
                    offset = 0
                    Inicializar_tabla()
                    Leer_cabecera(rando1)
                    ' tipo_datos is 0 when the marker bytes do not match, or when the type field
                    ' itself is 0.
                    If tipo_datos = 0 Then
                        rtxtInfo2.Text = rtxtInfo2.Text + vbCrLf + "   No hay información cifrada"
                        btnDesencriptar.Enabled = False
                        btnSalvar2.Enabled = False
                    Else
                        If (tipo_datos = 1) Or (tipo_datos = 3) Then rtxtInfo2.Text = rtxtInfo2.Text + vbCrLf + "  - Texto"
                        If (tipo_datos = 2) Or (tipo_datos = 3) Then rtxtInfo2.Text = rtxtInfo2.Text + vbCrLf + "  - Archivo adjunto"
                        btnDesencriptar.Enabled = True
                    End If

                    ' "Tamaño: " has the same length as "Nombre: ", so this selection starts at
                    ' the file name.
                    rtxtInfo2.SelectionStart = Len("Tamaño: ")
                    rtxtInfo2.SelectionLength = nombre_archivo.Length()
                    rtxtInfo2.SelectionColor = Color.Blue
                    ' long_nombre_archivo was measured after "Información cifrada:", so the red
                    ' colour covers only the lines appended below it.
                    rtxtInfo2.SelectionStart = long_nombre_archivo
                    rtxtInfo2.SelectionLength = rtxtInfo2.TextLength - long_nombre_archivo
                    rtxtInfo2.SelectionColor = Color.Red
                    txtArchivo2.Text = ""
                    txtTexto2.Text = ""
                    btnSalvar2.Enabled = False
                End If
            End With
        End Using
    End Sub


    ''' <summary>
    ''' Field widths match Escribir_cabecera one for one. If the markers do not match, it stops
    ''' after 16 bits and leaves the other header fields as they were.
    ''' </summary>
    Private Sub Leer_cabecera(ByRef rando As Random)
        Dim id1, id2 As Byte
        id1 = Leer_dato(8, rando)
        id2 = Leer_dato(8, rando)

        If (id1 <> 70) Or (id2 <> 68) Then
            tipo_datos = 0
            Return
        End If
        tipo_datos = Leer_dato(2, rando)
        multiplicidad = Leer_dato(2, rando)
        fh_anho = Leer_dato(7, rando)
        fh_mes = Leer_dato(4, rando)
        fh_dia = Leer_dato(5, rando)
        fh_hora = Leer_dato(5, rando)
        fh_minuto = Leer_dato(6, rando)
        fh_segundo = Leer_dato(6, rando)
        num_img = Leer_dato(8, rando)
    End Sub

    ''' <summary>
    ''' Same calculation as Hallar_offset, but on txtClave2. The read key must equal the write key
    ''' to get the same channel pattern.
    ''' </summary>
    Private Sub Hallar_offset2()
        Dim i As Integer = 1
        offset = 0
        Do While (i <= txtClave2.TextLength)
            offset = offset + Asc(txtClave2.Text.Substring(i - 1, 1)) Mod 20
            i = i + 1
        Loop
        offset = offset Mod 20
    End Sub

    Private Sub btnSalir2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir2.Click
        End
    End Sub

    ''' <summary>
    ''' Saves whichever image PictureBox2 is showing as PNG: the map when estado_PB2 = 2, otherwise
    ''' the image with hidden data. The default name drops the last 4 characters of the cover name,
    ''' so "foto.jpg" becomes "foto-fd2".
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Dim guardar As SaveFileDialog = New SaveFileDialog()
        Dim fit As FileInfo = New FileInfo(name_img)

        Try
            guardar.DefaultExt = "jpg"
            If estado_PB2 = 2 Then
                guardar.FileName = fit.Name.Substring(0, fit.Name.Length - 4) & "-fd2b"
            Else
                guardar.FileName = fit.Name.Substring(0, fit.Name.Length - 4) & "-fd2"
            End If
            guardar.Filter = "Imagen PNG (*.png)|*.png"
            guardar.RestoreDirectory = True
            guardar.Title = "Guardar como..."

            If guardar.ShowDialog() = DialogResult.OK Then
                If estado_PB2 = 2 Then
                    imagen2b.Save(guardar.FileName, System.Drawing.Imaging.ImageFormat.Png)
                Else
                    imagen2.Save(guardar.FileName, System.Drawing.Imaging.ImageFormat.Png)
                End If
                ' name_img2 is the file that btnEliminar deletes.
                name_img2 = guardar.FileName
                txtTamImg.Text = Extraer_nombre_file(name_img2) + " (" + str_Tamano_file(FileLen(name_img2)) + ")"
                btnEnviar.Enabled = True
                btnEliminar.Enabled = True
                MsgBox("Imagen guardada", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub chkverClave2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkverClave2.CheckedChanged
        If chkverClave2.Checked Then
            txtClave2.UseSystemPasswordChar = False
        Else
            txtClave2.UseSystemPasswordChar = True
        End If
    End Sub

    Private Sub btnNuevo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo2.Click
        PictureBox3.ImageLocation = ""
        PictureBox3.Image = Nothing
        txtTexto2.Text = ""
        txtArchivo2.Text = ""
        rtxtInfo2.Text = ""
        btnDesencriptar.Enabled = False
        btnSalvar2.Enabled = False
        btnLoad2.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the Random and the table from scratch, then replays the 61 header picks so
    ''' indice_pixel reaches 62, as it was after Escribir_cabecera. It then reads the text block and
    ''' the file name. The file content is left for btnSalvar2.
    ''' </summary>
    Private Sub btnDesencriptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDesencriptar.Click
        Dim x, y As Integer
        Dim dato, dato2 As Integer
        Dim dato3, dato4 As Byte
        Dim cad1 As String = ""
        Rnd(-1)
        Dim c As Color = imagen3.GetPixel(1, 2)
        Dim num_code As Integer = CInt(c.R) + c.G + c.B + (imagen3.Width + imagen3.Height) Mod 1000
        Dim rando1 As Random = New Random(num_code) ' para elegir pixel
        filas = imagen3.Height
        columnas = imagen3.Width
        num_pixeles = imagen3.Width * imagen3.Height
        Inicializar_tabla()
        indice_pixel = 1
        ' Each pass calls Buscar_pixel once for indices 1 to 61, advancing both the Random and the
        ' table as Leer_cabecera did.
        While indice_pixel < 62
            Buscar_pixel(rando1, x, y)
            indice_pixel = indice_pixel + 1
        End While
        If txtClave2.TextLength = 0 Then
            MsgBox("Introduce la clave ")
            txtClave2.Focus()
            Exit Sub
        End If
        ' multiplicidad comes from the header read in btnLoad2.
        If multiplicidad > 0 Then
            Exit Sub
        End If

        clavebis = Modificar_clave(txtClave2.Text)
        indice_clave = 1

        If (tipo_datos = 1) Or (tipo_datos = 3) Then
            offset = 0
            dato = Leer_dato(8, rando1)
            dato2 = Leer_dato(8, rando1)
            ' Rebuilds the length high byte first; for example, 1 and 44 give 300.
            dato = (dato << 8) + dato2
            Hallar_offset2()
            For i As Integer = 1 To dato
                dato3 = Leer_dato(8, rando1)
                cad1 = cad1 + Chr(descifrar(dato3))
            Next
            txtTexto2.Text = cad1
        End If
        If (tipo_datos = 2) Or (tipo_datos = 3) Then
            offset = 0
            ' dato3 receives the marker byte written by Escribir_file. Its value is not checked.
            dato3 = Leer_dato(8, rando1)
            dato = Leer_dato(8, rando1)
            Hallar_offset2()
            cad1 = ""
            For i As Integer = 1 To dato
                dato4 = Leer_dato(8, rando1)
                cad1 = cad1 + Chr(descifrar(dato4))
            Next
            txtArchivo2.Text = cad1
            btnSalvar2.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Runs btnDesencriptar first so that indice_pixel ends just past the file name. It then
    ''' rebuilds the same Random and table and replays that many picks, reads the 4 size bytes at
    ''' offset 0, and streams the content through descifrar with the key offset.
    ''' </summary>
    Private Sub btnSalvar2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvar2.Click
        Dim x, y As Integer
        Dim dato As Long = 0
        Dim dato2 As Byte
        Dim porcentaje_aumento As Integer = 5
        Dim j As Integer
        Dim porcentaje_actual As Integer = 0

        btnDesencriptar_Click(sender, e)
        Rnd(-1)
        Dim c As Color = imagen3.GetPixel(1, 2)
        Dim num_code As Integer = CInt(c.R) + c.G + c.B + (imagen3.Width + imagen3.Height) Mod 1000
        Dim rando1 As Random = New Random(num_code) ' para elegir pixel
        Inicializar_tabla()
        ' j is the next unused bit index after the name. The replay loop calls Buscar_pixel j-1
        ' times, once for each pixel already consumed.
        j = indice_pixel
        indice_pixel = 1
        While indice_pixel < j
            Buscar_pixel(rando1, x, y)
            indice_pixel = indice_pixel + 1
        End While

        txtMensaje.Text = "Guardando archivo..."
        Cursor = Cursors.WaitCursor
        txtMensaje.Refresh()

        ' Primero se lee la longitud del archivo (4 bytes), después los bytes del archivo
        offset = 0

        ' Four bytes are shifted in high byte first. For example, 0, 1, 17 and 112 give 70000.
        For i As Integer = 1 To 4
            dato2 = Leer_dato(8, rando1)
            dato = (dato << 8) + dato2
        Next
        Hallar_offset2()


        Dim guardar As SaveFileDialog = New SaveFileDialog() ' archivo

        guardar.FileName = txtArchivo2.Text
        guardar.Filter = "Todos los archivos (*.*)|*.*"
        guardar.RestoreDirectory = True
        guardar.Title = "Guardar como..."

        If guardar.ShowDialog() = DialogResult.OK Then
            Try
                Dim fi As FileStream = New FileStream(guardar.FileName, FileMode.Create)
                ' Each content byte is read from 8 pixels and written out straight away. Progress
                ' is updated every 5% of the size.
                For i As Long = 1 To dato
                    dato2 = Leer_dato(8, rando1)
                    fi.WriteByte(descifrar(dato2))
                    If (i / dato) * 100 >= porcentaje_actual + porcentaje_aumento Then
                        porcentaje_actual += porcentaje_aumento
                        txtMensaje.Text = "Guardando archivo... (" & porcentaje_actual & "%)"
                        txtMensaje.Refresh()
                    End If
                Next
                fi.Close()
                If MsgBox("¿Deseas abrir el archivo ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' UseShellExecute opens the file with whichever program the system associates
                    ' with it.
                    Dim abrir As New ProcessStartInfo(guardar.FileName)
                    abrir.UseShellExecute = True
                    abrir.WindowStyle = ProcessWindowStyle.Minimized
                    Process.Start(abrir)
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        txtMensaje.Text = ""
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Typing text ticks chkTexto, and emptying the box unticks it. Comprobar_entrada depends on
    ''' these checkboxes.
    ''' </summary>
    Private Sub txtTexto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTexto.TextChanged
        If txtTexto.TextLength > 0 Then
            chkTexto.Checked = True
        Else
            chkTexto.Checked = False
        End If
    End Sub

    Private Sub txtArchivo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArchivo.TextChanged
        If txtArchivo.TextLength > 0 Then
            chkArchivo.Checked = True
        Else
            chkArchivo.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Kill deletes name_img2, the image last saved by btnGuardar.
    ''' </summary>
    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        Try
            Kill(name_img2)
            btnEnviar.Enabled = False
            btnEliminar.Enabled = False
            btnLoad.Focus()
            MsgBox("Archivo borrado", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        enviar_correo.Show()
    End Sub


    Private Sub msg2img_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(btnLoad, "Abrir una imagen para incrustar el mensaje cifrado")
        ToolTip1.SetToolTip(btnLoad2, "Abrir una imagen con mensaje encriptado")
        ToolTip1.SetToolTip(PictureBox1, "Imagen original")
        ToolTip1.SetToolTip(PictureBox2, "Imagen con el mensaje encriptado")
        ToolTip1.SetToolTip(PictureBox3, "Imagen con el mensaje encriptado")
        ToolTip1.SetToolTip(btnGuardar, "Guardar la imagen encriptada en un archivo")
        ToolTip1.SetToolTip(btnSalvar2, "Guardar el archivo adjunto")
        ToolTip1.SetToolTip(btnEnviar, "Enviar por correo electrónico la imagen")
        ToolTip1.SetToolTip(btnEliminar, "Eliminar del disco duro la imagen")
        ToolTip1.SetToolTip(btnEncriptar, "Cifrar el mensaje en la imagen")
        ToolTip1.SetToolTip(btnDesencriptar, "Descifrar el mensaje de la imagen")
        ToolTip1.SetToolTip(btnNuevo, "Limpiar todo para cifrar otro mensaje")
        ToolTip1.SetToolTip(btnNuevo2, "Limpiar todo para descifrar otro mensaje")
        ToolTip1.SetToolTip(btnAyuda1, "Muestra ayuda de como encriptar un mensaje")
        ToolTip1.SetToolTip(btnAyuda2, "Muestra ayuda de como desencriptar un mensaje")
        ToolTip1.SetToolTip(btnSalir, "Salir del programa")
        ToolTip1.SetToolTip(btnSalir2, "Salir del programa")
        ToolTip1.SetToolTip(btnArchivo, "Adjuntar un archivo al mensaje")
        ToolTip1.SetToolTip(txtArchivo, "Nombre del archivo a adjuntar al mensaje")
        ToolTip1.SetToolTip(txtArchivo2, "Nombre del archivo adjunto del mensaje")
        ToolTip1.SetToolTip(txtClave, "Clave para cifrar el mensaje (mínimo seis caracteres)")
        ToolTip1.SetToolTip(txtClave2, "Clave para descifrar el mensaje")
        ToolTip1.SetToolTip(txtTexto, "Mensaje de texto a encriptar")
        ToolTip1.SetToolTip(txtTexto2, "Texto del mensaje")
        ToolTip1.SetToolTip(txtMensaje, "Mensajes del programa")
        ToolTip1.SetToolTip(chkTexto, "Cifrar TEXTO en la imagen")
        ToolTip1.SetToolTip(chkArchivo, "Cifrar archivo adjunto en la imagen")

        btnLoad.Focus()
    End Sub


    ''' <summary>
    ''' Draws a column and then a row until it finds a cell that tabla has not marked, then marks
    ''' that cell. Random.Next(0, n) returns 0 to n-1. The writer and the reader must call this in
    ''' the same order so they consume the same sequence of draws.
    ''' </summary>
    Private Sub Buscar_pixel(ByRef rando As Random, ByRef colu As Integer, ByRef fila As Integer)

        Dim hallada As Boolean = False
        While Not hallada
            colu = rando.Next(0, columnas)
            fila = rando.Next(0, filas)
            If tabla(colu, fila) = 0 Then
                hallada = True
                tabla(colu, fila) = 1
            End If
        End While

    End Sub

    Private Sub txtMensaje_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensaje.TextChanged

    End Sub

    Private Sub btnAyuda1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda1.Click
        Ayuda.txtTipoAyuda.Text = "1"
        Ayuda.Show()
    End Sub

    Private Sub btnAyuda2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda2.Click
        Ayuda.txtTipoAyuda.Text = "2"
        Ayuda.Show()
    End Sub

    ''' <summary>
    ''' VB bounds are inclusive, so this is a 10001 x 10001 byte array indexed (column, row). Images
    ''' must be no wider or taller than that. Marking (1,2) keeps the seed pixel from ever being
    ''' chosen.
    ''' </summary>
    Private Sub Inicializar_tabla()
        Dim tablaaux(10000, 10000) As Byte

        tablaaux(1, 2) = 1
        tabla = tablaaux

    End Sub

    ''' <summary>
    ''' Shift+Ctrl+click swaps PictureBox2 between the image with hidden data and the usage map. The
    ''' map is built only once for each encryption.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        If (estado_PB2 > 0) And (Control.ModifierKeys = (Keys.Shift Or Keys.Control)) Then
            If Not hallada_img2b Then
                Hallar_img2b()
            End If
            If estado_PB2 = 1 Then
                PictureBox2.Image = imagen2b
                estado_PB2 = 2
            Else
                PictureBox2.Image = imagen2
                estado_PB2 = 1
            End If
            PictureBox2.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Paints imagen2b from the tabla left by the last encryption. Unused pixels become white, used
    ''' but unchanged pixels become black, and changed pixels take the colour of the channel that
    ''' differs from imagen1. It then reports percentages rounded to 3 decimals with Int(1000*v +
    ''' 0.5)/1000, so 12.34567 shows as 12.346.
    ''' </summary>
    Private Sub Hallar_img2b()
        Dim aux1, aux2 As Color
        Dim tot_pixelesInf, tot_pixeles_modificados, tot_pixeles_recorridos As Long
        Dim cont_r, cont_g, cont_b As Long
        Dim porcentaje_actual, porcentaje_aumento As Integer
        Dim mj As String

        tot_pixelesInf = 0
        tot_pixeles_modificados = 0
        tot_pixeles_recorridos = 0
        cont_b = 0
        cont_g = 0
        cont_r = 0
        porcentaje_actual = 0
        porcentaje_aumento = 5
        For i As Integer = 0 To imagen2b.Width - 1
            For j As Integer = 0 To imagen2b.Height - 1
                ' tabla is indexed (column, row), the same as Buscar_pixel. The seed pixel (1,2)
                ' is marked, so it counts as an information pixel.
                If tabla(i, j) = 0 Then
                    imagen2b.SetPixel(i, j, Color.White)
                Else
                    tot_pixelesInf = tot_pixelesInf + 1
                    aux1 = imagen1.GetPixel(i, j)
                    aux2 = imagen2.GetPixel(i, j)
                    If aux1.ToArgb = aux2.ToArgb Then
                        imagen2b.SetPixel(i, j, Color.Black)
                    Else
                        If aux1.R <> aux2.R Then
                            imagen2b.SetPixel(i, j, Color.Red)
                            cont_r = cont_r + 1
                        End If
                        If aux1.G <> aux2.G Then
                            imagen2b.SetPixel(i, j, Color.Green)
                            cont_g = cont_g + 1
                        End If
                        If aux1.B <> aux2.B Then
                            imagen2b.SetPixel(i, j, Color.Blue)
                            cont_b = cont_b + 1
                        End If
                        tot_pixeles_modificados = tot_pixeles_modificados + 1
                    End If
                End If
                tot_pixeles_recorridos = tot_pixeles_recorridos + 1
                ' Progress is reported every 5% of all the pixels scanned.
                If (tot_pixeles_recorridos / (imagen2b.Width * imagen2b.Height)) * 100 >= porcentaje_actual + porcentaje_aumento Then
                    porcentaje_actual += porcentaje_aumento
                    txtMensaje.Text = "Creando imagen... (" & porcentaje_actual & "%)"
                    txtMensaje.Refresh()
                End If

            Next
        Next
        hallada_img2b = True
        txtMensaje.Text = ""
        txtMensaje.Refresh()
        mj = "Píxeles con información: " & Int(1000 * (100 * tot_pixelesInf / (imagen2b.Width * imagen2b.Height)) + 0.5) / 1000 & "%" & vbCrLf
        mj = mj & "Píxeles modificados: " & Int(1000 * (100 * tot_pixeles_modificados / (imagen2b.Width * imagen2b.Height)) + 0.5) / 1000 & "%" & vbCrLf
        mj = mj & "                     R -> " & Int(1000 * (100 * cont_r / tot_pixeles_modificados) + 0.5) / 1000 & "%" & vbCrLf
        mj = mj & "                     G -> " & Int(1000 * (100 * cont_g / tot_pixeles_modificados) + 0.5) / 1000 & "%" & vbCrLf
        mj = mj & "                     B -> " & Int(1000 * (100 * cont_b / tot_pixeles_modificados) + 0.5) / 1000 & "%"

        MsgBox(mj)


    End Sub

End Class
