Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SINMx86.MainWindow
        End Sub
    End Class
End Namespace
