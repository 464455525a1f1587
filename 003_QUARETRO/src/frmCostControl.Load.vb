' Fills eight combo boxes and the form's data on load, disables two controls on the main form, and
' keeps bLoading True while this setup runs.
Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    Private Sub frmCostControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set before any combo is filled, and cleared on both the normal and the error path.
            bLoading = True
            ShowLabels(Me)
            ShowCombo(cbo0, 1, True, "")
            ShowCombo(cbo1, 7, True, "")
            ShowCombo(cbo2, 4, True, "")
            ShowCombo(cbo3, 3, True, "")
            ShowCombo(cbo4, 1, True, "")
            ShowCombo(cbo7, 7, True, "")
            ShowCombo(cbo6, 4, True, "")
            ShowCombo(cbo5, 3, True, "")
            ShowData()
            My.Forms.frmMain.cmd22.Enabled = False
            My.Forms.frmMain.cbo0.Enabled = False
            bChanged = False
            bLoading = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' Both flags are reset on failure too, so the form ends neither loading nor changed.
            bChanged = False
            bLoading = False
        End Try
    End Sub
End Class
