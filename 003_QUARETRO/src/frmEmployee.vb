''' <summary>
''' Builds one employee's overview of open work in four grids: undone open items (grd), meetings
''' from today on (grd1), undone results (grd2) and cost-control entries (grd3). On load it first
''' recreates empty temp tables in the main catalog. It then opens every linked project database of
''' that employee, copies the employee's matching rows into those tables stamped with the project
''' name, and remaps requestor numbers to this catalog. Each Show method then defines its grid's
''' columns from the shared arrGrdCol array and fills rows, main catalog first and temp tables
''' second, coloring them by date. While open it disables several frmMain controls, and a
''' double-click hands over to frmOpenItem or frmMeetingS and disposes this form.
''' </summary>
Public Class frmEmployee

    ' =========================================================================================
    ' GUI Konstanten und Variablen
    ' =========================================================================================
    Public nTCode As Short
    ''' <summary>
    ''' Table name spliced in brackets into the CreateSQL(0) query, so the space in the name is
    ''' accepted by the database.
    ''' </summary>
    Private m_sTable As String = "Open Item"
    ''' <summary>
    ''' Name of the linked database file being merged at the moment; OpenLinkProject sets it for
    ''' each link and ShowDataLink writes it into the Project column of the copied temp rows.
    ''' </summary>
    Private m_sProject As String
    ''' <summary>
    ''' First name, last name and initials of the logged-in employee, read from the main catalog by
    ''' OpenLinkProject. ShowDataLink and GetEmployee match on all three together to find the same
    ''' person in each linked project, whose employee number there can differ from the one here.
    ''' </summary>
    Private sEmpFirstName As String
    Private sEmpLastName As String
    Private sEmpIni As String
    ''' <summary>
    ''' LoginLoad keeps reopening the login dialog while this stays False; being public, it is the
    ''' field that ends that loop from outside this class.
    ''' </summary>
    Public bloginOpen As Boolean
    ''' <summary>
    ''' Outcome that LoginLoad checks after the dialog loop: the text "Cancel" makes it delete the
    ''' temp file and dispose the form, and any other value reloads the form for the chosen
    ''' employee.
    ''' </summary>
    Public sReturn As String
    ''' <summary>
    ''' True only while LoginLoad's dialog loop is running, False before and after it.
    ''' </summary>
    Public bEmployee As Boolean

    ''' <summary>
    ''' Turns back on every frmMain control that frmEmployee_Load disabled, including cbo0 and
    ''' cmd22, which Load may have left off when grd had no rows.
    ''' </summary>
    Private Sub frmEmployee_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMain.cmd6.Enabled = True
        frmMain.cmd7.Enabled = True
        frmMain.cmd8.Enabled = True
        frmMain.cbo0.Enabled = True
        frmMain.cmd22.Enabled = True
        frmMain.cmd20.Enabled = True
    End Sub

    ''' <summary>
    ''' The order of steps matters: the temp tables must exist and be empty before OpenLinkProject
    ''' fills them, and the grids read those tables only after the merge has finished. Any exception
    ''' is caught and ignored.
    ''' </summary>
    Private Sub frmEmployee_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowLabels(Me)

            Tbp0.Text = ShowMessage(391)
            tbp1.Text = ShowMessage(392)
            tbp2.Text = ShowMessage(1367)
            ' Only the text before the first run of 100 spaces in Get4Combo's result is kept, so
            ' anything Get4Combo appends after such a run never reaches txt0.
            Dim strEmployee As String = Get4Combo(frmMain.EmpMainNr, 1)
            Dim sTmp As String()
            sTmp = Split(strEmployee, Space(100))
            strEmployee = sTmp(0)

            txt0.Text = strEmployee
            '=======================================================================
            ' ausfüllen die Main Liste
            ' =======================================================================
            Call MakeTempTables()
            ' MakeTempTables runs just before this, so OpenLinkProject writes into empty temp
            ' tables; ShowData, ShowDataResult and ShowData3 read those tables and must therefore
            ' come after the merge.
            Call OpenLinkProject()
            Call ShowData()
            Call ShowDataResult()
            Call ShowData3()

            ' Removes the automatic selection of the first row in each grid, so no row looks
            ' chosen until the user clicks one.
            If Me.grd.RowCount > 0 Then
                Me.grd.Rows(0).Selected = False
            End If
            If Me.grd1.RowCount > 0 Then
                Me.grd1.Rows(0).Selected = False
            End If
            If Me.grd2.RowCount > 0 Then
                Me.grd2.Rows(0).Selected = False
            End If

            ' These frmMain buttons stay disabled for as long as this form is open;
            ' frmEmployee_FormClosing enables them again.
            frmMain.cmd6.Enabled = False
            frmMain.cmd7.Enabled = False
            frmMain.cmd8.Enabled = False
            frmMain.cmd20.Enabled = False

            ' With at least one open item, cbo0 and cmd22 are enabled and mnuDetails disabled;
            ' with an empty grd the three states are reversed.
            If Me.grd.RowCount > 0 Then
                frmMain.cbo0.Enabled = True
                frmMain.mnuDetails.Enabled = False
                frmMain.cmd22.Enabled = True
            Else
                frmMain.cbo0.Enabled = False
                frmMain.mnuDetails.Enabled = True
                frmMain.cmd22.Enabled = False
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the shared arrGrdCol with the seven column definitions for grd, in display order:
    ''' Nr, CR Number, OI Title, Due Until, Status, Document Attached, Project. ShowData reads
    ''' indices 0 to 6, so an added entry also needs that loop bound raised. ColumnName becomes the
    ''' grid column's Name, which ShowOI and grd_CellDoubleClick look up as "Nr" and "Project".
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next
        Dim i As Integer

        ' arrGrdCol is shared by all four LoadGridNames variants, so it is emptied first, and each
        ' caller must finish using it before the next variant overwrites it.
        Erase arrGrdCol

        i = 0 'index
        ' Each entry grows the array by one with ReDim Preserve, which keeps the earlier entries;
        ' i is both the new entry's index and the new upper bound.
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "CR Number"
        arrGrdCol(i).ColumnDatafield = "CR Number"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "OI Title"
        arrGrdCol(i).ColumnDatafield = "Title"
        ' Title width follows the grid's width: grid width minus 951 plus 200, so a 1200-pixel grd
        ' gives 1200 - 951 + 200 = 449 pixels.
        arrGrdCol(i).ColumnWidth = grd.Width - 951 + 200
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Due Until"
        arrGrdCol(i).ColumnDatafield = "DueDate"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Status"
        arrGrdCol(i).ColumnDatafield = "Status"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Document Attached"
        arrGrdCol(i).ColumnDatafield = "Document"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Project"
        arrGrdCol(i).ColumnDatafield = "Project"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Same pattern for the meeting grid grd1: five entries (Nr, Agenda/Title, Meeting Date,
    ''' Meeting Leader, Meeting Type), matching the i &lt;= 4 loop in ShowData and the five values
    ''' that ShowDataMeet adds for each row.
    ''' </summary>
    Private Sub LoadGridNames1()
        On Error Resume Next
        Dim i As Integer

        Erase arrGrdCol

        i = 0 'index
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Agenda/Title"
        arrGrdCol(i).ColumnDatafield = "Title"
        ' Title takes the remaining space and is 120 pixels wider than grd's title: a 1200-pixel
        ' grd gives 1200 - 951 + 320 = 569. The base is grd's width, not grd1's.
        arrGrdCol(i).ColumnWidth = grd.Width - 951 + 320
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Meeting Date"
        arrGrdCol(i).ColumnDatafield = "MeetingDate"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Meeting Leader"
        arrGrdCol(i).ColumnDatafield = "MeetingLeader"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Meeting Type"
        arrGrdCol(i).ColumnDatafield = "MeetingType"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Rebuilds the columns of grd and grd1, then fills them through ShowData1 and ShowDataMeet,
    ''' applies saved widths and sizes rows. Columns must exist before rows are added, because the
    ''' fill methods pass value arrays whose positions map onto the column order.
    ''' </summary>
    Public Sub ShowData()
        Dim sFieldName As String = String.Empty

        Dim sTmp As String = String.Empty
        Dim i As Short
        Dim tb As DataGridViewTextBoxColumn = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Grid Anzeige  ===========================================================
            If Me.grd.Columns.Count > 0 Then Me.grd.Columns.Clear()
            ' Clearing the rows too means ShowData1 starts with an empty grd, so its first pass
            ' can address the rows it adds by their loop index.
            If Me.grd.Rows.Count > 0 Then Me.grd.Rows.Clear()
            If Me.grd1.Columns.Count > 0 Then Me.grd1.Columns.Clear()

            ' =======================================================================
            ' Spaltennamen einlesen in das Array
            ' =======================================================================
            Call LoadGridNames()

            ' =======================================================================
            ' Spaltenueberschriften ausfuellen
            ' =======================================================================
            i = 0
            ' Seven passes, indices 0 to 6, one for each arrGrdCol entry created by LoadGridNames.
            Do While i <= 6
                tb = New DataGridViewTextBoxColumn
                With tb
                    ' Spaltenname aus Ini
                    ' ====================
                    sFieldName = "grd_col" & i
                    ' Header text comes from the language file, key grd_col0 to grd_col6 in the
                    ' section named after this form; an empty result falls back to the built-in
                    ' English name.
                    sTmp = profile.ReadProfileString(Me.Name, sFieldName, g_sFrmLngFile)
                    If sTmp = "" Then
                        sTmp = arrGrdCol(i).ColumnName
                    End If

                    ' Spaltennamen zuordnen
                    ' ==================
                    .Name = arrGrdCol(i).ColumnName
                    ' Only HeaderText is translated while Name keeps the built-in column name, so
                    ' code that addresses columns by name keeps working in every language.
                    .HeaderText = sTmp

                    ' Spaltenueberschriften ausrichten Zentriert
                    ' ==========================================
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Spaltenbreite
                    ' =============
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With
                ' Spalte einfuegen
                ' ================
                grd.Columns.Add(tb)

                i = i + 1
            Loop
            ' LoadGridNames1 overwrites arrGrdCol, so grd's columns must be complete before this
            ' call.
            Call LoadGridNames1()
            i = 0
            Do While i <= 4
                tb = New DataGridViewTextBoxColumn
                With tb
                    ' Spaltenname aus Ini
                    ' ====================
                    sFieldName = "grd1_col" & i
                    ' Same lookup for grd1, with keys grd1_col0 to grd1_col4.
                    sTmp = profile.ReadProfileString(Me.Name, sFieldName, g_sFrmLngFile)
                    If sTmp = "" Then
                        sTmp = arrGrdCol(i).ColumnName
                    End If

                    ' Spaltennamen zuordnen
                    ' ==================
                    .Name = arrGrdCol(i).ColumnName
                    .HeaderText = sTmp

                    ' Spaltenueberschriften ausrichten Zentriert
                    ' ==========================================
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Spaltenbreite
                    ' =============
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With
                ' Spalte einfuegen
                ' ================
                grd1.Columns.Add(tb)

                ' The first column holds the meeting number; it is hidden and read-only but still
                ' named Nr, which grd1_CellDoubleClick reads to open the meeting.
                If i = 0 Then
                    grd1.Columns(i).ReadOnly = True
                    grd1.Columns(i).Visible = False
                End If
                i = i + 1
            Loop

            '=======================================================================
            ' ausfüllen die Main Liste
            ' =======================================================================

            Call ShowData1()
            ' ShowDataMeet fills grd1; SetGrdWidth then replaces the default widths with saved
            ' ones, and GrdRowChange sizes the rows to their content once all rows exist.
            Call ShowDataMeet()
            Call SetGrdWidth()
            Call GrdRowChange()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            ' Runs whether or not filling failed; exactly one row in grd leads to DisableMainKeys.
            If Me.grd.RowCount = 1 Then Call DisableMainKeys()
        End Try
    End Sub
    ''' <summary>
    ''' Fills grd in two passes: first the employee's undone open items from the main catalog,
    ''' tagged with g_sCompanyName as the project, then every TempOpenItem row, which ShowDataLink
    ''' copied from linked projects and tagged with their database name. Each row gets a status text
    ''' and a background color from its due date compared with today.
    ''' </summary>
    Public Sub ShowData1()
        Dim arrValues() As String
        Dim dv As DataView = Nothing
        Dim dv1 As DataView = Nothing
        Dim bDoc As Boolean = False
        Dim nRowNr As Integer
        Dim i As Integer
        Dim sDate As String
        Dim sCRN As String
        Dim sSql As String
        Dim sTitle As String
        Dim sDoc As String
        Dim dtDate1 As Date
        Dim dtDate2 As Date
        Dim sStr As String = String.Empty
        Dim nColor As Short
        Try
            ' CreateSQL(0) limits rows to items whose Responsible is frmMain.EmpMainNr and whose
            ' DateDone is empty, ordered by due date.
            sSql = CreateSQL(0)
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        ' Documents is converted with CBool; true shows as X in the Document
                        ' Attached column, false as a blank cell.
                        bDoc = CBool(.Item("Documents"))
                        If bDoc = True Then sDoc = "X" Else sDoc = ""
                        sCRN = .Item("CRNumber").ToString
                        sTitle = .Item("Title").ToString
                        ' An empty DueDate gives an empty sDate; any other value is reformatted
                        ' with g_sDateFormat, so the grid and the comparison below use the same
                        ' text form.
                        If .Item("DueDate").ToString <> "" Then
                            sDate = Format(CDate(.Item("DueDate").ToString), g_sDateFormat)
                        Else
                            sDate = ""
                        End If
                        ' Both dates pass through the same g_sDateFormat text before being
                        ' compared, so with a date-only format the time of day drops out: an item
                        ' due today at 15:00, checked at 09:00, formats to the same day and counts
                        ' as due today.
                        If sDate.Length > 1 Then
                            dtDate1 = CDate(sDate)
                            dtDate2 = CDate(Format(Date.Now, g_sDateFormat))
                            ' Due today gives message 1337 and color 2 (sandy brown); earlier than
                            ' today gives 1336 and color 3 (indian red); later gives 1338 and
                            ' color 1 (light green).
                            If dtDate1 = dtDate2 Then
                                sStr = ShowMessage(1337)
                                nColor = 2
                            ElseIf dtDate1 < dtDate2 Then
                                sStr = ShowMessage(1336)
                                nColor = 3
                            ElseIf dtDate1 > dtDate2 Then
                                sStr = ShowMessage(1338)
                                nColor = 1
                            End If
                        Else
                            ' Items without a due date are treated like future ones: message 1338
                            ' and a green background.
                            nColor = 1
                            sStr = ShowMessage(1338)
                        End If
                        ' Seven values in grd's column order; Project is g_sCompanyName, which
                        ' grd_CellDoubleClick requires before it opens an item.
                        arrValues = New String() {.Item("OpenItem").ToString, sCRN, sTitle, sDate, sStr, sDoc, g_sCompanyName}
                        nRowNr = grd.Rows.Add((arrValues))
                        ' ShowData emptied grd before this pass, so row i here is the row just
                        ' added.
                        Select Case nColor
                            Case 1 'värvib okeks
                                grd.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                            Case 2 'värvib kollaseks
                                grd.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.SandyBrown
                            Case 3 'värvib punaseks
                                grd.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.IndianRed
                        End Select
                    End With
                Next i
            End If

            dv = Nothing
            dv = New DataView
            ' TempOpenItem holds the items that ShowDataLink copied from linked projects; these
            ' rows follow the local ones and carry their own Project text.
            sSql = "SELECT * FROM TempOpenItem"
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        bDoc = CBool(.Item("Documents"))
                        If bDoc = True Then sDoc = "X" Else sDoc = ""
                        sTitle = .Item("Title").ToString
                        sCRN = .Item("CRNumber").ToString
                        If .Item("DueDate").ToString <> "" Then
                            sDate = Format(CDate(.Item("DueDate").ToString), g_sDateFormat)
                        Else
                            sDate = ""
                        End If

                        If sDate.Length > 1 Then
                            dtDate1 = CDate(sDate)
                            dtDate2 = CDate(Format(Date.Now, g_sDateFormat))
                            If dtDate1 = dtDate2 Then
                                sStr = ShowMessage(1337)
                                nColor = 2
                            ElseIf dtDate1 < dtDate2 Then
                                sStr = ShowMessage(1336)
                                nColor = 3
                            ElseIf dtDate1 > dtDate2 Then
                                sStr = ShowMessage(1338)
                                nColor = 1
                            End If
                        Else
                            nColor = 1
                            sStr = ShowMessage(1338)
                        End If
                        ' Project comes from the table here, so these rows hold a linked database
                        ' name and open on double-click only if that name equals g_sCompanyName.
                        arrValues = New String() {.Item("OpenItem").ToString, sCRN, sTitle, sDate, sStr, sDoc, .Item("Project").ToString}
                        nRowNr = grd.Rows.Add((arrValues))
                        Select Case nColor
                            Case 1 'värvib okeks
                                ' This pass uses nRowNr, the index that Rows.Add returned, because
                                ' grd already holds the rows from the first pass.
                                grd.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                            Case 2 'värvib kollaseks
                                grd.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.SandyBrown
                            Case 3 'värvib punaseks
                                grd.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.IndianRed
                        End Select
                    End With
                Next i
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Returns the SELECT for one data set of employee frmMain.EmpMainNr: 0 gives undone open
    ''' items, 1 meetings the employee takes part in, 2 undone results, 3 cost-control entries. Any
    ''' other value, or an exception, returns an empty string. The employee number is joined into
    ''' the text as an Integer, so only digits reach the SQL.
    ''' </summary>
    Public Function CreateSQL(ByVal nWhat As Short) As String
        Dim sFullSQL As String = String.Empty
        Dim dtDate1 As Date
        Dim nEMP As Integer
        Try
            nEMP = frmMain.EmpMainNr
            dtDate1 = CDate(Format(Date.Now, g_sDateFormat))
            If nWhat = 0 Then
                ' Because of the inner join, only items whose Code also appears in MainOI are
                ' returned.
                sFullSQL = "SELECT  [Open Item].* FROM [" & m_sTable & "] "
                sFullSQL = sFullSQL & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
                sFullSQL = sFullSQL & "WHERE ([" & m_sTable & "].Responsible = " & nEMP & ") "
                sFullSQL = sFullSQL & "AND ([" & m_sTable & "].DateDone IS NULL) "
                sFullSQL = sFullSQL & "ORDER BY [" & m_sTable & "].DueDate ;"
            ElseIf nWhat = 1 Then
                ' One row per Participant entry joined to its Meeting, newest meeting first;
                ' ShowDataMeet checks each meeting's date again.
                sFullSQL = "SELECT * FROM Participant INNER JOIN Meeting ON Meeting.Nr = Participant.Meeting "
                sFullSQL = sFullSQL & "WHERE (Participant.Participant = " & nEMP & ") "
                sFullSQL += "ORDER BY Meeting.MeetingDate desc"
            ElseIf nWhat = 2 Then
                ' Results need a matching MainResult code and an empty DateDone, and are sorted by
                ' Deadline.
                sFullSQL = "SELECT Result.* FROM Result "
                sFullSQL += "INNER JOIN MainResult ON [Result].Code = MainResult.Code "
                sFullSQL = sFullSQL & "WHERE ([Result].Responsible = " & nEMP & ") "
                sFullSQL += "AND ([Result].DateDone IS NULL) "
                sFullSQL += "ORDER BY [Result].Deadline ;"
            ElseIf nWhat = 3 Then
                sFullSQL = "SELECT * FROM CostControl WHERE Employee =" & nEMP & " ORDER BY Nr;"
            End If
        Catch ex As Exception
        End Try
        Return sFullSQL
    End Function
    ''' <summary>
    ''' Fills grd1 with the meetings the employee takes part in that are dated today or later. For
    ''' each participation row it runs up to three more queries: the meeting itself filtered by
    ''' date, the leader's name from Employees, and the meeting type's description.
    ''' </summary>
    Public Sub ShowDataMeet()
        Dim nColor As Short
        Dim dts As Date
        Dim dtcurrent As Date
        Dim rowMain As DataRowView
        Dim dvMeet As DataView = Nothing
        Dim dvMainMeet As DataView = Nothing
        Dim dvEmp As DataView = Nothing
        Dim nMainNr As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim n As Integer
        Dim k As Integer
        Dim mo As Integer
        Dim sRow As String
        Dim sDate As String
        Dim sTitle As String
        Dim sName As String
        Dim arrValues() As String
        Dim nRowNr As Integer
        Dim sType As String
        Dim sSql As String
        Try
            sSql = CreateSQL(1)
            dvMeet = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If dvMeet.Count <> 0 Then

                mo = frmMain.EmpMainNr
                For i = 0 To dvMeet.Count - 1

                    rowMain = dvMeet.Item(i)
                    ' Today's date in g_sDateFormat form; the query below compares MeetingDate
                    ' with it between # marks, so meetings before today return no row and are
                    ' skipped.
                    dtcurrent = CDate(Format(Date.Now, g_sDateFormat))
                    n = CInt(rowMain.Item("Meeting"))
                    sSql = "SELECT * FROM Meeting WHERE (Meeting.Nr = " & n & " ) "
                    ' The date text placed between # marks comes from g_sDateFormat, so the filter
                    ' depends on that format being one the database can read as a date literal.
                    sSql = sSql & "AND (Meeting.MeetingDate >=#" & Format$(Date.Parse(CStr(dtcurrent)), g_sDateFormat) & "#);"

                    dvMainMeet = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                    ' No row means the meeting lies before today or does not exist, so nothing is
                    ' added for this participation.
                    If dvMainMeet.Count <> 0 Then

                        k = CInt(dvMainMeet.Item(0).Item("Nr").ToString)
                        sTitle = dvMainMeet.Item(0).Item("Title").ToString
                        n = CInt(dvMainMeet.Item(0).Item("MeetingLeader"))
                        j = n
                        dvEmp = Nothing
                        sSql = "SELECT * FROM Employees WHERE Nr = " & n & ""
                        dvEmp = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        If dvEmp.Count <> 0 Then

                            ' The leader is shown as "LastName, FirstName"; a leader number
                            ' missing from Employees leaves the cell empty.
                            sName = dvEmp.Item(0).Item("LastName").ToString & ", " & dvEmp.Item(0).Item("FirstName").ToString
                        Else
                            sName = ""
                        End If

                        If dvMainMeet.Item(0).Item("MeetingDate").ToString <> "" Then
                            sDate = Format(CDate(dvMainMeet.Item(0).Item("MeetingDate").ToString), g_sDateFormat)
                            dts = CDate(dvMainMeet.Item(0).Item("MeetingDate"))
                            dtcurrent = CDate(Format(Date.Now, g_sDateFormat))
                            ' Same color rule as for open items: equal to today gives sandy brown,
                            ' later gives green, earlier gives red. dts keeps its stored value
                            ' while dtcurrent is today's formatted date.
                            If dts = dtcurrent Then nColor = 2
                            If dts > dtcurrent Then nColor = 1
                            If dts < dtcurrent Then nColor = 3
                        Else
                            sDate = ""
                            nColor = 1
                        End If
                        ' An empty MeetingType or 0 means no type; any other value is looked up in
                        ' [Meeting Type] for its Description, and a number with no match gives an
                        ' empty cell.
                        If dvMainMeet.Item(0).Item("MeetingType").ToString <> "" And dvMainMeet.Item(0).Item("MeetingType").ToString <> "0" Then
                            n = CInt(dvMainMeet.Item(0).Item("MeetingType"))
                            dvEmp = Nothing
                            sSql = "SELECT * FROM [Meeting Type] WHERE Nr = " & n & ""
                            dvEmp = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                            If dvEmp.Count <> 0 Then
                                sType = dvEmp.Item(0).Item("Description").ToString
                            Else
                                sType = ""
                            End If
                        Else
                            sType = ""
                        End If
                        ' k, the meeting number, goes into the hidden Nr column; the five values
                        ' follow LoadGridNames1's column order.
                        arrValues = New String() {k, sTitle, sDate, sName, sType}
                        nRowNr = grd1.Rows.Add((arrValues))
                        Select Case nColor
                            Case 1 'värvib okeks
                                grd1.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                            Case 2 'värvib kollaseks
                                grd1.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.SandyBrown
                            Case 3 'värvib punaseks
                                grd1.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.IndianRed
                        End Select
                    End If
                Next i
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Widths saved under "GrdWidthEmpOIs" are applied by index to grd, and to grd1 only when it
    ''' has the same column count. The scroll position is captured before and restored afterwards.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim nFirstDispColInd As Double
        Dim nFirstDispRowInd As Double
        Dim i As Integer
        Dim sColOrder As String
        Dim sColOrder1 As String
        Dim sColOrderArray() As String
        Try
            ' GetGrdWidth returns the text saved by grd_ColumnWidthChanged: widths separated by
            ' ";" with a trailing ";", such as "80;80;449;100;100;80;100;". An empty result means
            ' nothing was saved, and the default widths stay.
            sColOrder = GetGrdWidth("GrdWidthEmpOIs")

            If sColOrder <> "" Then
                nFirstDispColInd = grd.FirstDisplayedScrollingColumnIndex
                nFirstDispRowInd = grd.FirstDisplayedScrollingRowIndex

                ' The trailing ";" yields one extra empty element, which the loop never reaches
                ' because it stops at grd's column count. Saved text with fewer entries than
                ' columns raises on the missing index, and the Catch leaves the remaining columns
                ' as they were.
                sColOrderArray = sColOrder.Split(";"c)
                For i = 0 To grd.ColumnCount - 1
                    ' Each width is text and is converted implicitly to the column's integer
                    ' Width.
                    grd.Columns(i).Width = sColOrderArray(i)
                    If grd1.ColumnCount = grd.ColumnCount Then grd1.Columns(i).Width = sColOrderArray(i)
                Next

                ' For each grid, the first displayed column and row are set to 1 and then back to
                ' the values read before the widths changed; grd1 receives the position read from
                ' grd.
                grd.FirstDisplayedScrollingColumnIndex = 1
                grd.FirstDisplayedScrollingColumnIndex = nFirstDispColInd
                grd.FirstDisplayedScrollingRowIndex = 1
                grd.FirstDisplayedScrollingRowIndex = nFirstDispRowInd

                grd1.FirstDisplayedScrollingColumnIndex = 1
                grd1.FirstDisplayedScrollingColumnIndex = nFirstDispColInd
                grd1.FirstDisplayedScrollingRowIndex = 1
                grd1.FirstDisplayedScrollingRowIndex = nFirstDispRowInd

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sizes every row of grd and grd1 to its cell content, headers excluded, so rows grow to show
    ''' their full text; it only has an effect after the rows are filled.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim i As Integer = 0
        If grd.Rows.Count > 0 Then
            For i = 0 To grd.RowCount - 1
                grd.AutoResizeRow(i, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next i
        End If
        If grd1.Rows.Count > 0 Then
            For i = 0 To grd1.RowCount - 1
                grd1.AutoResizeRow(i, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Enables frmMain.cmd21 when the user clicks a cell while grd has rows, and disables it
    ''' otherwise.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        Try
            If grd.RowCount > 0 Then
                frmMain.cmd21.Enabled = True
            Else
                frmMain.cmd21.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only rows whose Project cell equals g_sCompanyName, the ones filled from the main catalog,
    ''' are opened; rows merged from linked projects show a message instead.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Try
            If grd.Item("Project", grd.CurrentRow.Index).Value.ToString = g_sCompanyName Then
                ShowOI()
            Else
                MsgBox("This OI is from other Project, cannot open this one", MsgBoxStyle.Information, Text)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves the width of every grd column, in order, as text like "80;80;449;...;" under the
    ''' section GrdWidthEmpOIs, which SetGrdWidth reads on the next load. Only grd's widths are
    ''' stored; grd1 reuses them only when its column count matches.
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        Dim sGrdWidth As String = String.Empty
        Dim sSection As String = String.Empty
        Dim lWidth As Double
        Dim i As Integer
        Try
            sSection = "GrdWidthEmpOIs"
            For i = 0 To grd.ColumnCount - 1
                lWidth = grd.Columns(i).Width
                sGrdWidth = sGrdWidth + lWidth.ToString + ";"
            Next
            Call SaveGrdWidth(sGrdWidth, sSection)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the current grd row in frmOpenItem as an MDI child of frmMain, passing the item
    ''' number, a show flag and the employee number; this form disposes itself before the new form
    ''' is shown.
    ''' </summary>
    Public Sub ShowOI()
        Dim nMainNr As String
        Dim dv As String
        Try
            ' Nr is the grd column filled with the OpenItem field; an empty value shows message
            ' 436 instead of opening anything.
            nMainNr = grd.Item("Nr", grd.CurrentRow.Index).Value.ToString
            dv = frmMain.EmpMainNr
            If nMainNr.Length > 0 Then
                frmMain.lblNum.Text = "2"
                frmOpenItem.sEmpNumOI = grd.Item("Nr", grd.CurrentRow.Index).Value.ToString
                frmOpenItem.bBtnShowOI = True

                frmOpenItem.MdiParent = frmMain
                frmOpenItem.Dock = DockStyle.Fill
                frmOpenItem.sEmpNumOI = grd.Item("Nr", grd.CurrentRow.Index).Value.ToString
                frmOpenItem.nTCode = "1"
                frmMain.nav1.Checked = True
                frmMain.nav2.Checked = False
                frmOpenItem.sEmpTemp = dv
                ' Dispose runs before frmOpenItem.Show, so nothing on this form may be used after
                ' this point.
                Me.Dispose()
                frmOpenItem.Show()
                frmOpenItem.Activate()
            Else
                MsgBox(ShowMessage(436), MsgBoxStyle.Information, Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches from this form to frmMeetingS for the meeting in the clicked grd1 row. The hidden
    ''' Nr cell is read through Val, so the text "12" gives 12 and non-numeric text gives 0.
    ''' </summary>
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim oGrd As DataGridView
        Dim bGrdOI As Boolean = False
        oGrd = sender
        Try
            If oGrd.RowCount > 0 Then
                ' The switch is skipped when the Nr cell's value is Nothing or when its text is
                ' empty.
                If Not IsNothing(oGrd.Item("Nr", oGrd.CurrentRow.Index).Value) Then
                    If oGrd.Item("Nr", oGrd.CurrentRow.Index).Value.ToString <> "" Then
                        frmMain.cbo0.Enabled = True
                        frmMain.nav7.Checked = False
                        frmMain.nav0.Checked = True
                        frmMain.lblNum.Text = "1"
                        frmMeetingS.nNr = CInt(Val((oGrd.Item("Nr", grd1.CurrentRow.Index).Value)))
                        Dim nNr As Integer
                        nNr = CInt(Val((oGrd.Item("Nr", grd1.CurrentRow.Index).Value)))
                        frmMain.mnuDetails.Enabled = True
                        ' The active MDI child is disposed, then this form, before frmMeetingS is
                        ' shown, so frmMeetingS takes the MDI area alone.
                        frmMain.ActiveMdiChild.Dispose()
                        frmMain.Update()
                        frmMeetingS.MdiParent = frmMain
                        frmMeetingS.Dock = DockStyle.Fill
                        Me.Dispose()
                        frmMeetingS.Show()
                        frmMeetingS.Activate()
                        frmMain.mnu1_1.Enabled = False
                        bGrdOI = False
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds grd2's six columns from LoadGridNames2 and fills them through ShowData2, with the
    ''' same header lookup as ShowData using keys grd2_col0 to grd2_col5.
    ''' </summary>
    Public Sub ShowDataResult()
        Dim sFieldName As String = String.Empty

        Dim sTmp As String = String.Empty
        Dim i As Short
        Dim tb As DataGridViewTextBoxColumn = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Grid Anzeige  ===========================================================
            If Me.grd2.Columns.Count > 0 Then Me.grd2.Columns.Clear()
            If Me.grd2.Rows.Count > 0 Then Me.grd2.Rows.Clear()

            ' =======================================================================
            ' Spaltennamen einlesen in das Array
            ' =======================================================================
            Call LoadGridNames2()

            ' =======================================================================
            ' Spaltenueberschriften ausfuellen
            ' =======================================================================
            i = 0
            ' Six passes, indices 0 to 5, matching the six LoadGridNames2 entries and the six
            ' values that ShowData2 adds for each row.
            Do While i <= 5
                tb = New DataGridViewTextBoxColumn
                With tb
                    ' Spaltenname aus Ini
                    ' ====================
                    sFieldName = "grd2_col" & i
                    sTmp = profile.ReadProfileString(Me.Name, sFieldName, g_sFrmLngFile)
                    If sTmp = "" Then
                        sTmp = arrGrdCol(i).ColumnName
                    End If

                    ' Spaltennamen zuordnen
                    ' ==================
                    .Name = arrGrdCol(i).ColumnName
                    .HeaderText = sTmp

                    ' Spaltenueberschriften ausrichten Zentriert
                    ' ==========================================
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Spaltenbreite
                    ' =============
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With
                ' Spalte einfuegen
                ' ================
                grd2.Columns.Add(tb)

                ' The Nr column is kept for the data but hidden and read-only.
                If i = 0 Then
                    grd2.Columns(i).ReadOnly = True
                    grd2.Columns(i).Visible = False
                End If
                i = i + 1
            Loop
            Call ShowData2()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            If Me.grd.RowCount = 1 Then Call DisableMainKeys()
        End Try
    End Sub
    ''' <summary>
    ''' Column set for grd2: Nr, Title, Entry Date, Deadline, Documents, Project. Title width is
    ''' grd's width minus 951 plus 250, so a 1200-pixel grd gives 499.
    ''' </summary>
    Private Sub LoadGridNames2()

        On Error Resume Next
        Dim i As Integer

        Erase arrGrdCol

        i = 0 'index
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Title"
        arrGrdCol(i).ColumnDatafield = "Title"
        arrGrdCol(i).ColumnWidth = grd.Width - 951 + 250
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Entry Date"
        arrGrdCol(i).ColumnDatafield = "EntryDate"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Deadline"
        arrGrdCol(i).ColumnDatafield = "Deadline"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Documents"
        arrGrdCol(i).ColumnDatafield = "Documents"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Project"
        arrGrdCol(i).ColumnDatafield = "Project"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    ''' <summary>
    ''' Fills grd2 with the employee's undone results: first from the main catalog through
    ''' CreateSQL(2), tagged with g_sCompanyName, then every TempResult row with its stored project.
    ''' Rows are colored by Deadline against today with the same three-way rule as ShowData1.
    ''' </summary>
    Public Sub ShowData2()
        Dim bDoc As Boolean = False
        Dim nRowNr As Integer
        Dim i As Integer
        Dim sDate As String
        Dim sTitle As String
        Dim sDoc As String
        Dim sSql As String
        Dim dtDate1 As Date
        Dim dtDate2 As Date
        Dim sStr As String = String.Empty
        Dim nColor As Short
        Dim dv As DataView = Nothing
        Dim dv1 As DataView = Nothing
        Dim arrValues() As String
        Try
            sSql = CreateSQL(2)
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        bDoc = CBool(.Item("Documents"))
                        If bDoc = True Then sDoc = "X" Else sDoc = ""
                        sTitle = .Item("Title").ToString
                        ' Deadline, not EntryDate, drives both the date shown and the color; an
                        ' empty Deadline gives green.
                        If .Item("Deadline").ToString <> "" Then
                            sDate = Format(CDate(.Item("Deadline").ToString), g_sDateFormat)
                        Else
                            sDate = ""
                        End If
                        If sDate.Length > 1 Then
                            dtDate1 = CDate(sDate)
                            dtDate2 = CDate(Format(Date.Now, g_sDateFormat))
                            If dtDate1 = dtDate2 Then
                                sStr = ShowMessage(1337)
                                nColor = 2
                            ElseIf dtDate1 < dtDate2 Then
                                sStr = ShowMessage(1336)
                                nColor = 3
                            ElseIf dtDate1 > dtDate2 Then
                                sStr = ShowMessage(1338)
                                nColor = 1
                            End If
                        Else
                            nColor = 1
                            sStr = ShowMessage(1338)
                        End If
                        ' The Entry Date column gets an empty string and the formatted deadline
                        ' goes into the Deadline column; the status text is not placed in this
                        ' grid.
                        arrValues = New String() {.Item("Nr").ToString, sTitle, "", sDate, sDoc, g_sCompanyName}
                        nRowNr = grd2.Rows.Add((arrValues))
                        Select Case nColor
                            Case 1 'värvib okeks
                                ' ShowDataResult cleared grd2, so in this first pass index i
                                ' matches the row just added.
                                grd2.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                            Case 2 'värvib kollaseks
                                grd2.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.SandyBrown
                            Case 3 'värvib punaseks
                                grd2.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.IndianRed
                        End Select
                    End With
                Next i
            End If
            ' TempResult rows are the ones that ShowDataLink copied from linked projects; here
            ' nRowNr is used because local rows come first.
            sSql = "SELECT * FROM TempResult"
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        bDoc = CBool(.Item("Documents"))
                        If bDoc = True Then sDoc = "X" Else sDoc = ""
                        sTitle = .Item("Title").ToString
                        If .Item("Deadline").ToString <> "" Then
                            sDate = Format(CDate(.Item("Deadline").ToString), g_sDateFormat)
                        Else
                            sDate = ""
                        End If
                        If sDate.Length > 1 Then
                            dtDate1 = CDate(sDate)
                            dtDate2 = CDate(Format(Date.Now, g_sDateFormat))
                            If dtDate1 = dtDate2 Then
                                sStr = ShowMessage(1337)
                                nColor = 2
                            ElseIf dtDate1 < dtDate2 Then
                                sStr = ShowMessage(1336)
                                nColor = 3
                            ElseIf dtDate1 > dtDate2 Then
                                sStr = ShowMessage(1338)
                                nColor = 1
                            End If
                        Else
                            nColor = 1
                            sStr = ShowMessage(1338)
                        End If
                        arrValues = New String() {.Item("Nr").ToString, sTitle, "", sDate, sDoc, .Item("Project").ToString}
                        nRowNr = grd2.Rows.Add((arrValues))
                        Select Case nColor
                            Case 1 'värvib okeks
                                grd2.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                            Case 2 'värvib kollaseks
                                grd2.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.SandyBrown
                            Case 3 'värvib punaseks
                                grd2.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.IndianRed
                        End Select
                    End With
                Next i
            End If

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Column set for grd3: Nr, Performance Type, Rate /hr, Effort, Fixed Cost, Total, Project; the
    ''' four numeric columns are right-aligned.
    ''' </summary>
    Private Sub LoadGridNames3()

        On Error Resume Next
        Dim i As Integer

        Erase arrGrdCol

        i = 0 'index
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        arrGrdCol(i).ColumnWidth = 60
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Performance Type"
        arrGrdCol(i).ColumnDatafield = "Performance Type"
        arrGrdCol(i).ColumnWidth = 250
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Rate /hr"
        arrGrdCol(i).ColumnDatafield = "Rate /hr"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Effort"
        arrGrdCol(i).ColumnDatafield = "Effort"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Fixed Cost"
        arrGrdCol(i).ColumnDatafield = "Fixed Cost"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Total"
        arrGrdCol(i).ColumnDatafield = "Total"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Project"
        arrGrdCol(i).ColumnDatafield = "Project"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


    End Sub
    ''' <summary>
    ''' Builds grd3's seven columns with header keys grd3_col0 to grd3_col6, fills them with
    ''' ShowDataCostControl, then reapplies saved widths and row sizes.
    ''' </summary>
    Public Sub ShowData3()
        Dim sFieldName As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim i As Short
        Dim tb As DataGridViewTextBoxColumn = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Grid Anzeige  ===========================================================
            If Me.grd3.Columns.Count > 0 Then Me.grd3.Columns.Clear()
            If Me.grd3.Rows.Count > 0 Then Me.grd3.Rows.Clear()

            ' =======================================================================
            ' Spaltennamen einlesen in das Array
            ' =======================================================================
            Call LoadGridNames3()

            ' =======================================================================
            ' Spaltenueberschriften ausfuellen
            ' =======================================================================
            i = 0
            Do While i <= 6
                tb = New DataGridViewTextBoxColumn
                With tb
                    ' Spaltenname aus Ini
                    ' ====================
                    sFieldName = "grd3_col" & i
                    sTmp = profile.ReadProfileString(Me.Name, sFieldName, g_sFrmLngFile)
                    If sTmp = "" Then
                        sTmp = arrGrdCol(i).ColumnName
                    End If

                    ' Spaltennamen zuordnen
                    ' ==================
                    .Name = arrGrdCol(i).ColumnName
                    .HeaderText = sTmp

                    ' Spaltenueberschriften ausrichten Zentriert
                    ' ==========================================
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Spaltenbreite
                    ' =============
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With
                ' Spalte einfuegen
                ' ================
                grd3.Columns.Add(tb)

                If i = 0 Then
                    grd3.Columns(i).ReadOnly = True
                    grd3.Columns(i).Visible = False
                End If
                i = i + 1
            Loop

            '=======================================================================
            ' ausfüllen die Main Liste
            '=======================================================================

            Call ShowDataCostControl()
            ' SetGrdWidth and GrdRowChange run a second time here; both act only on grd and grd1,
            ' not on grd3.
            Call SetGrdWidth()
            Call GrdRowChange()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Fills grd3 with the employee's cost-control entries, first from the main catalog through
    ''' CreateSQL(3), then from TempCostControl. Every row gets the same light green background,
    ''' because no date is compared.
    ''' </summary>
    Public Sub ShowDataCostControl()
        Dim dTotal As Double
        Dim dFixed As Double
        Dim dRate As Double
        Dim dEffort As Double
        Dim dv, dv1 As DataView
        Dim bDoc As Boolean = False
        Dim nRowNr As Integer
        Dim i As Integer
        Dim ptype As Short
        Dim sSql As String
        Dim sDescription As String = String.Empty
        Dim sval As String = String.Empty
        dv = Nothing
        dv1 = Nothing
        Try
            sSql = CreateSQL(3)
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        ' Val turns a missing or non-numeric PerformanceType into 0 before CShort.
                        ptype = CShort(Val(.Item("PerformanceType").ToString))
                        sSql = "SELECT * FROM PerformanceTypeS WHERE Nr = " & ptype & ""
                        dv1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        ' When no PerformanceTypeS row matches, sDescription keeps the previous
                        ' row's value, or stays empty for the first row.
                        If dv1.Count > 0 Then
                            sDescription = dv1.Item(0).Item("Description").ToString
                        End If
                        ' Rate, Effort, FixedCost and Total are read as Double and turned into
                        ' text by the array initializer; a null field raises, and the Catch ends
                        ' the filling.
                        dRate = .Item("Rate")
                        dEffort = .Item("Effort")
                        dFixed = .Item("FixedCost")
                        dTotal = .Item("Total")
                        Dim arrValues() As String = New String() {.Item("Nr").ToString, sDescription, dRate, dEffort, dFixed, dTotal, g_sCompanyName}

                        nRowNr = grd3.Rows.Add((arrValues))
                        ' ShowData3 cleared grd3, so index i is the row just added in this pass.
                        grd3.Rows(i).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                    End With
                Next i
            End If
            ' Linked-project rows show the Description that ShowDataLink wrote into
            ' TempCostControl, resolved from the linked project's own PerformanceTypeS.
            sSql = "SELECT * FROM TempCostControl"
            dv = Nothing
            dv = New DataView
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If dv.Count <> 0 Then

                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        ptype = CShort(Val(.Item("PerformanceType").ToString))
                        sSql = "SELECT * FROM PerformanceTypeS WHERE Nr = " & ptype & ""

                        dv1 = New DataView
                        dv1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        If dv1.Count > 0 Then
                            sDescription = dv1.Item(0).Item("Description").ToString
                        End If
                        dRate = .Item("Rate")
                        dEffort = .Item("Effort")
                        dFixed = .Item("FixedCost")
                        dTotal = .Item("Total")
                        Dim arrValues() As String = New String() {.Item("Nr").ToString, .Item("Description").ToString, dRate, dEffort, dFixed, dTotal, .Item("Project").ToString}

                        nRowNr = grd3.Rows.Add((arrValues))
                        grd3.Rows(nRowNr).DefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
                    End With
                Next i
            End If


        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Recreates four empty work tables in the main catalog on every load. Each is dropped if
    ''' present, created by SELECT INTO from its source to copy the column layout, emptied, and then
    ''' extended. TempOpenItem, TempResult and TempCostControl get a Project text column, and
    ''' TempCostControl also gets Description. TempEmployees keeps only Initials, LastName and
    ''' FirstName plus an added Nr.
    ''' </summary>
    Private Sub MakeTempTables()
        Dim sSql As String
        Try
            If BLLDF.TableExists(1, "TempOpenItem") Then
                sSql = "DROP TABLE TempOpenItem"
                BLLDF.executesql(1, sSql)
            End If
            ' SELECT INTO copies all rows as well; the DELETE below empties the table, so only the
            ' structure remains to receive the merged rows.
            sSql = "SELECT DISTINCTROW [Open Item].* INTO [TempOpenItem] FROM [Open Item];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "DELETE * FROM [TempOpenItem];"
            BLLDF.ExecuteSQL(1, sSql)

            ' Project is added as the last column and is NULL in every inserted row until
            ' ShowDataLink's updates fill the rows that are still NULL.
            sSql = "ALTER TABLE [TempOpenItem] ADD COLUMN [Project] TEXT(50);"
            BLLDF.ExecuteSQL(1, sSql)

            'Result Table
            If BLLDF.TableExists(1, "TempResult") Then
                sSql = "DROP TABLE TempResult"
                BLLDF.executesql(1, sSql)
            End If
            sSql = "SELECT DISTINCTROW [Result].* INTO [TempResult] FROM [Result];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "DELETE * FROM [TempResult];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "ALTER TABLE [TempResult] ADD COLUMN [Project] TEXT(50);"
            BLLDF.ExecuteSQL(1, sSql)

            If BLLDF.TableExists(1, "TempCostControl") Then
                sSql = "DROP TABLE TempCostControl"
                BLLDF.executesql(1, sSql)
            End If
            sSql = "SELECT DISTINCTROW [CostControl].* INTO [TempCostControl] FROM [CostControl];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "DELETE * FROM [TempCostControl];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "ALTER TABLE [TempCostControl] ADD COLUMN [Project] TEXT(50);"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "ALTER TABLE [TempCostControl] ADD COLUMN [Description] TEXT(50);"
            BLLDF.ExecuteSQL(1, sSql)

            If BLLDF.TableExists(1, "TempEmployees") Then
                sSql = "DROP TABLE TempEmployees"
                BLLDF.executesql(1, sSql)
            End If
            ' This column order plus the Nr added last (Initials, LastName, FirstName, Nr) is the
            ' order that GetEmployee's INSERT ... VALUES relies on.
            sSql = "SELECT [Employees].Initials, [Employees].LastName, [Employees].FirstName INTO [TempEmployees] FROM [Employees];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "DELETE * FROM [TempEmployees];"
            BLLDF.ExecuteSQL(1, sSql)

            sSql = "ALTER TABLE [TempEmployees] ADD COLUMN [Nr] LONG;"
            BLLDF.ExecuteSQL(1, sSql)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the logged-in employee's names from the main catalog, then for each ProjectLink row of
    ''' that employee opens the linked database and runs ShowDataLink and GetEmployee against it.
    ''' Afterwards it reopens the main catalog and calls UpdateTempOI to remap requestors.
    ''' </summary>
    Private Sub OpenLinkProject()
        Dim dv As DataView
        Dim i As Short
        Dim nLoginEmp As Integer
        Dim sLinkPath As String
        Dim sSql As String
        Try
            nLoginEmp = frmMain.EmpMainNr
            sSql = "SELECT * FROM Employees WHERE Nr = " & nLoginEmp & ""
            dv = Nothing
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' If the employee is not found, the three name fields keep their earlier values (empty
            ' on the first load), and the linked lookups then match on those.
            If dv.Count > 0 Then
                Me.sEmpFirstName = dv.Item(0).Item("FirstName").ToString
                Me.sEmpLastName = dv.Item(0).Item("LastName").ToString
                Me.sEmpIni = dv.Item(0).Item("Initials").ToString
            End If

            sSql = "SELECT * FROM ProjectLink WHERE EmpNr = " & nLoginEmp & ""
            dv = Nothing
            dv = New DataView
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        sLinkPath = .Item("LinkPath").ToString
                        ' Adds a trailing backslash before the file name is appended: LinkPath
                        ' "Data" and LinkDatabase "P1.mdb" give "Data\P1.mdb", while a path
                        ' already ending in "\" is left as it is.
                        If F.Right(sLinkPath, 1) <> "\" Then sLinkPath = sLinkPath + "\"
                        ' The database file name also serves as the project label written into the
                        ' Project columns.
                        m_sProject = .Item("LinkDatabase").ToString
                        sLinkPath = sLinkPath + .Item("LinkDatabase").ToString
                    End With
                    'OPEN PROJECT DB
                    OpenDatabaseLink(sLinkPath)
                    ' ShowDataLink and GetEmployee query through BLLDF1, so they must follow
                    ' OpenDatabaseLink for this link.
                    ShowDataLink()
                    GetEmployee()
                Next i
            End If
            ' Reopens the main catalog after the last link, so later queries through the main
            ' connection target it again.
            OpenDatabase(g_sCompanyCatalog, False)

            ' Runs once after all links, when TempEmployees holds the requestors gathered from
            ' every linked project.
            UpdateTempOI()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies, for the linked project now open, the employee's undone open items, undone results
    ''' and cost-control entries into TempOpenItem, TempResult and TempCostControl in the main
    ''' catalog, then stamps each copied row with m_sProject. The employee is found in the linked
    ''' project by first name, last name and initials, because employee numbers differ between
    ''' databases.
    ''' </summary>
    Private Sub ShowDataLink()
        Dim nEmp As Integer
        Dim dv As DataView
        Dim dv1 As DataView
        Dim i As Short
        Dim n As Integer
        Dim m As Integer
        Dim sSql As String = String.Empty
        Dim sCatalog As String
        Dim sName As String
        Dim sInitial As String = String.Empty
        Dim sFirstName As String = String.Empty

        Try
            sCatalog = g_sCompanyCatalog

            'find employee nr from other catalogs
            sSql = "SELECT * FROM Employees WHERE FirstName = '" & Replace(sEmpFirstName, "'", "''") & "' AND LastName ='" & Replace(sEmpLastName, "'", "''") & "' AND Initials = '" & Replace(sEmpIni, "'", "''") & "'"
            dv = Nothing
            dv = New DataView

            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

            ' With no match nEmp stays 0, so the queries below select rows whose Responsible or
            ' Employee is 0.
            If dv.Count > 0 Then
                nEmp = CInt(dv.Item(0).Item("Nr"))
            End If

            'add OI from other projects to TempDB 
            sSql = "INSERT INTO TempOpenItem IN '" & Replace(sCatalog, "'", "''") & "' "
            sSql = sSql & "SELECT [Open Item].DueDate, [Open Item].EntryDate, [Open Item].Title, [Open Item].OpenItem, [Open Item].Documents, "
            sSql = sSql & "[Open Item].Responsible, [Open Item].Requestor, [Open Item].Status, [Open Item].Priority, [Open Item].Comments, [Open Item].CRNumber "
            sSql = sSql & "FROM [Open Item] INNER JOIN MainOI ON [Open Item].Code = MainOI.Code "
            sSql = sSql & "WHERE ([Open Item].Responsible = " & nEmp & ") "
            sSql = sSql & "AND ([Open Item].DateDone IS NULL) "
            sSql = sSql & "ORDER BY [Open Item].DueDate ;"
            BLLDF1.executesql(1, sSql)

            'Read from other project OI with proper Responsible number from TEMP DB
            sSql = "SELECT  [Open Item].* FROM [Open Item] "
            sSql = sSql & "INNER JOIN MainOI ON [Open Item].Code = MainOI.Code "
            sSql = sSql & "WHERE ([Open Item].Responsible = " & nEmp & ") "
            sSql = sSql & "AND ([Open Item].DateDone IS NULL) "
            sSql = sSql & "ORDER BY [Open Item].DueDate ;"
            dv = Nothing
            dv = New DataView

            ' The same rows are read back from the linked database to get their OpenItem numbers
            ' for the Project stamp.
            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1
                    n = CInt(dv.Item(i).Item("OpenItem"))
                    ' The IS NULL condition means a row stamped by an earlier link keeps its
                    ' project, even when a later link has an item with the same OpenItem number.
                    sSql = "Update TempOpenItem IN '" & Replace(sCatalog, "'", "''") & "' SET Project = '" & Replace(m_sProject, "'", "''") & "' WHERE ([TempOpenItem].[OpenItem]=" & Val(n) & ") AND ([TempOpenItem].[Project] IS NULL) "
                    BLLDF.executesql(1, sSql)
                Next i
            End If

            'add results
            sSql = "INSERT INTO TempResult IN '" & Replace(sCatalog, "'", "''") & "' "
            sSql = sSql & "SELECT Result.* FROM Result "
            sSql = sSql & "INNER JOIN MainResult ON [Result].Code = MainResult.Code "
            sSql = sSql & "WHERE ([Result].Responsible = " & nEmp & ") "
            sSql = sSql & "AND ([Result].DateDone IS NULL) "
            sSql = sSql & "ORDER BY [Result].Deadline ;"
            BLLDF1.executesql(1, sSql)

            sSql = "SELECT Result.* FROM Result "
            sSql = sSql & "INNER JOIN MainResult ON [Result].Code = MainResult.Code "
            sSql = sSql & "WHERE ([Result].Responsible = " & nEmp & ") "
            sSql = sSql & "AND ([Result].DateDone IS NULL) "
            sSql = sSql & "ORDER BY [Result].Deadline ;"
            dv = Nothing
            dv = New DataView
            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1
                    n = CInt(dv.Item(i).Item("Nr"))
                    sSql = "Update TempResult IN '" & Replace(sCatalog, "'", "''") & "' SET Project = '" & Replace(m_sProject, "'", "''") & "' WHERE ([TempResult].[Nr]=" & Val(n) & ") AND ([TempResult].[Project] IS NULL) "
                    BLLDF.executesql(1, sSql)
                Next i
            End If

            'add cost control
            sSql = "INSERT INTO TempCostControl IN '" & Replace(sCatalog, "'", "''") & "' "
            sSql = sSql & "SELECT CostControl.* FROM CostControl "
            sSql = sSql & "WHERE Employee =" & nEmp & " ORDER BY Nr;"
            BLLDF1.executesql(1, sSql)

            'Read from other project Cost Control with proper Responsible number from TEMP DB
            sSql = "SELECT CostControl.* FROM CostControl "
            sSql = sSql & "WHERE Employee =" & nEmp & " ORDER BY Nr;"
            dv = Nothing
            dv = New DataView
            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1
                    n = CInt(dv.Item(i).Item("Nr"))
                    ' Update Project in Cost Control
                    sSql = "Update TempCostControl IN '" & Replace(sCatalog, "'", "''") & "' SET Project = '" & Replace(m_sProject, "'", "''") & "' WHERE ([TempCostControl].[Nr]=" & Val(n) & ") AND ([TempCostControl].[Project] IS NULL) "
                    BLLDF.executesql(1, sSql)
                    ' Update Cost Type (Description in Local List)
                    m = CInt(dv.Item(i).Item("PerformanceType"))
                    sSql = "SELECT * FROM PerformanceTypeS Where Nr = " & m & ""
                    dv1 = BLLDF1.ExecuteDataTable(1, sSql).DefaultView
                    ' When no description is found, sInitial keeps the previous row's value, and
                    ' that value is written instead.
                    If dv1.Count > 0 Then
                        sInitial = dv1.Item(0).Item("Description").ToString
                    End If
                    sSql = "Update TempCostControl IN '" & Replace(sCatalog, "'", "''") & "' SET Description = '" & Replace(sInitial, "'", "''") & "' WHERE ([TempCostControl].[Nr]=" & Val(n) & ") AND ([TempCostControl].[Description] IS NULL) "
                    BLLDF.executesql(1, sSql)
                Next i
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an employee again through the login dialog; LoginLoad does the work.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            LoginLoad()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows frmEmpLogIn modally until bloginOpen becomes True. On a "Cancel" result it deletes the
    ''' temp file named in g_sTempFilename and disposes this form; otherwise it refreshes txt0 for
    ''' frmMain.EmpMainNr and reruns frmEmployee_Load, which rebuilds the temp tables and every
    ''' grid.
    ''' </summary>
    Private Sub LoginLoad()
        Dim sid As String = String.Empty
        Dim dv As DataView
        Dim sSql As String
        Dim sItem As String
        Dim sTmp() As String

        Try
            sSql = "SELECT Nr FROM Employees"
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            ' The dialog is shown only when Employees has at least one row; with none, nothing
            ' happens.
            If dv.Count > 0 Then
                frmEmpLogIn.ShowInTaskbar = False
                frmEmpLogIn.txt0.Text = ""
                frmEmpLogIn.txt1.Text = ""
                bloginOpen = False
                bEmployee = True
                ' bEmployee is True only for the span of this loop.
                Do While bloginOpen = False
                    frmEmpLogIn.ShowDialog()
                    ' When frmMain.m_nOpenTemp is 1, sReturn is reset to empty after each dialog,
                    ' so in that mode it never ends as "Cancel".
                    If frmMain.m_nOpenTemp = 1 Then sReturn = ""
                Loop
                bEmployee = False
                If sReturn = "Cancel" Then
                    Try
                        ' With m_sLogin "True" the temp file is deleted and the form disposed
                        ' here; the second block repeats the deletion, and its errors, such as the
                        ' file already being gone, are ignored.
                        If frmMain.m_sLogin = "True" Then

                            If g_sTempFilename <> "" Then
                                F = Nothing
                                BLLDF = Nothing
                                Kill(g_sTempFilename)
                            End If
                            sid = frmMain.sTempPath.ToString
                            Call Dispose()
                        End If
                    Catch
                    End Try
                    Try
                        'Delete the temp files and catalog files
                        If g_sTempFilename <> "" Then
                            F = Nothing
                            BLLDF = Nothing
                            Kill(g_sTempFilename)
                        End If
                    Catch
                    End Try
                    ' In the other login mode disposal happens here, so on Cancel the form is
                    ' disposed in either mode unless the first block fails before reaching
                    ' Dispose.
                    If frmMain.m_sLogin <> "True" Then Call Dispose()
                Else
                    sItem = Get4Combo(frmMain.EmpMainNr, 1)
                    sTmp = Split(sItem, Space(100))
                    sItem = sTmp(0)
                    txt0.Text = sItem
                    ' Calling the Load handler directly reruns the full build for the newly chosen
                    ' employee.
                    frmEmployee_Load(Me, Nothing)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' get the employee from other projects, update if needed
    Private Sub GetEmployee()
        ' Collects, for the linked project now open, the requestors of the employee's undone open
        ' items into TempEmployees along with their number in that project, so UpdateTempOI can
        ' translate those numbers into main-catalog numbers by matching names.
        Dim nEmp As Integer
        Dim dv As DataView
        Dim dv1 As DataView
        Dim i As Short
        Dim n As Integer
        Dim sSql As String = String.Empty
        Dim sLastName As String
        Dim sInitial As String = String.Empty
        Dim sFirstName As String = String.Empty

        Try
            'get the employee nr.
            sSql = "SELECT * FROM Employees WHERE FirstName = '" & Replace(sEmpFirstName, "'", "''") & "' AND LastName ='" & Replace(sEmpLastName, "'", "''") & "' AND Initials = '" & Replace(sEmpIni, "'", "''") & "'"
            dv = Nothing
            dv = New DataView

            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

            ' nEmp stays 0 when the names match no employee in the linked project.
            If dv.Count > 0 Then
                nEmp = CInt(dv.Item(0).Item("Nr"))
            End If

            'find tasks from other projects
            sSql = "SELECT DISTINCTROW [Open Item].Requestor, [Open Item].DueDate, [Open Item].Title, [Open Item].OpenItem, [Open Item].Documents, "
            sSql = sSql & "[Open Item].Responsible "
            sSql = sSql & "FROM [Open Item] INNER JOIN MainOI ON [Open Item].Code = MainOI.Code "
            sSql = sSql & "WHERE ([Open Item].Responsible = " & nEmp & ") "
            sSql = sSql & "AND ([Open Item].DateDone IS NULL) "
            sSql = sSql & "ORDER BY [Open Item].DueDate ;"
            dv = Nothing
            dv = New DataView

            dv = BLLDF1.ExecuteDataTable(1, sSql).DefaultView
            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1
                    With dv.Item(i)
                        n = CInt(Val(.Item("Requestor").ToString))
                        ' Requestor is read through Val, so an empty or non-numeric value gives 0,
                        ' and values of 0 or below are skipped.
                        If n > 0 Then
                            'select employee nr in other project
                            sSql = "SELECT * FROM Employees WHERE Nr = " & n & ""
                            dv1 = BLLDF1.ExecuteDataTable(1, sSql).DefaultView
                            If dv1.Count > 0 Then
                                sInitial = dv1.Item(0).Item("Initials").ToString
                                sLastName = dv1.Item(0).Item("LastName").ToString
                                sFirstName = dv1.Item(0).Item("Firstname").ToString
                                ' VALUES follow TempEmployees' column order from MakeTempTables:
                                ' Initials, LastName, FirstName, Nr. One row is inserted per open
                                ' item, so a requestor of several items appears several times;
                                ' UpdateTempOI uses the first match.
                                sSql = "INSERT INTO TempEmployees IN '" & Replace(g_sCompanyCatalog, "'", "''") & "' VALUES('" & Replace(sInitial, "'", "''") & "', '" & Replace(sLastName, "'", "''") & "', '" & Replace(sFirstName, "'", "''") & "', " & n & " ) "
                                BLLDF.executesql(1, sSql)
                            End If
                        End If
                    End With
                Next i
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' For every TempOpenItem row, translates Requestor from a linked-project number to the main
    ''' catalog's number. TempEmployees gives the initials and names for the old number, and
    ''' Employees gives the local Nr for those names. The row's Responsible is set to
    ''' frmMain.EmpMainNr in the same update.
    ''' </summary>
    Private Sub UpdateTempOI()
        Dim bHasTable As Boolean
        Dim ds As DataView
        Dim dv1 As DataView
        Dim nEmp As Integer
        Dim nLoginEmp As Integer
        Dim i As Short
        Dim sSql As String
        Dim sInitial As String
        Dim sLastName As String
        Dim sFirstName As String

        Try
            'check if the OI table available in TempCatalog 

            If BLLDF1.TableExists(1, "TempOpenItem") Then
                bHasTable = True
            Else
                bHasTable = False
            End If

            If bHasTable = True Then
                'change responsible number 

                sSql = "SELECT * FROM TempOpenItem"
                ds = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

                If ds.Count > 0 Then
                    For i = 0 To ds.Count - 1
                        With ds.Item(i)
                            ' FIND THE EMPLOYEE THAT NEED TO BE CHANGED ID 
                            nEmp = CInt(Val(.Item("Nr").ToString))
                            ' TempEmployees can hold the same number more than once; only the
                            ' first row found is used.
                            sSql = "SELECT DISTINCTROW TempEmployees.* FROM TempEmployees WHERE NR = " & Val(.Item("Requestor").ToString) & ""
                            dv1 = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

                            If dv1.Count > 0 Then
                                sInitial = dv1.Item(0).Item("Initials").ToString
                                sLastName = dv1.Item(0).Item("Lastname").ToString
                                sFirstName = dv1.Item(0).Item("Firstname").ToString

                                sSql = "SELECT * FROM Employees WHERE Initials = '" & Replace(sInitial, "'", "''") & "' AND FirstName = '" & Replace(sFirstName, "'", "''") & "' AND LastName= '" & Replace(sLastName, "'", "''") & "'"
                                dv1 = Nothing
                                dv1 = BLLDF1.ExecuteDataTable(1, sSql).DefaultView

                                ' If the names have no match in Employees, the row keeps its
                                ' original Requestor and Responsible.
                                If dv1.Count > 0 Then
                                    nLoginEmp = CInt(dv1.Item(0).Item("Nr"))

                                    sSql = "Update TempOpenItem SET Requestor = '" & nLoginEmp & "', Responsible = " & frmMain.EmpMainNr & " WHERE ([TempOpenItem].[Nr]=" & Val(nEmp) & ") "
                                    BLLDF.executesql(1, sSql)
                                End If
                            End If
                        End With
                    Next i
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
