Namespace My

    Partial Friend Class MyApplication

        ' The Jet provider stand-in (stubs/Jet) takes the "System.Data.OleDb" name before frmMain,
        ' whose constructor runs modMain.Main, opens any database.
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Jet.JetFactory.Register()
            AddHandler System.Windows.Forms.Application.Idle, AddressOf EnableForms
        End Sub

        ' Mono leaves the other windows disabled when a dialog is disposed while it is shown modally
        ' (frmOpen and frmEmpLogIn dispose themselves so); once no dialog is shown, they are enabled.
        Private Sub EnableForms(ByVal sender As Object, ByVal e As EventArgs)
            For Each f As Form In System.Windows.Forms.Application.OpenForms
                If f.Modal Then Return
            Next
            For Each f As Form In System.Windows.Forms.Application.OpenForms
                If Not f.Enabled Then f.Enabled = True
            Next
        End Sub

        ' Mono lays out an MDI child that is both maximized and docked again and again without end;
        ' frmMain docks its maximized section forms with Fill. Maximized, a child fills the client
        ' area anyway, so the dock is dropped.
        Private Sub MdiChildActivated(ByVal sender As Object, ByVal e As EventArgs)
            Dim f As Form = DirectCast(sender, Form).ActiveMdiChild
            If f IsNot Nothing AndAlso f.WindowState = FormWindowState.Maximized Then f.Dock = DockStyle.None
        End Sub
    End Class
End Namespace
