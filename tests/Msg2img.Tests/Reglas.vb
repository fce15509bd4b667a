' The rules that the jobs rest on.
Public Class Reglas
    <Fact>
    Public Sub Caben_los_datos_que_con_la_cabecera_no_pasan_del_35_por_ciento_de_los_pixeles()
        ' 20x20 píxeles: 140 bits; 61 de cabecera y 16 de longitud dejan sitio a 7 caracteres.
        Dim foto = Usuario.Foto(Carpeta(), 20, 20)
        Using f = Ventana()
            Trabajos.Cifrar(f, foto, "1234567")
            ' The ciphered image appears only when the data fit, and no message is shown.
            Assert.Same(imagen2, f.PictureBox2.Image)
            Assert.Empty(Mensajes)

            ' Nuevo clears the tab, so the second attempt starts from nothing.
            f.btnNuevo.PerformClick()
            Trabajos.Cifrar(f, foto, "12345678")
            Assert.Null(f.PictureBox2.Image)
            Assert.Equal("La imagen no tiene píxeles suficientes para enviar el mensaje (10 Bytes)", Mensajes.Last)
        End Using
    End Sub

    <Fact>
    Public Sub La_cabecera_guarda_el_tipo_de_datos_y_la_fecha_y_el_archivo_solo_vuelve_sin_texto()
        Dim carpeta = Usuario.Carpeta()
        Dim archivo = Trabajos.Adjunto(carpeta)
        Using f = Ventana()
            Trabajos.Cifrar(f, Foto(carpeta, 200, 150), "", archivo)
            ' The date is read here, before Guardar, and zeroed afterwards, so matching values
            ' prove that Abrir_cifrada read them back from the image.
            Dim fecha = {fh_anho, fh_mes, fh_dia, fh_hora, fh_minuto, fh_segundo}
            Dim ruta = Trabajos.Guardar(f, carpeta)
            fh_anho = 0 : fh_mes = 0 : fh_dia = 0 : fh_hora = 0 : fh_minuto = 0 : fh_segundo = 0
            Trabajos.Abrir_cifrada(f, ruta)
            ' A file with no text gives tipo_datos 2.
            Assert.Equal(2, tipo_datos)
            Assert.Equal(0, multiplicidad)
            Assert.Equal(fecha, {fh_anho, fh_mes, fh_dia, fh_hora, fh_minuto, fh_segundo})
            Assert.EndsWith("cifrada:" & vbCrLf & "  - Archivo adjunto", f.rtxtInfo2.Text)

            f.txtClave2.Text = Trabajos.Clave
            f.btnDesencriptar.PerformClick()
            ' With the right key, the text comes back empty and only the file's name is offered.
            Assert.Equal("", f.txtTexto2.Text)
            Assert.Equal("adjunto.bin", f.txtArchivo2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Descifrar_deshace_cifrar_con_la_misma_clave_y_posicion_y_no_con_otra_clave()
        Dim datos = Enumerable.Range(0, 256).Select(Function(i) CByte(i)).ToArray()
        clavebis = Modificar_clave("clave123")
        indice_clave = 1
        ' Each call advances indice_clave, so equal input bytes cipher differently by position.
        Dim cifrados = datos.Select(Function(b) cifrar(b)).ToArray()
        Assert.NotEqual(datos, cifrados)

        ' Ciphering left indice_clave at 257; deciphering must start again from 1.
        indice_clave = 1
        Assert.Equal(datos, cifrados.Select(Function(b) descifrar(b)).ToArray())

        clavebis = Modificar_clave("clave124")
        indice_clave = 1
        Dim otros = cifrados.Select(Function(b) descifrar(b)).ToArray()
        ' A key differing in one character changes every deciphered byte.
        Assert.DoesNotContain(Enumerable.Range(0, 256), Function(i) otros(i) = datos(i))
    End Sub

    <Fact>
    Public Sub PutBit_escribe_y_GetBit_lee_cada_bit_empezando_por_el_mas_bajo()
        Assert.Equal({0, 1, 0, 0, 0, 0, 0, 1}, Enumerable.Range(1, 8).Select(Function(pos) CInt(GetBit(130, pos))))
        For valor = 0 To 255
            ' Starting from the bitwise complement means every bit must be rewritten for dato to
            ' equal valor.
            Dim dato As Byte = 255 - valor
            For pos = 1 To 8
                PutBit(dato, pos, GetBit(valor, pos))
            Next
            Assert.Equal(valor, dato)
        Next
    End Sub
End Class
