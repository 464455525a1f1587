Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the open items made from the current test process (their TPNumber is its Nr) in
    ''' frmOpenItem, docked in frmMain.
    ''' </summary>
    Public Sub TPLinkOI()
        Dim nNr As Integer
        Try
            nNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value)
            If nNr > 0 Then
                frmMain.lblNum.Text = "2"
                frmOpenItem.sTPNum = nNr.ToString
                frmOpenItem.sEmpTemp = grd.Item("TResponsibleNr", grd.CurrentRow.Index).Value.ToString
                frmOpenItem.bBtnShowOI = True
                frmOpenItem.MdiParent = frmMain
                frmOpenItem.Dock = DockStyle.Fill
                frmOpenItem.nTCode = "1"
                frmMain.nav1.Checked = True
                frmMain.nav6.Checked = False
                Me.Dispose()
                frmOpenItem.Show()
                frmOpenItem.Activate()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates an open item from the current test process sNr as the details show it: the title
    ''' of its result, the test responsible, due date and comments, its version, category and
    ''' phase. The item's TPNumber is sNr, and the test keeps the item's number in OINr, which is
    ''' returned (0 when none was made).
    ''' </summary>
    Private Function CreateOI(ByVal sNr As String) As Integer
        Dim sDueDate As String = String.Empty
        Dim sTitle As String
        Dim dv As DataView
        Dim nOINr As Integer = 0
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(0) As inntactDeclares.innGlobal.utField
        Try
            If msk2.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDueDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                Else
                    sDueDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
            End If
            sTitle = ShowTitle("Result", CStr(Val(grd.Item("CRNumber", grd.CurrentRow.Index).Value)))

            AddOpenItem(sTitle, Trim(cbo4.Text), "", sDueDate, Trim(rtf1.Rtf), sNr, False, True, "", _
                        Trim(cbo7.Text), Trim(cbo11.Text), Trim(cbo12.Text))

            ' AddOpenItem gives the new item the highest number.
            dv = BLLDF.ExecuteDataTable(1, CreateSQLTopOpenItem("Open Item")).DefaultView
            If dv.Count > 0 Then nOINr = Val(dv(0)("OpenItem").ToString)
            aField(0).Name = "OINr"
            aField(0).Value = nOINr.ToString
            aWhere(0).Name = "Nr"
            aWhere(0).Value = " = " & Val(sNr)
            BLLDF.UpdateData(1, aField, m_sTable, aWhere)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, Text)
        End Try
        Return nOINr
    End Function

    ''' <summary>
    ''' Sets OIOK of test process nNr, which the "OI OK" filter reads: -1 when every open item made
    ''' from it (TPNumber) is done (has a Date Done), else 0.
    ''' </summary>
    Private Sub updateOIOK(ByVal nNr As Integer)
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(0) As inntactDeclares.innGlobal.utField
        Dim dv As DataView = BLLDF.ExecuteDataTable(1, "SELECT COUNT(Nr) AS TCount FROM [Open Item] WHERE TPNumber = ? AND DateDone IS NULL", nNr).DefaultView
        aField(0).Name = "OIOK"
        aField(0).Value = If(Val(dv(0)("TCount").ToString) = 0, "-1", "0")
        aWhere(0).Name = "Nr"
        aWhere(0).Value = " = " & nNr
        BLLDF.UpdateData(1, aField, m_sTable, aWhere)
    End Sub

    ''' <summary>
    ''' The memo that was right-clicked last: MenuStrip1 serves rtf0 and rtf1, and Cut, Copy, Paste
    ''' and Delete act on this one.
    ''' </summary>
    Private rtfMenu As RichTextBox

    Private Sub rtf0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtf0.MouseDown, rtf1.MouseDown
        Dim bText As Boolean
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                rtfMenu = CType(sender, RichTextBox)
                ' Cut, Copy and Delete need selected text; Paste is always offered.
                bText = rtfMenu.SelectedText.Length > 0
                ToolStripMenuCut.Visible = True
                ToolStripMenuCopy.Visible = True
                ToolStripMenuPaste.Visible = True
                ToolStripMenuDelete.Visible = True
                ToolStripMenuCut.Enabled = bText
                ToolStripMenuCopy.Enabled = bText
                ToolStripMenuPaste.Enabled = True
                ToolStripMenuDelete.Enabled = bText
            Else
                ToolStripMenuCut.Visible = False
                ToolStripMenuCopy.Visible = False
                ToolStripMenuPaste.Visible = False
                ToolStripMenuDelete.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCut.Click
        Try
            If rtfMenu.SelectedText.Length > 0 Then
                Clipboard.SetText(rtfMenu.SelectedText)
                rtfMenu.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCopy.Click
        Try
            If rtfMenu.SelectedText.Length > 0 Then Clipboard.SetText(rtfMenu.SelectedText)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuPaste.Click
        Try
            rtfMenu.SelectedText = Clipboard.GetText()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the whole memo after the user confirms (message 1339, "Delete/Clear comments").
    ''' </summary>
    Private Sub ToolStripMenuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
        Try
            If MsgBoxResult.Ok = MsgBox(ShowMessage(1339), MsgBoxStyle.OkCancel, Text) Then
                rtfMenu.Rtf = ""
                rtfMenu.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the documents of the current test process (type 5) and shows its details again.
    ''' </summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                    frmDocument.nType = 5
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
    ''' Every keystroke reloads the grid with the search text; CreateSQL reads it while bSearch is set.
    ''' </summary>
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

    ''' <summary>
    ''' A row edited in the grid is saved when the grid loses the focus, as a change of row saves it.
    ''' </summary>
    Private Sub grd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Leave
        Try
            If bChanged And nIndex >= 0 Then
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
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws the sort arrow (image 0 descending, 1 ascending) in the header of the sorted column among
    ''' those with their own arrow flag: 0 (bArrow0), 4 (bArrow1), 9 (bArrow2) and 14 (bArrow3).
    ''' </summary>
    Private Sub grd_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd.CellPainting
        Dim p As System.Drawing.Point = e.CellBounds.Location
        Try
            If e.RowIndex = -1 AndAlso ((e.ColumnIndex = 0 And bArrow0) Or (e.ColumnIndex = 4 And bArrow1) Or (e.ColumnIndex = 9 And bArrow2) Or (e.ColumnIndex = 14 And bArrow3)) Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                p.X += e.CellBounds.Width - ImageList1.ImageSize.Width - 4
                p.Y = (e.CellBounds.Height - ImageList1.ImageSize.Height) / 2
                ImageList1.Draw(e.Graphics, p, If(m_Desc, 0, 1))
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EnabledGrp()
        grp2.Enabled = True
        grp3.Enabled = True
        grp4.Enabled = True
    End Sub

    Private Sub Exp0Language()
        Try
            ' The title comes from the language file, else the designer's, indented by 3 spaces.
            Dim sString As String = profile.ReadProfileString(Me.Name, "Exp0", g_sFrmLngFile)
            If sString = "" Then sString = exp0.TitleText
            exp0.TitleText = Space(3) & sString
        Catch ex As Exception
        End Try
    End Sub

End Class
