' Handles the grid and lookup buttons of a meeting list form and writes one edited grid row back
' to the database through BLLDF. Cell edits set bChanged, remember the row in the form field
' nIndex and copy nTCode into nCTCode. SaveDataRow reads those values, builds the shared arrField
' and arrWhere descriptor arrays, and either updates or inserts the row. Mouse-down drives row
' selection, dragging a meeting number and which context-menu items are on. Double-click replaces
' this MDI child with the frmMeetingS details form. Header clicks re-sort through ShowData and
' persist the sort choice.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports inntact.DAL
Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    Private Sub lkp1_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lkp2.Click, lkp1.Click

        Try
            ' One handler serves both lookup buttons, so the button's Name decides which branch
            ' runs.
            Dim Index As String = DirectCast(eventSender, Button).Name
            Select Case Index
                Case "lkp1"
                    DateLookup(msk0)
                    ' Flags that the date in msk0 may have changed through the lookup.
                    bTChange = True
                Case "lkp2"
                    ' The text form is used modally: its sText is loaded before ShowDialog and
                    ' read back afterwards. Dispose runs last, so the next use starts from a fresh
                    ' instance.
                    frmTextRTF.sText = rtf0.Rtf
                    frmTextRTF.ShowDialog()
                    rtf0.Rtf = frmTextRTF.sText
                    rtf0.Focus()
                    frmTextRTF.Dispose()
            End Select

        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd_CellDoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick

        Dim bFlagE As Boolean
        Dim nColIndex As Integer
        bFlagE = False
        Try

            With grd
                ' Goes on only when the grid has more than one row.
                If .RowCount - 1 > 0 Then
                    nColIndex = eventArgs.ColumnIndex
                    ' A double-click while column 4 or 2 is being edited is left to the editor.
                    ' Exit Sub still runs the Finally block, and with bFlagE still False it clears
                    ' bChanged.
                    If grd(4, eventArgs.RowIndex).IsInEditMode = True Or grd(2, eventArgs.RowIndex).IsInEditMode = True Then Exit Sub
                    If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                        If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                            ' Only a data row clicked outside the gB column opens the details
                            ' form. A header row or a gB click falls through to the date lookup
                            ' below.
                            If Not (eventArgs.RowIndex >= 0 AndAlso eventArgs.ColumnIndex <> grd.Columns("gB").Index) _
                            Or eventArgs.RowIndex < 0 Then
                                bFlagE = True
                            Else
                                frmMain.cbo0.Enabled = True
                                ' The first entry of cbo1 selects the structured meeting mode in
                                ' frmMain.
                                If cbo1.SelectedIndex = 0 Then
                                    frmMain.m_bFlagMeetStruct = True
                                Else
                                    frmMain.m_bFlagMeetStruct = False
                                End If
                                ' The details form gets the meeting number through nNr before it
                                ' is shown. Val turns a non-numeric Nr into 0.
                                frmMeetingS.nNr = Val(grd("Nr", .CurrentRow.Index).Value)
                                nColIndex = Val(grd("Nr", .CurrentRow.Index).Value)
                                frmMain.mnuDetails.Enabled = True
                                ' The active MDI child is disposed first, so frmMeetingS takes its
                                ' place, filling the parent window.
                                frmMain.ActiveMdiChild.Dispose()
                                frmMain.Update()
                                frmMeetingS.MdiParent = frmMain
                                frmMeetingS.Dock = DockStyle.Fill
                                frmMeetingS.Show()
                                frmMeetingS.Activate()
                                frmMain.mnu1_1.Enabled = False
                                bFlagE = False
                            End If

                        Else
                            bFlagE = True
                        End If
                    Else
                        bFlagE = True
                    End If
                Else
                    bFlagE = True
                End If
                If bFlagE Then
                    If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                        ' The gB, gB1 and gB2 button columns each sit just right of the cell they
                        ' edit. The lookup therefore targets ColumnIndex - 1.
                        If eventArgs.RowIndex < 0 OrElse eventArgs.ColumnIndex = grd.Columns("gB").Index _
                        OrElse eventArgs.ColumnIndex = grd.Columns("gB1").Index _
                        OrElse eventArgs.ColumnIndex = grd.Columns("gB2").Index Then
                            If Not eventArgs.RowIndex < 0 Then
                                DateLookupValue(grd.Item(eventArgs.ColumnIndex - 1, eventArgs.RowIndex))
                            End If
                        End If
                    End If
                End If
            End With
        Catch ex As Exception

        Finally
            ' bChanged is cleared only when the details form was opened, so a later SaveDataRow
            ' does nothing until another cell value changes.
            If Not bFlagE Then bChanged = False
        End Try

    End Sub


    Private Sub grd_CellMouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown

        Dim i As Integer

        i = 0
        Try
            ' The clicked cell is kept in m_nRow and m_nCol for other handlers of the form.
            m_nRow = eventArgs.RowIndex
            m_nCol = eventArgs.ColumnIndex
            If eventArgs.Clicks = 1 Then
                Dim grd11 As DataGridView = eventSender
                If Not eventArgs.RowIndex = -1 Then
                    ' With a data row already assured, this test is true only for a click on the
                    ' gB column. That click selects the row, shows its details and opens the date
                    ' lookup for the cell to its left.
                    If Not (eventArgs.RowIndex >= 0 AndAlso eventArgs.ColumnIndex <> grd.Columns("gB").Index) Then
                        If eventArgs.RowIndex >= 0 Then
                            grd.Rows(eventArgs.RowIndex).Selected = True
                            grd.Rows(eventArgs.RowIndex).Cells(eventArgs.ColumnIndex).Selected = True
                            If grd.RowCount > 0 Then
                                ShowDetails(eventArgs.RowIndex)
                            End If
                            DateLookupValue(grd.Item(m_nCol - 1, eventArgs.RowIndex))
                            ' A date returned by the lookup is copied into msk0. An empty result
                            ' leaves msk0 unchanged.
                            If g_sDateFromTool <> "" Then
                                msk0.Text = g_sDateFromTool
                            End If
                        End If
                    Else
                        If eventArgs.Button <> MouseButtons.Right Then
                            If Not bCellM Then
                                ' A click outside columns 4 and 2 starts a drag. Clicking either
                                ' of those columns selects column 4 instead.
                                If eventArgs.ColumnIndex <> 4 And eventArgs.ColumnIndex <> 2 Then
                                    ' The last row is skipped: it is the grid's new-row line,
                                    ' which has no meeting yet.
                                    If Not eventArgs.RowIndex = grd11.Rows.Count - 1 Then
                                        If Not IsNothing(grd11("Nr", eventArgs.RowIndex).Value) Then
                                            ' The drag data is a string made of the meeting
                                            ' number, a semicolon and this form's Name. For
                                            ' example, Nr 17 gives "17;" followed by the form
                                            ' name.
                                            grd11.DoDragDrop(CType(grd11("Nr", eventArgs.RowIndex).Value.ToString & ";" & Name, String), DragDropEffects.Copy)
                                        End If
                                    End If
                                Else
                                    grd.Columns(4).Selected = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Right-click sets which context-menu items are shown and enabled. Any other button
            ' only sets which items are enabled.
            If eventArgs.Button = MouseButtons.Right Then
                If Not eventArgs.RowIndex = -1 Then
                    AddToolStripMenuItem1.Visible = True
                    DeleteToolStripMenuItem1.Visible = True
                    CopyMeetingToolStripMenuItem1.Visible = True

                    ' With only one row (the new-row line), only Add is offered.
                    If grd.RowCount > 1 Then
                        m_bFlagRght1 = True
                        grd.Rows(eventArgs.RowIndex).Selected = True
                        grd.Rows(eventArgs.RowIndex).Cells(eventArgs.ColumnIndex).Selected = True

                        If grd.RowCount = 1 Then
                            i = 0
                        Else
                            i = eventArgs.RowIndex
                        End If

                        i = Val(grd("Nr", i).Value)
                        ' Delete and Copy need a saved meeting (Nr above 0) and no pending new
                        ' row. Otherwise only Add is enabled.
                        If i > 0 And Not bNewRow Then
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = True
                            CopyMeetingToolStripMenuItem1.Enabled = True
                        Else
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = False
                            CopyMeetingToolStripMenuItem1.Enabled = False
                        End If

                    Else
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                        CopyMeetingToolStripMenuItem1.Enabled = False
                    End If

                Else
                    ' A right-click on the header of an empty grid offers only Add. On a filled
                    ' grid it hides all three items.
                    If eventArgs.RowIndex = -1 And (grd.RowCount = 1) Then
                        AddToolStripMenuItem1.Visible = True
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                        CopyMeetingToolStripMenuItem1.Enabled = False
                    Else
                        AddToolStripMenuItem1.Visible = False
                        DeleteToolStripMenuItem1.Visible = False
                        CopyMeetingToolStripMenuItem1.Visible = False
                    End If

                End If

            Else
                If Not eventArgs.RowIndex = -1 Then

                    ' Inside this branch the meeting number is read from the clicked row, or from
                    ' row 0 when the grid has a single row.
                    If grd.RowCount = 1 Then
                        i = 0
                    Else
                        i = eventArgs.RowIndex
                    End If

                    i = Val(grd("Nr", i).Value)
                    ' A row whose Nr is blank or 0 allows only Add.
                    If i > 0 Then
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = True
                        CopyMeetingToolStripMenuItem1.Enabled = True
                    Else
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                        CopyMeetingToolStripMenuItem1.Enabled = False
                    End If

                    m_bFlagRght1 = False

                End If
            End If

        Catch ex As Exception
            MsgBox("Cell MouseDown", MsgBoxStyle.Information, Me.Text)
        End Try

    End Sub


    Private Sub grd_CellValueChanged(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged

        Try
            ' Marks the grid dirty so that the next SaveDataRow call writes. nIndex remembers the
            ' edited row, and SaveDataRow later writes a newly created Nr into that row.
            bChanged = True
            nIndex = eventArgs.RowIndex
            ' An edit in column 1 keeps the code captured earlier. An edit in any other column
            ' takes the current nTCode.
            If Not eventArgs.ColumnIndex = 1 Then
                nCTCode = nTCode
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes one grid row to m_sTable only when bChanged is set. A row with a non-empty Nr is
    ''' updated, and any other row is inserted. An exception, such as a failed conversion, drops
    ''' the whole save and its message is shown.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)

        Dim sBez As String = String.Empty
        Dim sField As String
        Dim bErrorField As Boolean
        Dim nIndex As Integer
        Dim sSql As String
        Dim rs As DataView
        Dim bHasNoError As Boolean
        Dim sText As String = String.Empty
        Dim s As String = String.Empty
        Dim nLID As Integer
        Dim arrList() As String

        'gets the values out of the grid and put them to the clear field
        Try

            ' Without a pending change nothing is built or written.
            If bChanged Then
                ' arrField is rebuilt from scratch, one ReDim Preserve per field, so its order is
                ' Title, MeetingLeader, MeetingType, Code and, if present, MeetingDate.
                arrField = Nothing
                nIndex = 0
                ReDim Preserve arrField(nIndex)
                arrField(nIndex).Name = "Title"
                ' A row with a missing or blank title is rejected with a message before any database call.
                If Not IsNothing(grd("Agenda/Title", nRow).Value) AndAlso Trim(grd("Agenda/Title", nRow).Value.ToString) <> "" Then
                    ' Text values are trimmed, passed through F.CheckForQuote and wrapped in
                    ' single quotes, ready to go into SQL.
                    arrField(nIndex).Value = "'" & F.CheckForQuote(Trim(grd("Agenda/Title", nRow).Value.ToString)) & "'"
                Else
                    MsgBox(ShowMessage(491), MsgBoxStyle.Information, ShowMessage(390))
                    Exit Sub
                End If
                arrField(nIndex).Validate = False
                arrField(nIndex).bNum = False
                arrField(nIndex).Label = lbl1
                arrField(nIndex).Textbox = txt0

                nIndex = nIndex + 1
                ReDim Preserve arrField(nIndex)
                arrField(nIndex).Name = "MeetingLeader"
                If Trim(grd("Meeting Leader", nRow).Value) <> "" Then
                    sBez = grd("Meeting Leader", nRow).Value.ToString
                    ' The leader cell holds display text, then 100 spaces, then the leader ID. For
                    ' example, a cell of text & Space(100) & "17" splits into two parts, and
                    ' arrList(1) gives 17. A cell without that separator makes arrList(1) throw,
                    ' and the save stops in the Catch.
                    arrList = Split(sBez, Space(100))
                    nLID = arrList(1)
                    arrField(nIndex).Value = CInt(nLID)
                    s = nLID
                Else
                    arrField(nIndex).Value = 0
                End If
                arrField(nIndex).Validate = False
                arrField(nIndex).bNum = False
                arrField(nIndex).Label = lbl2
                arrField(nIndex).Textbox = txt0

                nIndex = nIndex + 1
                ReDim Preserve arrField(nIndex)
                arrField(nIndex).Name = "MeetingType"
                If Trim(grd("Meeting Type", nRow).Value) <> "" Then
                    sBez = F.CheckForQuote(Trim(grd("Meeting Type", nRow).Value.ToString))
                    ' Get100Code turns the displayed meeting type into its code. An empty result
                    ' is stored as 0.
                    sBez = Get100Code(sBez)
                    If sBez = "" Then
                        sBez = 0
                    End If
                    arrField(nIndex).Value = CInt(sBez)
                Else
                    arrField(nIndex).Value = 0
                End If
                arrField(nIndex).Validate = False
                arrField(nIndex).bNum = False
                arrField(nIndex).Label = lbl2
                arrField(nIndex).Textbox = txt0

                nIndex = nIndex + 1
                ReDim Preserve arrField(nIndex)
                arrField(nIndex).Name = "Code"
                ' A missing nCTCode is stored as an empty quoted string.
                arrField(nIndex).Value = "'" & F.CheckForQuote(If(nCTCode, String.Empty)) & "'"
                arrField(nIndex).Validate = False
                arrField(nIndex).bNum = False
                arrField(nIndex).Label = lbl2
                arrField(nIndex).Textbox = txt0

                ' MeetingDate is added only when the cell has a value, so a blank date leaves the
                ' column out of the statement.
                If Not IsNothing(grd("Meeting Date", nRow).Value) Then
                    If grd("Meeting Date", nRow).Value.ToString <> "" Then
                        ' Access gets a #MM/dd/yyyy# literal. SQL Server gets
                        ' CONVERT(DATETIME,'…') using g_sDateFormat. A cell that DateTime.Parse
                        ' cannot read throws and ends the save.
                        If g_nDatabaseType = DATABASE_TYPE.ACCESS Then
                            sText = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(grd("Meeting Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = DATABASE_TYPE.MSSQL Then
                            sText = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(grd("Meeting Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                        End If
                        nIndex = nIndex + 1
                        ReDim Preserve arrField(nIndex)
                        arrField(nIndex).Name = "MeetingDate"
                        arrField(nIndex).Value = sText
                        arrField(nIndex).Validate = False
                        arrField(nIndex).bNum = False
                        arrField(nIndex).Label = lbl2
                        arrField(nIndex).Textbox = txt0
                    End If
                End If

                nIndex = 0
                If Not IsNothing(grd("Nr", nRow).Value) Then
                    If grd("Nr", nRow).Value.ToString <> "" Then
                        'Update
                        ReDim Preserve arrWhere(nIndex)
                        arrWhere(nIndex).Name = "Nr"
                        ' The WHERE value carries its own operator, so the field name "Nr" and " =
                        ' 17" together form the condition.
                        arrWhere(nIndex).Value = " = " & CInt(Val(Trim(grd("Nr", nRow).Value.ToString)))
                        sSql = "SELECT "
                        sSql = sSql & "[" & m_sTable & "].[Nr] "
                        sSql = sSql & "FROM [" & m_sTable & "] "
                        ' sSql selects the row being updated and is passed to
                        ' UpdateDataWithValidation together with the field list.
                        sSql = sSql & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd("Nr", nRow).Value.ToString))) & ")) "
                        If Not CBool(BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSql)) Then
                            bHasNoError = False
                            ' bHasNoError stays False until the first failed field is found, so
                            ' focus moves to the textbox of that first field only. Every failed
                            ' label turns red and all others are reset to black.
                            For nIndex = 0 To UBound(arrField)
                                arrField(nIndex).Label.ForeColor = Color.Black
                                If Not arrField(nIndex).Err = 0 Then
                                    ' Error code 2 on any field adds message 191 to the general
                                    ' message 192.
                                    If arrField(nIndex).Err = 2 Then bErrorField = True
                                    arrField(nIndex).Label.ForeColor = Color.Red
                                    If Not bHasNoError Then
                                        arrField(nIndex).Textbox.focus()
                                    End If
                                    bHasNoError = True
                                End If
                            Next
                            If bHasNoError Then
                                If bErrorField Then
                                    sField = ShowMessage(192) & ShowMessage(191)
                                Else
                                    sField = ShowMessage(192)
                                End If
                                MsgBox(sField, MsgBoxStyle.Exclamation, Me.Text)
                            End If
                        End If
                    Else
                        'new Record (leerzeile)
                        BLLDF.AddData(1, arrField, m_sTable)
                        ' After an insert, the largest Nr in the Meeting table is taken as the new
                        ' key. That key goes into the row Me.nIndex recorded by CellValueChanged,
                        ' not into the local nIndex.
                        sSql = "SELECT Nr FROM Meeting ORDER BY Nr desc;"
                        rs = Nothing
                        rs = New DataView
                        rs = BLLDF.Executedatatable(1, sSql).defaultview
                        If rs.Count > 0 Then
                            nLID = rs(0)("Nr")
                            grd("Nr", Me.nIndex).Value = nLID
                        End If
                    End If
                Else
                    ' A row whose Nr cell is Nothing is inserted the same way as one with an empty
                    ' Nr.
                    BLLDF.AddData(1, arrField, m_sTable)
                    sSql = "SELECT Nr FROM Meeting ORDER BY Nr desc;"
                    rs = Nothing
                    rs = New DataView
                    rs = BLLDF.Executedatatable(1, sSql).defaultview
                    If rs.Count > 0 Then
                        nLID = rs(0)("Nr")
                        grd("Nr", Me.nIndex).Value = nLID
                    End If
                End If
                ' Both descriptor arrays are cleared after each save. bChanged is not reset here.
                arrField = Nothing
                arrWhere = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
    Private Sub grd_ColumnHeaderMouseClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick

        Dim nColumnIndex As Short

        nColumnIndex = eventArgs.ColumnIndex
        Try
            ' Right-clicks on a header never sort.
            If eventArgs.Button = MouseButtons.Right Then Exit Sub
            If Not grd.Rows.Count = 0 Then
                ' Only columns 2 to 5 sort. bArrow0 marks column 2, bArrow1 marks column 4, and
                ' columns 3 and 5 clear both flags.
                If nColumnIndex = 5 Or nColumnIndex = 4 Or nColumnIndex = 3 Or nColumnIndex = 2 Then
                    If nColumnIndex = 2 Then
                        bArrow0 = True
                        bArrow1 = False
                    ElseIf nColumnIndex = 4 Then
                        bArrow1 = True
                        bArrow0 = False
                    Else
                        bArrow0 = False
                        bArrow1 = False
                    End If
                    ' Clicking the same column again after an ascending sort makes it descending.
                    ' Any other click is ascending. For example, three clicks on column 3 give
                    ' ascending, then descending, then ascending.
                    If m_nOldSort = nColumnIndex And m_Desc = False Then
                        m_Desc = True
                    Else
                        m_Desc = False
                    End If
                    m_nOldSort = nColumnIndex
                    ' m_nSort holds the column only while ShowData reloads, then returns to 0.
                    ' SaveSortINI keeps the choice under the "SortM" key.
                    m_nSort = nColumnIndex
                    SaveSortINI(nColumnIndex, "SortM")
                    ShowData()
                    m_nSort = 0
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub grd_DragOver(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.DragEventArgs) Handles grd.DragOver

        ' Every drag over the grid is refused, so rows dragged out of it cannot be dropped back
        ' onto it.
        eventArgs.Effect = DragDropEffects.None

    End Sub
End Class
