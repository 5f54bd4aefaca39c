Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Startup is raised before the start form is created, so Programmstart runs before any
            ' form.
            BPCOMCheck.mdlAllgemein.Programmstart()
        End Sub
    End Class
End Namespace
