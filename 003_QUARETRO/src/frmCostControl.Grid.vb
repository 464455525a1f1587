' Builds and drives the cost grid grd on this form. ShowData clears the grid, fills the column
' descriptions in arrGrdCol and prepares the four combo columns, then adds eleven columns so that
' each grid column index equals its arrGrdCol index, and only then calls ShowData1. Headers come
' from the form's language file under the key grd_col plus the index, and fall back to the
' arrGrdCol name. A right click records the row in m_nRow and bRight and sets the Add and Delete
' menu items. The selection handler then saves a pending edit, fetches an Nr for a new row,
' reloads the detail controls and sets the main form's buttons, sharing bLoading, bChanged, bSaved
' and nIndex with the rest of the form.
Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from scratch. bLoading stays True for the whole rebuild and is cleared in
    ''' Finally even when a step raises, and any exception is shown in a message box.
    ''' </summary>
    Public Sub ShowData()
        Dim c As DataGridViewTextBoxColumn
        Dim nI As Short
        Dim sSQL As String = String.Empty

        Dim sHeader As String = String.Empty


        c = Nothing

        Try
            ' Both edit flags start False, so the selection handler does not act on an edit left
            ' pending from before the rebuild.
            bSaved = False
            bChanged = False

            bLoading = True
            Me.Cursor = Cursors.WaitCursor
            ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
            If grd.Rows.Count > 0 Then
                grd.Rows.Clear()
            End If
            If grd.Columns.Count > 0 Then
                grd.Columns.Clear()
            End If
            ' arrGrdCol must be filled before InitializeButtons and the column loop, because both
            ' of them index into it.
            Call LoadGridNames()
            InitializeButtons()


            '---create the bound and unbound columns
            For nI = 0 To 10
                If nI <> 1 And nI <> 2 And nI <> 9 And nI <> 10 Then
                    c = New DataGridViewTextBoxColumn
                    With c
                        'Column names
                        sHeader = profile.ReadProfileString(Me.Name, "grd_col" & nI, g_sFrmLngFile)
                        If sHeader = "" Then
                            sHeader = arrGrdCol(nI).ColumnName
                        End If
                        ' Name always comes from arrGrdCol and not from the translated header,
                        ' because cells are reached by name, such as Nr in the handlers below.
                        .Name = arrGrdCol(nI).ColumnName
                        .HeaderText = sHeader
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        'format and cell indent
                        .DefaultCellStyle.Format = arrGrdCol(nI).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nI).ColumnAlignment
                        'column width (.NET raises 0 to MinimumWidth, Mono refuses it)
                        .Width = Math.Max(arrGrdCol(nI).ColumnWidth, .MinimumWidth)
                    End With
                    grd.Columns.Add(c)
                    ' Because the grid position equals nI, grd.Columns(nI) is the column just
                    ' added. Column 0 holds Nr, which both handlers read, so it is hidden but
                    ' kept. Columns 3, 6 and 8 (Rate/hr, Total, Difference) are read-only.
                    If nI = 0 Then
                        grd.Columns(nI).Visible = False
                    ElseIf nI = 3 Or nI = 6 Or nI = 8 Then
                        grd.Columns(nI).ReadOnly = True
                    End If
                Else
                    Select Case nI
                        Case 1
                            grd.Columns.Add(gCo)
                        Case 2
                            grd.Columns.Add(gC1)
                        Case 9
                            grd.Columns.Add(gC2)
                        Case 10
                            grd.Columns.Add(gC3)
                    End Select
                End If
            Next nI

            ' Runs only after every column exists.
            ShowData1()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
            If grd.RowCount = 1 Then

            End If
            bLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills arrGrdCol with eleven entries, indices 0 to 10, one for each grid column. Setting the
    ''' array to Nothing and then growing it with ReDim Preserve one slot at a time gives a fresh
    ''' array on each rebuild. Under On Error Resume Next a failing assignment is skipped and the
    ''' next one runs.
    ''' </summary>
    Private Sub LoadGridNames()
        'Detail of costs
        'Order Nr.
        'Employee
        'Performance Type
        'Rate/hr
        'Effort in hrs
        'Fixed cost
        'Total
        'IS value
        'difference
        'phase
        'category
        On Error Resume Next
        Dim n As Integer = 0

        arrGrdCol = Nothing
        n = 0

        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Nr"
        arrGrdCol(n).ColumnDatafield = "Nr"
        ' ShowData raises this width of 0 to the column's MinimumWidth, and the column is hidden
        ' in any case.
        arrGrdCol(n).ColumnWidth = 0
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Employee"
        arrGrdCol(n).ColumnDatafield = "Employee"
        arrGrdCol(n).ColumnWidth = 180
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Performance Type"
        arrGrdCol(n).ColumnDatafield = "PerformanceType"
        arrGrdCol(n).ColumnWidth = 180
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Rate/hr"
        arrGrdCol(n).ColumnDatafield = "Rate"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Effort in hrs"
        arrGrdCol(n).ColumnDatafield = "Effort"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Fixed Cost"
        arrGrdCol(n).ColumnDatafield = "FixedCost"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Total"
        arrGrdCol(n).ColumnDatafield = "Total"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "IS Value"
        arrGrdCol(n).ColumnDatafield = "ISValue"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Difference"
        arrGrdCol(n).ColumnDatafield = "Difference"
        arrGrdCol(n).ColumnWidth = 70
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleRight


        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Phase"
        arrGrdCol(n).ColumnDatafield = "Phase"
        arrGrdCol(n).ColumnWidth = 150
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        n += 1
        ReDim Preserve arrGrdCol(n)
        arrGrdCol(n).ColumnName = "Category"
        arrGrdCol(n).ColumnDatafield = "Category"
        arrGrdCol(n).ColumnWidth = 150
        arrGrdCol(n).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


    End Sub

    ''' <summary>
    ''' Sets the header, alignment and a fixed width on the combo columns gCo, gC1, gC2 and gC3,
    ''' which ShowData places at grid positions 1, 2, 9 and 10, then passes each one to
    ''' ShowDatagridviewCombo. Each header key uses the same grd_col index as the column's grid
    ''' position. An exception stops the setup of the remaining columns and shows no message.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim sHeader As String
        Try
            With gCo
                'Column names
                sHeader = profile.ReadProfileString(Me.Name, "grd_col" & 1, g_sFrmLngFile)
                If sHeader = "" Then
                    sHeader = arrGrdCol(1).ColumnName
                End If
                .Name = arrGrdCol(1).ColumnName
                .HeaderText = sHeader
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' The fixed widths of 180 and 150 match ColumnWidth in arrGrdCol for these
                ' indices, and AutoSizeMode None keeps the grid from resizing them.
                .Width = 180
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ShowDatagridviewCombo(gCo, 1, True)


            With gC1
                'Column names
                sHeader = profile.ReadProfileString(Me.Name, "grd_col" & 2, g_sFrmLngFile)
                If sHeader = "" Then
                    sHeader = arrGrdCol(2).ColumnName
                End If
                .Name = arrGrdCol(2).ColumnName
                .HeaderText = sHeader
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = 180
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ShowDatagridviewCombo(gC1, 6, True)

            With gC2
                'Column names
                sHeader = profile.ReadProfileString(Me.Name, "grd_col" & 9, g_sFrmLngFile)
                If sHeader = "" Then
                    sHeader = arrGrdCol(9).ColumnName
                End If
                .Name = arrGrdCol(9).ColumnName
                .HeaderText = sHeader
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = 150
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ShowDatagridviewCombo(gC2, 4, True)

            With gC3
                'Column names
                sHeader = profile.ReadProfileString(Me.Name, "grd_col" & 10, g_sFrmLngFile)
                If sHeader = "" Then
                    sHeader = arrGrdCol(10).ColumnName
                End If
                .Name = arrGrdCol(10).ColumnName
                .HeaderText = sHeader
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = 150
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ShowDatagridviewCombo(gC3, 3, True)

        Catch ex As Exception

        End Try
    End Sub

#Region "grd events"
    ''' <summary>
    ''' Records the clicked row in m_nRow, including -1 for the header row. On a right click over a
    ''' data row, bRight is set before the row is selected, so the SelectionChanged handler raised
    ''' by that selection shows the details of m_nRow rather than those of the current row.
    ''' </summary>
    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        Dim nr As Integer
        Try
            m_nRow = e.RowIndex
            Select Case e.RowIndex
                Case Is = -1
                Case Else
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        bRight = True
                        If e.RowIndex <> -1 Then
                            grd.Rows(e.RowIndex).Selected = True
                            grd.SelectedCells(4).Selected = True

                            ' Delete is enabled only when Nr is non-zero. An empty cell (Nothing)
                            ' converts to 0, so such a row offers Add but not Delete. A value that
                            ' can't be converted raises, and the Catch leaves the menu items as
                            ' they were.
                            nr = grd.Item("Nr", e.RowIndex).Value
                            If nr <> 0 Then
                                AddToolStripMenuItem1.Visible = True
                                DeleteToolStripMenuItem1.Visible = True
                                AddToolStripMenuItem1.Enabled = True
                                DeleteToolStripMenuItem1.Enabled = True

                            Else
                                AddToolStripMenuItem1.Visible = True
                                DeleteToolStripMenuItem1.Visible = True
                                AddToolStripMenuItem1.Enabled = True
                                DeleteToolStripMenuItem1.Enabled = False
                            End If
                        Else
                            AddToolStripMenuItem1.Visible = False
                            DeleteToolStripMenuItem1.Visible = False
                        End If

                    ElseIf e.RowIndex >= 0 Then

                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' F5 rebuilds all columns and reloads the data through ShowData.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Try
            If e.KeyCode = Keys.F5 Then
                ShowData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every selection change. When an edit is pending (bChanged, with nIndex at the edited
    ''' row), it saves that row if bSaved is set, reselects a row, and writes a freshly queried Nr
    ''' into a new row. It then reloads the detail controls and sets the main form's buttons.
    ''' bLoading is held True throughout, so selection events raised from here see loading in
    ''' progress.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Dim bNew As Boolean
        Dim dv As DataView
        Dim n As Integer
        Dim sSQL As String = String.Empty
        Dim sNumber As String = String.Empty

        bNew = False
        Dim sError As String = String.Empty
        Dim bFailed As Boolean = False
        Dim bWasLoading As Boolean = bLoading
        ' Mono raises this while rows are cleared, before they go and with no current row; .NET once
        ' they are gone.
        If IsNothing(grd.CurrentRow) Then Exit Sub
        Try
            ' bLoading is True for the whole handler and is set back to its earlier value in Finally.
            bLoading = True
            ' A row counts as new when its Nr cell is Nothing or empty.
            If bChanged And nIndex >= 0 Then
                If Not IsNothing(grd("Nr", nIndex).Value) Then
                    If grd("Nr", nIndex).Value.ToString = "" Then
                        bNew = True
                    Else

                    End If
                Else
                    bNew = True
                End If

                ' Clearing bSaved after the save keeps the next selection change from saving the
                ' same row again.
                If bSaved Then
                    SaveDataRow(nIndex)
                    bSaved = False
                End If

                ' After a right click the row in m_nRow is reselected, and otherwise the current
                ' row is.
                If bRight Then
                    grd.Rows(m_nRow).Selected = True
                    bRight = False
                Else
                    grd.Rows(grd.CurrentRow.Index).Selected = True
                End If


                If bNew Then
                    ' Only the first row of the result is used, and its Nr goes into the cell at
                    ' nIndex. An empty result leaves the cell unchanged.
                    sSQL = CreateSQLTopCostControl(m_sTable)
                    dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dv.Count <> 0 Then
                        n = dv.Item(0)("Nr")
                        sNumber = n
                        grd("Nr", nIndex).Value = sNumber
                    End If
                End If
                bChanged = False
                ' Setting nIndex to -1 keeps this block from running again until another edit sets
                ' it.
                nIndex = -1

            End If


        Catch ex As Exception
            bFailed = True
            ' No message box is shown while the form is being disposed.
            If Not Disposing Then MsgBox(ex.Message)
        Finally
            If grd.RowCount > 1 Then

                ' bLoading stays True while the details are loaded.
                bLoading = True
                ' The details are cleared before ShowDetails fills them for the right-clicked row
                ' or the current row. bRight is consumed here when no pending edit cleared it
                ' above.
                Call ClearDetails()
                If bRight Then
                    ShowDetails(m_nRow)
                    bRight = False
                Else
                    ShowDetails(grd.CurrentRow.Index)
                End If
                cbo0.DropDownStyle = ComboBoxStyle.DropDownList
                cbo1.DropDownStyle = ComboBoxStyle.DropDownList
                cbo2.DropDownStyle = ComboBoxStyle.DropDownList
                cbo3.DropDownStyle = ComboBoxStyle.DropDownList
                ' After a failure bChanged keeps its value, so the next selection change tries the
                ' pending edit again.
                If Not bFailed Then bChanged = False
            End If
            ' The main form's buttons follow whether the current row has an Nr. With one, cmd6,
            ' cmd9 and cmd10 are enabled; without one, only cmd9 is. With one row or none, cmd6 is
            ' disabled and DisableMainKeys runs.
            If grd.Rows.Count > 1 Then
                If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                    frmMain.cmd6.Enabled = True
                    frmMain.cbo0.Enabled = False
                    frmMain.cmd9.Enabled = True
                    frmMain.cmd10.Enabled = True
                    frmMain.cmd13.Enabled = False
                Else
                    frmMain.cmd6.Enabled = False
                    frmMain.cbo0.Enabled = False
                    frmMain.cmd9.Enabled = True
                    frmMain.cmd10.Enabled = False
                    frmMain.cmd13.Enabled = False
                    If grd.RowCount = 1 Then
                        Call DisableMainKeys()
                    End If
                End If
            Else
                frmMain.cmd6.Enabled = False
                Call DisableMainKeys()
            End If
            grd.Focus()
            ' Restoring the earlier value rather than clearing it keeps bLoading True when this
            ' handler runs inside ShowData's rebuild.
            bLoading = bWasLoading
        End Try
    End Sub

#End Region

End Class
