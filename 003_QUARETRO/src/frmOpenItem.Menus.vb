Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A press on a filter box takes the ticked entries into the strings CreateSQL2 reads and
    ''' reloads the list: employee numbers for requestor and responsible, the codes for show and
    ''' priority, the descriptions for category, phase, version and status.
    ''' </summary>
    Private Sub chckCbo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chckCbo0.MouseDown, chckCbo1.MouseDown, chckCbo2.MouseDown, chckCbo3.MouseDown, chckCbo4.MouseDown, chckCbo5.MouseDown, chckCbo6.MouseDown, chckCbo7.MouseDown
        Try
            sChckCbo0 = CheckedCodes(chckCbo0)
            sChckCbo1 = CheckedCodes(chckCbo1)
            sChckCbo2 = chckCbo2.Text
            sChckCbo3 = chckCbo3.Text
            sChckCbo4 = chckCbo4.Text
            sChckCbo5 = CheckedCodes(chckCbo5)
            sChckCbo6 = chckCbo6.Text
            sChckCbo7 = CheckedCodes(chckCbo7)
            ShowData()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The codes after the Space(100) of the ticked entries, joined by ", ".
    ''' </summary>
    Private Function CheckedCodes(ByVal cbo As PresentationControls.CheckBoxComboBox) As String
        Dim sCodes As String = String.Empty
        For Each sItem As String In Split(cbo.Text, ", ")
            sItem = Get100Code(sItem)
            If sItem <> "" Then sCodes = If(sCodes = "", sItem, sCodes & ", " & sItem)
        Next
        Return sCodes
    End Function

    Private Sub txtSearch1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
        Try
            If grd.RowCount > 0 Then grd.Rows.Clear()
            sTxtSearch = txtSearch1.Text
            bSearch = True
            ShowData1()
            bSearch = False
            txtSearch1.Focus()
        Catch ex As Exception
        End Try
    End Sub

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
    ''' Draws the sort arrow (image 0 descending, 1 ascending) in the header of column 5, the only
    ''' column grd_ColumnHeaderMouseClick gives an arrow.
    ''' </summary>
    Private Sub grd_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd.CellPainting
        Dim p As System.Drawing.Point = e.CellBounds.Location
        Try
            If e.ColumnIndex = 5 AndAlso e.RowIndex = -1 AndAlso bArrow Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                p.X += e.CellBounds.Width - ImageList1.ImageSize.Width - 4
                p.Y = (e.CellBounds.Height - ImageList1.ImageSize.Height) / 2
                ImageList1.Draw(e.Graphics, p, If(m_Desc, 0, 1))
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the column widths for the logged-in employee under GrdWidthOI, which SetGrdWidth reads.
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        Dim sWidths As String = String.Empty
        Try
            For i As Integer = 0 To grd.ColumnCount - 1
                sWidths &= grd.Columns(i).Width.ToString & ";"
            Next
            SaveGrdWidth(sWidths, "GrdWidthOI")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A typed key starts editing the cell, as F2 does (EditOnKeystrokeOrF2), so no drag starts
    ''' from it until the selection moves.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        bCell = True
    End Sub

    ''' <summary>
    ''' A row edited in the grid is saved when the grid loses the focus, as a change of row saves it.
    ''' </summary>
    Private Sub grd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Leave
        Dim sData As String
        Try
            If bChanged And nIndex >= 0 Then
                sData = GetGridValue(grd, "Responsible", nIndex)
                If sData <> ShowMessage(389) Then sData = Get100Code(sData) Else sData = "0"
                grd("InitialsNr", nIndex).Value = sData
                SaveDataRow(nIndex)
                bChanged = False
                nIndex = -1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                AddToolStripMenuItem1.Visible = True
                DeleteToolStripMenuItem1.Visible = True
                OpenLinkedCRToolStripMenuItem1.Visible = True
                PrintToolStripMenuItem1.Visible = True
                SendEmailToolStripMenuItem1.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Try
            grd.CurrentCell = grd("Title", grd.NewRowIndex)
            ClearDetails()
            txt0.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Try
            DeleteData(grd.CurrentRow.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenLinkedCRToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenLinkedCRToolStripMenuItem1.Click
        OILinkedCR()
    End Sub

    Private Sub SendEmailToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendEmailToolStripMenuItem1.Click
        OISendEmail()
    End Sub

    ''' <summary>
    ''' Prints the details of the item, to the preview when frmMain's cbo0 shows its first entry.
    ''' </summary>
    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem1.Click
        PrintOI(frmMain.cbo0.SelectedIndex = 0, True)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the documents of the current item (type 2) and shows its details again.
    ''' </summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                    frmDocument.nType = 2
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

    Private Sub rtf0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtf0.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ToolStripMenuCut.Visible = True
                ToolStripMenuCopy.Visible = True
                ToolStripMenuPaste.Visible = True
                ToolStripMenuDelete.Visible = True
                ' Paste stays enabled without a selection; Cut, Copy and Delete need selected text.
                ToolStripMenuCut.Enabled = rtf0.SelectedText.Length > 0
                ToolStripMenuCopy.Enabled = rtf0.SelectedText.Length > 0
                ToolStripMenuPaste.Enabled = True
                ToolStripMenuDelete.Enabled = rtf0.SelectedText.Length > 0
            End If
        Catch ex As Exception
        End Try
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

    ''' <summary>
    ''' Clears the comments after the user confirms (message 1339, "Delete/Clear comments").
    ''' </summary>
    Private Sub ToolStripMenuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
        Try
            If MsgBoxResult.Ok = MsgBox(ShowMessage(1339), MsgBoxStyle.OkCancel, Text) Then
                rtf0.Rtf = ""
                rtf0.Text = ""
                bTChange = True
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
