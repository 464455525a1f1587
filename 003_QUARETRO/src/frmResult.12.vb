Option Strict Off
Option Explicit On
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ExpandedChanged fires on both expand and collapse, and e is not checked, so either way the
    ''' search box, its picture and its panel are shown and cboS is hidden.
    ''' </summary>
    Private Sub exp0_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles exp0.ExpandedChanged
        Try
            PictureBox2.Visible = True
            txtSearch1.Visible = True
            GroupPanel1.Visible = True
            cboS.Visible = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Every keystroke clears the grid and reloads it with the current text; bSearch is True only
    ''' while ShowData1 runs.
    ''' </summary>
    Private Sub txtSearch1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
        Try
            If grd.RowCount > 0 Then
                grd.Rows.Clear()
            End If
            sTxtSearch = String.Empty
            sTxtSearch = txtSearch1.Text
            bSearch = True
            ShowData1()
            bSearch = False
            txtSearch1.Focus()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Leave
        Try
            If grd.RowCount - 1 > 0 Then
                grd.SelectedCells(5).Selected = True
                grd_SelectionChanged(grd, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Nothing happens when the current row's Nr is empty; after the dialog closes, the details for
    ''' the current row are reloaded.
    ''' </summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                    frmDocument.nType = 3
                    frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                    frmDocument.ShowDialog()
                    frmDocument.Dispose()
                    bChanged = False
                    ShowDetails(Val(grd.CurrentRow.Index))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
