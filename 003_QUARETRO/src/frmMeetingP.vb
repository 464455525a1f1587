''' <summary>
''' Lets the user manage which employees take part in the meeting whose number is in nNr, using two
''' grids. grd0 lists the meeting's Participant rows with a CC/Absent checkbox, and grd1 lists
''' active employees who are not yet in grd0. On load, ShowData builds matching columns on both
''' grids and fills grd0 before grd1, because ShowGrid1 skips anyone already in grd0. SaveData1 and
''' DeleteData insert or delete records and move rows between the grids. Checkbox states live only
''' in grd0 until Close, when UpdateCCAbsent writes them back; nNr is read by every query, so it
''' must be set before the form loads.
''' </summary>
Public Class frmMeetingP
    Public nNr As Integer
    ''' <summary>
    ''' Table name spliced into every SQL string here and passed to AddData,
    ''' UpdateDataWithValidation, IsItOkayToEnter and ExitOpenForms, so changing it retargets all of
    ''' them.
    ''' </summary>
    Private m_sTable As String = "Participant"

    ''' <summary>
    ''' Checkbox column, rebuilt on every ShowData call and appended to grd0 only, as its fourth
    ''' column (index 3) after the three text columns.
    ''' </summary>
    Private gC1 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Row index of the last grd0 cell click; DeleteData uses it as the position to reselect after
    ''' a delete.
    ''' </summary>
    Private nRow1 As Short = 0
    ''' <summary>
    ''' One handler serves all three buttons and dispatches on the sender's Name, so renaming a
    ''' button leaves its branch unreached.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd1.Click, cmd0.Click
        Dim sSQL As String = String.Empty
        Dim arrFields() As String = Nothing

        Try
            Select Case DirectCast(sender, Button).Name
                Case "cmd0" 'Close:
                    ' UpdateCCAbsent shows a message and rethrows on most errors; the throw skips
                    ' Me.Close, so the form stays open and the empty Catch below hides the
                    ' exception.
                    UpdateCCAbsent()
                    Me.Close()
                Case "cmd1" 'Delete:
                    DeleteData()
                Case "cmd2" 'Save data
                    SaveData1()
            End Select
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Labels first, then both grids; the two DeselectGrid calls clear any rows left selected after
    ''' filling, so neither button starts out acting on a row the user never picked.
    ''' </summary>
    Private Sub frmMeetingP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        ShowData()
        DeselectGrid(2)
        DeselectGrid(1)
    End Sub
    ''' <summary>
    ''' Fills grd1 with every active employee (Nr of at least 0, Inactive = 0), ordered by last
    ''' name, who is not already listed in grd0. For e employees and p rows in grd0, this scans up
    ''' to e times p cells. An error ends the fill silently and leaves grd1 partly filled.
    ''' </summary>
    Private Sub ShowGrid1()
        Dim sName As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String
        Dim nCol As Short = 0
        Dim dvEmployees As DataView
        Dim grdRow As DataGridViewRow
        Dim bFound As Boolean = False
        Dim arrRowData() As String
        Dim arrRowData1() As String

        Try
            sTable = "Employees"
            'CREATE THE SQL STATEMENT:
            sSQL = "SELECT "
            sSQL = sSQL & "[" & sTable & "].* FROM [" & sTable & "] "
            sSQL = sSQL & "WHERE (([" & sTable & "].[Nr]>=0) AND ([" & sTable & "].Inactive = 0)) "
            sSQL = sSQL & "ORDER BY [LastName]"
            dvEmployees = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvEmployees.Count > 0 Then
                With dvEmployees
                    For nCol = 0 To dvEmployees.Count - 1
                        bFound = False
                        With .Item(nCol)
                            ' The name is built as last name, then first name, which matches the
                            ' ORDER BY of the query.
                            sName = .Item("LastName").ToString & " " & .Item("FirstName").ToString
                            ' When grd0 is empty, every employee is added without the scan; both
                            ' branches add the same three cells: Nr, name and Email.
                            If grd0.Rows.Count <> 0 Then
                                For Each grdRow In grd0.Rows
                                    ' Val gives 0 for a blank or non-numeric cell, and '007' and
                                    ' '7' both give 7. So a grd0 row with an empty Nr matches an
                                    ' employee whose Nr is 0 and keeps that employee out of grd1.
                                    If Val(grd0.Item(0, grdRow.Index).Value.ToString.Trim) = Val(.Item("Nr").ToString.Trim) Then
                                        bFound = True
                                        Exit For
                                    End If
                                Next
                                If Not bFound Then
                                    arrRowData1 = New String() {.Item("Nr").ToString, sName, _
                                        .Item("Email").ToString}
                                    grd1.Rows.Add(arrRowData1)
                                End If
                            Else
                                arrRowData = New String() {.Item("Nr").ToString, sName, _
                                .Item("Email").ToString}
                                grd1.Rows.Add(arrRowData)
                            End If
                        End With
                    Next nCol
                End With
            End If
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The three cbo0 handlers set an empty selection at position 0, so the combo text is not left
    ''' highlighted after a click, focus or mouse capture change.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.Click
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged
        ' Picking an item moves focus to the next tab-stop control, wrapping past the last one.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub
    ''' <summary>
    ''' Builds the query for ShowData1: Participant rows of meeting nNr joined to Employees on
    ''' Participant = Employees.Nr, keeping only active employees and ordered by the Participant
    ''' table's Nr. Because the WHERE clause tests Employees.Inactive, a participant with no
    ''' Employees match has a null Inactive and is left out. nNr is concatenated as text; for
    ''' example, 12 gives 'WHERE (Meeting = 12)'.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty

        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] LEFT JOIN Employees ON [" & _
                m_sTable & "].Participant = Employees.Nr "
            sSQL = sSQL & "WHERE (Meeting = " & nNr & ") And (Employees.Inactive = 0) "
            sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr;"
        Catch exc As Exception
        End Try
        Return sSQL
    End Function
    ''' <summary>
    ''' Rebuilds the shared arrGrdCol with four column descriptions in grid order: hidden Nr (width
    ''' 0), name (215), Email (160) and CC/Absent (60). ShowData reads entries 0 to 2 for the text
    ''' columns and entry 3 for the checkbox, so this order fixes those indexes. With On Error
    ''' Resume Next, a failing statement is skipped and the rest still run.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next

        ' Erase drops entries from any earlier call, so each call ends with exactly four entries.
        Erase arrGrdCol
        Dim nIndex As Integer = 0

        ' Each block grows the array by one with ReDim Preserve, which keeps earlier entries, and
        ' then fills the new last slot.
        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Nr"
        arrGrdCol(nIndex).ColumnDatafield = "Nr"
        arrGrdCol(nIndex).ColumnWidth = 0
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nIndex = nIndex + 1

        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Participant Name"
        arrGrdCol(nIndex).ColumnDatafield = "Name"
        arrGrdCol(nIndex).ColumnWidth = 215
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nIndex = nIndex + 1

        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Email"
        arrGrdCol(nIndex).ColumnDatafield = "Email"
        arrGrdCol(nIndex).ColumnWidth = 160
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nIndex = nIndex + 1

        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "CC/Absent"
        arrGrdCol(nIndex).ColumnDatafield = "CC/Absent"
        arrGrdCol(nIndex).ColumnWidth = 60
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Rebuilds both grids from scratch. It clears them, creates three text columns on each from
    ''' arrGrdCol, appends a checkbox column to grd0 only, and then fills grd0 before grd1. Headers
    ''' come from the language profile under keys grd_col0 to grd_col3 and fall back to the
    ''' arrGrdCol names. The column Name always stays the arrGrdCol name, because other methods look
    ''' up columns as 'Nr' and 'CC/Absent'. Any error ends the rebuild silently.
    ''' </summary>
    Public Sub ShowData()
        'PURPOSE: Show recordset:
        Dim sSQL As String = String.Empty
        Dim sName As String = String.Empty
        Dim nCol As Short
        Dim Col0 As DataGridViewTextBoxColumn = Nothing
        Dim Col1 As DataGridViewTextBoxColumn = Nothing

        Try
            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
            If grd0.Rows.Count > 0 Then grd0.Rows.Clear()
            If grd1.Columns.Count > 0 Then grd1.Columns.Clear()
            If grd1.Rows.Count > 0 Then grd1.Rows.Clear()

            'Load the names of the columns:
            LoadGridNames()

            ' Indexes 0 to 2 are the text columns; index 3 is left for the checkbox added after
            ' the loop.
            For nCol = 0 To 2
                Col0 = New DataGridViewTextBoxColumn
                Col1 = New DataGridViewTextBoxColumn

                'The properties of grid0:
                With Col0
                    ' An empty profile string means there is no translation; for example, a
                    ' missing grd_col1 entry leaves the header as 'Participant Name'.
                    sName = profile.ReadProfileString(Me.Name, "grd_col" & nCol, g_sFrmLngFile)
                    If sName = "" Then sName = arrGrdCol(nCol).ColumnName
                    .Name = arrGrdCol(nCol).ColumnName
                    .HeaderText = sName
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(nCol).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(nCol).ColumnAlignment
                    ' A width under MinimumWidth (the hidden 0-width column) is taken as MinimumWidth.
                    .Width = Math.Max(arrGrdCol(nCol).ColumnWidth, .MinimumWidth)
                End With

                'The grd1
                With Col1
                    sName = profile.ReadProfileString(Me.Name, "grd_col" & nCol, g_sFrmLngFile)
                    If sName = "" Then sName = arrGrdCol(nCol).ColumnName
                    ' grd1 gets the same Names as grd0, because grd1_CellClick looks up its 'Nr'
                    ' column by name.
                    .Name = arrGrdCol(nCol).ColumnName
                    .HeaderText = sName
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(nCol).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(nCol).ColumnAlignment
                    .Width = Math.Max(arrGrdCol(nCol).ColumnWidth, .MinimumWidth)
                End With

                'Add the column to the grid:
                grd0.Columns.Add(Col0)
                grd1.Columns.Add(Col1)

                'Make sure the grids cannot be edited:
                If nCol = 0 Then 'NR Column:
                    ' Nr stays in both grids, hidden, as the key that ShowGrid1, SaveData1,
                    ' DeleteData and UpdateCCAbsent read.
                    grd0.Columns(nCol).Visible = False
                    grd1.Columns(nCol).Visible = False
                End If
                ' Text columns are read-only, so the user cannot edit the numbers and names that
                ' get moved between the grids.
                grd0.Columns(nCol).ReadOnly = True
                grd1.Columns(nCol).ReadOnly = True
            Next nCol
            'We are going to add a checkbox column to grd(0):
            gC1 = New DataGridViewCheckBoxColumn
            With gC1
                sName = String.Empty
                sName = profile.ReadProfileString(Me.Name, "grd_col" & 3, g_sFrmLngFile)
                If sName = "" Then sName = arrGrdCol(3).ColumnName
                .Name = arrGrdCol(3).ColumnName
                .HeaderText = sName
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The width is set to 65 here, not to the 60 stored in arrGrdCol(3).ColumnWidth.
                .Width = 65
                ' Read-only: grd_CellClick toggles the box. Mono's box would toggle itself from the
                ' cell's value after that click, and so undo it.
                .ReadOnly = True
                ' Each new cell of this column copies the template style, so every checkbox cell
                ' gets a Honeydew background.
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            'Add the checkbox column to grd(0):
            grd0.Columns.Add(gC1)

            'Query what is in Meeting Participants:
            ShowData1()

            'Now addigng those records from Employees that are not yet in Meeting Participant:
            ShowGrid1()
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills grd0 with one row per Participant record of meeting nNr whose employee is active, in
    ''' Participant Nr order. Each row holds the participant number, two name parts from Get4Combo,
    ''' and a checkbox that is ticked only when CCAbsent is 1. A blank or '0' Participant gives
    ''' empty names and an unticked box. The Boolean goes into a String array, so the checkbox cell
    ''' receives 'True' or 'False'.
    ''' </summary>
    Public Sub ShowData1()
        'PURPOSE: Show recordset:
        Dim bVisa As Boolean
        Dim dvMP As DataView = Nothing
        Dim nRow As Integer = 0
        Dim arrRowData() As String
        Dim sSQL As String
        Dim sFirstName As String = String.Empty
        Dim sLastName As String = String.Empty
        Dim nCCAbsent As Short = 0

        Try
            'CREATE THE SQL STATEMENT:
            sSQL = CreateSQL()

            'CREATE DATA VIEW:
            dvMP = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            'PUT VALUES IN THE APPROPRIATELY NAMED TEXTBOXES:
            If dvMP.Count = 0 Then GoTo ExitTrap
            With dvMP
                For nRow = 0 To dvMP.Count - 1
                    'NOTE: THE ORDER OF COLUMNS IN THE GRID IS DETERMINED
                    '      BY THE SQL STATEMENT AND NOT BY THE ORDER
                    '      THAT THE FIELDS WERE PLACED OR RESIZED ON
                    '      THE GRID AT DESIGN TIME:

                    'Many records may fail to obtain a first or last name
                    If Not (.Item(nRow).Item("Participant").ToString = "" Or .Item(nRow).Item("Participant").ToString = "0") Then
                        sFirstName = Get4Combo(.Item(nRow).Item("Participant").ToString, 6)
                        sLastName = Get4Combo(.Item(nRow).Item("Participant").ToString, 7)
                        If Not .Item(nRow).Item("CCAbsent").ToString = "" Then
                            ' CCAbsent is assigned straight into a Short, so a non-numeric value
                            ' throws and ends the fill at that row, keeping the rows already
                            ' added.
                            nCCAbsent = .Item(nRow).Item("CCAbsent")
                        Else
                            nCCAbsent = 0
                        End If
                        ' For example, CCAbsent 1 ticks the box. The value 2, which UpdateCCAbsent
                        ' writes for the meeting leader, shows unticked; on Close the leader gets
                        ' 2 again from the leader query, not from the box.
                        If nCCAbsent = 1 Then 'Means a CC
                            bVisa = True
                        Else
                            bVisa = False
                        End If
                    Else
                        sFirstName = ""
                        sLastName = ""
                        bVisa = False
                    End If

                    'PLACE THE IDENTIFYING DATA IN THE MP GRID:
                    arrRowData = New String() {.Item(nRow).Item("Participant").ToString, _
                                    sFirstName, sLastName, bVisa}
                    grd0.Rows.Add(arrRowData)
                    bVisa = False
                    nCCAbsent = 0
                Next nRow
            End With

ExitTrap:
        Catch exc As Exception
        Finally
        End Try
    End Sub
    'PURPOSE: Add a participant record for this meeting:
    Private Sub SaveData(ByVal sParnr As String)
        ' Builds the same three fields as SaveData1 (Meeting = nNr, Participant = Val of sParnr,
        ' CCAbsent '0') and passes them to AddData. Val turns a non-numeric sParnr into 0, and
        ' with On Error Resume Next a failed insert goes unreported. The shared arrField and
        ' arrWhere are cleared afterwards.
        On Error Resume Next

        Erase arrField
        Dim nIndex As Integer = 0

        ReDim Preserve arrField(nIndex)
        arrField(nIndex).Name = "Meeting"
        arrField(nIndex).Value = nNr
        arrField(nIndex).Validate = False
        arrField(nIndex).bNum = False
        arrField(nIndex).Label = Nothing
        arrField(nIndex).Textbox = Nothing
        nIndex += 1

        ReDim Preserve arrField(nIndex)
        arrField(nIndex).Name = "Participant"
        arrField(nIndex).Value = Val(sParnr)
        arrField(nIndex).Validate = False
        arrField(nIndex).bNum = False
        arrField(nIndex).Label = Nothing
        arrField(nIndex).Textbox = Nothing
        nIndex += 1

        ReDim Preserve arrField(nIndex)
        arrField(nIndex).Name = "CCAbsent"
        arrField(nIndex).Value = "0"
        arrField(nIndex).Validate = False
        arrField(nIndex).bNum = False
        arrField(nIndex).Label = Nothing
        arrField(nIndex).Textbox = Nothing

        nIndex = 0
        BLLDF.AddData(1, arrField, m_sTable)
        Erase arrField
        Erase arrWhere
    End Sub
    ''' <summary>
    ''' Adds each selected grd1 row as a Participant record of meeting nNr with CCAbsent 0, then
    ''' copies the row's Nr, name and Email into grd0 and removes the row from grd1. nRow is reset
    ''' to 0 for each row, so arrField always holds exactly these three fields. A failed AddData is
    ''' shown in a message box, and the Save button is disabled once grd1 is empty.
    ''' </summary>
    Private Sub SaveData1()
        Dim nRow As Integer
        Dim grdSelect As DataGridViewSelectedRowCollection = Nothing
        Dim grdRow As DataGridViewRow
        Dim arrRowData() As String
        Dim sParnr As String = String.Empty
        Dim sSQL As String = String.Empty

        Try
            Erase arrField

            If grd1.Rows.Count <> 0 Then
                grdSelect = grd1.SelectedRows
            Else
                grdSelect = Nothing
            End If
            If Not IsNothing(grdSelect) AndAlso grdSelect.Count > 0 Then
                For Each grdRow In grdSelect
                    nRow = 0
                    ReDim Preserve arrField(nRow)
                    arrField(nRow).Name = "Meeting"
                    arrField(nRow).Value = nNr
                    arrField(nRow).Validate = False
                    arrField(nRow).bNum = False
                    arrField(nRow).Label = Nothing
                    arrField(nRow).Textbox = Nothing
                    nRow += 1
                    ReDim Preserve arrField(nRow)
                    arrField(nRow).Name = "Participant"
                    ' Column 0 is the hidden Nr, so the record stores the employee number; for
                    ' example, a cell of '15' gives Participant 15.
                    arrField(nRow).Value = Val(grd1.Item(0, grdRow.Index).Value.ToString)
                    arrField(nRow).Validate = False
                    arrField(nRow).bNum = False
                    arrField(nRow).Label = Nothing
                    arrField(nRow).Textbox = Nothing
                    'Adding the CC, Absent field here:
                    nRow += 1
                    ReDim Preserve arrField(nRow)
                    arrField(nRow).Name = "CCAbsent"
                    arrField(nRow).Value = "0"
                    arrField(nRow).Validate = False
                    arrField(nRow).bNum = False
                    arrField(nRow).Label = Nothing
                    arrField(nRow).Textbox = Nothing
                    nRow = 0
                    ' The record is stored before the row moves, so if AddData fails, the row
                    ' stays in grd1 and the remaining selected rows are skipped.
                    If Not BLLDF.AddData(1, arrField, m_sTable) Then Throw New Exception(Err.Description)

                    'Adding grid data into the other grid:
                    arrRowData = New String() {grd1.Item(0, grdRow.Index).Value.ToString, _
                                    grd1.Item(1, grdRow.Index).Value.ToString, _
                                    grd1.Item(2, grdRow.Index).Value.ToString}

                    'REMOVE SELECTED ROW(S) FROM grd1:
                    grd0.Rows.Add(arrRowData)
                    grd1.Rows.Remove(grdRow)
                Next
            End If

            'EMPTY THE ARRAY:
            Erase arrField
            Erase arrWhere
            If grd1.Rows.Count = 0 Then cmd2.Enabled = False
        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Handles clicks in grd0. A row with an Nr enables Delete and disables Save, a click in column
    ''' 3 flips the CC/Absent box, the row is recorded in nRow1, and grd1's selection is cleared. A
    ''' header click gives RowIndex -1, so the cell lookup throws and the Catch only disables
    ''' Delete. nRow1 then holds -1, which makes DeleteData skip every row.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd0.CellClick
        Dim bVisa As Boolean = False

        Try
            cmd1.Enabled = False
            cmd2.Enabled = True

            nRow1 = e.RowIndex
            If grd0.Rows.Count <> 0 Then
                If grd0.Item("Nr", e.RowIndex).Value.ToString <> "" Then
                    cmd1.Enabled = True
                    cmd2.Enabled = False

                    'Let us trap col 3 for the transition:
                    If e.ColumnIndex = 3 Then
                        ' The new state is written only to the cell; it reaches the database when
                        ' UpdateCCAbsent runs on Close.
                        If grd0.Item("CC/Absent", e.RowIndex).Value = False Then
                            bVisa = True
                        Else
                            bVisa = False
                        End If
                        grd0.Item("CC/Absent", e.RowIndex).Value = bVisa
                    End If
                End If
            End If

            'NOW WE HAVE TO DESELECT ALL ROWS IN THE (MP) GRID OTHERWISE IT APPEARS THAT TWO RECORDS ARE SELECTED:
            'THE ONE MP RECORD AND ANOTHER REC SELECTED IN THE EMPLOYEES GRID:
            DeselectGrid(2)
        Catch exc As Exception
            cmd1.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors grd_CellClick for grd1: a row with an Nr enables Save and disables Delete, and then
    ''' grd0's selection is cleared. A header click also lands in the Catch, which disables Delete
    ''' only.
    ''' </summary>
    Private Sub grd1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd1.CellClick
        Try
            cmd2.Enabled = False
            cmd1.Enabled = True
            If grd1.Rows.Count <> 0 Then
                If grd1.Item("Nr", e.RowIndex).Value.ToString <> "" Then
                    cmd2.Enabled = True
                    cmd1.Enabled = False
                End If
            End If

            'NOW WE HAVE TO DESELECT ALL ROWS IN THE EMPLOYEE GRID OTHERWISE IT APPEARS THAT TWO RECORDS ARE SELECTED:
            'THE ONE EMPLOYEE RECORD AND ANOTHER REC SELECTED IN THE MP GRID:
            DeselectGrid(1)
        Catch exc As Exception
            cmd1.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Clears the row selection of grd0 when given 1, or of grd1 when given 2. Any other value
    ''' leaves grd as Nothing, and the exception that follows is swallowed, so nothing changes.
    ''' </summary>
    Private Sub DeselectGrid(ByVal nWhat As Short)
        Dim grdRecs As DataGridViewSelectedRowCollection = Nothing
        Dim grd As DataGridView = Nothing
        Dim grdRow As DataGridViewRow

        Try
            Select Case nWhat
                Case 1 'Regular grid:
                    grd = grd0
                Case 2 'Second grid:
                    grd = grd1
            End Select

            If grd.Rows.Count <> 0 Then
                grdRecs = grd.SelectedRows
            Else
                grdRecs = Nothing
            End If
            If Not IsNothing(grdRecs) AndAlso grdRecs.Count > 0 Then
                For Each grdRow In grdRecs
                    grdRow.Selected = False
                Next
            End If
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the Participant record of meeting Me.nNr for each selected grd0 row, then moves the
    ''' row's Nr, name and Email back into grd1. The local nNr shadows the form field and holds the
    ''' row's participant number. Each delete requires IsItOkayToEnter to return True for the table
    ''' and number. ExitOpenForms is then called with the same pair, and again in Finally for the
    ''' last number handled.
    ''' </summary>
    Public Sub DeleteData()
        Dim bExit As Boolean
        Dim nNr As Integer
        Dim nIndex As Short = 0
        Dim grdSelect As DataGridViewSelectedRowCollection = Nothing
        Dim sNR As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim grdRow As DataGridViewRow
        Dim arrRowData() As String

        Try
            If grd0.Rows.Count <> 0 Then
                grdSelect = grd0.SelectedRows
            Else
                grdSelect = Nothing
            End If
            If Not IsNothing(grdSelect) AndAlso grdSelect.Count > 0 Then
                For Each grdRow In grdSelect
                    'NOTE: nNr IS THE PARTICIPANT NR OF THE ROW
                    nNr = grd0.Item("Nr", grdRow.Index).Value
                    ' The index comes from the last clicked row, not from grdRow, so with several
                    ' selected rows each pass steps back from the same start; a value of -1 skips
                    ' the row.
                    nIndex = nRow1
                    If nIndex >= 0 Then
                        sNR = nNr.ToString
                        If IsItOkayToEnter(m_sTable, sNR) Then
                            'We must find the record to delete based on two queries:
                            'The participant Nr from grd and the meeting nr that is selected
                            'from the Meetings form:
                            sSQL = "DELETE * FROM [" & m_sTable & "] "
                            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Participant] = " & _
                                    Val(nNr) & ") "
                            sSQL = sSQL & "AND ([" & m_sTable & "].[Meeting] = " & _
                                    Val(Me.nNr) & ")) "
                            BLLDF.ExecuteSQL(1, sSQL)

                            'We have to select the next row in the grd
                            'Find out which row is selected next after we deleted one:
                            nIndex = nIndex - 1
                            If nIndex < 0 Then nIndex = 0
                            'SELECT THE NEW ROW THAT NEEDS TO BE SELECTED AFTER THE DELETE:
                            If grd0.Rows.Count - 1 > 0 Then
                                grd0.Rows.Item(nIndex).Selected = True
                            Else
                                grd0.Rows.Item(nIndex).Selected = True
                            End If
                            If nIndex > 0 Then nRow1 = nIndex

                            'Inserting the deleted grid0 record in grd1 grid:
                            arrRowData = New String() {grd0.Item(0, grdRow.Index).Value.ToString, _
                                                       grd0.Item(1, grdRow.Index).Value.ToString, _
                                                       grd0.Item(2, grdRow.Index).Value.ToString}
                            grd1.Rows.Add(arrRowData)

                            'REMOVE SELECTED ROW(S) FROM grd0:
                            grd0.Rows.Remove(grdRow)
                            bExit = ExitOpenForms(m_sTable, sNR)
                        End If
                    End If
                Next
                ' Delete is disabled once grd0 is empty.
                If grd0.Rows.Count = 0 Then cmd1.Enabled = False
            End If
        Catch exc As Exception
        Finally
            bExit = ExitOpenForms(m_sTable, sNR)
        End Try
    End Sub
    ''' <summary>
    ''' Like the Save button, a double-click acts on the whole selection, not only on the clicked
    ''' row.
    ''' </summary>
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        SaveData1()
    End Sub
    ''' <summary>
    ''' Like the Delete button, a double-click acts on the whole selection, not only on the clicked
    ''' row.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd0.CellDoubleClick
        DeleteData()
    End Sub
    ''' <summary>
    ''' Runs on Close and writes CCAbsent into each Participant record of meeting nNr. The value is
    ''' 2 for the meeting leader, otherwise 1 for a ticked box and 0 for an unticked one. The nJ-th
    ''' query row is paired with the nJ-th grd0 row, and that grd0 row's Nr picks the record to
    ''' update. An ArgumentOutOfRangeException ends the loop without a message; other errors are
    ''' shown and then rethrown to cmd0_Click.
    ''' </summary>
    Private Sub UpdateCCAbsent()
        'PURPOSE: Determine whether this participant must receeive a visa/cc:
        'METHOD : If participant is NOT the meetingleader, the participant
        '         are setto the visa/cc list and the agenda will be send to them
        '         When participant is the meetingleader, the participant will
        '         not be added to the visa/cc list:
        Dim dvState1 As DataView
        Dim dvLeader1 As DataView
        Dim nJ As Short
        Dim nK As Short
        Dim sSQL As String

        Try
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE ([" & m_sTable & "].[Meeting]=" & _
                    nNr & ")"
            dvState1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvState1.Count > 0 Then
                ' If grd0 has fewer rows than dvState1, reading grd0 at nJ raises
                ' ArgumentOutOfRangeException, and the records after that point keep their old
                ' values.
                For nJ = 0 To dvState1.Count - 1
                    nK = 0
                    'Set up a recordset of the records that meet all criteria:
                    '1: Meeting
                    ReDim Preserve arrWhere(nK)
                    arrWhere(nK).Name = "Meeting"
                    arrWhere(nK).Value = " = " & nNr
                    '2: Participant
                    nK = nK + 1
                    ReDim Preserve arrWhere(nK)
                    arrWhere(nK).Name = "Participant"
                    arrWhere(nK).Value = " = " & CInt(Val(grd0.Item("Nr", nJ).Value))
                    '3: Determine whether this participant is NOT the meetingleader:
                    nK = 0
                    ReDim Preserve arrField(nK)
                    arrField(nK).Name = "CCAbsent"
                    ' Any Meeting row with this Nr that names this participant as MeetingLeader
                    ' marks the participant as the leader.
                    sSQL = "SELECT Meeting.Nr FROM Meeting WHERE ((Nr = " & _
                            nNr & ") AND (MeetingLeader = " & _
                            CInt(Val(grd0.Item("Nr", nJ).Value)) & "))"
                    dvLeader1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dvLeader1.Count > 0 Then 'This participant is the ML:
                        arrField(nK).Value = "2"
                    Else
                        ' For example, leader 15 gets 2 whatever its box shows, and participant 20
                        ' with a ticked box gets 1.
                        If grd0.Item("CC/Absent", nJ).Value = False Then
                            arrField(nK).Value = "0"
                        Else
                            arrField(nK).Value = "1"
                        End If
                    End If
                    arrField(nK).Validate = False
                    arrField(nK).bNum = False
                    arrField(nK).Label = Nothing
                    arrField(nK).Textbox = Nothing


                    'Update the record:
                    sSQL = "SELECT * FROM [" & m_sTable & "] "
                    sSQL = sSQL & "WHERE (([" & m_sTable & _
                            "].[Meeting]=" & _
                            nNr & _
                            ") AND ([" & m_sTable & _
                           "].Participant = " & _
                           Val(grd0.Item("Nr", nJ).Value) & "))"
                    BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL)
                Next nJ
            End If
        Catch exc As ArgumentOutOfRangeException
        Catch exc As Exception
            MsgBox(exc.Message, MsgBoxStyle.Exclamation)
            Throw
        End Try
    End Sub
End Class
