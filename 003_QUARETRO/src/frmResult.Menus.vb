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
                    frmDocument.nType = DokArt.lResult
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
    Private Sub CreateOIToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateOIToolStripMenuItem1.Click
        CreateOIs()
    End Sub

    Private Sub LinkOIToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkOIToolStripMenuItem1.Click
        LinkOI()
    End Sub

    Private Sub OpenLinkedOIToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLinkedOIToolStripMenuItem1.Click
        ResultLinkOI()
    End Sub

    Private Sub SendEmailToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendEmailToolStripMenuItem1.Click
        CRSendEmail()
    End Sub

    ''' <summary>
    ''' Prints the details of the right-clicked result, previewed when frmMain's print combo
    ''' shows its first entry (Preview), as the toolbar's details print does.
    ''' </summary>
    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem1.Click
        PrintResult(frmMain.cbo0.SelectedIndex = 0, True)
    End Sub

    ''' <summary>
    ''' Ticking Test Process on a saved result that is in no test process yet hands it to
    ''' frmTestProcessD with its version, category, phase and documents; ShowDetails ticks the box
    ''' for a result that is in one already, which opens nothing.
    ''' </summary>
    Private Sub chk2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        Dim nNr As Integer
        Try
            If chk2.Checked Then
                nNr = CInt(Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
                If nNr > 0 And GetCRinTP(nNr) = 0 Then
                    frmTestProcessD.nNR = nNr
                    frmTestProcessD.sVersion = Get100Code(Trim(cbo7.Text))
                    frmTestProcessD.sCat = Get100Code(Trim(cbo11.Text))
                    frmTestProcessD.sPhase = Get100Code(Trim(cbo12.Text))
                    frmTestProcessD.bFlagDoc = CBool(grd.Item("Documents", grd.CurrentRow.Index).Value)
                    frmTestProcessD.ShowDialog()
                    frmTestProcessD.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd.CellPainting
        Dim p As System.Drawing.Point = e.CellBounds.Location
        Try
            ' The sort arrow of the Responsible header (column 5): image 0 descending, 1 ascending.
            If e.ColumnIndex = 5 AndAlso e.RowIndex = -1 AndAlso bArrow Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                p.X += e.CellBounds.Width - ImageList1.ImageSize.Width - 4
                p.Y += (e.CellBounds.Height - ImageList1.ImageSize.Height) / 2
                If m_Desc Then
                    ImageList1.Draw(e.Graphics, p, 0)
                Else
                    ImageList1.Draw(e.Graphics, p, 1)
                End If
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps every column width ("60;5;60;...;") for this user under GrdWidthCR, which
    ''' SetGrdWidth reads back by position.
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        Dim sVal As String = String.Empty
        Dim indx As Integer
        Try
            For indx = 0 To grd.ColumnCount - 1
                sVal = sVal & grd.Columns(indx).Width.ToString & ";"
            Next
            SaveGrdWidth(sVal, "GrdWidthCR")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A new row starts with the filter's responsible employee and today's entry date; the details
    ''' take the same responsible and the logged-in employee as requestor. These defaults are no
    ''' edit of the user's, so bChanged and nIndex stay as they were (Mono raises this on entering
    ''' the row).
    ''' </summary>
    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        Dim sVal As String = String.Empty
        Dim bWas As Boolean = bChanged
        Dim nWas As Integer = nIndex
        Try
            sVal = Get4Combo(frmMain.EmpNrMain, 1)
            grd.Item("Responsible", grd.CurrentRow.Index).Value = sVal
            cbo4.Text = sVal
            cbo3.Text = Get4Combo(frmMain.EmpMainNr, 1)
            grd.Item("Entry Date", grd.CurrentRow.Index).Value = Format(Now, g_sDateFormat)
            msk0.Text = Format(Now, g_sDateFormat)
        Catch ex As Exception
        End Try
        bChanged = bWas
        nIndex = nWas
    End Sub

    Private Sub grd_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles grd.PreviewKeyDown
        ' Enter goes on to grd_KeyDown (documents); Mono takes it for a dialog key otherwise.
        If e.KeyCode = Keys.Enter Then e.IsInputKey = True
    End Sub

    Private Sub rtf0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtf0.MouseDown
        ' Right-click shows Cut, Copy, Paste and Delete; all but Paste need selected text.
        Dim bSel As Boolean = rtf0.SelectedText.Length > 0
        Dim bRight As Boolean = e.Button = Windows.Forms.MouseButtons.Right
        ToolStripMenuCut.Visible = bRight
        ToolStripMenuCopy.Visible = bRight
        ToolStripMenuPaste.Visible = bRight
        ToolStripMenuDelete.Visible = bRight
        ToolStripMenuCut.Enabled = bRight And bSel
        ToolStripMenuCopy.Enabled = bRight And bSel
        ToolStripMenuPaste.Enabled = bRight
        ToolStripMenuDelete.Enabled = bRight And bSel
    End Sub

    Private Sub ToolStripMenuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCut.Click
        Try
            If rtf0.SelectedText.Length > 0 Then
                Clipboard.SetText(rtf0.SelectedText)
                rtf0.SelectedText = ""
                bTChange = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCopy.Click
        Try
            If rtf0.SelectedText.Length > 0 Then Clipboard.SetText(rtf0.SelectedText)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuPaste.Click
        Try
            rtf0.SelectedText = Clipboard.GetText()
            bTChange = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
        Try
            ' OK clears the whole comment, as in the other forms.
            If MsgBoxResult.Ok = MsgBox(ShowMessage(1339), MsgBoxStyle.OkCancel, Me.Text) Then
                rtf0.Rtf = ""
                rtf0.Text = ""
                bTChange = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
