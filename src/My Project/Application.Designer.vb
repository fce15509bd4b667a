Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Msg2img.msg2img
        End Sub
    End Class
End Namespace
