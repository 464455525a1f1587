' Builds the filtered query for the cost grid and keeps the grid, the detail text boxes and the
' combo boxes in step while the user edits. Grid edits run through grd_CellValueChanged into the
' combos and text boxes, and combo and text-box edits run back into the current grid row. The
' flags bGrd and bCbo are raised while one side writes, so the other side's handler stays idle and
' the two do not echo each other. bChanged marks unsaved edits: the Leave handler saves them
' through SaveData and, for a new row, reloads the grid. ComputeTotal and ComputeDifference supply
' the Total and Difference figures that both paths display.
Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bFlag picks the meaning of nTCode1 and nTCode2. When it is True, nTCode1 filters Phase and
    ''' nTCode2 filters Category; when it is False the two are swapped. For example, True with 3 and
    ''' 7 gives "WHERE ((Phase = 3) AND (Category = 7)) ".
    ''' </summary>
    Private Function CreateSQL(ByVal bFlag As Boolean) As String
        Dim sSQL As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim bWhere As Boolean = False
        Try

            ' A zero nTCode1 is stored back as 1, so the field keeps that value after this call.
            If nTCode1 = 0 Then
                nTCode1 = 1
            End If

            sSQL = "SELECT * FROM [" & m_sTable & "] "

            ' With nTCode at 0 no phase or category prefilter is written, and the first combo
            ' filter below opens the WHERE instead.
            If nTCode <> 0 Then
                If bFlag = True Then
                    If nTCode2 > 0 Then
                        sSQL = sSQL & "WHERE ((Phase = " & nTCode1 & ") "
                        sSQL = sSQL & "AND (Category = " & nTCode2 & ")) "
                    Else
                        sSQL = sSQL & "WHERE (Phase = " & nTCode1 & ") "
                    End If
                Else
                    If nTCode2 > 0 Then
                        sSQL = sSQL & "WHERE ((Category = " & nTCode1 & ") "
                        sSQL = sSQL & "AND (Phase = " & nTCode2 & ")) "
                    Else
                        sSQL = sSQL & "WHERE (Category = " & nTCode1 & ") "
                    End If
                End If
                ' bWhere records that a WHERE clause exists, so each later filter joins with AND
                ' rather than opening a second WHERE.
                bWhere = True

            End If

            'Employees
            If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                ' A blank combo, or one left on entry 0, adds no filter. A Get100Code result of ""
                ' also skips the filter.
                strTemp = Get100Code(Trim(cbo4.Text))
                If strTemp <> "" Then
                    If bWhere = True Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Employee = " & strTemp & ") "
                    Else
                        sSQL = sSQL & "WHERE ([" & m_sTable & "].Employee = " & strTemp & ") "
                        bWhere = True
                    End If
                End If
            End If
            'Categories
            If Trim(cbo5.Text) <> "" And cbo5.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo5.Text))
                If strTemp <> "" Then
                    If bWhere = True Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Category = " & strTemp & ") "
                    Else
                        sSQL = sSQL & "WHERE ([" & m_sTable & "].Category = " & strTemp & ") "
                        bWhere = True
                    End If
                End If
            End If
            'Phases
            If Trim(cbo6.Text) <> "" And cbo6.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo6.Text))
                If strTemp <> "" Then
                    If bWhere = True Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Phase = " & strTemp & ") "
                    Else
                        sSQL = sSQL & "WHERE ([" & m_sTable & "].Phase = " & strTemp & ") "
                        bWhere = True
                    End If
                End If
            End If
            ' Quick search (txtSearch1): lines whose employee's last or first name, or whose
            ' performance type, begins with the search text. -1 keeps an empty list valid.
            If bSearch AndAlso sTxtSearch.Length > 0 Then
                ' The "?" placeholders are filled in order, and the trailing "%" makes a prefix
                ' match. For example, "Mei" matches "Meier" but not "Wiemeier".
                Dim dtEmp As DataTable = BLLDF.ExecuteDataTable(1, "SELECT Nr FROM Employees WHERE LastName LIKE ? OR FirstName LIKE ?", sTxtSearch & "%", sTxtSearch & "%")
                Dim dtType As DataTable = BLLDF.ExecuteDataTable(1, "SELECT Nr FROM PerformanceTypeS WHERE Description LIKE ?", sTxtSearch & "%")
                ' The two IN lists share one parenthesised OR group, so the search acts as a
                ' single AND term. For example, Nr 4 and 9 give "IN (-1,4,9)", and no match gives
                ' "IN (-1)".
                sSQL &= If(bWhere, "AND ", "WHERE ") & "(([" & m_sTable & "].Employee IN (-1" & String.Concat(dtEmp.Rows.Cast(Of DataRow).Select(Function(r) "," & r("Nr").ToString)) & ")) "
                sSQL &= "OR ([" & m_sTable & "].PerformanceType IN (-1" & String.Concat(dtType.Rows.Cast(Of DataRow).Select(Function(r) "," & r("Nr").ToString)) & "))) "
                bWhere = True
            End If
            'PerformanceTypes
            If Trim(cbo7.Text) <> "" And cbo7.SelectedIndex <> 0 Then
                ' This is the last filter, so bWhere is not needed after it.
                strTemp = Get100Code(Trim(cbo7.Text))
                If strTemp <> "" Then
                    If bWhere = True Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Performancetype = " & strTemp & ") "
                    Else
                        sSQL = sSQL & "WHERE ([" & m_sTable & "].Performancetype = " & strTemp & ") "
                    End If
                End If
            End If
            ' Rows are ordered by Nr descending, so the highest Nr comes first.
            sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;"

        Catch ex As Exception

        Finally

        End Try
        ' An exception is swallowed, and the text built up to that point is returned.
        Return sSQL
    End Function

    ''' <summary>
    ''' Mono raises CellValueChanged for every write to a cell, .NET only for a write that changes its
    ''' value, and this handler writes the cells it reacts to; the value last handled for each cell
    ''' stands in for the one before, so that such a write ends as it does in .NET.
    ''' </summary>
    Private cellValues As New Dictionary(Of DataGridViewCell, String)

    ''' <summary>
    ''' Columns are addressed by index. Column 1 is employee, 2 is performance type, 4 is hours, 5
    ''' is fixed cost, and 6 and 7 feed the difference. The row used is always CurrentRow, not
    ''' e.RowIndex. Header events (row -1) still set the flags below.
    ''' </summary>
    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        Dim sTotal As Double ' Rate/hr * Effort in hrs
        Dim sISVal As Double
        Dim sSQL As String
        Dim sNum As String = String.Empty
        Dim sNu1 As String = String.Empty
        Dim sText As String = String.Empty
        Try
            If e.RowIndex >= 0 Then
                Dim cell As DataGridViewCell = grd(e.ColumnIndex, e.RowIndex)
                ' Cell writes made further down raise this event again. For example, typing 8 in
                ' column 4 is reformatted to "8.00", which re-enters once; the next pass finds
                ' "8.00" unchanged and exits here.
                If cellValues.ContainsKey(cell) AndAlso cellValues(cell) = CStr(cell.Value) Then Exit Sub
                cellValues(cell) = CStr(cell.Value)
            End If
            bSaved = True
            bChanged = True
            nIndex = e.RowIndex

            ' bCbo is True while the combo handler writes grid cells, so the write is not mirrored
            ' back into the combos. bGrd stops the combo handler from reacting to the cbo0 and
            ' cbo1 Text writes below.
            If bCbo = False Then ' Check to see if row, or combo changed event. if row, combo is disabled
                bGrd = True
                If e.RowIndex <> -1 Then
                    If e.ColumnIndex = 1 Then
                        If grd.Item("Employee", grd.CurrentRow.Index).Value.ToString <> "" Then
                            sNum = grd.Item("Employee", grd.CurrentRow.Index).Value.ToString
                            cbo0.Text = sNum
                            bChanged = True
                            sNum = ""
                        End If
                    ElseIf e.ColumnIndex = 2 Then
                        If grd.Item("Performance Type", grd.CurrentRow.Index).Value.ToString <> "" Then
                            sNum = grd.Item("Performance Type", grd.CurrentRow.Index).Value.ToString
                            cbo1.Text = sNum
                            ' The rate is taken from AmountPerUnit of the PerformanceTypeS row
                            ' whose Nr matches the code.
                            Dim val1 As Integer = Get100Code(Trim(sNum))
                            sSQL = "SELECT * FROM PerformanceTypeS Where Nr = " & val1 & ""

                            Dim view As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If view.Count <> 0 Then
                                sNum = view.Item(0).Item("AmountPerUnit").ToString
                            End If
                            ' Column 3 has no branch here, so the re-entry from this write only
                            ' updates the flags. The rate must be in place before ComputeTotal
                            ' reads it.
                            grd.Item("Rate/hr", grd.CurrentRow.Index).Value = sNum
                            txt0.Text = sNum

                            bChanged = True
                            ' ComputeTotal(True) reads columns 3, 4 and 5 of the current row, so
                            ' the rate written above is already included.
                            sTotal = ComputeTotal(True)
                            sNu1 = sTotal.ToString("#,##0.00")
                            grd.Item("Total", grd.CurrentRow.Index).Value = sNu1
                            txt3.Text = sNu1
                        End If
                        sNum = ""
                    ElseIf e.ColumnIndex = 4 Then
                        ' When both rate and fixed cost are present, TotComplete takes over.
                        ' Otherwise the hours are reformatted to two decimals and the Total is
                        ' recomputed.
                        If Not IsNothing(grd.Item(4, grd.CurrentRow.Index).Value) Then
                            If Not IsNothing(grd.Item(3, grd.CurrentRow.Index).Value) And Not IsNothing(grd.Item(5, grd.CurrentRow.Index).Value) Then
                                TotComplete()
                            Else
                                ' A non-numeric cell makes this String-to-Double conversion throw,
                                ' and the Catch below ends the handler.
                                sTotal = grd.Item(4, grd.CurrentRow.Index).Value.ToString
                                sISVal = grd.Item(3, grd.CurrentRow.Index).Value.ToString
                                sNu1 = sTotal.ToString("#,##0.00")
                                txt1.Text = sNu1
                                grd.Item(4, grd.CurrentRow.Index).Value = sNu1

                                sTotal = ComputeTotal(True)
                                sNu1 = sTotal.ToString("#,##0.00")
                                grd.Item("Total", grd.CurrentRow.Index).Value = sNu1
                                txt3.Text = sNu1

                            End If
                        Else
                            ' Both values are superseded at once by ComputeTotal, which reads the
                            ' cells itself.
                            sTotal = grd.Item(5, grd.CurrentRow.Index).Value.ToString
                            sISVal = grd.Item(3, grd.CurrentRow.Index).Value.ToString
                            sTotal = ComputeTotal(True)
                            sNu1 = sTotal.ToString("#,##0.00")
                            grd.Item("Total", grd.CurrentRow.Index).Value = sNu1
                            txt3.Text = sNu1
                        End If

                        bChanged = True
                    ElseIf e.ColumnIndex = 5 Then
                        TotComplete()
                    ElseIf e.ColumnIndex = 6 Or e.ColumnIndex = 7 Then
                        ' A Difference is computed only when column 6 and the formatted IS Value
                        ' are both non-empty; otherwise it is set to "0". For example, 500 and 450
                        ' give "50.00".
                        If Not IsNothing(grd.Item(6, grd.CurrentRow.Index).Value) Then
                            sText = grd.Item(6, grd.CurrentRow.Index).Value.ToString()
                        End If
                        If Not IsNothing(grd.Item("IS Value", grd.CurrentRow.Index).Value) Then
                            sISVal = grd.Item(7, grd.CurrentRow.Index).Value.ToString
                            sNu1 = sISVal.ToString("#,##0.00")
                            grd.Item(7, grd.CurrentRow.Index).Value = sNu1
                            txt4.Text = sISVal
                        Else
                            ' sNu1 is still empty on this path, so txt4 is cleared and the
                            ' Difference falls to "0".
                            txt4.Text = sNu1
                        End If

                        If Not sText = "" And Not sNu1 = "" Then
                            sISVal = ComputeDifference(sText, sNu1)
                            sNu1 = sISVal.ToString("#,##0.00")
                            grd.Item("Difference", grd.CurrentRow.Index).Value = sNu1
                            txt5.Text = sNu1
                        Else
                            grd.Item("Difference", grd.CurrentRow.Index).Value = "0"
                            txt5.Text = "0"
                        End If
                    End If
                End If
                ' bGrd is cleared last, so combo events raised by the writes above are ignored.
                bGrd = False
            End If

        Catch ex As Exception
            ' A failed edit must not leave the combo handler shut off.
            bGrd = False
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' The bGrd parameter shadows the form field of the same name. True reads the current grid row;
    ''' False reads txt0, txt1 and txt2. A value CDbl cannot parse throws, and the Finally then
    ''' returns 0.
    ''' </summary>
    Public Function ComputeTotal(ByVal bGrd As Boolean) As Double
        Dim nTotal As Double
        Dim nRate As Double
        Dim nHours As Double
        Dim nTemp As Double
        Try
            If bGrd = True Then ' Coming from grid
                If Not IsNothing(grd.Item(3, grd.CurrentRow.Index).Value) Then ' Check for empty row
                    nTemp = CDbl(grd.Item(3, grd.CurrentRow.Index).Value) ' Rate/hr
                Else
                    nTemp = 0
                End If
                If Not IsNothing(grd.Item(4, grd.CurrentRow.Index).Value) Then ' Check for empty row
                    nHours = CDbl(grd.Item(4, grd.CurrentRow.Index).Value) ' Effort in hrs
                Else
                    nHours = 0
                End If
                If Not IsNothing(grd.Item(5, grd.CurrentRow.Index).Value) Then ' Check for empty row
                    nRate = CDbl(grd.Item(5, grd.CurrentRow.Index).Value) ' fixed cost
                Else
                    nRate = 0
                End If
            Else
                If txt0.Text.Length > 0 Then ' Rate/hr
                    nTemp = CDbl(txt0.Text)
                Else
                    nTemp = 0
                End If
                If txt1.Text.Length > 0 Then  ' Effort in hrs
                    nHours = CDbl(txt1.Text)
                Else
                    nHours = 0
                End If
                If txt2.Text.Length > 0 Then ' fixed cost
                    nRate = CDbl(txt2.Text)
                Else
                    nRate = 0
                End If
            End If
            ' Total = rate * hours + fixed cost, e.g. 50 * 8 + 100 = 500; a missing rate or
            ' hours leaves the fixed cost, and all three missing give 0.
            If nTemp <> 0 And nHours <> 0 And nRate <> 0 Then
                nTotal = (nTemp * nHours) + nRate
            ElseIf nTemp = 0 And nHours <> 0 And nRate <> 0 Then
                nTotal = 0 * nHours + nRate
            ElseIf nTemp <> 0 And nHours = 0 And nRate <> 0 Then
                nTotal = nTemp * 0 + nRate
            ElseIf nTemp <> 0 And nHours <> 0 And nRate = 0 Then
                nTotal = (nTemp * nHours) + 0
            ElseIf nRate <> 0 Then
                nTotal = nRate
            End If
        Catch ex As Exception

        Finally
            ' Assigning in Finally returns nTotal on the error path too, where it is still 0.
            ComputeTotal = nTotal
        End Try
    End Function
    ''' <summary>
    ''' Returns the absolute gap between the two values, and 0 unless both are positive. For
    ''' example, 500 and 450 give 50, and 450 and 500 also give 50.
    ''' </summary>
    Public Function ComputeDifference(ByVal nTotal As Double, ByVal nISValue As Double) As Double
        Dim nRes As Double
        Dim sVal As String
        Try
            If nTotal > 0 And nISValue > 0 Then
                nRes = nTotal - nISValue
                If nRes < 0 Then
                    ' The negative result is turned into text and its first character, the minus
                    ' sign, is dropped. For example, "-50" becomes "50".
                    sVal = Strings.Right(CStr(nRes), Len(CStr(nRes)) - 1)
                    nRes = CDbl(sVal)
                End If
            Else
                nRes = 0
            End If
        Catch ex As Exception
        Finally
            ComputeDifference = nRes
        End Try

    End Function
    ''' <summary>
    ''' The combos are set to -1, which raises cbo0_SelectedIndexChanged. With empty Text it writes
    ''' nothing to the grid.
    ''' </summary>
    Public Sub ClearDetails()
        txt0.Text = ""
        txt1.Text = ""
        txt2.Text = ""
        txt3.Text = ""
        txt4.Text = ""
        txt5.Text = ""
        cbo0.SelectedIndex = -1
        cbo1.SelectedIndex = -1
        cbo2.SelectedIndex = -1
        cbo3.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' A row whose Nr is 0 has not been saved, so it is removed locally without a prompt. A saved
    ''' row is deleted from m_sTable only after the user confirms and IsItOkayToEnter agrees.
    ''' </summary>
    Public Sub DeleteData(ByVal nRow As Integer)
        Dim sSQL As String = String.Empty
        Dim ExitDelete As Boolean
        Dim nIndex As Integer
        Dim nDel As Short = 0
        Dim nNr As Integer
        Try
            nNr = grd.Item("Nr", nRow).Value
            If nRow >= 0 And nNr <> 0 Then
                If MsgBox(ShowMessage(InnSys.MessageType.DeleteLineConfirmation), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then ' assure this user really wants to delete
                    ' sSQL holds the Nr as text here, not a query, and IsItOkayToEnter and
                    ' ExitOpenForms both receive it.
                    sSQL = nNr.ToString
                    If IsItOkayToEnter(m_sTable, sSQL) = True Then
                        arrWhere = Nothing
                        nIndex = 0
                        ' A one-element condition array, Nr = value, tells BLLDF.DeleteData which
                        ' row to remove.
                        ReDim arrWhere(nIndex)
                        With arrWhere(nIndex)
                            .Name = "Nr"
                            .Value = " = " & nNr
                        End With

                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        grd.Rows.RemoveAt(nRow)

                        ' If more than one grid row remains, the row above the deleted one, or row
                        ' 0, is selected; otherwise the detail controls are cleared.
                        If grd.Rows.Count - 1 > 0 Then
                            grd.Rows(Math.Max(nRow - 1, 0)).Selected = True
                            grd.SelectedCells(4).Selected = True
                        Else
                            ClearDetails()
                        End If
                        ExitDelete = ExitOpenForms(m_sTable, sSQL)
                    End If
                End If
            ElseIf nNr = 0 Then
                ' Clearing bChanged stops the Leave handler from saving the discarded row.
                bChanged = False
                grd.Rows.Remove(grd.CurrentRow)
            End If
        Catch ex As Exception
        Finally
            ' This runs on every path, including a declined prompt, where sSQL is still empty.
            ExitDelete = ExitOpenForms(m_sTable, sSQL)
        End Try

    End Sub

    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        ' Any cell writes made by PhaseCat_Update pass through grd_CellValueChanged, which sets
        ' bChanged and nIndex. Their earlier values are kept here so they can be restored below.
        Dim bWas As Boolean = bChanged
        Dim nWas As Integer = nIndex
        Try
            PhaseCat_Update()
        Catch ex As Exception

        End Try
        ' .NET raises this once the user types into the new row, Mono already when the new row
        ' becomes current: the defaults alone are no edit.
        bChanged = bWas Or grd.IsCurrentCellDirty
        nIndex = If(grd.IsCurrentCellDirty, grd.CurrentRow.Index, nWas)
    End Sub

    ''' <summary>
    ''' One handler serves all four combos and dispatches on the sender's name. bRight chooses
    ''' between row m_nRow and the current row as the write target.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo2.SelectedIndexChanged, cbo3.SelectedIndexChanged
        Dim sSQL As String
        Dim nTemp As Integer
        Dim sName As Object
        Dim view As DataView
        Dim sTotal As Double
        Dim sNum As String
        Try
            ' The handler is skipped while the grid handler is writing. bCbo is raised so the grid
            ' writes made here are not mirrored back.
            If bGrd = False Then
                bCbo = True
                sName = sender.name
                If sName = "cbo0" Then
                    If bLoading = False Then
                        If cbo0.Text.Length > 0 Then
                            If bRight = True Then
                                grd.Item("Employee", m_nRow).Value = cbo0.Text
                            Else
                                grd.Item("Employee", grd.CurrentRow.Index).Value = cbo0.Text
                            End If
                        End If
                    End If
                ElseIf sName = "cbo1" Then
                    If bLoading = False Then
                        If cbo1.Text.Length > 0 Then

                            grd.Item("Performance Type", grd.CurrentRow.Index).Value = cbo1.Text
                            nTemp = Get100Code(Trim(cbo1.Text))
                            sSQL = "SELECT * FROM PerformanceTypeS WHERE Nr = " & nTemp & ""
                            view = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            If view.Count <> 0 Then
                                sNum = view.Item(0).Item("AmountPerUnit").ToString
                                ' The rate is shown with two decimals, e.g. "45" becomes "45.00".
                                ' ComputeTotal(False) then reads it back from txt0.
                                sTotal = CDbl(sNum)
                                sNum = sTotal.ToString("#,##0.00")
                                txt0.Text = sNum
                                If bRight = True Then
                                    grd.Item("Rate/hr", m_nRow).Value = sNum
                                Else
                                    grd.Item("Rate/hr", grd.CurrentRow.Index).Value = sNum
                                End If

                                sTotal = ComputeTotal(False)
                                sNum = sTotal.ToString("#,##0.00")
                                grd.Item("Total", grd.CurrentRow.Index).Value = sNum
                                txt3.Text = sNum
                            End If
                        End If
                    End If
                ElseIf sName = "cbo2" Then
                    If bLoading = False Then
                        If cbo2.Text.Length > 0 Then
                            If bRight = True Then
                                grd.Item("Phase", m_nRow).Value = cbo2.Text
                            Else
                                grd.Item("Phase", grd.CurrentRow.Index).Value = cbo2.Text
                            End If
                        End If
                    End If
                ElseIf sName = "cbo3" Then
                    If bLoading = False Then
                        If cbo3.Text.Length > 0 Then
                            If bRight = True Then
                                grd.Item("Category", m_nRow).Value = cbo3.Text
                            Else
                                grd.Item("Category", grd.CurrentRow.Index).Value = cbo3.Text
                            End If
                        End If
                    End If
                End If
                If bLoading = False Then
                    ' Phase and category are refreshed through PhaseCat_Update only when both are
                    ' empty and an employee is chosen.
                    If cbo2.Text = "" And cbo3.Text = "" Then
                        If cbo0.Text.Length > 0 Then
                            PhaseCat_Update()
                        End If
                    End If
                End If
                bCbo = False
            End If
        Catch ex As Exception
            ' A failed change must not leave the grid handler shut off.
            bCbo = False
        End Try
    End Sub

    ''' <summary>
    ''' Any key pressed in these controls counts as an edit, so the next Leave saves the row.
    ''' </summary>
    Private Sub txt1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyDown, txt2.KeyDown, cbo0.KeyDown, cbo1.KeyDown, cbo2.KeyDown, cbo3.KeyDown
        bChanged = True
    End Sub

    ''' <summary>
    ''' txt3 is refreshed first so SaveData sees the current Total. Rows with a Nr are saved in
    ''' place. A row without a Nr, or a grid holding only the new row, is saved and then reloaded so
    ''' it appears with its stored Nr.
    ''' </summary>
    Private Sub txt1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.Leave, txt1.Leave, cbo0.Leave, cbo2.Leave, cbo3.Leave, txt2.Leave
        Dim bSkipall As Boolean = False
        Try
            ' The save takes txt3; under the keyboard Leave comes before LostFocus, which sets it.
            txt3.Text = ComputeTotal(False).ToString("#,##0.00")
            If grd.Rows.Count - 1 <> 0 Then
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                    If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        If bChanged = True Then
                            SaveData(False)
                            bChanged = False
                        End If
                    End If
                Else
                    If bChanged = True Then
                        SaveData(False)
                        bChanged = False
                        If grd.Rows.Count >= 0 Then
                            Try
                                ' The grid is emptied before ShowData1, so the reload does not
                                ' stack onto the old rows.
                                grd.Rows.Clear()
                            Catch ex As Exception
                            End Try
                        End If
                        ShowData1()
                        ' Shown as a row change shows it: the new row is back first and current.
                        grd_SelectionChanged(grd, EventArgs.Empty)
                        ' Every row is resized to its content after the reload.
                        GrdRowChange()
                    End If
                End If
            Else
                If bChanged = True Then
                    SaveData(False)
                    bChanged = False
                    If grd.Rows.Count >= 0 Then
                        Try
                            grd.Rows.Clear()
                        Catch ex As Exception
                        End Try
                    End If

                    ShowData1()
                    ' Shown as a row change shows it: the new row is back first and current.
                    grd_SelectionChanged(grd, EventArgs.Empty)
                    GrdRowChange()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hours and fixed cost go to the current row, and an empty entry or "0" is stored as "0". A
    ''' change in txt0 only triggers the Total recomputation below.
    ''' </summary>
    Private Sub txt1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus, txt1.LostFocus, txt2.LostFocus
        Dim ssTotal As Double ' Rate/hr * Effort in hrs
        Dim sNu1 As String = String.Empty 'Total
        Dim sName As Object
        Dim bTemp As Boolean
        Try
            If bLoading = False Then
                bChanged = True
                sName = sender.name
                If sName = "txt1" Then
                    bTemp = (txt1.Text.Length > 0 And txt1.Text <> "" And txt1.Text <> "0")
                    If bTemp = True Then
                        grd.Item("Effort in hrs", grd.CurrentRow.Index).Value = txt1.Text
                    Else
                        grd.Item("Effort in hrs", grd.CurrentRow.Index).Value = "0"
                    End If

                ElseIf sName = "txt2" Then
                    bTemp = (txt2.Text.Length > 0 And txt2.Text <> "" And txt2.Text <> "0")
                    If bTemp = True Then
                        grd.Item("Fixed Cost", grd.CurrentRow.Index).Value = txt2.Text
                    Else
                        grd.Item("Fixed Cost", grd.CurrentRow.Index).Value = "0"
                    End If
                End If
                ' The Total is recomputed from the text boxes and written to both the grid and
                ' txt3.
                ssTotal = ComputeTotal(False)
                sNu1 = ssTotal.ToString("#,##0.00")
                grd.Item("Total", grd.CurrentRow.Index).Value = sNu1
                txt3.Text = sNu1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each row's height is fitted to its cell content, excluding the row header.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim intRow As Integer = 0
        If grd.Rows.Count > 0 Then
            For intRow = 0 To grd.RowCount - 1
                grd.AutoResizeRow(intRow, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next
        End If
    End Sub

End Class
