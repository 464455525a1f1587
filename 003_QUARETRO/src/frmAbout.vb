''' <summary>
''' The splash that modMain shows while the program starts, and the Info box of Help > Info, which
''' makes cmd0 and cmd1 visible first. cmd0.Tag = "OK" is the log-in signal that modMain reads.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        ' The splash opens before modMain sets g_sAppTitle; the designed name stays until then.
        If g_sAppTitle <> "" Then lbl0.Text = g_sAppTitle
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        MsgBox(Environment.OSVersion.ToString & vbCrLf & "CLR " & Environment.Version.ToString & vbCrLf & _
               Environment.MachineName & "\" & Environment.UserName, MsgBoxStyle.Information, cmd1.Text.Replace("&", ""))
    End Sub

End Class
