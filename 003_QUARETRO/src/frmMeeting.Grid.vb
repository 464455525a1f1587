' Loads the meeting list into the grid grd. ShowData either rebuilds all eight columns (when
' m_nSort is 0) or only clears the rows, then calls ShowData1, which runs the query from CreateSQL
' and adds one grid row for each meeting whose leader resolves to an active employee.
' LoadGridNames fills the arrGrdCol column descriptors, which ShowData and InitializeButtons both
' read by column position, so it must run before either of them. InitializeButtons prepares the
' shared column objects gCo, gCo1, gB and gC, which ShowData inserts at positions 2, 4, 6 and 7.
' CreateSQL filters by nTCode, the two filter combos and the optional search text, and reads its
' sort order from the stored SortM setting. CreateSQL, ShowData and ShowData1 each reset m_nSort
' to 0 in their Finally blocks, and exceptions end a method quietly, leaving whatever had been
' built or loaded up to that point.
Imports inntactDeclares.innGlobal


Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    ''****** Søkevariabler *******
    ''****** End *********



    Private Function CreateSQL(ByVal bFlag As Boolean) As String
        ' **********************************************************************************
        '   Description:    Creates the main SQL statement by adding each
        '                   necessary element
        '   Parameters: bFlag = true then sql statement with only fields selected
        '                     = false then the search for grid
        '   Returns:    sSQL - the sql statement
        '   Date:       5.12.2003
        ' 
        ' ********************************************************************************
        Dim nSystem As Double = 0
        Dim sSQL As String = String.Empty
        ' Reused for the two lookup queries in the search block; it never holds the WHERE clause
        ' of the main statement.
        Dim sWhere As String
        Dim sCode As String = ""
        Dim sSearch As String = String.Empty
        Dim SqlTypeNr As String = String.Empty
        Dim SqlLeaderNr As String = String.Empty
        Dim nWidth As Short = 0
        Try
            Dim DvSQL As DataView
            Dim nNr, i As Integer
            ' Single quotes are doubled so the code text stays inside the SQL string literals
            ' below; for example O'Neil becomes O''Neil.
            Dim sCodeText As String = Replace(nTCode, "'", "''")
            ' Only the first call made while frmMain's flag is False forces descending order.
            ' Later calls leave m_Desc as other code sets it.
            If Not My.Forms.frmMain.m_bFlagMeeting Then
                m_Desc = True
                My.Forms.frmMain.m_bFlagMeeting = True
            End If
            ' The sort mode comes from the stored SortM setting, not from the value a caller left
            ' in m_nSort. Only 1 to 9 are kept. For example, 4 sorts by leader name, while 12 or 0
            ' becomes 0 and gives the default Code/Nr order. Modes 1 and 6 to 9 also fall into the
            ' default branch further down.
            nWidth = modMiscFunction01.GetSortINI("SortM")
            If nWidth > 0 And nWidth < 10 Then
                m_nSort = nWidth
            Else
                m_nSort = 0
            End If

            If bFlag Then
                sSQL = "SELECT * FROM [" & m_sTable & "] "
            Else
                sSQL = "SELECT Meeting.Nr, Meeting.MeetingLeader, Meeting.MeetingType, " & _
                    "Meeting.Title, Meeting.Initials, Meeting.MeetingDate, Meeting.Documents "
            End If

            ' Modes 4, 2 and 5 need a second join, for Employees or Meeting Type names in the
            ' ORDER BY. The parenthesis opened here is closed right after the MainMeeting join, so
            ' the joins nest as (table INNER JOIN MainMeeting) LEFT JOIN other.
            If m_nSort = 4 Or m_nSort = 2 Or m_nSort = 5 Then
                sSQL = sSQL + "FROM ([" & m_sTable & "] "
            Else
                sSQL = sSQL + "FROM [" & m_sTable & "] "
            End If
            ' The LEFT JOIN keeps meetings with no matching employee or type row. The INNER JOIN
            ' drops meetings whose Code has no MainMeeting entry.
            If m_nSort = 4 Then
                sSQL = sSQL + "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN Employees ON [" & m_sTable & "].MeetingLeader = Employees.Nr "
            ElseIf m_nSort = 2 Or m_nSort = 5 Then
                sSQL = sSQL + "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN [Meeting Type] ON [" & m_sTable & "].MeetingType = [Meeting Type].Nr "
            Else
                sSQL = sSQL + "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code "
            End If

            ' The codes "1" to "4" are also matched numerically against MainMeeting.System. For
            ' example, nTCode "3" gives WHERE ((MainMeeting.System = 3) OR (MainMeeting.Code =
            ' '3') OR ...). Any other code is instead also matched against the meeting table's own
            ' Code column.
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
                nSystem = CDbl(nTCode)
                sSQL = sSQL + "WHERE ((MainMeeting.System = " & nSystem & _
                ") OR (MainMeeting.Code = '" & sCodeText & _
                "') OR (MainMeeting.Group = '" & sCodeText & _
                "') OR (MainMeeting.SubGroup = '" & sCodeText & "')) "
            Else
                sSQL = sSQL + "WHERE ((MainMeeting.Code = '" & sCodeText & _
                "') OR (MainMeeting.Group = '" & sCodeText & _
                "') OR (MainMeeting.SubGroup = '" & sCodeText & _
                "') OR ([" & m_sTable & "].Code = '" & sCodeText & "')) "
            End If

            'søk spesielle type møter
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                ' A blank combo text or the first entry adds no filter. Get100Code turns the
                ' selected text into a code, and an empty result also adds no filter. The code is
                ' placed unquoted, so it is compared as a number.
                sCode = Get100Code(Trim(cbo0.Text))
                If sCode <> "" Then
                    sSQL = sSQL + "AND (" & "[" & m_sTable & "].MeetingType = " & sCode & ") "
                End If
            End If

            'søk spesielle møte ledere
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                sCode = Get100Code(Trim(cbo1.Text))
                If sCode <> "" Then
                    sSQL = sSQL + "AND (" & "[" & m_sTable & "].MeetingLeader = " & sCode & ") "
                End If
            End If


            ' The search text is matched as a prefix against type descriptions, employee first or
            ' last names, and meeting titles. The matching type and employee Nr values are
            ' collected into comma lists for IN clauses.
            If bSearch Then
                ' nWidth is reused here as a length. CShort throws on a text longer than 32767
                ' characters, which jumps to the Catch and returns the statement built so far.
                nWidth = CShort(sTxtSearch.Length)
                If nWidth > 0 Then
                    Dim sLikeText As String = sTxtSearch.Replace("'", "''")
                    DvSQL = Nothing
                    sWhere = "SELECT * FROM [Meeting Type] WHERE Description LIKE '" & sLikeText & "%'"
                    DvSQL = modServiceDeclares.BLLDF.ExecuteDataTable(1, sWhere).DefaultView
                    If DvSQL.Count > 0 Then
                        For i = 0 To DvSQL.Count - 1
                            nNr = CInt(DvSQL.Item(i).Item("Nr").ToString)
                            ' The first Nr starts the list and later ones are appended with
                            ' commas. For types 3 and 7 the list is "3,7".
                            If Len(Trim(SqlTypeNr)) <> 0 Then
                                SqlTypeNr = SqlTypeNr & "," & nNr
                            Else
                                SqlTypeNr = CStr(nNr)
                            End If
                        Next i
                    End If
                    DvSQL = Nothing
                    sWhere = "SELECT * FROM [Employees] WHERE LastName LIKE '" & sLikeText & "%' OR FirstName LIKE '" & sLikeText & "%'"
                    DvSQL = modServiceDeclares.BLLDF.ExecuteDataTable(1, sWhere).DefaultView
                    If DvSQL.Count > 0 Then
                        For i = 0 To DvSQL.Count - 1
                            nNr = CInt(DvSQL.Item(i).Item("Nr").ToString)
                            If Len(Trim(SqlLeaderNr)) <> 0 Then
                                SqlLeaderNr = SqlLeaderNr & "," & nNr
                            Else
                                SqlLeaderNr = CStr(nNr)
                            End If
                        Next i
                    End If

                    ' With types 3,7, leader 12 and text ab, the clause becomes AND
                    ' (([t].Meetingtype IN (3,7)) OR ([t].Title LIKE 'ab%') OR ([t].MeetingLeader
                    ' IN (12))). The title prefix test is always included, and each IN test only
                    ' when its list is not empty.
                    If SqlTypeNr.Length > 0 Then
                        sSearch = "AND (([" & m_sTable & "].Meetingtype IN (" & SqlTypeNr & ")) OR "
                    Else
                        sSearch = "AND ("
                    End If
                    sSearch = sSearch & "([" & m_sTable & "].Title LIKE '" & sLikeText & "%') "

                    If SqlLeaderNr.Length > 0 Then
                        If SqlTypeNr.Length > 0 Then
                            sSearch = sSearch & "OR ([" & m_sTable & "].MeetingLeader IN (" & SqlLeaderNr & "))) "
                        Else
                            sSearch = sSearch & "OR ([" & m_sTable & "].MeetingLeader IN (" & SqlLeaderNr & "))) "
                        End If
                    Else
                        sSearch = sSearch & ")"
                    End If

                End If
            End If  'søk slutt

            If sSearch.Length > 0 Then
                sSQL = sSQL + sSearch
            End If

            ' Modes 4 and 2 sort by names from the joined Employees or Meeting Type table, which
            ' the FROM clause above adds only for those modes (and 5). The default branch ignores
            ' m_Desc and always lists the newest Nr first within each Code.
            Select Case m_nSort
                Case 4
                    If m_Desc Then
                        sSQL = sSQL + "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL + "ORDER By Employees.LastName, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 5
                    If m_Desc Then
                        sSQL = sSQL + "ORDER By [" & m_sTable & "].MeetingDate desc, [Meeting Type].Description;"
                    Else
                        sSQL = sSQL + "ORDER By [" & m_sTable & "].MeetingDate, [Meeting Type].Description;"
                    End If
                Case 3
                    If m_Desc Then
                        sSQL = sSQL + "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        sSQL = sSQL + "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 2
                    If m_Desc Then
                        sSQL = sSQL + "ORDER By [Meeting Type].Description desc;"
                    Else
                        sSQL = sSQL + "ORDER By [Meeting Type].Description;"
                    End If
                Case Else
                    sSQL = sSQL + "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select

        Catch ex As Exception
        Finally
            ' Reset so the mode is not carried into later calls. ShowData has already read
            ' m_nSort, before ShowData1 calls this method, to decide whether to rebuild the
            ' columns.
            m_nSort = 0
        End Try
        Return sSQL
    End Function

    ''' <summary>
    ''' Builds the eight column descriptors in grid order. The index j used by ShowData and
    ''' InitializeButtons is the position in arrGrdCol, and ShowData1 fills row(j) in the same
    ''' order.
    ''' </summary>
    Private Sub LoadGridNames()
        Try
            ' Clearing first lets each call rebuild the array from scratch. ReDim Preserve then
            ' grows it one slot per column.
            arrGrdCol = Nothing
            Dim nCol As Integer = 0
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Nr"
                .ColumnDatafield = "Nr"
                ' A width of 0 marks a column that ShowData hides or replaces. Nr and
                ' MeetingLeader are kept for lookups but not shown.
                .ColumnWidth = 0
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "InitialsNr"
                .ColumnDatafield = "MeetingLeader"
                .ColumnWidth = 0
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Meeting Type"
                .ColumnDatafield = "MeetingType"
                .ColumnWidth = 150
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Agenda/Title"
                .ColumnDatafield = "Title"
                ' The title column takes the width left over from the grid: grd.Width - 951 + 410
                ' is grd.Width - 541, so a 1000-pixel grid gives 459.
                .ColumnWidth = grd.Width - 951 + 410
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Meeting Leader"
                .ColumnDatafield = "Initials"
                .ColumnWidth = 120
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Meeting Date"
                .ColumnDatafield = "MeetingDate"
                .ColumnWidth = 110
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "LookUp0"
                .ColumnDatafield = "LookUp0"
                .ColumnWidth = 0
                .ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            End With
            ' --- End of Column
            nCol = nCol + 1
            ReDim Preserve arrGrdCol(nCol)
            With arrGrdCol(nCol)
                .ColumnName = "Documents"
                .ColumnDatafield = "Documents"
                .ColumnWidth = 70
                .ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
            End With
            ' --- End of Column

        Catch ex As Exception
        End Try
    End Sub

    Public Sub ShowData()
        ' *********************************************************************************
        '   Description:    Creates the columns that will be shown in the datagrid.
        '                   It also sets the width and the datatype of each column.
        '   Parameters:     
        '   Returns:        
        '   Created:        27.11.2003
        '   Changed:        03.12.2003
        '                   
        ' *********************************************************************************
        Dim j As Short
        Dim Column As DataGridViewTextBoxColumn = Nothing
        Dim m_sTxt As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A nonzero m_nSort keeps the existing columns and only reloads the rows.
            If m_nSort = 0 Then
                ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                LoadGridNames()
                ' InitializeButtons reads arrGrdCol(2), (4) and (7), so it must follow
                ' LoadGridNames.
                InitializeButtons()
                ClearDetails()
                ' Columns are added in order j = 0 to 7, so grd.Columns(j) below is the column
                ' just added. Positions 2, 4, 6 and 7 take the shared objects set up by
                ' InitializeButtons, and the rest are new text columns.
                For j = 0 To 7
                    If Not j = 2 And Not j = 4 And Not j = 6 And Not j = 7 Then
                        Column = New DataGridViewTextBoxColumn
                        With Column
                            ' The header comes from the language profile key grd_col plus j, and
                            ' falls back to the descriptor's ColumnName when the key is empty.
                            m_sTxt = profile.ReadProfileString(Me.Name, "grd_col" & j, g_sFrmLngFile)
                            If m_sTxt = "" Then m_sTxt = arrGrdCol(j).ColumnName
                            .Name = arrGrdCol(j).ColumnName
                            .HeaderText = m_sTxt
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(j).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(j).ColumnAlignment
                            ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                            .Width = Math.Max(arrGrdCol(j).ColumnWidth, .MinimumWidth)
                        End With
                        grd.Columns.Add(Column)
                        If j = 0 Or j = 1 Then
                            grd.Columns(j).Visible = False
                        End If
                    Else
                        Select Case j
                            Case 2
                                grd.Columns.Add(gCo)
                            Case 4
                                grd.Columns.Add(gCo1)
                            Case 6
                                grd.Columns.Add(gB)
                            Case 7
                                grd.Columns.Add(gC)

                        End Select
                    End If
                Next
            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If

            ' Rows are filled before SetGrdWidth and GrdRowChange, so both work on the loaded
            ' rows.
            ShowData1()
            SetGrdWidth()
            GrdRowChange()
            grd.ContextMenuStrip = MenuStrip

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
            ' A RowCount of 1 is treated as a grid with no loaded meetings; ShowData1 likewise
            ' needs more than one row before showing details.
            If grd.RowCount = 1 Then
                DisableMainKeys()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Runs CreateSQL(False) and turns each result row into an eight-cell string row that matches
    ''' the column order from LoadGridNames.
    ''' </summary>
    Public Sub ShowData1()
        Dim nDocumentStatus As Boolean = False
        Dim DvMSS, DvEMP As DataView
        DvMSS = Nothing
        DvEMP = Nothing
        Dim sSQL As String
        Dim i As Integer = 0
        Dim MeetingDate As String = String.Empty
        Dim sEMPnr As String = String.Empty
        Dim MeetingLeader, MeetingType As String
        MeetingLeader = String.Empty
        MeetingType = String.Empty
        Dim aid As Integer

        Try
            sSQL = CreateSQL(False)
            DvMSS = modServiceDeclares.BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If DvMSS.Count <> 0 Then
                EnabledGrp()
                For i = 0 To DvMSS.Count - 1
                    With DvMSS
                        ' A null Documents value makes CBool throw. The outer Catch then ends the
                        ' load with only the rows added so far.
                        nDocumentStatus = CBool(.Item(i).Item("Documents"))
                        If .Item(i).Item("MeetingDate").ToString <> "" Then
                            MeetingDate = Format(CDate(.Item(i).Item("MeetingDate").ToString), g_sDateFormat)
                        Else
                            MeetingDate = ""
                        End If
                        ' A leader value of 0 or blank counts as no leader. The value is turned
                        ' into display text with Get4Combo(…, 1) and back into a number with
                        ' Get100Code, and the row is kept only if Employees has that Nr with
                        ' Inactive = 0. A failed lookup or conversion also clears the leader.
                        If .Item(i).Item("MeetingLeader").ToString <> "" And .Item(i).Item("MeetingLeader").ToString <> "0" Then
                            Try
                                MeetingLeader = Get4Combo(.Item(i).Item("MeetingLeader").ToString, 1)
                                aid = CInt(Get100Code(MeetingLeader))
                                sEMPnr = "SELECT * FROM Employees WHERE (Employees.Nr = " & aid & _
                                 ") AND (Employees.Inactive = 0)"
                                DvEMP = modServiceDeclares.BLLDF.ExecuteDataTable(1, sEMPnr).DefaultView
                                If DvEMP.Count = 0 Then
                                    MeetingLeader = ""
                                End If
                            Catch exLeader As Exception
                                MeetingLeader = ""
                            End Try
                        Else
                            MeetingLeader = ""
                        End If

                        If .Item(i).Item("MeetingType").ToString <> "" And .Item(i).Item("MeetingType").ToString <> "0" Then
                            ' Selector 2 matches the one passed to ShowDatagridviewCombo for the
                            ' type column gCo, so the text fits that combo's items.
                            MeetingType = Get4Combo(.Item(i).Item("MeetingType").ToString, 2)
                        Else
                            MeetingType = ""
                        End If

                        ' row(1) keeps the raw leader Nr for the hidden column, while row(4) holds
                        ' the text for the leader combo. row(6) stays empty because the button
                        ' column shows its own text, and row(7) is "True" or "False".
                        Dim row(7) As String
                        row(0) = .Item(i).Item("Nr").ToString
                        row(1) = .Item(i).Item("MeetingLeader").ToString
                        row(2) = MeetingType
                        row(3) = .Item(i).Item("Title").ToString
                        row(4) = MeetingLeader
                        row(5) = MeetingDate
                        row(6) = ""
                        row(7) = CStr(nDocumentStatus)
                        ' Meetings whose leader was cleared above (none, inactive or failed
                        ' lookup) are not shown at all.
                        If MeetingLeader <> "" Then
                            grd.Rows.Add(row)
                            grd.ContextMenuStrip = MenuStrip
                        End If
                    End With
                Next i
                ' Mono raises CellValueChanged for each cell of a row added with its values, and
                ' SelectionChanged before they are in: the loaded rows are no edit, and the details
                ' show the current row.
                bChanged = False : nIndex = -1
                If grd.RowCount > 1 Then ShowDetails(grd.CurrentRow.Index)
                Me.cmd4.Enabled = True
            Else
                ' With no result rows, selection stays on the first grid row and the details panel
                ' is cleared.
                grd.Rows(0).Selected = True
                grd.SelectedCells(3).Selected = True
                ClearDetails()
                cmd4.Enabled = False
            End If
            ' Copying a meeting is enabled only when more than one grid row exists, matching the
            ' RowCount tests in ShowData.
            If grd.Rows.Count > 1 Then
                My.Forms.frmMain.CopyMeeting.Enabled = True
            Else
                My.Forms.frmMain.CopyMeeting.Enabled = False
            End If
        Catch ex As Exception
        Finally
            m_nSort = 0
        End Try
    End Sub


    ''' <summary>
    ''' Configures the shared column objects before ShowData adds them. gCo is the type column, gCo1
    ''' the leader column, gC the documents column and gB the button column. It reads arrGrdCol, so
    ''' if LoadGridNames has not run, the indexing throws and the Catch leaves the columns partly
    ''' set up.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim sTitle As String = String.Empty
        Try
            With gCo
                sTitle = profile.ReadProfileString(Me.Name, "grd_col" & 2, g_sFrmLngFile)
                If sTitle = "" Then sTitle = arrGrdCol(2).ColumnName
                .Name = arrGrdCol(2).ColumnName
                .HeaderText = sTitle
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 150
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ' The combo for the type column is filled with selector 2 and the leader column with
            ' selector 1. ShowData1 passes the same selectors to Get4Combo for those columns.
            ShowDatagridviewCombo(gCo, 2, True)

            With gCo1
                sTitle = profile.ReadProfileString(Me.Name, "grd_col" & 4, g_sFrmLngFile)
                If sTitle = "" Then sTitle = arrGrdCol(4).ColumnName
                .Name = arrGrdCol(4).ColumnName
                .HeaderText = sTitle
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 145
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ShowDatagridviewCombo(gCo1, 1, True)

            With gC
                sTitle = profile.ReadProfileString(Me.Name, "grd_col" & 7, g_sFrmLngFile)
                If sTitle = "" Then sTitle = arrGrdCol(7).ColumnName
                .Name = arrGrdCol(7).ColumnName
                .HeaderText = sTitle
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                ' The documents column is read-only in the grid; ShowData1 sets its value from the
                ' Documents field.
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With gB
                .Text = "..."
                ' UseColumnTextForButtonValue makes every button cell show the column's "..." text
                ' whatever the cell value is, which is why ShowData1 leaves row(6) empty.
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
