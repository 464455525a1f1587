' Keeps the task grid and the task detail panel in step, and saves a pending grid edit when the
' selection moves. On a selection change, grd_SelectionChanged first handles the row recorded in
' bChanged and nIndex: it saves that row and, for a new row, writes the Nr read back from the
' database into the grid. It then picks the row to show, refreshes the details through ShowDetails
' and sets the frmMain buttons. ShowDetails always calls ClearDetails first, so values from the
' previous task never stay in the panel. Errors in both loaders are caught, so a failed lookup
' leaves the panel partly filled.
Imports Microsoft.VisualBasic
Imports System.Math
Imports System
Imports Microsoft.Office.Interop

Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selection change, including the one it triggers itself through bSel in the
    ''' Finally block, so the pending-edit state is cleared before the selection is moved.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Dim sColVal As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim aRows As DataView
        Dim bInsert As Boolean = False
        Dim nCurrRow As Integer
        Try
            grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            bCellT = False
            ' Only a row flagged as edited (bChanged) with a recorded index is saved; nIndex is
            ' the row left behind, not the newly selected one.
            If bChanged And nIndex >= 0 Then

                If Not IsNothing(grd.Item("Responsible", nIndex).Value) Then
                    sColVal = grd.Item("Responsible", nIndex).Value.ToString()
                Else
                    sColVal = ""
                End If

                ' The Responsible text is converted by Get100Code and stored in the InitialsNr
                ' column of the same row, so the saved row carries both values; a Nothing cell is
                ' treated as an empty string.
                sColVal = Get100Code(sColVal)
                grd.Item("InitialsNr", nIndex).Value = sColVal

                ' A row with a missing or empty Nr has no database key yet, so it is treated as an
                ' insert.
                If Not IsNothing(grd.Item("Nr", nIndex).Value) Then
                    If grd.Item("Nr", nIndex).Value.ToString() = "" Then bInsert = True
                Else
                    '*** Can not identify new row. Set Insert flag.
                    bInsert = True
                End If

                ' While bLoading is set the row is not saved, and the insert lookup below is
                ' skipped.
                If Not bLoading Then
                    '*** Make sure new row is recognized.
                    SaveDataRow(nIndex)
                End If

                ' The read-back runs only when SaveDataRow reported success through m_bRowSaved;
                ' otherwise a failed insert could pick up another row's Nr.
                If bInsert AndAlso Not bLoading AndAlso m_bRowSaved Then
                    sSQL = CreateSQLTop(m_sTable)
                    ' The Nr of the first row returned is written into the grid, because
                    ' ShowDetails and later saves find the task by this key.
                    aRows = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                    '*** Retrieve Top 1 with Nr to retrieve identity
                    If aRows.Count <> 0 Then
                        sColVal = aRows.Item(0)("Nr").ToString
                        grd.Item("Nr", nIndex).Value = sColVal
                    End If

                End If

                ' Clearing the flag and setting nIndex to -1 ends the pending edit, so the row is
                ' not saved again.
                bChanged = False
                nIndex = -1
            End If
        Catch eBftc1 As Exception
            ' The message box shows the error text with the form title; the Finally block below
            ' still refreshes the details and buttons.
            MsgBox(eBftc1.Message, MsgBoxStyle.Exclamation, Me.Text)
            ' The row is no longer pending, so the next selection change does not save it again.
            bChanged = False
            nIndex = -1
        Finally

            '*** Details are not so important. They can wait.
            '*** First check/set highlight for grid.
            If grd.RowCount - 1 > 0 Then
                ' With more than one grid row, the row to show is the current row, or m_nRow when
                ' m_bFlagRght2 is set; with one row or none, it is 0.
                If Not m_bFlagRght2 Then
                    nCurrRow = grd.CurrentRow.Index
                Else
                    nCurrRow = m_nRow
                End If
            Else
                nCurrRow = 0
            End If

            ' Details are refreshed only when the chosen row equals m_nRow. With m_bFlagRght2 set
            ' and more than one row, nCurrRow is m_nRow, so this test always passes.
            If m_nRow = nCurrRow Then
                If m_bFlagRght2 Then
                    '***new row (right click on grid after adding new line).
                    If bNewRow Then
                        ' A row added and then right-clicked has no stored record yet, so row 0 is
                        ' shown instead.
                        ShowDetails(0)
                    Else
                        ShowDetails(m_nRow)
                    End If
                Else
                    '***check if the grid is not empty.
                    If grd.RowCount > 1 Then
                        ShowDetails(Val(grd.CurrentRow.Index))
                    End If
                End If

                ' The main buttons depend on whether the current row has an Nr. Rows without one
                ' get only cbo0, cmd9 and cmd22, because the task-specific commands need a saved
                ' record.
                If grd.Rows.Count > 1 Then
                    If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                        frmMain.cmd6.Enabled = True
                        frmMain.cbo0.Enabled = True
                        frmMain.cmd9.Enabled = True
                        frmMain.cmd10.Enabled = True
                        frmMain.cmd8.Enabled = True
                        frmMain.cmd7.Enabled = True
                        frmMain.cmd14.Enabled = True
                        frmMain.cmd22.Enabled = True
                    Else
                        '*** Disabeling new working cell field.
                        frmMain.cmd6.Enabled = False
                        frmMain.cbo0.Enabled = True
                        frmMain.cmd22.Enabled = True
                        frmMain.cmd9.Enabled = True
                        frmMain.cmd10.Enabled = False
                        frmMain.cmd8.Enabled = False
                        frmMain.cmd7.Enabled = False
                        frmMain.cmd14.Enabled = False
                        ' When the grid holds only this single row without an Nr, DisableMainKeys
                        ' also runs.
                        If grd.RowCount = 1 Then DisableMainKeys()
                    End If
                Else
                    '***disable the Add New Task button under the toolbar if there
                    '***are no tasks for the current Working cell
                    frmMain.cmd6.Enabled = False
                    DisableMainKeys()
                End If
            End If

            '*** To make selectionchanged possible
            If bSel Then
                ' bSel asks for a re-selection. The row above the current one is chosen, and the
                ' first row when the current row is 0: for example, current row 3 selects row 2.
                If grd.RowCount > 0 Then

                    Dim nRow As Integer
                    ' The row above the current one (or the first row) becomes selected, and making
                    ' its Responsible cell current keeps CurrentRow in step.
                    nRow = grd.CurrentRow.Index - 1
                    If nRow < 0 Then nRow = 0
                    grd.Rows(nRow).Selected = True
                    ' Setting CurrentCell raises this handler again. bSel is cleared right after,
                    ' so that call does not move the selection a second time.
                    grd.CurrentCell = grd.Item("Responsible", nRow)
                    bSel = False
                End If
            End If

        End Try

    End Sub

    '***Display Task Details
    Public Sub ShowDetails(ByVal nWhat As Integer)
        ' Loads the task stored under the Nr of grid row nWhat into the detail controls. When no
        ' record matches, the row is marked as new. Any exception is swallowed, so the fields
        ' filled before the failure stay visible.
        Dim sColVal As String = String.Empty
        Dim aRows As DataView
        Dim sText As String = String.Empty
        Dim dStart As Date
        Dim dEnd As Date
        ' DateDiff returns a Long, so a span longer than the Int16 range fails on assignment and
        ' ends the fill at that point.
        Dim nDays As Int16
        Try
            '*** Clear details first
            ClearDetails()
            grp2.Enabled = True

            ' Val turns the Nr cell into a number before it is joined into the query; for example
            ' "42" becomes 42 and non-numeric text becomes 0.
            sColVal = "SELECT * FROM [" & m_sTable & "] "
            sColVal &= "WHERE (Nr = " & Val(grd.Item("Nr", nWhat).Value) & ") "
            sColVal &= "ORDER By Nr;"

            aRows = BLLDF.ExecuteDataTable(1, sColVal).DefaultView

            ' No matching record means the grid row is not yet in the table, so bNewRow is set and
            ' cmd4 is disabled.
            If aRows.Count <> 0 Then
                Call EnabledGrp()

                With aRows.Item(0)
                    txt0.Text = .Item("Description").ToString()
                    '*** working cell combo
                    If (.Item("Responsible").ToString() <> "") And (.Item("Responsible").ToString <> "0") Then
                        ' The second argument of Get4Combo picks the lookup list: 1 for
                        ' responsible and requestor, 3 for category, 4 for phase, 5 for priority.
                        sText = Get4Combo(.Item("Responsible"), 1)
                        cbo2.Text = sText
                    End If

                    '*** Requestor
                    If (.Item("Requestor").ToString <> "") And (.Item("Requestor").ToString <> "0") Then
                        sText = Get4Combo(.Item("Requestor"), 1)
                        cbo4.Text = sText
                    End If

                    '*** Catedory
                    If (.Item("Category").ToString <> "") And (.Item("Category").ToString <> "0") Then
                        sText = Get4Combo(.Item("Category").ToString(), 3)
                        cbo5.Text = sText
                    End If

                    '*** Phase combo
                    If (.Item("Phase").ToString <> "") And (.Item("Phase").ToString <> "0") Then
                        sText = Get4Combo(.Item("Phase").ToString(), 4)
                        cbo6.Text = sText
                    End If

                    '*** Priority combo
                    If (.Item("Priority").ToString <> "") Then
                        sText = Get4Combo(.Item("Priority").ToString(), 5)
                        cbo3.Text = sText
                    End If

                    '*** Entered on tab
                    If (.Item("EntryDate").ToString <> "") Then
                        ' Each stored date is parsed with CDate and shown in g_sDateFormat; empty
                        ' columns leave the mask blank.
                        msk0.Text = Format(CDate(.Item("EntryDate").ToString()), g_sDateFormat)
                    End If

                    '*** Deadline tab
                    If (.Item("Deadline").ToString <> "") Then
                        msk1.Text = Format((CDate(.Item("Deadline").ToString())), g_sDateFormat)
                    End If

                    '*** Planned end date index 2
                    If (.Item("PlannedEndDate").ToString <> "") Then
                        msk2.Text = Format(CDate(.Item("PlannedEndDate").ToString()), g_sDateFormat)
                    End If

                    '*** Actual end date
                    If (.Item("ActualEndDate").ToString <> "") Then
                        ' A stored actual end date means the task is done, so chk0 is checked;
                        ' otherwise it is unchecked.
                        msk3.Text = Format(CDate(.Item("ActualEndDate").ToString()), g_sDateFormat)
                        chk0.Checked = True
                    Else
                        chk0.Checked = False
                    End If

                    '*** Start budget
                    If (.Item("StartBudget").ToString <> "") Then
                        msk4.Text = Format(CDate(.Item("StartBudget").ToString()), g_sDateFormat)
                    End If

                    '*** Start Actual
                    If (.Item("StartActual").ToString <> "") Then
                        msk5.Text = Format(CDate(.Item("StartActual").ToString()), g_sDateFormat)
                    End If

                    '*** Start Rev
                    If (.Item("StartRev").ToString <> "") Then
                        msk6.Text = Format(CDate(.Item("StartRev").ToString()), g_sDateFormat)
                    End If

                    '*** End Budget
                    If (.Item("EndBudget").ToString <> "") Then
                        msk7.Text = Format(CDate(.Item("EndBudget").ToString()), g_sDateFormat)
                        ' The day count is taken only when a start budget date is stored.
                        If (.Item("StartBudget").ToString <> "") Then
                            dStart = CDate(msk4.Text)
                            dEnd = CDate(msk7.Text)
                            nDays = DateDiff(DateInterval.Day, dStart, dEnd)
                            Call mskUpdate(dStart.ToString(), dEnd.ToString(), 9)
                        End If
                    End If

                    '*** End Actual
                    If (.Item("EndActual").ToString <> "") Then
                        msk8.Text = Format(CDate(.Item("EndActual").ToString()), g_sDateFormat)
                        ' The day count is taken only when a start actual date is stored.
                        If (.Item("StartActual").ToString <> "") Then
                            dStart = CDate(msk5.Text)
                            dEnd = CDate(msk8.Text)
                            ' DateDiff counts whole days from start to end. A start ten days
                            ' before the end gives 10, and an end before the start gives a
                            ' negative count.
                            nDays = DateDiff(DateInterval.Day, dStart, dEnd)
                            txt10.Text = nDays
                        End If
                    End If

                    '*** End Rev
                    If (.Item("EndRev").ToString <> "") Then
                        msk9.Text = Format(CDate(.Item("EndRev").ToString()), g_sDateFormat)
                        ' The day count is taken only when a start rev date is stored.
                        If (.Item("StartRev").ToString <> "") Then
                            dStart = CDate(msk6.Text)
                            dEnd = CDate(msk9.Text)
                            nDays = DateDiff(DateInterval.Day, dStart, dEnd)
                            txt11.Text = nDays
                        End If
                    End If

                    '*** Man hours IS
                    If (.Item("ManHoursIS").ToString <> "") And (.Item("ManHoursIS").ToString <> "0") Then
                        txt1.Text = .Item("ManHoursIS").ToString()
                    End If

                    '*** Man hours Tarrget
                    If (.Item("ManHoursTarget").ToString <> "") And (.Item("ManHoursTarget").ToString <> "0") Then
                        txt2.Text = .Item("ManHoursTarget").ToString()
                    End If

                    '*** Cost IS
                    If (.Item("CostIS").ToString <> "") And (.Item("CostIS").ToString <> "0") Then
                        sText = .Item("CostIS").ToString()
                        ' The "standard" named format shows thousands separators and two decimals.
                        ' For example, 1234.5 becomes 1,234.50 under a culture that uses a comma
                        ' for thousands.
                        sText = Format(.Item("CostIS"), "standard")
                        txt3.Text = sText
                    End If

                    '*** Cost Target
                    If (.Item("CostTarget").ToString <> "") And (.Item("CostTarget").ToString <> "0") Then
                        sText = Format(.Item("CostTarget"), "standard")
                        txt4.Text = sText
                    End If

                    '*** Revised Expenditure
                    If (.Item("RevisedExpenditure").ToString <> "") And (.Item("RevisedExpenditure").ToString <> "0") Then
                        txt5.Text = .Item("RevisedExpenditure").ToString()
                    End If

                    '*** Cost Rev
                    If (.Item("RevisedCost").ToString <> "") And (.Item("RevisedCost").ToString <> "0") Then
                        sText = Format(.Item("RevisedCost"), "standard")
                        txt6.Text = sText
                    End If


                    '*** Introduction
                    If (.Item("Introduction").ToString <> "") Then
                        sText = .Item("Introduction").ToString()
                        ' Text already in RTF form is assigned as RTF. Plain text is put into
                        ' frmMain.rtf first, and its Rtf output is copied, so rtf0 always receives
                        ' RTF.
                        If F.Left(sText, 5) = "{\rtf" Then
                            rtf0.Rtf = .Item("Introduction").ToString()
                        Else
                            frmMain.rtf.Text = .Item("Introduction").ToString()
                            rtf0.Rtf = frmMain.rtf.Rtf
                        End If
                        '*** To show the context menu.
                        rtf0.ContextMenuStrip = MenuStrip1
                    End If

                    '*** Gate review and attested by.
                    txt7.Text = ""
                    ' txt7 and txt8 are blanked here because ClearDetails does not clear them. The
                    ' attachment grid is then filled for the same Nr.
                    txt8.Text = ""

                    '*** Attachments
                    ShowAttachmentGrid(grd1, 4, Val(grd.Item("Nr", nWhat).Value.ToString))


                End With
                '*** End of Task details
                '*** Reset new row rule.
                bNewRow = False
                ' cmd4 is enabled only when a stored record was found.
                cmd4.Enabled = True
            Else
                '*** New row
                bNewRow = True
                cmd4.Enabled = False
            End If

        Catch eSHD As Exception
            '***Do not clean up.
        End Try

    End Sub

    ''' <summary>
    ''' Resets every detail control that ShowDetails fills, except txt7 and txt8, so a task without
    ''' a value in some column does not show the previous task's value. Errors are swallowed.
    ''' </summary>
    Private Sub ClearDetails()
        Try

            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            txt3.Text = ""
            txt4.Text = ""
            txt5.Text = ""
            txt6.Text = ""
            txt9.Text = ""
            txt10.Text = ""
            txt11.Text = ""

            ' SelectedIndex -1 removes the combo selection, which ShowDetails relies on when it
            ' skips empty or "0" values.
            cbo2.SelectedIndex = -1
            cbo3.SelectedIndex = -1
            cbo4.SelectedIndex = -1
            cbo5.SelectedIndex = -1
            cbo6.SelectedIndex = -1

            msk0.Text = ""
            msk1.Text = ""
            msk2.Text = ""
            msk3.Text = ""
            msk4.Text = ""
            msk5.Text = ""
            msk6.Text = ""
            msk7.Text = ""
            msk8.Text = ""
            msk9.Text = ""

            ' Setting Text on the rich text box also drops any RTF formatting from the previous
            ' task.
            rtf0.Text = ""

            '*** Clear also attachment grid.
            If grd1.Columns.Count > 0 Then
                ' Columns and rows of the attachment grid are removed, so no attachments from the
                ' previous task remain when the next lookup finds no record.
                grd1.Columns.Clear()
            End If
            If grd1.Rows.Count > 0 Then
                grd1.Rows.Clear()
            End If

        Catch eCD As Exception
            '*** Do not clean up.
        End Try
    End Sub

End Class
