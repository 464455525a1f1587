' Keeps the current grid row in step with its combo boxes and detail text boxes, and reloads the
' grid when a filter or the search text changes. PhaseCat_Update and TotComplete both work on
' grd.CurrentRow, so a current row must exist before either runs. Deleting a row from the keyboard
' or from the menu goes through DeleteData. Every reload clears the grid rows and then calls
' ShowData1.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports KS.Gantt
Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the Get4Combo results into the Phase and Category cells and into cbo2 and cbo3.
    ''' Argument 4 feeds Phase and argument 3 feeds Category, unless the "Cost" setting from GetCTF
    ''' is exactly "True", in which case the two arguments swap.
    ''' </summary>
    Private Sub PhaseCat_Update()
        Dim bCheck As Boolean
        Dim spcf As String = String.Empty
        Dim spcf2 As String = String.Empty
        Try
            spcf = modMiscFunction01.GetCTF("Cost", "")
            ' The second lookup, on nTCode2, runs only when nTCode is non-zero and nTCode2 is
            ' positive. Otherwise spcf2 stays empty and only one column is written.
            If nTCode <> 0 Then
                If spcf <> "True" Then
                    spcf = Get4Combo(nTCode1, 4)
                    If nTCode2 > 0 Then spcf2 = Get4Combo(nTCode2, 3)
                    bCheck = False
                Else
                    spcf = Get4Combo(nTCode1, 3)
                    If nTCode2 > 0 Then spcf2 = Get4Combo(nTCode2, 4)
                    bCheck = True
                End If
            Else
                If spcf <> "True" Then
                    spcf = Get4Combo(nTCode1, 4)
                    bCheck = False
                Else
                    spcf = Get4Combo(nTCode1, 3)
                    bCheck = True
                End If
            End If
            ' bCheck records which argument produced each string, so each value lands in its
            ' matching column. An empty result leaves the existing cell and combo text as they
            ' were.
            If bCheck = True Then
                If spcf2.Length > 0 Then
                    Me.grd.Item("Phase", grd.CurrentRow.Index).Value = spcf2
                    Me.cbo2.Text = spcf2
                End If
                If spcf.Length > 0 Then
                    Me.grd.Item("Category", grd.CurrentRow.Index).Value = spcf
                    Me.cbo3.Text = spcf
                End If
            Else
                If spcf2.Length > 0 Then
                    Me.grd.Item("Category", grd.CurrentRow.Index).Value = spcf2
                    Me.cbo3.Text = spcf2
                End If
                If spcf.Length > 0 Then
                    Me.grd.Item("Phase", grd.CurrentRow.Index).Value = spcf
                    Me.cbo2.Text = spcf
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Cancelling the event stops the grid from removing the row itself, which leaves DeleteData to
    ''' decide what is removed.
    ''' </summary>
    Private Sub grd_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        DeleteData(e.Row.Index)
        e.Cancel = True
    End Sub
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        bSaved = False
        ' Places the cursor in column 2 of the new-row placeholder for a fresh entry. The form is
        ' first marked unsaved, and the detail fields are cleared afterwards.
        grd.CurrentCell = grd.Item(2, grd.NewRowIndex)
        grd.Rows(grd.CurrentRow.Index).Selected = True
        grd.SelectedCells(2).Selected = True
        ClearDetails()

    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Try
            DeleteData(grd.CurrentRow.Index)
        Catch ex As Exception

        End Try


    End Sub
    Private Sub TotComplete()
        Dim nTotComp As Double
        Dim nRate As Double
        Dim nHour As Double
        Dim sTotComp As String = String.Empty
        Dim sRate As String = String.Empty
        Dim sHour As String = String.Empty
        Try

            ' A row with neither a rate nor a fixed cost is left as it is.
            If IsNothing(Me.grd.Item(3, grd.CurrentRow.Index).Value) AndAlso IsNothing(Me.grd.Item(5, grd.CurrentRow.Index).Value) Then Exit Sub
            If Not IsNothing(Me.grd.Item(3, grd.CurrentRow.Index).Value) AndAlso Me.grd.Item(3, grd.CurrentRow.Index).Value.ToString <> "" Then sTotComp = Me.grd.Item(3, grd.CurrentRow.Index).Value.ToString
            ' A non-empty value is rewritten as a two-decimal string in both the cell and its text
            ' box. For example, 1234.5 becomes "1,234.50" and parses back to 1234.5. An empty cell
            ' shows "0" in the text box but is left empty.
            If Not IsNothing(Me.grd.Item(4, grd.CurrentRow.Index).Value) Then
                nRate = CDbl(Me.grd.Item(4, grd.CurrentRow.Index).Value.ToString)
                sRate = nRate.ToString("#,##0.00")
                Me.grd.Item(4, grd.CurrentRow.Index).Value = sRate
                txt1.Text = sRate
                nRate = CDbl(sRate)
                bChanged = True
            Else
                nRate = 0
                txt1.Text = "0"
            End If

            If Not IsNothing(Me.grd.Item(5, grd.CurrentRow.Index).Value) Then
                nHour = CDbl(Me.grd.Item(5, grd.CurrentRow.Index).Value.ToString)
                sHour = nHour.ToString("#,##0.00")
                Me.grd.Item(5, grd.CurrentRow.Index).Value = sHour
                txt2.Text = sHour
                nHour = CDbl(sHour)
                bChanged = True
            Else
                nHour = 0
                txt2.Text = "0"
            End If
            ' The Total cell and txt3 take the result of ComputeTotal(True), formatted the same
            ' way.
            nTotComp = ComputeTotal(True)
            sTotComp = nTotComp.ToString("#,##0.00")
            Me.grd.Item("Total", grd.CurrentRow.Index).Value = sTotComp
            txt3.Text = sTotComp
        Catch ex As Exception

        End Try
    End Sub
    Private Sub chckCbo3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' One handler serves four filter combos. Rows are cleared only when the grid holds more than
    ''' the new-row placeholder.
    ''' </summary>
    Private Sub cbo4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo4.SelectedIndexChanged, cbo5.SelectedIndexChanged, cbo7.SelectedIndexChanged, cbo6.SelectedIndexChanged
        Try
            If (grd.RowCount - 1) > 0 Then grd.Rows.Clear()
            ShowData1()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSearch1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
        Try
            If Me.grd.RowCount > 0 Then grd.Rows.Clear()
            sTxtSearch = String.Empty
            sTxtSearch = txtSearch1.Text
            ' bSearch is raised only for this ShowData1 call, so filter-driven reloads run with it
            ' False. Focus then returns to the box so typing can continue.
            bSearch = True
            ShowData1()
            bSearch = False
            txtSearch1.Focus()
        Catch ex As Exception

        End Try
    End Sub

#Region " Windows Form Designer generated code "

#End Region
End Class
