Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.NordaLin.Main
        End Sub
    End Class
End Namespace
