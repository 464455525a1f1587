' Passes the selected grid row to frmActivities as a modal dialog, and when the form closes it
' saves the selected indexes of its five combo boxes to the FOpenItem user setting as one
' delimited string.
Imports System.Data.SqlClient
Imports mivelorDeclares.Functions

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    Public Sub OIActivities()
        Dim s As String()
        Try
            ' Cells are read by column name from the current row. If there is no current row, the
            ' exception is swallowed and no dialog opens.
            frmActivities.lblRefNr.Text = grd.Item("Nr", grd.CurrentRow.Index).Value.ToString
            frmActivities.lblTitle.Text = grd.Item("Title", grd.CurrentRow.Index).Value.ToString
            ' The cell is split on a run of 100 spaces, so only the text before the first such run
            ' is shown.
            s = Split(grd.Item("Responsible", grd.CurrentRow.Index).Value.ToString, Space(100))
            frmActivities.lblResponsible.Text = Trim(s(0).ToString)
            frmActivities.ShowDialog()
            ' ShowDialog blocks until the dialog closes, so disposal happens only afterwards.
            frmActivities.Dispose()

        Catch ex As Exception

        Finally
            s = Nothing
        End Try

    End Sub

    Private Sub frmOpenItem_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim stemp As String = String.Empty
        Try

                'has to be in the Closing event
                If cbo0.SelectedIndex <> -1 Then
                    ' Each index is followed by a semicolon, with -1 when nothing is selected. For
                    ' example, indexes 2, none, 0, none, 3 give "2;-1;0;-1;3;".
                    stemp = cbo0.SelectedIndex.ToString
                Else
                    stemp = "-1"
                End If
                stemp = stemp & ";"
                If cbo1.SelectedIndex <> -1 Then
                    stemp = stemp & cbo1.SelectedIndex.ToString
                Else
                    stemp = stemp & "-1"
                End If
                stemp = stemp & ";"
                If cbo2.SelectedIndex <> -1 Then
                    stemp = stemp & cbo2.SelectedIndex.ToString
                Else
                    stemp = stemp & "-1"
                End If
                stemp = stemp & ";"
                If cbo3.SelectedIndex <> -1 Then
                    stemp = stemp & cbo3.SelectedIndex.ToString
                Else
                    stemp = stemp & "-1"
                End If
                stemp = stemp & ";"
                If cbo4.SelectedIndex <> -1 Then
                    stemp = stemp & cbo4.SelectedIndex.ToString
                Else
                    stemp = stemp & "-1"
                End If
                stemp = stemp & ";"
                ' If any step above throws, the catch leaves the setting unchanged.
                My.Settings.FOpenItem = stemp
            Catch ex As Exception

            End Try
    End Sub

End Class
