''' <summary>
''' Copies the detail rows of one meeting into another meeting. The form lists the rows of the
''' Meeting table, newest number first. Two combo boxes filter that list by meeting type and by
''' meeting leader. Selecting or clicking a row stores its number in nNr, and the selected meeting's
''' detail items are shown as a System/Group/Subgroup/Element tree. Confirming with cmd0 reads every
''' MDetails row of meeting nNr and inserts a copy of each under m_nNrCopyA, the meeting number that
''' was read from frmMeetingS when the form loaded.
''' </summary>
Public Class frmCopyAgenda
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Table names are spliced into SQL between brackets; m_sTable feeds the grid query, and
    ''' m_sTableMD feeds the tree query, the node lookups and the copy's source query.
    ''' </summary>
    Private m_sTable As String = "Meeting"
    Private m_sTableMD As String = "MDetails"
    ''' <summary>
    ''' When m_nSort is 0, ShowData rebuilds the grid columns; otherwise it only clears the rows.
    ''' ShowData, ShowData1 and CreateSQL each reset it to 0.
    ''' </summary>
    Private m_nSort As Short
    Private m_nOldSort As Short
    ''' <summary>
    ''' Number of the source meeting, taken from the selected or clicked grid row. CreateSQL1,
    ''' ReturnFilter1 and CopyMDetails all read this field.
    ''' </summary>
    Private nNr As Integer
    Private m_Desc As Boolean
    ''' <summary>
    ''' Result of the last tree query, replaced on each ShowDataTv call.
    ''' </summary>
    Private m_dvTemp As DataView

    ''' <summary>
    ''' Target meeting number for the copy; CopyMDetails writes it into each new row's Meeting
    ''' field.
    ''' </summary>
    Public m_nNrCopyA As Integer
#End Region

    ''' <summary>
    ''' The combos are filled before ShowData, so CreateSQL sees their items when it builds the
    ''' first filtered list.
    ''' </summary>
    Private Sub frmCopyAgenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)

        ShowCombo(cbo0, 2, False, "")
        ShowCombo(cbo1, 1, False, "")

        ShowData()

        ' Read after the grid has loaded; it is used only when cmd0 runs the copy.
        m_nNrCopyA = frmMeetingS.nNr
    End Sub

    ''' <summary>
    ''' Rebuilds the shared arrGrdCol with four entries. Their order is the column order in ShowData
    ''' and must match the value order of each row in ShowData1. ColumnName also becomes each
    ''' column's Name, which is how grd.Item("Nr", …) finds the number column.
    ''' </summary>
    Private Sub LoadGridNames()
        '-----------------------
        '---load DB field names
        '---to be used with column headers
        '-----------------------
        On Error Resume Next
        ' Erase drops the previous form's entries; each ReDim Preserve then grows the array by one
        ' while keeping the entries already set.
        Erase arrGrdCol
        Dim nIndex As Integer = 0
        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Nr"
        arrGrdCol(nIndex).ColumnDatafield = "Nr"
        arrGrdCol(nIndex).ColumnWidth = 80
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        nIndex = nIndex + 1
        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Meeting Type"
        arrGrdCol(nIndex).ColumnDatafield = "MeetingType"
        arrGrdCol(nIndex).ColumnWidth = 130
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nIndex = nIndex + 1
        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Agenda/Title"
        arrGrdCol(nIndex).ColumnDatafield = "Title"
        arrGrdCol(nIndex).ColumnWidth = 330
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nIndex = nIndex + 1
        ReDim Preserve arrGrdCol(nIndex)
        arrGrdCol(nIndex).ColumnName = "Meeting Leader"
        arrGrdCol(nIndex).ColumnDatafield = "Initials"
        arrGrdCol(nIndex).ColumnWidth = 120
        arrGrdCol(nIndex).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    Public Sub ShowData()

        Dim sCaption As String = String.Empty
        Dim sText As String = String.Empty
        Dim oCol As DataGridViewTextBoxColumn = Nothing
        Dim i As Short
        Try
            Cursor = Cursors.WaitCursor
            ' With m_nSort at 0 the columns are dropped and recreated, so header texts are re-read
            ' from the language file on every reload.
            If m_nSort = 0 Then
                ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                If grd.Columns.Count > 0 Then grd.Columns.Clear()

                LoadGridNames()

                ' The bound 3 matches the four entries LoadGridNames creates; adding a column
                ' means changing both places.
                For i = 0 To 3
                    oCol = New DataGridViewTextBoxColumn()

                    With oCol
                        ' A header text stored under "grd_col" plus the index in the form's
                        ' language section wins; when none is stored, the English ColumnName is
                        ' used.
                        sText = profile.ReadProfileString(Me.Name, "grd_col" & i, g_sFrmLngFile)
                        If sText = "" Then
                            sText = arrGrdCol(i).ColumnName
                        End If


                        ' Name stays the untranslated ColumnName even when HeaderText is
                        ' translated, so lookups by "Nr" work in every language.
                        .Name = arrGrdCol(i).ColumnName
                        .HeaderText = sText
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' LoadGridNames sets no ColumnFormat, so each column gets whatever value
                        ' its arrGrdCol entry holds.
                        .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                        .Width = arrGrdCol(i).ColumnWidth
                    End With

                    grd.Columns.Add(oCol)
                Next

            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If


            ' Rows are added first; GrdRowChange then sizes each row to its content.
            ShowData1()
            GrdRowChange()

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
            ' Errors in the load are swallowed; the cursor is restored and m_nSort reset whether
            ' or not loading succeeded.
            m_nSort = 0
            ' DisableMainKeys is called when the grid ends up holding exactly one row.
            If grd.RowCount = 1 Then DisableMainKeys()
        End Try

    End Sub
    ''' <summary>
    ''' Runs CreateSQL's query and adds one grid row per Meeting record. Type and leader codes are
    ''' turned into their display texts on the way in.
    ''' </summary>
    Public Sub ShowData1()
        Dim dvTemp As DataView = Nothing
        Dim bIsEmpty As Boolean = False
        Dim sTempSQL As String = String.Empty
        Dim nIndex As Integer = 0
        '---------------------------------------------------
        '---add here a Select statement: any table
        '---do not forget the order parameter
        '---------------------------------------------------
        Dim strGrdvalues() As String
        Dim sMeetingLeader As String = String.Empty
        Dim sMeetingType As String = String.Empty
        Dim nRowIndex As Integer = 0
        Try
            sTempSQL = CreateSQL(False)

            dvTemp = BLLDF.ExecuteDataTable(1, sTempSQL).DefaultView
            ' With no records, no rows are added and the explicit SelectionChanged call below is
            ' skipped.
            If dvTemp.Count = 0 Then
            Else
                For nIndex = 0 To dvTemp.Count - 1
                    With dvTemp
                        ' An empty leader or a code of "0" shows as a blank cell; any other code
                        ' is looked up through Get4Combo with list 1. The type below uses list 2.
                        If .Item(nIndex)("MeetingLeader").ToString <> "" And .Item(nIndex)("MeetingLeader").ToString <> "0" Then
                            sMeetingLeader = Get4Combo(.Item(nIndex)("MeetingLeader").ToString, 1)
                        Else
                            sMeetingLeader = ""
                        End If
                        If .Item(nIndex)("MeetingType").ToString <> "" And .Item(nIndex)("MeetingType").ToString <> "0" Then
                            sMeetingType = Get4Combo(.Item(nIndex)("MeetingType").ToString, 2)
                        Else
                            sMeetingType = ""
                        End If

                        ' Values are in the column order set by LoadGridNames: Nr, type, title,
                        ' leader.
                        strGrdvalues = New String() {.Item(nIndex)("Nr").ToString, sMeetingType, .Item(nIndex)("Title").ToString, sMeetingLeader}

                        nRowIndex = grd.Rows.Add(strGrdvalues)
                    End With
                Next
                ' Mono raises SelectionChanged before the row's values are in: the current row's
                ' meeting and agenda are read again.
                grd_SelectionChanged(grd, EventArgs.Empty)
            End If

        Catch ex As Exception

        Finally
            m_nSort = 0
            dvTemp = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Builds the grid query. Rows whose Code is '0' are excluded, the optional type and leader
    ''' filters come from cbo0 and cbo1, and rows are sorted newest number first. bFlag does not
    ''' affect the text.
    ''' </summary>
    Private Function CreateSQL(ByVal bFlag As Boolean) As String
        Dim sSQL As String = String.Empty
        Dim sWhatCode As String = String.Empty

        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (Code <> '0') "
            ' A combo filters only when its text is non-blank and its first item is not selected;
            ' index 0 means no filter.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                sWhatCode = Get100Code(Trim(cbo0.Text))
                If sWhatCode <> "" Then
                    ' The code is appended unquoted, as a numeric comparison. For example, a type
                    ' whose Get100Code result is 5 gives "AND ([Meeting].MeetingType = 5)". An
                    ' empty code adds no condition.
                    sSQL = sSQL & "AND ([" & m_sTable & "].MeetingType = " & sWhatCode & ") "
                End If
            End If
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                sWhatCode = Get100Code(Trim(cbo1.Text))
                If sWhatCode <> "" Then
                    sSQL = sSQL & "AND ([" & m_sTable & "].MeetingLeader = " & sWhatCode & ") "
                End If
            End If
            ' Descending Nr puts the most recent meetings at the top of the grid.
            sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;"

        Catch ex As Exception

        Finally
            m_nSort = 0
        End Try
        CreateSQL = sSQL
    End Function
    ''' <summary>
    ''' Resizes every row to fit its cells, except the header. With one row or fewer, nothing is
    ''' resized.
    ''' </summary>
    Public Sub GrdRowChange()
        Dim nIndex As Integer
        '--- sometimes leaves white space in row
        '--- in listviews created from RG
        If grd.Rows.Count > 1 Then
            For nIndex = 0 To grd.RowCount - 1
                grd.AutoResizeRow(nIndex, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Select(0, 0) puts the caret at the start with nothing highlighted. The same is done on focus
    ''' and on mouse capture changes.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, cbo1.GotFocus
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    ''' <summary>
    ''' A new choice in either combo moves focus on and reloads the grid with the new filter. The
    ''' reload is skipped while bShowcombo is True.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        SelectNextControl(ActiveControl, True, True, True, True)
        If Not bShowcombo Then ShowData()
    End Sub

    ''' <summary>
    ''' Fills lst with an empty first line, then one "- Description" line per MDetails row of the
    ''' current grid meeting, ordered by Code.
    ''' </summary>
    Private Sub LstDetails()
        Dim dvTemp As DataView
        Dim i As Short
        Dim nNr As Integer
        Dim sSQL As String
        Dim sList As String
        Try
            lst.Items.Clear()
            ' Without a current row this throws; the Catch swallows it and leaves lst cleared.
            nNr = CInt(grd.Item("Nr", grd.CurrentRow.Index).Value)
            sSQL = "SELECT * FROM MDetails WHERE Meeting = " & nNr & " ORDER BY Code"
            dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvTemp.Count > 0 Then
                lst.Items.Add("")
                For i = 0 To dvTemp.Count - 1
                    With dvTemp(i)
                        sList = "- " & .Item("Description").ToString
                        lst.Items.Add(sList)
                    End With
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A press on a data cell sets nNr to that row's number even if the selection does not change.
    ''' The header row has index -1 and is ignored.
    ''' </summary>
    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        If e.RowIndex <> -1 Then
            nNr = grd.Item("Nr", e.RowIndex).Value
        End If
    End Sub

    ''' <summary>
    ''' Each selection change makes the current row the copy source and redraws the detail tree for
    ''' it.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        If grd.RowCount > 0 Then
            nNr = grd.Item("Nr", grd.CurrentRow.Index).Value
            Call ShowDataTv()
        End If
    End Sub
    ''' <summary>
    ''' Builds the tree query: MDetails rows with a non-zero System that belong to meeting nNr or to
    ''' meeting 0.
    ''' </summary>
    Private Function CreateSQL1() As String
        Dim sSQL As String = String.Empty
        Dim bFlag As Boolean
        On Error Resume Next

        ' Sorting by Kind first adds all systems before groups, groups before subgroups, and so
        ' on. This matters because each child is attached by finding its parent node already in
        ' the tree.
        sSQL = "SELECT [" & m_sTableMD & "].System, [" & m_sTableMD & "].Element, [" _
        & m_sTableMD & "].[Group], [" & _
         m_sTableMD & "].Subgroup, [" & m_sTableMD & "].Kind, [" & _
         m_sTableMD & "].Code, [" & m_sTableMD & "].Description, [" & m_sTableMD & "].Nr " & _
         "From [" & m_sTableMD & "] " & _
         "Where ((([" & m_sTableMD & "].System) <> 0) AND ((([" & m_sTableMD & "].Meeting) = " & nNr & ") OR (([" & m_sTableMD & "].Meeting) = 0))) " & _
         "ORDER BY [" & m_sTableMD & "].Kind, [" & m_sTableMD & "].System, [" & _
                   m_sTableMD & "].Group, [" & m_sTableMD & "].[Subgroup], [" & m_sTableMD & "].Element;"

        bFlag = True
        CreateSQL1 = sSQL
    End Function

    ''' <summary>
    ''' Redraws tView from CreateSQL1's rows. Kind gives the depth: 0 is a root, 1 goes under its
    ''' System, 2 under System/Group, 3 under System/Group/Subgroup, and 4 under
    ''' System/Group/Subgroup/Element. Parents are found by key through ReturnFilter1.
    ''' </summary>
    Public Sub ShowDataTv()
        Dim nNr As Integer
        Dim nKind As Short
        Dim nSystem As Short
        Dim sCodeDesc As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim NC As TreeNodeCollection
        Dim nNodeG As Short
        Dim nNodeSG As Short
        Dim nNodeE As Short
        Dim nRowIndex As Short
        Dim tmpNodes() As TreeNode
        Dim nTempNode As TreeNode
        Dim tmpnodessg() As TreeNode
        Dim tmpNodeG() As TreeNode
        Dim sNodeG As String = String.Empty
        Dim sSG As String = String.Empty
        Dim sNodeE As String = String.Empty
        Dim sCode As String
        Dim sDesc As String
        Dim tv As TreeView = Nothing

        ' Under Resume Next, a statement that fails is skipped; for example, indexing an empty
        ' Find result means that row's node is simply not added.
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        tv = tView
        tv.Nodes.Clear()

        sSQL = CreateSQL1()

        m_dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If m_dvTemp.Count <> 0 Then
            For nRowIndex = 0 To m_dvTemp.Count - 1
                nNr = CInt(m_dvTemp(nRowIndex)("Nr").ToString)
                nKind = CShort(m_dvTemp(nRowIndex)("Kind").ToString)
                nSystem = CShort(m_dvTemp(nRowIndex)("System").ToString)

                sCode = m_dvTemp(nRowIndex)("Code").ToString
                sDesc = m_dvTemp(nRowIndex)("Description").ToString
                ' Each node's key and text are the same: "Code - Description", or just the Code
                ' when the description is empty. Parent lookups search for this string.
                If sDesc.Length > 0 Then sCode = sCode & " - " & sDesc

                ' The System, Group, Subgroup and Element columns hold the codes of the node's
                ' ancestors.
                Select Case nKind
                    Case 0
                        'code only
                        nTempNode = tv.Nodes.Add(sCode, sCode)
                    Case Else
                        'get the group code for the node
                        sNodeG = m_dvTemp(nRowIndex)("Group").ToString
                        'get the sub-group code for the node
                        sSG = m_dvTemp(nRowIndex)("SubGroup").ToString
                        'get the element code for the node
                        sNodeE = m_dvTemp(nRowIndex)("Element").ToString

                        Select Case nKind - 1
                            Case 0
                                ' Kind 1: the System code is turned into its "Code - Description"
                                ' key, and the node is added under the root with that key.
                                sCodeDesc = ReturnFilter1(nSystem, m_sTableMD)
                                NC = tv.Nodes
                                tmpNodes = NC.Find(sCodeDesc, True)
                                nTempNode = tv.Nodes(tmpNodes(0).Index).Nodes.Add(sCode, sCode)
                            Case 1
                                sCodeDesc = ReturnFilter1(nSystem, m_sTableMD)
                                NC = tv.Nodes
                                tmpnodessg = NC.Find(sCodeDesc, True)
                                ' Kind 2: the group node is found anywhere in the tree, but its
                                ' Index is that of its position under its parent, and this
                                ' position is used under the system root.
                                sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                If sCodeDesc.Length <> 0 Then
                                    NC = tv.Nodes
                                    tmpNodeG = NC.Find(sCodeDesc, True)
                                    nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(tmpNodeG(0).Index).Nodes.Add(sCode, sCode)
                                End If
                            Case 2
                                sCodeDesc = ReturnFilter1(nSystem, m_sTableMD)
                                NC = tv.Nodes
                                tmpnodessg = NC.Find(sCodeDesc, True)
                                ' Kind 3: when the subgroup code has no matching row, the node
                                ' goes directly under the group; otherwise it goes under
                                ' System/Group/Subgroup.
                                sCodeDesc = ReturnFilter1(sSG, m_sTableMD)
                                If sCodeDesc.Length <= 0 Then
                                    sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                    NC = tv.Nodes
                                    tmpNodeG = NC.Find(sCodeDesc, True)
                                    nNodeG = CShort(tmpNodeG(0).Index)

                                    nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(nNodeG).Nodes.Add(sCode, sCode)

                                    'System, Group, Description
                                    Continue For
                                Else
                                    If sCodeDesc.Length <> 0 Then
                                        NC = tv.Nodes
                                        tmpNodeG = NC.Find(sCodeDesc, True)
                                        nNodeSG = CShort(tmpNodeG(0).Index)

                                        sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                        tmpNodeG = NC.Find(sCodeDesc, True)
                                        nNodeG = CShort(tmpNodeG(0).Index)

                                        nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(nNodeG).Nodes(CInt(nNodeSG)).Nodes.Add(sCode, sCode)
                                    End If
                                End If
                            Case 3
                                sCodeDesc = ReturnFilter1(nSystem, m_sTableMD)
                                NC = tv.Nodes
                                tmpnodessg = NC.Find(sCodeDesc, True)
                                ' Kind 4: first the element is tried, then the subgroup, then the
                                ' group. The node is hung under the deepest ancestor that has a
                                ' matching row.
                                sCodeDesc = ReturnFilter1(sNodeE, m_sTableMD)
                                If sCodeDesc.Length <= 0 Then
                                    sCodeDesc = ReturnFilter1(sSG, m_sTableMD)
                                    If sCodeDesc.Length <> 0 Then
                                        NC = tv.Nodes
                                        tmpNodeG = NC.Find(sCodeDesc, True)
                                        nNodeSG = CShort(tmpNodeG(0).Index)

                                        sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                        tmpNodeG = NC.Find(sCodeDesc, True)
                                        nNodeG = CShort(tmpNodeG(0).Index)

                                        nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(nNodeG).Nodes(CInt(nNodeSG)).Nodes.Add(sCode, sCode)

                                        'System, Group, SubGroup, Description
                                        Continue For
                                    End If
                                End If
                                ' Reached when neither element nor subgroup produced a key; the
                                ' node goes under System/Group.
                                If sCodeDesc.Length <= 0 Then
                                    sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                    NC = tv.Nodes
                                    tmpNodeG = NC.Find(sCodeDesc, True)
                                    nNodeG = CShort(tmpNodeG(0).Index)

                                    nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(nNodeG).Nodes.Add(sCode, sCode)

                                    'System, Group, Description
                                    Continue For
                                Else
                                    If sCodeDesc.Length <> 0 Then
                                        If sCodeDesc.Length <> 0 Then
                                            NC = tv.Nodes
                                            tmpNodeG = NC.Find(sCodeDesc, True)
                                            nNodeE = CShort(tmpNodeG(0).Index)

                                            sCodeDesc = ReturnFilter1(sNodeG, m_sTableMD)
                                            tmpNodeG = NC.Find(sCodeDesc, True)
                                            nNodeG = CShort(tmpNodeG(0).Index)

                                            sCodeDesc = ReturnFilter1(sSG, m_sTableMD)
                                            tmpNodeG = NC.Find(sCodeDesc, True)
                                            nNodeSG = CShort(tmpNodeG(0).Index)

                                            ' All three ancestor positions come from Find results
                                            ' and are applied as child positions along the path,
                                            ' starting from the system root.
                                            nTempNode = tv.Nodes(tmpnodessg(0).Index).Nodes(nNodeG).Nodes(CInt(nNodeSG)).Nodes(CInt(nNodeE)).Nodes.Add(sCode, sCode)
                                        End If
                                    End If
                                End If
                        End Select
                End Select
            Next
        End If
        ' Every level is shown expanded after each redraw.
        Call tv.ExpandAll()

        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Finds the first MDetails row of meeting nNr whose Code equals sWhatCode and returns "Code -
    ''' Description", or an empty string when no row matches. Only meeting nNr is searched, not
    ''' meeting 0.
    ''' </summary>
    Public Function ReturnFilter1(ByVal sWhatCode As String, ByVal m_stableMD As String) As String
        Dim sDesc As String
        Dim dvTemp As DataView
        Dim sSQL As String
        On Error Resume Next
        'get the sub-group description for sub-group node
        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_stableMD & "].* "
        sSQL = sSQL & "FROM [" & m_stableMD & "] "
        ' Single quotes are doubled, so a code such as O'K becomes 'O''K' inside the SQL literal.
        sSQL = sSQL & "WHERE (([" & m_stableMD & "].[Code]='" & Replace(sWhatCode, "'", "''") & "')) "
        sSQL = sSQL & "AND (([" & m_stableMD & "].[Meeting]=" & nNr & "))"
        dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If dvTemp.Count <> 0 Then
            ' For example, Code "A1" with Description "Intro" gives "A1 - Intro", the same key
            ' ShowDataTv gives that node.
            sDesc = dvTemp(0)("Code").ToString & " - " & dvTemp(0)("Description").ToString
            ReturnFilter1 = sDesc
        Else
            ReturnFilter1 = ""
        End If
    End Function

    ''' <summary>
    ''' Closes the form without copying anything.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Dispose()
    End Sub

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not start the copy.
        If MsgBox(ShowMessage(443), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
            ' The form closes after the copy whether or not every row was written; CopyMDetails
            ' reports a failure first.
            CopyMDetails()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Inserts one new MDetails row under m_nNrCopyA for each MDetails row of meeting nNr. Nr is
    ''' not among the fields written, so the source row's number is not copied.
    ''' </summary>
    Private Sub CopyMDetails()
        Dim dvTemp As DataView = Nothing
        Dim nCount As Short
        Dim sSQL As String
        Dim j As Short
        Dim drv As DataRowView
        Dim sDate As String

        Try
            ' Unlike the tree query, this copies every row of meeting nNr regardless of System,
            ' and rows of meeting 0 are not included.
            sSQL = "SELECT * FROM [" & m_sTableMD & "] " & _
                   "WHERE [" & m_sTableMD & "].Meeting = " & nNr & " "

            dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView


            If dvTemp.Count > 0 Then
                For nCount = 0 To dvTemp.Count - 1
                    drv = dvTemp(nCount)

                    ' The shared arrField is rebuilt from empty for each source row, so no field
                    ' from the previous row carries over.
                    Erase arrField
                    j = 0
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Code"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("Code").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Description"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("Description").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "System"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("System").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing


                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Kind"
                    ' Val turns the text into a number without quotes; empty or non-numeric text
                    ' becomes 0.
                    arrField(j).Value = Val(Trim(drv("Kind").ToString))
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Group"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("Group").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "SubGroup"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("SubGroup").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "PResponsible"
                    arrField(j).Value = Val(Trim(drv("PResponsible").ToString))
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "PNote"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("PNote").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing


                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "PTime"
                    ' The # delimiters mark a date literal in the SQL text; an empty PTime is Null.
                    If IsDate(drv("PTime")) Then arrField(j).Value = "#" & F.CheckForQuote(Trim(drv("PTime").ToString)) & "#" Else arrField(j).Value = "Null"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "TResponsible"
                    arrField(j).Value = Val(Trim(drv("TResponsible").ToString))
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "TNote"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("TNote").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "TPositionType"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("TPositionType").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "TDueDate"
                    ' An empty TDueDate is copied as Null. The escaped slashes keep "/" literal
                    ' whatever the culture's date separator is.
                    sDate = ""
                    ' A valid due date is re-parsed and written as month/day/year between # signs,
                    ' so the SQL text does not depend on how the culture formats dates.
                    If IsDate(drv("TDueDate")) Then sDate = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(drv("TDueDate").ToString))), "MM\/dd\/yyyy") & "#"
                    If sDate.Length > 0 Then
                        arrField(j).Value = sDate
                    Else
                        arrField(j).Value = "Null"
                    End If
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "TPriority"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("TPriority").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Duration"
                    arrField(j).Value = "'" & F.CheckForQuote(Trim(drv("Duration").ToString)) & "'"
                    arrField(j).Validate = False
                    arrField(j).bNum = False
                    arrField(j).Label = Nothing
                    arrField(j).Textbox = Nothing

                    ' Each row is added to the target meeting m_nNrCopyA rather than the source
                    ' meeting nNr.
                    j = j + 1
                    ReDim Preserve arrField(j)
                    arrField(j).Name = "Meeting"
                    arrField(j).Value = m_nNrCopyA

                    ' The first failing insert stops the loop. Rows already inserted stay, and the
                    ' rest are not copied.
                    If Not BLLDF.AddData(1, arrField, "MDetails") Then Throw New Exception(Err.Description)

                Next
            End If

        Catch ex As Exception
            ' The error text is shown before cmd0_Click closes the form.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

End Class
