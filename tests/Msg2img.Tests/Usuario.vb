<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Plays the user in front of the program's windows. On Mono the message boxes and file
' dialogs are managed forms, so each answer goes to the next one that opens, from a timer
' that ticks inside the modal loop; a window that comes with no answer waiting is closed, as
' a user closes a message after reading it.
Module Usuario
    Public Mensajes As New List(Of String)
    Private ReadOnly respuestas As New Queue(Of Action(Of Form))
    Private ReadOnly contestadas As New List(Of Form)
    Private WithEvents Reloj As New Timer With {.Interval = 50}

    Sub Responder(ParamArray acciones() As Action(Of Form))
        For Each a In acciones
            respuestas.Enqueue(a)
        Next
        Reloj.Stop()
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso Not contestadas.Contains(f) Then
                contestadas.Add(f)
                Dim texto = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If texto IsNot Nothing Then Mensajes.Add(texto.GetValue(f))
                If respuestas.Count = 0 Then f.Close() Else respuestas.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ' Types the path where the dialog puts the cursor and presses Enter.
    Function Elegir(ruta As String) As Action(Of Form)
        Return Sub(f)
                   f.ActiveControl.Text = ruta
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ' Keeps the name that the save dialog proposes, in the given folder.
    Function Guardar_en(carpeta As String) As Action(Of Form)
        Return Sub(f) Elegir(IO.Path.Combine(carpeta, f.ActiveControl.Text))(f)
    End Function

    Function Pulsar(resultado As DialogResult) As Action(Of Form)
        Return Sub(f)
                   For Each b In f.Controls.OfType(Of Button)()
                       If b.Text.Replace("&", "") = resultado.ToString() Then b.PerformClick() : Return
                   Next
               End Sub
    End Function

    ' Clicks the middle of a control with Ctrl and Shift held, through the X server.
    Sub Ctrl_Mayus_clic(c As Control)
        Dim p = c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2))
        Ejecutar("xdotool", $"mousemove {p.X} {p.Y} keydown ctrl+shift click 1 keyup ctrl+shift")
    End Sub

    ' Mono loads an ImageLocation in the background, showing InitialImage meanwhile: waits for it as a user does.
    Sub Imagen_cargada(p As PictureBox)
        Dim hasta = Now.AddSeconds(10)
        While p.Image Is p.InitialImage AndAlso Now < hasta
            Application.DoEvents()
        End While
    End Sub

    Function Ventana() As msg2img
        Mensajes.Clear()
        respuestas.Clear()
        Responder()
        Dim f As New msg2img
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function Carpeta() As String
        Dim ruta = IO.Path.Combine(IO.Path.GetTempPath(), "msg2img-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(ruta)
        Return ruta
    End Function

    ' A photo-like PNG of random pixels.
    Function Foto(carpeta As String, ancho As Integer, alto As Integer) As String
        Dim bmp As New Bitmap(ancho, alto, Imaging.PixelFormat.Format24bppRgb)
        Dim azar As New Random(7)
        For x = 0 To ancho - 1
            For y = 0 To alto - 1
                bmp.SetPixel(x, y, Color.FromArgb(azar.Next(256), azar.Next(256), azar.Next(256)))
            Next
        Next
        Dim ruta = IO.Path.Combine(carpeta, "foto.png")
        bmp.Save(ruta, Imaging.ImageFormat.Png)
        Return ruta
    End Function

    ' Runs a program (xdotool) while this thread goes on serving the windows.
    Sub Ejecutar(programa As String, argumentos As String)
        Dim p = Process.Start(New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False})
        Do Until p.HasExited
            Application.DoEvents()
        Loop
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub
End Module
