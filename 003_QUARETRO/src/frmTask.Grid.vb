' Builds and fills this form's task grid. CreateSQL puts together a query over the task table
' m_sTable, joined to MainTask and filtered by the task code, the two filter combos and the text
' search. LoadGridNames fills arrGrdCol with one entry per grid column. ShowData is the entry
' point: it rebuilds the columns from arrGrdCol only when m_nSort is 0, then calls ShowData1,
' which runs CreateSQL(False) and adds the rows. The column order, the arrGrdCol indexes 0 to 10
' and the eleven values in each row array must stay aligned. CreateSQL, ShowData and ShowData1 all
' reset m_nSort to 0 on exit.
Imports Microsoft
Imports Microsoft.Office.Interop
Imports KeyPressEventArgs = System.Windows.Forms.KeyPressEventArgs
Imports dx = DevComponents.DotNetBar

Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    'for grid
    'for sort
    'for search

    '12-11-2004
    Private Function CreateSQL(ByVal bFlag As Boolean) As String
        Dim nCode As Double
        Dim l2 As DataView
        Dim i As Short
        Dim w As Integer
        Dim X As Short
        Dim sResp As String
        Dim sSQL As String = String.Empty
        Dim sSQL_Resp As String
        Dim sCode As String = String.Empty
        sResp = String.Empty
        Dim sSearchFilter As String = String.Empty
        Dim sTCode As String
        Dim sSearch As String

        Try
            ' On the first call after frmMain.m_bFlagTask is cleared, descending order becomes the
            ' default; later calls keep whatever m_Desc holds.
            If Not QUARETRO.frmMain.m_bFlagTask Then
                m_Desc = True
                QUARETRO.frmMain.m_bFlagTask = True
            End If
            'first if sort <>0
            X = GetSortINI("SortT")
            ' The sort always comes from the SortT INI setting, not from the caller's m_nSort.
            ' Values 1 to 9 are kept; anything else, including 0 or a negative value, falls back
            ' to sort 0 (by Nr).
            If X > 0 And X < 10 Then
                m_nSort = X
            Else
                m_nSort = 0
            End If
            ' With bFlag True every column is selected. ShowData1 passes False to get only the
            ' eight columns it reads.
            If bFlag Then
                sSQL = "SELECT * FROM [" & m_sTable & "] "
            Else
                sSQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" _
                       & m_sTable & "].Description, [" & m_sTable & "].Initials, "
                sSQL = sSQL & "[" & m_sTable & "].EntryDate, [" & m_sTable & "].Deadline, [" _
                       & m_sTable & "].ActualEndDate, [" & m_sTable & "].Documents "
            End If
            ' Only sort 3 orders by employee name, so only that sort joins Employees. The LEFT
            ' JOIN keeps tasks whose Responsible has no matching employee.
            If m_nSort = 3 Then
                sSQL = sSQL & "FROM ([" & m_sTable & "] "
                sSQL = sSQL & "INNER JOIN MainTask ON [" & m_sTable & "].Code = MainTask.Code) " _
                     & "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
            Else
                sSQL = sSQL & "FROM [" & m_sTable & "] "
                sSQL = sSQL & "INNER JOIN MainTask ON [" & _
                       m_sTable & "].Code = MainTask.Code "
            End If
            ' Quotes are doubled so the code can sit inside the single-quoted literals below; for
            ' example O'B becomes O''B.
            sTCode = Replace(nTCode, "'", "''")
            ' Codes 1 to 4 also match MainTask.System as a number, so a task is listed when any of
            ' its system, code, group or subgroup equals the selected code. Other codes match the
            ' task's own Code instead of System.
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
                nCode = CDbl(nTCode)
                sSQL = sSQL & "WHERE ((MainTask.System = " & nCode & ") OR (MainTask.Code = '" _
                     & sTCode & "') OR (MainTask.Group = '" _
                     & sTCode & "') OR (MainTask.SubGroup = '" & sTCode & "')) "
            Else
                sSQL = sSQL & "WHERE ((MainTask.Code = '" & sTCode & "') OR (MainTask.Group = '" _
                     & sTCode & "') OR (MainTask.SubGroup = '" & sTCode & "') OR ([" & m_sTable & "].Code = '" _
                     & sTCode & "')) "
            End If

            '21/08/2007
            'do search
            '20.06.2008
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                ' The first entry of cbo0 adds no responsible filter. Any other entry filters on
                ' the code Get100Code returns for the combo text, and an empty code adds nothing.
                sCode = Get100Code(Trim(cbo0.Text))
                If sCode <> "" Then
                    sSQL = sSQL & "AND ([" & m_sTable & "].Responsible = " & sCode & ") "
                End If
            End If
            If Trim(cbo1.Text) <> "" Then
                sCode = Get100Code(Trim(cbo1.Text))
                If sCode <> "" Then
                    ' Code 0 keeps tasks whose Show is not '1', including NULL, and code 1 keeps
                    ' only Show = '1'. Any other code adds no condition.
                    If sCode = "0" Then
                        sSQL = sSQL & "AND (([" & m_sTable & "].Show <> '1') OR ([" & m_sTable & "].Show IS NULL)) "
                    ElseIf sCode = "1" Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Show = '" & sCode & "') "
                    End If
                End If
            End If

            ' The search is a prefix match. Employees whose last or first name starts with the
            ' text give their Nr values, and those are ORed with prefix matches on Description and
            ' Nr.
            If bSearch Then
                X = CShort(sTxtSearch.Length)
                If X > 0 Then
                    sSearch = Replace(sTxtSearch, "'", "''")
                    l2 = Nothing
                    sSQL_Resp = "SELECT * FROM [Employees] WHERE LastName LIKE '" _
                              & sSearch & "%' OR FirstName LIKE '" _
                              & sSearch & "%'"
                    l2 = BLLDF.ExecuteDataTable(1, sSQL_Resp).DefaultView()
                    If l2.Count > 0 Then
                        ' The employee numbers are joined with commas. For example, matches 4 and
                        ' 9 give "4,9", which becomes Responsible IN (4,9).
                        For i = 0 To l2.Count - 1
                            w = CInt(l2.Item(i)("Nr").ToString)
                            If Len(Trim(sResp)) <> 0 Then
                                sResp = sResp & "," & CStr(w)
                            Else
                                sResp = CStr(w)
                            End If
                        Next
                    End If
                    ' When no employee matches, the IN clause is left out. The opening parenthesis
                    ' is still written so the closing one at the end of the Nr condition balances.
                    If sResp.Length > 0 Then
                        sSearchFilter = "AND (([" & m_sTable & "].Responsible IN (" & sResp & ")) OR "
                    Else
                        sSearchFilter = "AND ("
                    End If
                    sSearchFilter = sSearchFilter & "([" & m_sTable & "].Description LIKE '" & sSearch & "%') OR "
                    sSearchFilter = sSearchFilter & "([" & m_sTable & "].Nr LIKE '" & sSearch & "%')) "
                End If
            End If
            If sSearchFilter.Length > 0 Then
                sSQL = sSQL & sSearchFilter
            End If

            ' Cases 0, 2, 3, 4, 6 and 8 sort on Nr, Description, employee name, EntryDate,
            ' Deadline and ActualEndDate, and each honours m_Desc.
            Select Case m_nSort
                Case 0
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr;"
                    End If

                Case 2
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Description desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Description;"
                    End If
                Case 3
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By Employees.LastName desc, " _
                          & "Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By Employees.LastName, " _
                              & "Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If

                Case 4
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate;"
                    End If
                Case 6
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Deadline desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Deadline;"
                    End If
                Case 8
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].ActualEndDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].ActualEndDate;"
                    End If
                ' Sorts 1, 5, 7 and 9 fall here. They order by Code and then Nr descending,
                ' whatever m_Desc holds.
                Case Else
                    '03/05/2001
                    sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            ' This runs even when the exception is rethrown, so m_nSort is always 0 after
            ' CreateSQL.
            m_nSort = 0
        End Try
        Return sSQL

    End Function

    ''' <summary>
    ''' Rebuilds arrGrdCol from empty, one entry per index 0 to 10, in the same order as the grid
    ''' columns ShowData creates and the row values ShowData1 adds. Errors are ignored, so an entry
    ''' that fails to set keeps its default values.
    ''' </summary>
    Private Sub LoadGridNames()
        'grid info prepare
        On Error Resume Next
        Erase arrGrdCol
        Dim j As Integer = 0

        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "Nr"
        arrGrdCol(j).ColumnDatafield = "Nr"
        arrGrdCol(j).ColumnWidth = 80
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "InitialsNr"
        arrGrdCol(j).ColumnDatafield = "Responsible"
        ' A width of 0 marks columns that are hidden or replaced. Index 1 is hidden in ShowData,
        ' and indexes 5, 7 and 9 are replaced by button columns.
        arrGrdCol(j).ColumnWidth = 0
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "Description"
        arrGrdCol(j).ColumnDatafield = "Description"
        ' Description takes the width left over. For example, a grid 1200 wide gives 1200 - 951 +
        ' 320 = 569.
        arrGrdCol(j).ColumnWidth = (grd.Width - 951) + 320
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "Responsible"
        arrGrdCol(j).ColumnDatafield = "Initials"
        arrGrdCol(j).ColumnWidth = 100
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "Entry Date"
        arrGrdCol(j).ColumnDatafield = "EntryDate"
        arrGrdCol(j).ColumnWidth = 85
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "LookUp1"
        arrGrdCol(j).ColumnDatafield = "LookUp1"
        arrGrdCol(j).ColumnWidth = 0
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "Deadline"
        arrGrdCol(j).ColumnDatafield = "Deadline"
        arrGrdCol(j).ColumnWidth = 85
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "LookUp2"
        arrGrdCol(j).ColumnDatafield = "LookUp2"
        arrGrdCol(j).ColumnWidth = 0
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "End Date"
        arrGrdCol(j).ColumnDatafield = "ActualEndDate"
        arrGrdCol(j).ColumnWidth = 85
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------

        j += 1
        ReDim Preserve arrGrdCol(j)
        arrGrdCol(j).ColumnName = "LookUp3"
        arrGrdCol(j).ColumnDatafield = "LookUp3"
        arrGrdCol(j).ColumnWidth = 0
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------

        j += 1
        ReDim Preserve arrGrdCol(j)
        ' Index 10 is not built from this entry; ShowData adds the checkbox column gC in its
        ' place, and ShowData1 fills it with the Documents flag.
        arrGrdCol(j).ColumnName = "Documents"
        arrGrdCol(j).ColumnDatafield = "Documents"
        arrGrdCol(j).ColumnWidth = 70
        arrGrdCol(j).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        '-----------------------------------------------------------
    End Sub

    '02/11/2004
    Public Sub ShowData()
        ' Shows the task grid. It builds the columns when needed, loads the rows through
        ' ShowData1, then sets widths, runs the row-change handling and attaches the context menu.
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim sCaption As String = String.Empty
        Dim j As Short
        Try
            Me.Cursor = Cursors.WaitCursor
            '31/10/2007
            If m_nSort = 0 Then
                ' When m_nSort is 0 the columns are rebuilt from scratch. When it is nonzero, the
                ' existing columns are kept and only the rows are cleared and reloaded. The rows go
                ' first, while their cells still exist for the SelectionChanged that clearing raises.
                If grd.Rows.Count > 0 Then
                    grd.Rows.Clear()
                End If
                If grd.Columns.Count > 0 Then
                    grd.Columns.Clear()
                End If
                '31/10/2007
                LoadGridNames()

                ' Buttons and details are reset before any row is loaded, so nothing shows data
                ' from the previous load.
                InitializeButtons()

                ClearDetails()
                ' The columns are added in index order after Columns.Clear, so grd.Columns(j)
                ' below is the column for arrGrdCol(j).
                For j = 0 To 10
                    If j <> 5 And j <> 7 And j <> 9 And j <> 10 And j <> 3 Then
                        column = New DataGridViewTextBoxColumn

                        With column
                            ' Captions come from the language file, under this form's name and key
                            ' grd_colN. An empty value falls back to the built-in ColumnName.
                            sCaption = modServiceDeclares.profile.ReadProfileString(Me.Name, "grd_col" & CStr(j), modServiceDeclares.g_sFrmLngFile)
                            If sCaption = "" Then
                                sCaption = arrGrdCol(j).ColumnName
                            End If

                            .Name = arrGrdCol(j).ColumnName
                            .HeaderText = sCaption
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(j).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(j).ColumnAlignment
                            ' A width under MinimumWidth (the hidden 0-width column) is taken as MinimumWidth.
                            .Width = Math.Max(CInt(arrGrdCol(j).ColumnWidth), .MinimumWidth)
                        End With
                        grd.Columns.Add(column)
                        If j = 1 Then
                            grd.Columns(j).Visible = False
                        End If
                        If j = 0 Then grd.Columns(j).ReadOnly = True
                    Else
                        'create cells notSQL
                        Select Case j
                            ' These indexes use ready-made columns instead of arrGrdCol entries:
                            ' buttons at 5, 7 and 9, a checkbox at 10 and a combo at 3.
                            Case 5
                                'BUTTON
                                grd.Columns.Add(gB)
                            Case 7
                                'BUTTON1
                                grd.Columns.Add(gB1)
                            Case 9
                                'BUTTON2
                                grd.Columns.Add(gB2)
                            Case 10
                                'Checkbox
                                grd.Columns.Add(gC)
                            Case 3
                                'COMBOBOX
                                grd.Columns.Add(gCo)
                        End Select
                    End If

                Next
            Else
                '03/05/2001
                If grd.Rows.Count - 1 > 0 Then
                    ' Rows are cleared only when the count is above 1, so a grid holding a single
                    ' row keeps it here.
                    grd.Rows.Clear()
                End If
            End If
            'get data from database
            ShowData1()
            ' Widths and row-change handling run after the rows are loaded, so they see the new
            ' data.
            SetGrdWidth()
            GrdRowChange()
            '21/02/2003
            grd.ContextMenuStrip = MenuStrip
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
            ' Exactly one remaining row disables the main keys; zero or more rows leave them as
            ' they are.
            If grd.RowCount = 1 Then
                'disable all menus
                DisableMainKeys()
            End If
        End Try
    End Sub

    '04-08-2005
    '15-08-2005: add responsible initials
    '06-11-2006 connection changes
    '27/08/2007
    Public Sub ShowData1()
        ' Runs CreateSQL(False) and adds one grid row per task that has an active responsible
        ' employee. The eleven row values follow the column indexes 0 to 10.
        Dim row As String()
        Dim loads1 As DataView = Nothing
        Dim loads2 As DataView = Nothing
        Dim bDocuments As Boolean = False
        Dim sSQL As String
        Dim nResp As Integer
        Dim sResp As String = String.Empty
        Dim sEntryDate As String = String.Empty
        Dim sDeadline As String = String.Empty
        Dim sEndDate As String = String.Empty
        Dim sRows As Integer = 0

        Dim i As Integer = 0
        Dim sTmpResp As String

        Try

            ' CreateSQL rethrows its errors, so they reach the Catch here and show as a message
            ' box.
            sSQL = CreateSQL(False)
            loads1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView()

            If loads1.Count <> 0 Then
                EnabledGrp()

                For i = 0 To loads1.Count - 1
                    ' The Documents value becomes the text True or False for the checkbox column
                    ' at index 10.
                    bDocuments = CBool(loads1.Item(i).Item("Documents"))

                    ' An empty date field stays empty. Otherwise it is parsed with CDate and shown
                    ' in g_sDateFormat.
                    If loads1.Item(i).Item("EntryDate").ToString <> "" Then
                        sEntryDate = Format(CDate(loads1.Item(i).Item("EntryDate").ToString), g_sDateFormat)
                    Else
                        sEntryDate = ""
                    End If

                    If loads1.Item(i).Item("Deadline").ToString <> "" Then
                        sDeadline = Format(CDate(loads1.Item(i).Item("Deadline").ToString), g_sDateFormat)
                    Else
                        sDeadline = ""
                    End If

                    If loads1.Item(i).Item("ActualEndDate").ToString <> "" Then
                        sEndDate = Format(CDate(loads1.Item(i).Item("ActualEndDate").ToString), g_sDateFormat)
                    Else
                        sEndDate = ""
                    End If

                    '################################################################
                    If loads1.Item(i).Item("Responsible").ToString <> "" And loads1.Item(i).Item("Responsible").ToString <> "0" Then
                        ' The responsible text comes from Get4Combo, is turned back into an
                        ' employee number with Get100Code, and is checked against Employees with
                        ' Inactive = 0.
                        sResp = Get4Combo(loads1.Item(i).Item("Responsible").ToString, 1)
                        If sResp <> "" Then
                            nResp = CInt(Get100Code(sResp))
                            sTmpResp = "SELECT * FROM Employees WHERE (Employees.Nr = " & nResp & ") AND (Employees.Inactive = 0)"
                            loads2 = BLLDF.ExecuteDataTable(1, sTmpResp).DefaultView()
                            ' If the employee is not found or is inactive, the responsible text is
                            ' cleared, and the row is then skipped below.
                            If loads2.Count = 0 Then
                                sResp = ""
                            End If
                        Else
                            sResp = ""
                        End If
                    Else
                        sResp = ""
                    End If
                    ' Indexes 5, 7 and 9 are empty strings because those columns are buttons.
                    row = New String() {loads1.Item(i).Item("Nr").ToString, _
                                        loads1.Item(i).Item("Responsible").ToString, _
                                        loads1.Item(i).Item("Description").ToString, _
                                        sResp, _
                                        sEntryDate, _
                                        "", _
                                        sDeadline, _
                                        "", _
                                        sEndDate, _
                                        "", _
                                        CStr(bDocuments)}

                    ' Only rows with a responsible name are added. Tasks whose Responsible is
                    ' empty, 0 or an inactive employee do not appear, even though the query
                    ' returned them.
                    If sResp <> "" Then
                        m_nRow = 0
                        ' bLoading stays True while Rows.Add raises its events, and is cleared
                        ' right after each row.
                        bLoading = True
                        sRows = grd.Rows.Add(row)
                        '21/02/2003
                        grd.ContextMenuStrip = MenuStrip
                        bLoading = False
                    End If
                Next
                ' cmd4 is enabled whenever the query returned rows, even if every row was skipped.
                cmd4.Enabled = True
            Else
                ' When the query returned nothing, the first row is selected only if the grid
                ' still holds more than one row, and then the details are cleared.
                If grd.RowCount - 1 > 0 Then
                    grd.Rows.Item(0).Selected = True
                    grd.SelectedCells.Item(0).Selected = True
                End If
                ClearDetails()
                cmd4.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' m_nSort is reset here too, so ShowData sees 0 after this returns even if loading
            ' failed.
            m_nSort = 0
        End Try

    End Sub

End Class
