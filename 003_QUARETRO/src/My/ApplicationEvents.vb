Namespace My

    Partial Friend Class MyApplication

        ' The Jet provider stand-in (stubs/Jet) takes the "System.Data.OleDb" name before frmMain,
        ' whose constructor runs modMain.Main, opens any database.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Jet.JetFactory.Register()
        End Sub
    End Class
End Namespace
