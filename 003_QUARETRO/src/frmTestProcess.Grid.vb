' Builds and fills the grid of the test-process form. LoadGridNames fills arrGrdCol, a positional
' table of column names, data fields, widths and alignments that InitializeButtons and ShowData
' both read by index, so it has to run before either of them. ShowData either rebuilds every
' column or, when m_nSort is nonzero, keeps the columns and only empties the rows. A rebuild
' interleaves new text columns with the reusable combo, button and checkbox columns, which
' InitializeButtons configures beforehand. ShowData1 then reloads the rows through GridData, and
' both ShowData and ShowData1 reset m_nSort to 0 when they finish.
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds arrGrdCol as a fixed table of 22 entries, indices 0 to 21. Callers pick entries by
    ''' position, so inserting or reordering an entry shifts every caption, name and width they
    ''' read. Because of On Error Resume Next, a failing assignment is skipped and the remaining
    ''' entries are still filled.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next
        Dim i As Integer = 0

        ' Erase drops the previous table, so a repeated rebuild starts empty instead of appending.
        ' Each ReDim Preserve then grows the array by one and keeps the entries already set.
        Erase arrGrdCol
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "PResponsibleNr"
        arrGrdCol(i).ColumnDatafield = "PResponsible"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "TResponsibleNr"
        arrGrdCol(i).ColumnDatafield = "TResponsible"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "CRNumber"
        arrGrdCol(i).ColumnDatafield = "CR Number"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "OINumber"
        arrGrdCol(i).ColumnDatafield = "OI Number"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "PResponsible"
        arrGrdCol(i).ColumnDatafield = "PResponsible"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "PDueDate"
        arrGrdCol(i).ColumnDatafield = "PDueDate"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "LookUp1"
        arrGrdCol(i).ColumnDatafield = "LookUp1"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "PDateDone"
        arrGrdCol(i).ColumnDatafield = "PDateDone"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "LookUp2"
        arrGrdCol(i).ColumnDatafield = "LookUp2"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "TResponsible"
        arrGrdCol(i).ColumnDatafield = "Test Responsible"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "TDueDate"
        arrGrdCol(i).ColumnDatafield = "TDueDate"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "LookUp3"
        arrGrdCol(i).ColumnDatafield = "LookUp3"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "TDateDone"
        arrGrdCol(i).ColumnDatafield = "TDateDone"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "LookUp4"
        arrGrdCol(i).ColumnDatafield = "LookUp4"
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Test Status"
        arrGrdCol(i).ColumnDatafield = "Test Status"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "E-mail sent"
        arrGrdCol(i).ColumnDatafield = "E-mail sent"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Documents"
        arrGrdCol(i).ColumnDatafield = "Documents"
        arrGrdCol(i).ColumnWidth = 60
        ' Entries from here on are centered. ShowData reads alignment by its loop index jj, so
        ' among its text columns only jj = 17 picks up this centering.
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "NOK"
        arrGrdCol(i).ColumnDatafield = "NOK"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "OKV"
        arrGrdCol(i).ColumnDatafield = "OKV"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "OK"
        arrGrdCol(i).ColumnDatafield = "OK"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        ' Within this code, entry 21 is read only as the caption fallback for the last text column
        ' in ShowData.
        arrGrdCol(i).ColumnName = "Number of OI"
        arrGrdCol(i).ColumnDatafield = "Number of OI"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' With m_nSort = 0 it discards all rows and columns and rebuilds them from the table. Any
    ''' other value keeps the columns and only empties the rows. Both paths then reload rows, apply
    ''' widths and run the row-change step. Exceptions are swallowed, and the Finally block restores
    ''' the cursor and resets m_nSort to 0, so a nonzero value affects only the call it precedes.
    ''' </summary>
    Public Sub ShowData()
        Dim s As String = String.Empty
        Dim s1 As String = String.Empty
        Dim jj As Short
        Dim mm As Short
        Dim c As DataGridViewTextBoxColumn = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            If m_nSort = 0 Then
                ' The combo, button and checkbox columns are the same objects on every rebuild. A
                ' DataGridView column can belong to only one grid at a time, and Columns.Add
                ' throws otherwise, so they must be detached here before being added again below.
                ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                ' LoadGridNames must come before InitializeButtons and the loop below, because
                ' both read arrGrdCol by index.
                Call LoadGridNames()
                Call InitializeButtons()
                Call ClearDetails()

                'create the columns and add them to the grid and set their captions
                For jj = 0 To 17
                    ' Each pass adds exactly one column. The nine skipped indices match the nine
                    ' Case labels below (jj - 4 = 0, 2, 4, 5, 7, 9, 10, 11, 12), so the new
                    ' column's grid index always equals jj. The grd.Columns(jj) lookups after Add
                    ' depend on this, and changing one list without the other would hide or lock
                    ' the wrong column.
                    If Not (jj = 4 Or jj = 6 Or jj = 8 Or jj = 9 Or jj = 11 Or jj = 13 Or jj = 14 Or jj = 15 Or jj = 16) Then
                        c = New DataGridViewTextBoxColumn

                        With c
                            If jj < 4 Then
                                ' Caption keys skip grd_col4. Indices below 4 use their own number
                                ' and later ones use jj + 1, so jj = 5 reads grd_col6.
                                s1 = profile.ReadProfileString(Me.Name, "grd_col" & jj, g_sFrmLngFile)
                            Else
                                s1 = profile.ReadProfileString(Me.Name, "grd_col" & jj + 1, g_sFrmLngFile)
                            End If
                            ' mm is the table entry for the column's name and default caption,
                            ' shifted like the key. For example, jj = 5 gives mm = 6 (PDueDate)
                            ' and jj = 12 gives mm = 13 (TDateDone), while jj = 17 is excluded and
                            ' keeps mm = 17.
                            If jj >= 4 And jj <> 17 Then mm = jj + 1S Else mm = jj

                            If Not jj = 17 Then
                                If s1 = "" Then s1 = arrGrdCol(mm).ColumnName
                            Else
                                ' The last text column takes its caption from key grd_col21,
                                ' falling back to entry 21, while its name still comes from entry
                                ' mm = 17.
                                s1 = profile.ReadProfileString(Me.Name, "grd_col" & 21, g_sFrmLngFile)
                                If s1 = "" Then s1 = arrGrdCol(21).ColumnName
                            End If

                            .Name = arrGrdCol(mm).ColumnName
                            .HeaderText = s1
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            ' Format and alignment use the unshifted index jj, unlike the name
                            ' (mm) and the width (jj + 1). For example, jj = 10 takes its
                            ' alignment from entry 10 and both its name and its width of 100 from
                            ' entry 11.
                            .DefaultCellStyle.Format = arrGrdCol(jj).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(jj).ColumnAlignment
                            ' Width is read from entry jj + 1. For example, jj = 3 gets
                            ' arrGrdCol(4).ColumnWidth = 80, and jj = 0 gets 0, which .NET raises
                            ' to MinimumWidth and Mono refuses, so it is raised here.
                            .Width = Math.Max(arrGrdCol(jj + 1).ColumnWidth, .MinimumWidth)
                        End With
                        grd.Columns.Add(c)
                        ' Columns 1 and 2 are hidden but still occupy grid positions, so later
                        ' indices keep counting them. Columns 0, 3 and 17 are read-only.
                        If jj = 1 Or jj = 2 Then
                            grd.Columns(jj).Visible = False
                        ElseIf jj = 3 Or jj = 0 Or jj = 17 Then
                            grd.Columns(jj).ReadOnly = True
                        End If
                    Else
                        ' The resulting order is combo gCo at 4, buttons gB at 6 and gB1 at 8,
                        ' combo gCo1 at 9, buttons gB2 at 11 and gB3 at 13, combo gCo2 at 14, and
                        ' gC and gC1 at 15 and 16.
                        Select Case jj - 4
                            Case 0
                                grd.Columns.Add(gCo)
                            Case 2
                                grd.Columns.Add(gB)
                            Case 4
                                grd.Columns.Add(gB1)
                            Case 5
                                grd.Columns.Add(gCo1)
                            Case 7
                                grd.Columns.Add(gB2)
                            Case 9
                                grd.Columns.Add(gB3)
                            Case 10
                                grd.Columns.Add(gCo2)
                            Case 11
                                grd.Columns.Add(gC)
                            Case 12
                                grd.Columns.Add(gC1)
                        End Select
                    End If
                Next
            Else
                ' Columns, captions and widths from the previous build are kept. ShowData1 clears
                ' the rows again before filling them.
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If
            ' SetGrdWidth and GrdRowChange run only after ShowData1 has reloaded the rows.
            Call ShowData1()
            Call SetGrdWidth()
            Call GrdRowChange()

            grd.ContextMenuStrip = MenuStrip
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
            ' This runs even when loading failed: a grid left with exactly one row gets its main
            ' keys disabled.
            If grd.RowCount = 1 Then Call DisableMainKeys()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only the rows and leaves the columns untouched, by clearing the grid and calling
    ''' GridData with 0. It also resets m_nSort to 0, so when it is called from ShowData the flag is
    ''' already cleared before ShowData's own Finally. Errors are swallowed and the cursor is
    ''' restored.
    ''' </summary>
    Public Sub ShowData1()
        Dim i As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor
            grd.Focus()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()
            Call GridData(i)
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the reusable combo, button and checkbox columns before ShowData adds them. Captions
    ''' use key grd_col&lt;N&gt; with arrGrdCol(N).ColumnName as fallback, where N is the table
    ''' index. An error ends setup, is shown to the user, and leaves the later columns unconfigured.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim s As String

        Try
            ' This is the combo column for entry 5. A fixed width of 123 with AutoSizeMode None
            ' keeps automatic sizing from changing it, and gCo1 and gCo2 below follow the same
            ' pattern.
            With gCo
                s = profile.ReadProfileString(Me.Name, "grd_col" & 5, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(5).ColumnName
                .Name = arrGrdCol(5).ColumnName
                .HeaderText = s
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 123
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            Call ShowDatagridviewCombo(gCo, 1, True)

            With gCo1
                s = profile.ReadProfileString(Me.Name, "grd_col" & 10, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(10).ColumnName
                .Name = arrGrdCol(10).ColumnName
                .HeaderText = s
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 123
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            Call ShowDatagridviewCombo(gCo1, 1, True)

            ' gCo2 differs from the other two combos: its cells are left-aligned, its style is
            ' flat, and ShowDatagridviewCombo receives 5 rather than 1.
            With gCo2
                s = profile.ReadProfileString(Me.Name, "grd_col" & 15, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(15).ColumnName
                .Name = arrGrdCol(15).ColumnName
                .HeaderText = s
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = 123
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .FlatStyle = FlatStyle.Flat
            End With
            Call ShowDatagridviewCombo(gCo2, 5, True)

            ' gC1 and gC are read-only and 65 wide. Their Honeydew background is set on the cell
            ' template, so it reaches the cells the grid creates for these columns.
            With gC1
                s = profile.ReadProfileString(Me.Name, "grd_col" & 17, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(17).ColumnName
                .Name = arrGrdCol(17).ColumnName
                .HeaderText = s
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With gC
                s = profile.ReadProfileString(Me.Name, "grd_col" & 16, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(16).ColumnName
                .Name = arrGrdCol(16).ColumnName
                .HeaderText = s
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            ' gC2 and gC3 take entries 18 and 19 and also center their header cells.
            With gC2
                s = profile.ReadProfileString(Me.Name, "grd_col" & 18, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(18).ColumnName
                .Name = arrGrdCol(18).ColumnName
                .HeaderText = s
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With gC3
                s = profile.ReadProfileString(Me.Name, "grd_col" & 19, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(19).ColumnName
                .Name = arrGrdCol(19).ColumnName
                .HeaderText = s
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With


            ' gC4 reads key grd_col15 and entry 15, the same caption source and name as gCo2.
            With gC4
                s = profile.ReadProfileString(Me.Name, "grd_col" & 15, g_sFrmLngFile)
                If s = "" Then s = arrGrdCol(15).ColumnName
                .Name = arrGrdCol(15).ColumnName
                .HeaderText = s
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            ' The four button columns show the fixed text "..." in every cell through
            ' UseColumnTextForButtonValue. Their names are fixed strings rather than table
            ' entries, and their headers are blank.
            With gB
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With


            With gB1
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB1"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With gB2
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB2"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With gB3
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB3"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
