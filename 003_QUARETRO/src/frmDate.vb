''' <summary>
''' Modal date picker of DateLookup and DateLookupValue. The date comes in and goes back through
''' g_sDateFromTool, written in g_sDateFormat; Cancel leaves it unchanged.
''' </summary>
Public Class frmDate

    Private Sub frmDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        ' A field without a readable date opens the calendar on today.
        If IsDate(g_sDateFromTool) Then cal0.SetDate(CDate(g_sDateFromTool))
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        g_sDateFromTool = Format(cal0.SelectionStart, g_sDateFormat)
        Me.Close()
    End Sub

    Private Sub cal0_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles cal0.DateSelected
        ' A click on a day picks it, as the OK button does.
        cmd0.PerformClick()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

End Class
