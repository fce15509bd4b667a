' Variables y rutinas comunes a los formularios
Module Globales
    Public imagen1, imagen2, imagen2b, imagen3 As Bitmap
    Public name_img, name_img2, name_archivo As String
    Public long_archivo, long_datos, indice_datos As Long
    Public indice_pixel, num_pixeles, filas, columnas, offset, estado_PB2, num_img As Integer
    Public tabla(,) As Byte
    Public hallada_img2b As Boolean
    Public clavebis() As Byte
    ''' <summary>
    ''' indice_clave is shared by cifrar and descifrar and advances by one per byte, so it must be
    ''' set (the tests use 1) before each pass; a byte only deciphers back at the position where it
    ''' was ciphered.
    ''' </summary>
    Public indice_clave As Integer
    Public tipo_datos, multiplicidad As Byte
    Public fh_anho, fh_mes, fh_dia, fh_hora, fh_minuto, fh_segundo As Integer

    Public Function Extraer_nombre_file(ByVal ruta As String) As String
        Return IO.Path.GetFileName(ruta)
    End Function

    Public Function str_Tamano_file(ByVal tamano As Long) As String
        ' Sizes above 1024 KB are shown in megabytes, and sizes above 1 KB in kilobytes, rounded
        ' to two decimals; e.g. 1309 gives 1309/1024 ≈ 1.278, shown as 1.28 KB.
        If (tamano / 1024) > 1024 Then
            Return Math.Round(tamano / 1024 / 1024, 2).ToString + " Mb"
        ElseIf (tamano / 1024) > 1 Then
            Return Math.Round(tamano / 1024, 2).ToString + " KB"
        End If
        Return tamano.ToString + " Bytes"
    End Function

    ' Cada byte de la clave modificada depende de toda la clave
    Public Function Modificar_clave(ByVal clave As String) As Byte()
        Dim suma As Integer = clave.Length
        Dim resultado(clave.Length - 1) As Byte
        For Each c As Char In clave
            ' This first pass folds every character into suma, so the second pass starts from the
            ' whole key; e.g. "ab": 2+97+98 = 197, then (197·31+97) mod 256 = 60 and (60·31+98+1)
            ' mod 256 = 167.
            suma = (suma + AscW(c)) Mod 256
        Next
        For i As Integer = 0 To clave.Length - 1
            suma = (suma * 31 + AscW(clave(i)) + i) Mod 256
            resultado(i) = suma
        Next
        Return resultado
    End Function

    ' Cifra un byte con clavebis en la posición indice_clave, que avanza con cada byte
    Public Function cifrar(ByVal dato As Byte) As Byte
        cifrar = (CInt(dato) + clavebis((indice_clave - 1) Mod clavebis.Length) + indice_clave) Mod 256
        indice_clave = indice_clave + 1
    End Function

    Public Function descifrar(ByVal dato As Byte) As Byte
        ' Mod binds before the minus, so only indice_clave is reduced; adding 512 keeps the value
        ' non-negative (its lowest is 0−255−255+512 = 2) before the last Mod undoes cifrar's
        ' addition.
        descifrar = (CInt(dato) - clavebis((indice_clave - 1) Mod clavebis.Length) - indice_clave Mod 256 + 512) Mod 256
        indice_clave = indice_clave + 1
    End Function

    ' pos 1 es el bit más bajo
    Public Function GetBit(ByVal dato As Byte, ByVal pos As Integer) As Byte
        ' E.g. 130 is 10000010, so only positions 2 and 8 give 1.
        Return (dato >> (pos - 1)) And 1
    End Function

    Public Sub PutBit(ByRef dato As Byte, ByVal pos As Integer, ByVal bit As Byte)
        If bit = 1 Then
            dato = dato Or (1 << (pos - 1))
        Else
            dato = dato And Not (1 << (pos - 1))
        End If
    End Sub
End Module
