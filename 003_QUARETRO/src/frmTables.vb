''' <summary>
''' Lists one of seven lookup tables in a grid and lets the user add, edit, delete and print its
''' rows, with nWhat choosing the table: 1 employees, 2 to 5 plain Nr/Description tables, 6 status
''' definitions, 7 performance types. On load one of four Show routines rebuilds the arrGrdCol
''' layout, builds SQL, binds the resulting DataView m_dvTemp to grd and styles or hides each
''' column. Add, edit and delete requests from the buttons, context menu, double click, Enter key
''' and Delete key are routed by nWhat to a detail dialog or to DeleteData. Edits and deletes are
''' gated by IsItOkayToEnter and always end with ExitOpenForms in a Finally block. Both read
''' m_sTable, which only the SQL builders set, so a Show routine must have run first. Header clicks
''' store a sort column in the INI file, which CreateSQLPrint later turns into the ORDER BY for
''' printing.
''' </summary>
Public Class frmTables

    ''' <summary>
    ''' Must be set by the caller before the form loads; every dispatch in this form branches on it,
    ''' and values outside 1 to 7 fall through most of them without action.
    ''' </summary>
    Public nWhat As Short
    Public sTempo As String
    ''' <summary>
    ''' View bound to grd; EditData and DeleteData use a grid row index directly as an index into
    ''' this view, so grid rows and view rows must stay in the same order.
    ''' </summary>
    Public m_dvTemp As DataView
    ''' <summary>
    ''' Not read here except to be copied into each detail dialog's button-name field before it is
    ''' shown.
    ''' </summary>
    Public m_BtnName As String
    ''' <summary>
    ''' Row remembered by grd_CellMouseDown and grd_KeyDown, and re-selected by grd_SelectionChanged
    ''' when bSel is set.
    ''' </summary>
    Private m_nRowIndx As Integer
    ''' <summary>
    ''' Table name set as a side effect of CreateSQL, CreateSQLPrint and CreateSQLEmp; EditData,
    ''' DeleteData and AddDefaultDefintion use it for lock checks, deletes and updates, and it stays
    ''' empty until one of those builders has run.
    ''' </summary>
    Dim m_sTable As String = String.Empty
    ''' <summary>
    ''' One-shot flag: when True, the next SelectionChanged puts the selection back on m_nRowIndx
    ''' and then clears it; every Show routine resets it to False.
    ''' </summary>
    Private bSel As Boolean
    ''' <summary>
    ''' Last header column clicked; together with m_Desc it decides whether a repeated click flips
    ''' the direction.
    ''' </summary>
    Public m_nOldSort As Short
    ''' <summary>
    ''' Sort direction used only by CreateSQLPrint; it lives in memory only, while the column index
    ''' is persisted through SaveSortINI.
    ''' </summary>
    Public m_Desc As Boolean

    ''' <summary>
    ''' Shared handler for the three toolbar buttons: cmd2 adds, cmd3 edits the selected row and
    ''' cmd4 deletes it, and nWhat picks which dialog is used. Add paths fill the dialog's public
    ''' fields, show it modally, then Dispose it so that the next access to the default instance
    ''' gets a fresh form. Edit paths set only the caption fields and leave row lookup to EditData
    ''' or EditDataEmp. Any exception, including a sender that is not a ButtonX, is swallowed.
    ''' </summary>
    Private Sub buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd3.Click, cmd4.Click
        Dim button As DevComponents.DotNetBar.ButtonX
        Try
            button = CType(sender, DevComponents.DotNetBar.ButtonX)

            Select Case nWhat
                ' Employees use their own dialog and EditDataEmp because the row layout differs
                ' from the single-description tables.
                Case 1
                    Select Case (button.Name)
                        Case "cmd2"
                            frmTablesEmp.m_sTextEmp = ShowMessage(479)
                            frmTablesEmp.m_sBtnNameEmp = m_BtnName
                            frmTablesEmp.ShowDialog()
                            frmTablesEmp.Dispose()
                        Case "cmd3"
                            frmTablesEmp.m_sBtnNameEmp = m_BtnName
                            frmTablesEmp.m_sTextEmp = ShowMessage(480)
                            Call EditDataEmp()
                        Case "cmd4"
                            Call DeleteData()
                    End Select
                    grd.Focus()
                ' The four plain tables share one edit dialog, which is told the table through
                ' nWhat; its caption here is the literal text rather than a ShowMessage lookup.
                Case 2, 3, 4, 5
                    Select Case (button.Name)
                        Case "cmd2"
                            frmTablesEdit.m_sText = "Add"
                            frmTablesEdit.m_sBtnNameEdit = m_BtnName
                            frmTablesEdit.nWhat = nWhat
                            frmTablesEdit.ShowDialog()
                            frmTablesEdit.Dispose()
                        Case "cmd3"
                            frmTablesEdit.m_sBtnNameEdit = m_BtnName
                            frmTablesEdit.m_sText = "Edit"
                            Call EditData()
                        Case "cmd4"
                            Call DeleteData()
                    End Select
                Case 6
                    Select Case (button.Name)
                        Case "cmd2"
                            frmTablesStatus.m_sText = ShowMessage(489)
                            frmTablesStatus.m_sBtnNameEdit = m_BtnName
                            frmTablesStatus.nWhat = nWhat
                            ' bAdd and an enabled txt2 put the status dialog into add mode;
                            ' EditData sets bAdd to False for the edit path.
                            frmTablesStatus.bAdd = True
                            frmTablesStatus.txt2.Enabled = True
                            frmTablesStatus.ShowDialog()
                            frmTablesStatus.Dispose()
                        Case "cmd3"
                            frmTablesStatus.m_sBtnNameEdit = m_BtnName
                            frmTablesStatus.m_sText = ShowMessage(490)
                            Call EditData()
                        Case "cmd4"
                            Call DeleteData()
                    End Select
                ' Performance types follow the same add/edit pattern as status definitions but use
                ' their own details dialog.
                Case 7
                    Select Case (button.Name)
                        Case "cmd2"
                            frmPerformanceTypeDetails.m_sText = ShowMessage(489)
                            frmPerformanceTypeDetails.m_sBtnNameEdit = m_BtnName
                            frmPerformanceTypeDetails.nWhat = nWhat
                            frmPerformanceTypeDetails.bAdd = True
                            frmPerformanceTypeDetails.txt2.Enabled = True
                            frmPerformanceTypeDetails.ShowDialog()
                            frmPerformanceTypeDetails.Dispose()
                        Case "cmd3"
                            frmPerformanceTypeDetails.m_sBtnNameEdit = m_BtnName
                            frmPerformanceTypeDetails.m_sText = ShowMessage(490)
                            Call EditData()
                        Case "cmd4"
                            Call DeleteData()
                    End Select
            End Select
            ' Returns focus to the grid after any dialog closes so that keyboard navigation
            ' resumes there.
            grd.Focus()
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Column layout for the plain tables 2 to 5: Nr and a wide Description. Erase discards the
    ''' previous layout, and each entry is appended by growing the array one slot. ShowData styles
    ''' grid column i with entry i, so the entry order has to follow the column order of the query
    ''' result.
    ''' </summary>
    Private Sub LoadGridNames()
        'On Error Resume Next
        Dim nCol As Integer
        Erase arrGrdCol
        nCol = 0
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Nr"
        arrGrdCol(nCol).ColumnDatafield = "Nr"
        arrGrdCol(nCol).ColumnWidth = 75
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Description"
        arrGrdCol(nCol).ColumnDatafield = "Description"
        arrGrdCol(nCol).ColumnWidth = 600
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Employee layout: Initials, FirstName, LastName, Email and a zero-width Nr placed last.
    ''' ShowDataEmp matches entries by field name rather than position, so this order need not
    ''' follow the query; it places Nr at index 4, which ShowDataEmp deliberately treats as not
    ''' found so that the Nr column is hidden.
    ''' </summary>
    Private Sub LoadGridNamesEmp()
        'On Error Resume Next
        Dim nCol As Integer
        Erase arrGrdCol
        nCol = 0
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Initials"
        arrGrdCol(nCol).ColumnDatafield = "Initials"
        arrGrdCol(nCol).ColumnWidth = 100
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "FirstName"
        arrGrdCol(nCol).ColumnDatafield = "FirstName"
        arrGrdCol(nCol).ColumnWidth = 180
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "LastName"
        arrGrdCol(nCol).ColumnDatafield = "LastName"
        arrGrdCol(nCol).ColumnWidth = 230
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Email"
        arrGrdCol(nCol).ColumnDatafield = "Email"
        arrGrdCol(nCol).ColumnWidth = 220
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Nr"
        arrGrdCol(nCol).ColumnDatafield = "Nr"
        arrGrdCol(nCol).ColumnWidth = 0
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Status layout with Nr, Description and a second description column bound to Description2,
    ''' which ShowDataStatus captions from its own language key.
    ''' </summary>
    Private Sub LoadGridNamesStatus()
        'On Error Resume Next
        Dim nCol As Integer
        Erase arrGrdCol
        nCol = 0
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Nr"
        arrGrdCol(nCol).ColumnDatafield = "Nr"
        arrGrdCol(nCol).ColumnWidth = 75
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Description"
        arrGrdCol(nCol).ColumnDatafield = "Description"
        arrGrdCol(nCol).ColumnWidth = 300
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "New Description"
        arrGrdCol(nCol).ColumnDatafield = "Description2"
        arrGrdCol(nCol).ColumnWidth = 300
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Performance-type layout in the same order as the explicit column list that CreateSQL builds
    ''' for nWhat 7, which ShowPerformanceT depends on because it styles by position; Nr is
    ''' right-aligned, unlike the other tables.
    ''' </summary>
    Private Sub LoadGridNamesPerformanceT()
        'On Error Resume Next
        Dim nCol As Integer
        Erase arrGrdCol
        nCol = 0
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Nr"
        arrGrdCol(nCol).ColumnDatafield = "Nr"
        arrGrdCol(nCol).ColumnWidth = 75
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Code"
        arrGrdCol(nCol).ColumnDatafield = "Code"
        arrGrdCol(nCol).ColumnWidth = 75
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Description"
        arrGrdCol(nCol).ColumnDatafield = "Description"
        arrGrdCol(nCol).ColumnWidth = 230
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "Unit"
        arrGrdCol(nCol).ColumnDatafield = "Unit"
        arrGrdCol(nCol).ColumnWidth = 75
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCol = nCol + 1
        ReDim Preserve arrGrdCol(nCol)
        arrGrdCol(nCol).ColumnName = "AmountPerUnit"
        arrGrdCol(nCol).ColumnDatafield = "AmountPerUnit"
        arrGrdCol(nCol).ColumnWidth = 90
        arrGrdCol(nCol).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Maps nWhat to a table name, stored in m_sTable, and to an INI sort key, then builds the grid
    ''' query. Names are bracketed because one contains a space. Example: nWhat = 2 gives "SELECT *
    ''' FROM [Meeting Type] ORDER By Nr;" and saves sort 0 under MTSort. On an exception the Catch
    ''' is empty and whatever text was built so far is returned.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSql As String = String.Empty
        Dim sSort As String = String.Empty
        Try
            Select Case nWhat
                Case 1
                    m_sTable = "Employees"
                    sSort = "EmpSort"
                Case 2
                    m_sTable = "Meeting Type"
                    sSort = "MTSort"
                Case 3
                    m_sTable = "Category"
                    sSort = "CatSort"
                Case 4
                    m_sTable = "Phase"
                    sSort = "PhaseSort"
                Case 5
                    m_sTable = "MVersion"
                    sSort = "VersionSort"
                Case 6
                    m_sTable = "StatusDefinition"
                    sSort = "DefSort"
                Case 7
                    m_sTable = "PerformanceTypeS" 'must write S because we know PerformanceType table from Store logic
                    sSort = "CodeSort"
            End Select

            ' The performance-type query lists its five columns explicitly and keeps only rows
            ' with Nr >= 0; every other table takes all columns.
            If nWhat <> 7 Then
                sSql = "SELECT * FROM [" & m_sTable & "] "
            Else 'pt
                sSql = "SELECT "
                sSql += "[" & m_sTable & "].[Nr], [" & m_sTable & "].[Code], "
                sSql += "[" & m_sTable & "].[Description], [" & m_sTable & "].[Unit], "
                sSql += "[" & m_sTable & "].[AmountPerUnit] "
                sSql += "FROM [" & m_sTable & "] "
                sSql += "WHERE (([" & m_sTable & "].[Nr]>=0)) "
            End If
            ' Appended after both branches, so the grid always opens sorted by Nr whatever was
            ' chosen before.
            sSql += "ORDER By Nr;"
            ' Resetting the stored sort to 0 means each reload of the grid also resets the sort
            ' that printing will use, matching the Nr order just shown.
            Call SaveSortINI(0, sSort)

        Catch ex As Exception
        End Try
        Return sSql
    End Function

    ''' <summary>
    ''' Builds the print query from the sort index saved by header clicks. The index is read back
    ''' with GetSortINI, values 1 to 9 are kept and anything else becomes 0, and indexes 5 to 9 add
    ''' no ORDER BY at all. Column 1 means Description for ordinary tables and Initials for
    ''' employees, and column 2 means Description2 or FirstName plus LastName. Example: nWhat = 1,
    ''' EmpSort = 3, m_Desc True gives "SELECT * FROM [Employees] ORDER By LastName desc, FirstName
    ''' desc;". There is no nWhat 7 case, which matches PrintListTables having no report for it.
    ''' </summary>
    Private Function CreateSQLPrint() As String
        Dim i As Short
        Dim nSort As Short
        Dim sSql As String = String.Empty
        Dim sSort As String = String.Empty
        Try
            Select Case nWhat
                Case 1
                    m_sTable = "Employees"
                    sSort = "EmpSort"
                Case 2
                    m_sTable = "Meeting Type"
                    sSort = "MTSort"
                Case 3
                    m_sTable = "Category"
                    sSort = "CatSort"
                Case 4
                    m_sTable = "Phase"
                    sSort = "PhaseSort"
                Case 5
                    m_sTable = "MVersion"
                    sSort = "VersionSort"
                Case 6
                    m_sTable = "StatusDefinition"
                    sSort = "DefSort"
            End Select
            nSort = GetSortINI(sSort)
            ' Restricts the index to 1..9; zero, negative or larger stored values fall back to
            ' sorting by Nr.
            If nSort > 0 And nSort < 10 Then
                i = nSort
            Else
                i = 0
            End If
            sSql = "SELECT * FROM [" & m_sTable & "] "
            Select Case i
                Case 0
                    If m_Desc Then
                        sSql += "ORDER By Nr desc;"
                    Else
                        sSql += "ORDER By Nr;"
                    End If
                Case 1 'Initials(Description/NAME), Description
                    ' The same saved index means a different column for employees than for the
                    ' other tables, because it is a grid column position (see
                    ' grd_ColumnHeaderMouseClick).
                    If nWhat <> 1 Then
                        If m_Desc Then
                            sSql += "ORDER By Description desc;"
                        Else
                            sSql += "ORDER By Description;"
                        End If
                    Else
                        If m_Desc Then
                            sSql += "ORDER By Initials desc;"
                        Else
                            sSql += "ORDER By Initials;"
                        End If
                    End If
                Case 2 'FirstName(Description2), LastName
                    If nWhat <> 1 Then
                        If m_Desc Then
                            sSql += "ORDER By Description2 desc;"
                        Else
                            sSql += "ORDER By Description2;"
                        End If
                    Else
                        If m_Desc Then
                            sSql += "ORDER By FirstName desc, LastName desc;"
                        Else
                            sSql += "ORDER By FirstName, LastName;"
                        End If
                    End If
                Case 3 'LastName, FirstName
                    If m_Desc Then
                        sSql += "ORDER By LastName desc, FirstName desc;"
                    Else
                        sSql += "ORDER By LastName, FirstName;"
                    End If

                Case 4 'Email
                    If m_Desc Then
                        sSql += "ORDER By Email desc;"
                    Else
                        sSql += "ORDER By Email;"
                    End If
            End Select
        Catch ex As Exception
        End Try
        Return sSql
    End Function
    ''' <summary>
    ''' Employee grid query with a fixed LastName, FirstName order. It stores 3 under EmpSort, the
    ''' index CreateSQLPrint maps to that same order, so a print made before any header click
    ''' matches what is on screen.
    ''' </summary>
    Private Function CreateSQLEmp() As String
        Dim sSql As String = String.Empty
        Dim sSort As String = String.Empty
        Try
            m_sTable = "Employees"
            sSql = "SELECT Nr, Initials, FirstName, LastName, Email FROM [" & m_sTable & "] "
            sSql += "ORDER By LastName, FirstName;"
            sSort = "EmpSort"
            Call SaveSortINI(3, sSort)
        Catch ex As Exception

        End Try
        Return sSql

    End Function
    ''' <summary>
    ''' Loader for tables 2 to 5 and the fallback for any other nWhat. It builds the layout and
    ''' query, binds the result and then, for each grid column, looks for a layout entry with the
    ''' same data field. Matching columns get a caption from the language file, with the layout name
    ''' as fallback, plus format, alignment and width from the entry at the same position. Columns
    ''' with no match are hidden. Example: a table returning Nr, Description and a third field shows
    ''' the first two and hides the third.
    ''' </summary>
    Public Sub ShowData()
        Dim i As Short
        Dim j As Short
        Dim h As Short
        Dim bFound As Boolean
        Dim sCaption As String = String.Empty
        Dim strSql As String = String.Empty
        Try
            Call LoadGridNames()
            strSql = CreateSQL()

            ' Connection index 1 is passed to BLLDF on every data call in this form; the table's
            ' DefaultView becomes the bound view.
            m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView
            bSel = False
            ' Clearing DataSource first drops the columns generated for the previous view before
            ' the new view generates its own.
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            h = grd.Columns.Count
            ' UBound gives the last index, not the count, so the inner loop runs to nGrdCols
            ' inclusive.
            nGrdCols = UBound(arrGrdCol)
            For i = 0 To h - 1
                bFound = False
                For j = 0 To nGrdCols
                    If grd.Columns(i).DataPropertyName = arrGrdCol(j).ColumnDatafield Then
                        bFound = True
                        Exit For
                    End If
                Next j
                If bFound Then
                    grd.Columns(i).DataPropertyName = arrGrdCol(i).ColumnDatafield
                    ' Captions are read from the language file section named after this form,
                    ' under keys grd_col0, grd_col1 and so on; an empty result falls back to the
                    ' layout's ColumnName.
                    sCaption = profile.ReadProfileString(Me.Name, "grd_col" & i, g_sFrmLngFile)
                    If sCaption = "" Then sCaption = arrGrdCol(i).ColumnName
                    grd.Columns(i).HeaderText = sCaption
                    grd.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(i).DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    grd.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    grd.Columns(i).Width = arrGrdCol(i).ColumnWidth
                Else
                    grd.Columns(i).Visible = False
                End If
            Next i

            ' Both branches end with MenuStrip attached, so the context menu is available even
            ' when the table is empty.
            If grd.RowCount > 0 Then
                h = grd.RowCount - 1
                For i = 0 To h
                    grd.ContextMenuStrip = Me.MenuStrip
                Next i
            Else
                grd.ContextMenuStrip = Me.MenuStrip
            End If
        Catch ex As Exception
        End Try
        ' Outside the Try so that the buttons always reflect the row count, even when loading
        ' failed and the grid is empty.
        Call EnableKeys()
    End Sub
    ''' <summary>
    ''' Employee loader. Unlike ShowData it remembers which layout entry matched (nemp) and styles
    ''' from that entry, so the query's column order, which puts Nr first, does not matter. Example:
    ''' grid column 0 is Nr and matches entry 4, which is skipped, so it is hidden; grid column 1 is
    ''' Initials, matches entry 0, gets width 100 and caption key grd_col2.
    ''' </summary>
    Public Sub ShowDataEmp()
        Dim bFound As Boolean
        Dim k, nemp As Short
        Dim i As Short
        Dim j As Short
        Dim h As Short
        Dim sCaption As String = String.Empty
        Dim strSql As String = String.Empty
        Try
            bSel = False
            Call LoadGridNamesEmp()
            strSql = CreateSQLEmp()
            m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            h = grd.Columns.Count
            nGrdCols = UBound(arrGrdCol)
            For i = 0 To h - 1
                bFound = False
                For j = 0 To nGrdCols
                    If grd.Columns(i).DataPropertyName = arrGrdCol(j).ColumnDatafield Then
                        ' Entry 4 is Nr; it still ends the search but leaves bFound False, which
                        ' hides the Nr column while keeping Nr in the view for EditDataEmp and
                        ' DeleteData.
                        If j <> 4 Then 'SKIP NR
                            bFound = True
                            nemp = j
                        End If
                        Exit For
                    End If
                Next j
                If bFound Then
                    ' Caption keys are offset by 2 because grd_col0 and grd_col1 already hold the
                    ' Nr and Description captions used by the other tables; employee columns
                    ' therefore read grd_col2 to grd_col5.
                    k = nemp + 2
                    grd.Columns(i).DataPropertyName = arrGrdCol(nemp).ColumnDatafield
                    sCaption = profile.ReadProfileString(Me.Name, "grd_col" & k, g_sFrmLngFile)
                    If sCaption = "" Then sCaption = arrGrdCol(nemp).ColumnName
                    grd.Columns(i).HeaderText = sCaption
                    grd.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(i).DefaultCellStyle.Format = arrGrdCol(nemp).ColumnFormat
                    grd.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(nemp).ColumnAlignment
                    grd.Columns(i).Width = arrGrdCol(nemp).ColumnWidth
                Else
                    grd.Columns(i).Visible = False
                End If
            Next i

            If grd.RowCount > 0 Then
                k = grd.RowCount - 1
                For i = 0 To k
                    grd.ContextMenuStrip = Me.MenuStrip
                Next i
            Else
                grd.ContextMenuStrip = Me.MenuStrip
            End If

        Catch ex As Exception
        End Try
        Call EnableKeys()
    End Sub
    ''' <summary>
    ''' Status loader. It runs the query and compares the first row's Description with message 474.
    ''' If the rows differ from that text the query is run again; if the table is empty,
    ''' AddDefaultDefintion inserts five default rows and the query is rerun so the grid shows them.
    ''' Binding and column styling then follow ShowData, except for the caption key of column 2.
    ''' </summary>
    Public Sub ShowDataStatus()
        Dim bFound As Boolean
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim h As Short
        Dim sCaption As String = String.Empty
        Dim strSql As String = String.Empty
        Dim button As DataGridViewTextBoxColumn = Nothing
        Try
            bSel = False
            Call LoadGridNamesStatus()
            strSql = CreateSQL()

            m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView
            sCaption = ShowMessage(474)
            If m_dvTemp.Count > 0 Then
                If m_dvTemp(0)("Description").ToString <> sCaption Then
                    sCaption = m_dvTemp(0)("Description").ToString

                    k = m_dvTemp.Count
                    m_dvTemp = Nothing
                    strSql = CreateSQL()
                    m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView
                End If
            Else
                ' Empty table: defaults are inserted through m_sTable, which the CreateSQL call
                ' just above has set to StatusDefinition.
                AddDefaultDefintion()
                m_dvTemp = Nothing
                strSql = CreateSQL()
                m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView

            End If

            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            h = grd.Columns.Count
            nGrdCols = UBound(arrGrdCol)
            For i = 0 To h - 1
                bFound = False
                For j = 0 To nGrdCols
                    If grd.Columns(i).DataPropertyName = arrGrdCol(j).ColumnDatafield Then
                        bFound = True
                        Exit For
                    End If
                Next j
                If bFound Then
                    grd.Columns(i).DataPropertyName = arrGrdCol(i).ColumnDatafield
                    ' Description2 takes key grd_col6 because keys 2 to 5 carry the employee
                    ' captions in the same language section; Nr and Description use grd_col0 and
                    ' grd_col1 as in other tables.
                    If i = 2 Then
                        sCaption = profile.ReadProfileString(Me.Name, "grd_col" & 6, g_sFrmLngFile)
                    Else
                        sCaption = profile.ReadProfileString(Me.Name, "grd_col" & i, g_sFrmLngFile)
                    End If
                    If sCaption = "" Then sCaption = arrGrdCol(i).ColumnName
                    grd.Columns(i).HeaderText = sCaption
                    grd.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(i).DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    grd.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    grd.Columns(i).Width = arrGrdCol(i).ColumnWidth
                Else
                    grd.Columns(i).Visible = False
                End If
            Next i

            If grd.RowCount > 0 Then
                k = grd.RowCount - 1
                For i = 0 To k
                    grd.ContextMenuStrip = Me.MenuStrip
                Next i
            Else
                grd.ContextMenuStrip = Me.MenuStrip
            End If

        Catch ex As Exception
        End Try
        Call EnableKeys()
    End Sub
    ''' <summary>
    ''' Performance-type loader, the same as ShowData except for the caption keys. Each grid
    ''' position is remapped to a key that does not clash with the other tables: Nr to grd_col0,
    ''' Code to grd_col7, Description to grd_col1 (shared with the other tables), Unit to grd_col8
    ''' and AmountPerUnit to grd_col9. Styling still uses the layout entry at the same position,
    ''' relying on CreateSQL's explicit column order.
    ''' </summary>
    Public Sub ShowPerformanceT()
        Dim bFound As Boolean
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim h As Short
        Dim sCaption As String = String.Empty
        Dim strSql As String = String.Empty
        Dim button As DataGridViewTextBoxColumn = Nothing
        Try
            bSel = False
            Call LoadGridNamesPerformanceT()
            strSql = CreateSQL() 'TABLE PerformanceTypeS FROM THE STORE LOGIC

            m_dvTemp = BLLDF.ExecuteDataTable(1, strSql).DefaultView
            bSel = False
            grd.DataSource = Nothing
            grd.DataSource = m_dvTemp
            h = grd.Columns.Count
            nGrdCols = UBound(arrGrdCol)
            For i = 0 To h - 1
                bFound = False
                For j = 0 To nGrdCols
                    If grd.Columns(i).DataPropertyName = arrGrdCol(j).ColumnDatafield Then
                        bFound = True
                        Exit For
                    End If
                Next j
                If bFound Then
                    grd.Columns(i).DataPropertyName = arrGrdCol(i).ColumnDatafield
                    If i = 1 Then
                        k = 7
                    ElseIf i = 2 Then
                        k = 1
                    ElseIf i = 3 Then
                        k = 8
                    ElseIf i = 4 Then
                        k = 9
                    Else
                        k = 0
                    End If
                    sCaption = profile.ReadProfileString(Me.Name, "grd_col" & k, g_sFrmLngFile)
                    If sCaption = "" Then sCaption = arrGrdCol(i).ColumnName
                    grd.Columns(i).HeaderText = sCaption
                    grd.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd.Columns(i).DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    grd.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    grd.Columns(i).Width = arrGrdCol(i).ColumnWidth
                Else
                    grd.Columns(i).Visible = False
                End If
            Next i
            If grd.RowCount > 0 Then
                k = grd.RowCount - 1
                For i = 0 To k
                    grd.ContextMenuStrip = Me.MenuStrip
                Next i
            Else
                grd.ContextMenuStrip = Me.MenuStrip
            End If
        Catch ex As Exception
        End Try
        Call EnableKeys()
    End Sub
    ''' <summary>
    ''' Fills grd row by row from the performance-type query instead of binding it, formatting
    ''' AmountPerUnit with two decimals and thousands separators in the current culture. Example: a
    ''' stored value of 1234.5 is displayed as 1,234.50. Each row is added as five strings in the
    ''' order Nr, Code, Description, Unit, amount.
    ''' </summary>
    Private Sub ShowPerformanceT1()
        Dim i As Integer
        Dim nRow As Integer
        Dim g_sOverall As Double
        Dim strSql As String = String.Empty
        Dim dtv As DataView = Nothing
        Dim sCode As String = String.Empty
        Dim sDescription As String = String.Empty
        Dim sUnit As String = String.Empty
        Dim sAmountPerUnit As String = String.Empty
        Dim items As String()
        Try

            strSql = CreateSQL()

            dtv = BLLDF.ExecuteDataTable(1, strSql).DefaultView
            If dtv.Count > 0 Then
                For i = 0 To dtv.Count - 1
                    With dtv.Item(i)
                        sCode = .Item("Code").ToString
                        sDescription = .Item("Description").ToString
                        sUnit = .Item("Unit").ToString
                        ' The amount text is converted to Double so that the numeric format string
                        ' applies; a non-numeric value throws and the empty Catch ends the fill.
                        g_sOverall = CStr(.Item("AmountPerUnit").ToString)
                        sAmountPerUnit = g_sOverall.ToString("#,##0.00")
                        items = New String() {.Item("Nr").ToString, sCode, sDescription, sUnit, sAmountPerUnit}
                        nRow = grd.Rows.Add(items)
                        grd.ContextMenuStrip = Me.MenuStrip
                    End With
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmTables_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    End Sub
    ''' <summary>
    ''' ShowLabels runs first so the form's own captions are set before data loads; the loader is
    ''' chosen by nWhat, with anything not 1, 6 or 7 going to ShowData.
    ''' </summary>
    Private Sub frmTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowLabels(Me)
        If nWhat = 1 Then 'Employees
            Call ShowDataEmp()
        ElseIf nWhat = 6 Then 'Status
            Call ShowDataStatus()
        ElseIf nWhat = 7 Then
            Call ShowPerformanceT()
        Else
            Call ShowData()
        End If
        ' EnableKeys runs again after DisableMainKeys, so the frmMain controls that EnableKeys
        ' handles end up matching the row count whatever DisableMainKeys did to them.
        Call DisableMainKeys()
        Call EnableKeys()
        Call ShowToolStripMenuItemss()
    End Sub
    ''' <summary>
    ''' Enables the row-dependent controls only when the grid has at least one row. cmd2 (add) is
    ''' never touched, so adding stays possible on an empty table. For nWhat 7, frmMain.cbo0 and
    ''' cmd22 are left in whatever state they already had, and frmMain.mnuDetails is always disabled
    ''' while this form sets keys.
    ''' </summary>
    Private Sub EnableKeys()
        If nWhat = 6 Then
            cmd0.Enabled = (grd.RowCount > 0)
            cmd1.Enabled = (grd.RowCount > 0)
            cmd3.Enabled = (grd.RowCount > 0)
            cmd4.Enabled = (grd.RowCount > 0)
            frmMain.cmd6.Enabled = (grd.RowCount > 0)
            frmMain.cbo0.Enabled = (grd.RowCount > 0)
            frmMain.cmd22.Enabled = (grd.RowCount > 0)
        Else
            cmd0.Enabled = (grd.RowCount > 0)
            cmd1.Enabled = (grd.RowCount > 0)
            cmd3.Enabled = (grd.RowCount > 0)
            cmd4.Enabled = (grd.RowCount > 0)
            frmMain.cmd6.Enabled = (grd.RowCount > 0)
            If nWhat <> 7 Then 'pt
                frmMain.cbo0.Enabled = (grd.RowCount > 0)
                frmMain.cmd22.Enabled = (grd.RowCount > 0)
            End If

        End If
        frmMain.mnuDetails.Enabled = False
    End Sub
    ''' <summary>
    ''' Double click opens the editor for the selected row. EditData chooses the dialog from nWhat
    ''' itself, so the fields set here are only the caption and button name for the employee and
    ''' plain-table cases.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Try
            If nWhat = 1 Then 'Employees
                frmTablesEmp.m_sBtnNameEmp = m_BtnName
                frmTablesEmp.m_sTextEmp = ShowMessage(480)
                Call EditDataEmp()
            ElseIf nWhat = 6 Then 'Status
                frmTablesStatus.m_sBtnNameEdit = m_BtnName
                Call EditData()
            Else
                frmTablesEdit.m_sBtnNameEdit = m_BtnName
                frmTablesEdit.m_sText = "Edit"
                Call EditData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        ' Saved for every mouse button, and -1 for a header. grd_SelectionChanged reads it.
        m_nRowIndx = e.RowIndex
        ' A right click on a data row selects that whole row, because EditData and DeleteData act
        ' on SelectedRows(0); otherwise the context menu could act on a different row than the one
        ' clicked.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If Not (e.RowIndex = -1) And grd.RowCount > 0 Then
                grd.Rows(e.RowIndex).Selected = True
                grd.SelectedCells(1).Selected = True
                AddToolStripMenuItem1.Visible = True
                DeleteToolStripMenuItem1.Visible = True
                EditToolStripMenuItem1.Visible = True
            Else
                AddToolStripMenuItem1.Visible = False
                DeleteToolStripMenuItem1.Visible = False
                EditToolStripMenuItem1.Visible = False
            End If
        Else
            AddToolStripMenuItem1.Visible = True
            DeleteToolStripMenuItem1.Visible = True
            EditToolStripMenuItem1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the details dialog for the first selected row. The row index reads Nr from m_dvTemp,
    ''' and IsItOkayToEnter(m_sTable, Nr) decides whether the dialog may open. Each branch passes
    ''' the row index and numeric Nr, calls the dialog's ShowData to load the record before
    ''' ShowDialog, and disposes it afterwards. With no selected row, SelectedRows(0) throws, the
    ''' Catch absorbs it and the Finally still runs with an empty Nr.
    ''' </summary>
    Private Sub EditData()
        Dim bResult As Boolean
        Dim nRow As Integer
        Dim sNr As String = String.Empty
        Try
            nRow = grd.SelectedRows(0).Index
            If nRow >= 0 Then
                sNr = m_dvTemp(nRow)("Nr").ToString
                If IsItOkayToEnter(m_sTable, sNr) Then
                    If nWhat = 6 Then
                        frmTablesStatus.nWhat = nWhat
                        frmTablesStatus.m_nRow = grd.SelectedRows(0).Index
                        ' Val reads the leading number of the text, so "12" gives 12 and
                        ' non-numeric text gives 0.
                        frmTablesStatus.m_nNr = Val(m_dvTemp(nRow)("Nr").ToString)
                        frmTablesStatus.bAdd = False
                        frmTablesStatus.m_sText = ShowMessage(490) 'Edit
                        frmTablesStatus.ShowData()
                        frmTablesStatus.ShowDialog()
                        frmTablesStatus.Dispose()

                    ElseIf nWhat = 7 Then 'pt
                        frmPerformanceTypeDetails.nWhat = nWhat
                        frmPerformanceTypeDetails.m_nRow = grd.SelectedRows(0).Index
                        frmPerformanceTypeDetails.m_nNr = Val(m_dvTemp(nRow)("Nr").ToString)
                        frmPerformanceTypeDetails.bAdd = False
                        frmPerformanceTypeDetails.Showdata()
                        frmPerformanceTypeDetails.ShowDialog()
                        frmPerformanceTypeDetails.Dispose()
                    Else
                        frmTablesEdit.nWhat = nWhat
                        frmTablesEdit.m_nRow = grd.SelectedRows(0).Index
                        frmTablesEdit.m_sText = "Edit"
                        frmTablesEdit.m_nNr = Val(m_dvTemp(nRow)("Nr").ToString)
                        frmTablesEdit.ShowData()
                        frmTablesEdit.ShowDialog()
                        frmTablesEdit.Dispose()
                    End If
                Else
                    'Exit the form because is already opened 
                    If My.Forms.m_frmTablesEdit Is Nothing Then
                        'Do Nothing
                    Else
                        frmTablesEdit.Activate()
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            ' Runs on every exit path, whether the dialog opened, was refused or an exception
            ' occurred, using the same table and Nr that the IsItOkayToEnter check received.
            bResult = ExitOpenForms(m_sTable, sNr)
        End Try
    End Sub
    ''' <summary>
    ''' Employee version of EditData, with the same check, open and release sequence; callers set
    ''' frmTablesEmp's caption and button name before calling it.
    ''' </summary>
    Private Sub EditDataEmp()
        Dim bResult As Boolean
        Dim nRow As Integer
        Dim sNr As String = String.Empty
        Try
            nRow = grd.SelectedRows(0).Index
            If nRow >= 0 Then
                sNr = m_dvTemp(nRow)("Nr").ToString
                If IsItOkayToEnter(m_sTable, sNr) Then
                    frmTablesEmp.m_nRow = grd.SelectedRows(0).Index
                    frmTablesEmp.m_nNr = Val(m_dvTemp(nRow)("Nr").ToString)
                    frmTablesEmp.ShowData()
                    frmTablesEmp.ShowDialog()
                    frmTablesEmp.Dispose()
                Else
                    'Exit the form because is already opened 
                    If My.Forms.m_frmTablesEmp Is Nothing Then
                        'Do Nothing
                    Else
                        frmTablesEmp.Activate()
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            bResult = ExitOpenForms(m_sTable, sNr)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the selected row after confirmation. DefaultButton2 makes No the default answer.
    ''' After the IsItOkayToEnter check, it builds a one-entry WHERE list on Nr, deletes the record
    ''' through BLLDF, then removes the same row from m_dvTemp so that the grid updates without a
    ''' new query. Example: with 5 rows, deleting index 4 leaves Count = 4, equal to nRow, so row 3
    ''' becomes selected.
    ''' </summary>
    Public Sub DeleteData()
        Dim bResult As Boolean
        Dim i, nRow As Integer
        Dim sNR As String = String.Empty

        Try
            nRow = grd.SelectedRows(0).Index
            ' Exit Try still passes through the Finally, so ExitOpenForms and EnableKeys run even
            ' when nothing was deleted.
            If nRow < 0 Then Exit Try
            If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Text) = MsgBoxResult.Yes Then
                sNR = m_dvTemp(nRow)("Nr").ToString
                If IsItOkayToEnter(m_sTable, sNR) Then

                    Erase arrWhere
                    i = 0
                    ReDim arrWhere(i)
                    arrWhere(i).Name = "Nr"
                    ' The condition is stored as an operator plus value, so Nr "7" becomes " = 7";
                    ' CInt(Val(...)) ensures only a number is placed in the text.
                    arrWhere(i).Value = " = " & CInt(Val(m_dvTemp(nRow)("Nr").ToString))
                    Call BLLDF.DeleteData(1, m_sTable, arrWhere)
                    m_dvTemp.Delete(nRow)
                    If nRow = m_dvTemp.Count Then grd.Rows(nRow - 1).Selected = True
                End If
            End If
        Catch ex As Exception
        Finally
            bResult = ExitOpenForms(m_sTable, sNR)
            ' Refreshes the buttons after a delete, disabling them once the last row is gone.
            Call EnableKeys()
        End Try
    End Sub
    ''' <summary>
    ''' Enter edits the current row like a double click. m_nRowIndx is saved before the editor opens
    ''' and bSel is set afterwards, so the SelectionChanged that follows puts the selection back on
    ''' the row that was edited. Case Else covers tables 2 to 7, and EditData chooses the right
    ''' dialog.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                m_nRowIndx = grd.CurrentRow.Index
                Select Case nWhat
                    Case 1
                        frmTablesEmp.m_sBtnNameEmp = m_BtnName
                        frmTablesEmp.m_sTextEmp = ShowMessage(480)
                        Call EditDataEmp()
                    Case Else
                        frmTablesEdit.m_sBtnNameEdit = m_BtnName
                        Call EditData()
                End Select
                bSel = True
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only once after bSel is set. It reselects the remembered row and makes its FirstName
    ''' cell (employees) or Description cell (all others) current, then clears bSel so that later
    ''' selection changes behave normally.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Dim nRow As Integer
        If bSel Then
            If grd.RowCount > 0 Then
                nRow = m_nRowIndx
                grd.Rows(nRow).Selected = True
                If nWhat = 1 Then 'Employees
                    grd.CurrentCell = grd("FirstName", nRow)
                Else
                    grd.CurrentCell = grd("Description", nRow)
                End If

                bSel = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the print query with CreateSQLPrint, so the saved sort applies, and hands it to the
    ''' report routine for the table. nWhat 7 has no case, so nothing is printed for it. The wait
    ''' cursor is restored in the Finally even if the report throws.
    ''' </summary>
    Public Sub PrintListTables(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim sSQL As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            sSQL = CreateSQLPrint()
            Select Case nWhat
                Case 1
                    Call ShowEmployeesList(bPreview, sSQL)
                Case 2
                    Call ShowMeetingTypesList(bPreview, sSQL)
                Case 3
                    Call ShowCategoryList(bPreview, sSQL)
                Case 4
                    Call ShowPhasesList(bPreview, sSQL)
                Case 5
                    Call ShowVersionList(bPreview, sSQL)
                Case 6
                    Call ShowDefinitionList(bPreview, sSQL)
            End Select
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Context menu captions come from the message table, so they follow the program's language
    ''' setting.
    ''' </summary>
    Private Sub ShowToolStripMenuItemss()
        Me.AddToolStripMenuItem1.Text = ShowMessage(395)
        Me.EditToolStripMenuItem1.Text = ShowMessage(396)
        Me.DeleteToolStripMenuItem1.Text = ShowMessage(397)
    End Sub
    ''' <summary>
    ''' Sets which context menu items are enabled on a right click. Over a data row all three are
    ''' enabled. Over a blank area or header (HitTest gives row -1), or in an empty grid, only Add
    ''' is enabled, and all three are made visible so that Edit and Delete appear greyed rather than
    ''' missing.
    ''' </summary>
    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown
        Dim nRow As Integer
        Dim sNr As String = String.Empty
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Not grd.RowCount = 0 Then
                    nRow = grd.HitTest(e.X, e.Y).RowIndex
                    If nRow >= 0 Then
                        AddToolStripMenuItem1.Enabled = True
                        EditToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = True
                    Else
                        'add is enabled
                        AddToolStripMenuItem1.Enabled = True
                        EditToolStripMenuItem1.Enabled = False
                        DeleteToolStripMenuItem1.Enabled = False
                        AddToolStripMenuItem1.Visible = True
                        EditToolStripMenuItem1.Visible = True
                        DeleteToolStripMenuItem1.Visible = True
                    End If
                Else
                    AddToolStripMenuItem1.Enabled = True
                    EditToolStripMenuItem1.Enabled = False
                    DeleteToolStripMenuItem1.Enabled = False
                    AddToolStripMenuItem1.Visible = True
                    EditToolStripMenuItem1.Visible = True
                    DeleteToolStripMenuItem1.Visible = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Context menu Add, with the same per-table dialog setup as the cmd2 path in buttons_Click.
    ''' </summary>
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Try
            Select Case nWhat
                Case 1 'employee
                    frmTablesEmp.m_sTextEmp = ShowMessage(479)
                    frmTablesEmp.m_sBtnNameEmp = m_BtnName
                    frmTablesEmp.ShowDialog()
                    frmTablesEmp.Dispose()
                    grd.Focus()
                Case 2, 3, 4, 5
                    frmTablesEdit.m_sText = "Add"
                    frmTablesEdit.m_sBtnNameEdit = m_BtnName
                    frmTablesEdit.nWhat = nWhat
                    frmTablesEdit.ShowDialog()
                    frmTablesEdit.Dispose()
                Case 6 'status
                    frmTablesStatus.m_sText = ShowMessage(489)
                    frmTablesStatus.m_sBtnNameEdit = m_BtnName
                    frmTablesStatus.nWhat = nWhat
                    frmTablesStatus.bAdd = True
                    frmTablesStatus.txt2.Enabled = True
                    frmTablesStatus.ShowDialog()
                    frmTablesStatus.Dispose()
                Case 7 'pt
                    frmPerformanceTypeDetails.m_sText = ShowMessage(489)
                    frmPerformanceTypeDetails.m_sBtnNameEdit = m_BtnName
                    frmPerformanceTypeDetails.nWhat = nWhat
                    frmPerformanceTypeDetails.bAdd = True
                    frmPerformanceTypeDetails.txt2.Enabled = True
                    frmPerformanceTypeDetails.ShowDialog()
                    frmPerformanceTypeDetails.Dispose()
            End Select
            grd.Focus()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Context menu Edit; the dialog caption reuses message 396, the same text as this menu item.
    ''' </summary>
    Private Sub EditToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem1.Click
        Try
            Select Case nWhat
                Case 1
                    frmTablesEmp.m_sBtnNameEmp = m_BtnName
                    frmTablesEmp.m_sTextEmp = ShowMessage(480)
                    Call EditDataEmp()
                Case Else
                    frmTablesEdit.m_sBtnNameEdit = m_BtnName
                    frmTablesEdit.m_sText = ShowMessage(396)
                    Call EditData()
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Context menu Delete; DeleteData handles confirmation, locking and the button refresh.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Try
            Call DeleteData()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A left click makes all three menu items visible again after a right click on a header has
    ''' hidden them.
    ''' </summary>
    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        AddToolStripMenuItem1.Visible = True
        DeleteToolStripMenuItem1.Visible = True
        EditToolStripMenuItem1.Visible = True
    End Sub
    ''' <summary>
    ''' Writes the five default status descriptions (messages 474 to 478). If the table already has
    ''' rows, the Description of each existing row is overwritten in view order, and rows beyond the
    ''' fifth get an empty string because strN stays "". If the table is empty, five new rows are
    ''' inserted. On Error Resume Next skips any failing statement and continues with the next one.
    ''' </summary>
    Public Sub AddDefaultDefintion()
        Dim h As Short
        Dim i As Short
        Dim k As Integer
        Dim strN As String = String.Empty
        Dim strSql As String = String.Empty
        Dim dtv As DataView = Nothing
        On Error Resume Next

        strSql = "SELECT * FROM " & m_sTable & ""
        dtv = BLLDF.ExecuteDataTable(1, strSql).DefaultView

        If dtv.Count > 0 Then
            For i = 0 To dtv.Count - 1
                ' Nr is converted to Integer here and then back to text for the WHERE value,
                ' giving for example " = 3".
                k = dtv(i).Item("Nr")
                Erase arrWhere
                h = 0
                ReDim arrWhere(h)
                arrWhere(h).Name = "Nr"
                arrWhere(h).Value = " = " & CInt(Val(Trim(k.ToString)))
                Erase arrField
                h = 0
                ReDim Preserve arrField(h)
                arrField(h).Name = "Description"
                strN = ""
                Select Case i
                    Case 0
                        strN = ShowMessage(474)
                    Case 1
                        strN = ShowMessage(475)
                    Case 2
                        strN = ShowMessage(476)
                    Case 3
                        strN = ShowMessage(477)
                    Case 4
                        strN = ShowMessage(478)
                End Select

                ' Single quotes inside the text are doubled before the value is wrapped in quotes,
                ' so a message Don't is written as 'Don''t'.
                arrField(h).Value = "'" & Replace(strN, "'", "''") & "'"
                ' Every field of the entry is set explicitly, because Erase has just discarded the
                ' previous array.
                arrField(h).Validate = False
                arrField(h).bNum = False
                arrField(h).Label = Nothing
                arrField(h).Textbox = Nothing
                Call BLLDF.updateData(1, arrField, m_sTable, arrWhere)
            Next
        Else
            For i = 0 To 4
                Erase arrField
                h = 0
                ReDim Preserve arrField(h)
                arrField(h).Name = "Description"
                strN = ""
                Select Case i
                    Case 0
                        strN = ShowMessage(474)
                    Case 1
                        strN = ShowMessage(475)
                    Case 2
                        strN = ShowMessage(476)
                    Case 3
                        strN = ShowMessage(477)
                    Case 4
                        strN = ShowMessage(478)
                End Select

                arrField(h).Value = "'" & Replace(strN, "'", "''") & "'"
                arrField(h).Validate = False
                arrField(h).bNum = False
                arrField(h).Label = Nothing
                arrField(h).Textbox = Nothing
                ' Only Description is supplied on insert; Nr is not set here.
                Call BLLDF.AddData(1, arrField, m_sTable)
            Next
        End If
    End Sub
    ''' <summary>
    ''' A left click on header columns 0 to 4 of a non-empty grid records the sort for printing.
    ''' Clicking the same column again while ascending switches to descending, and any other click
    ''' returns to ascending; for example, a third click on column 2 finds m_Desc True and resets it
    ''' to False. The grid column index is saved under the table's INI key and is read back by
    ''' CreateSQLPrint, where 1 to 4 map to Initials, FirstName, LastName and Email for employees,
    ''' and to Description and Description2 for other tables. Right clicks are ignored.
    ''' </summary>
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick
        Dim sSort As String = String.Empty
        Dim nCol As Short
        Try
            nCol = e.ColumnIndex
            If e.Button = Windows.Forms.MouseButtons.Right Then
            Else
                If Not (grd.Rows.Count = 0) Then
                    If nCol = 0 Or nCol = 1 Or nCol = 2 Or nCol = 3 Or nCol = 4 Then
                        '' m_nOldSort = 0, m_Desc=false
                        ''Emp click 2(FirstName)
                        ''   m_nOldSort = 2, m_Desc=false
                        ''Emp click 2(FirstName)
                        ''   m_nOldSort = 2, m_Desc=true
                        If m_nOldSort = nCol And Not m_Desc Then
                            m_Desc = True
                        Else
                            m_Desc = False
                        End If
                        m_nOldSort = nCol
                        Select Case nWhat
                            Case 1
                                sSort = "EmpSort"
                            Case 2
                                sSort = "MTSort"
                            Case 3
                                sSort = "CatSort"
                            Case 4
                                sSort = "PhaseSort"
                            Case 5
                                sSort = "VersionSort"
                            Case 6
                                sSort = "DefSort"
                        End Select
                        Call SaveSortINI(nCol, sSort)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        'to avoid the default delete and show the msgbox of confirmation, allow us to call the DeleteData from our subroutines

        Try
            Call DeleteData()
            ' The grid's own removal is cancelled after DeleteData, which has already removed the
            ' row from m_dvTemp when the user confirmed, and left it in place when they declined.
            e.Cancel = True
        Catch ex As Exception

        End Try
    End Sub


End Class
