Namespace My
    ' The start: the default instance of Form1 is the main window, so the modules' Form1. is the
    ' window on screen.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DalveLin.Form1
        End Sub
    End Class
End Namespace
