Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' Takes frmUtama's default instance, the form shown at startup.
            Me.MainForm = Global.TokoProHelper.frmUtama
        End Sub
    End Class
End Namespace
