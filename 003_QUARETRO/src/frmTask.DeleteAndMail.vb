' Handles four jobs for the task grid on frmTask: deleting a row, filtering keys in the date mask
' boxes, handling grid clicks, and e-mailing one task. Deleting a row, whether through the grid's
' delete key or a direct DeleteData call, first asks the user. After a Yes and an IsItOkayToEnter
' check, it deletes the task by its Nr key, then deletes the Documents rows of Type 4 linked by
' TypeNr, which are the same rows TaskSendEmail gathers as attachments. The mask handlers and the
' mouse-down handler share form-level flags and indexes (bTChange, nCTCode, m_nRow, m_nCol,
' m_nCIndex, m_bFlagRght2) with the rest of the form. TaskSendEmail takes the current grid row's
' Nr, reloads that record and builds a plain-text subject and body from it for SendEmailMessage.
Imports inntact.Functions.ADOStuff
Imports inntact.Functions.Miscellaneous
Imports inntact.Imports.Task.TaskFactory
Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    Private Sub grd_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        Try
            ' DeleteData removes the grid row itself when it deletes, so setting Cancel stops the
            ' grid from removing it a second time, and it keeps the row when the user answers No.
            DeleteData(e.Row.Index)
            e.Cancel = True
        Catch ex As Exception

        End Try
    End Sub

#Region "Form Behaviors & Data Navigation"
    ''' <summary>
    ''' Deletes the task at grid index nRow and its linked documents, then keeps the grid selection
    ''' and the detail controls in step. A row whose Nr is 0 is only dropped from the grid, with no
    ''' question and no BLLDF delete.
    ''' </summary>
    Public Sub DeleteData(ByVal nRow As Int32)
        Dim bAns As Boolean
        Dim nCount As Int32
        Dim nTheKey As Int32
        Dim sCode As String = String.Empty
        Try
            ' Read before the nRow test, so a negative index fails here, and the exception is
            ' shown by the Catch.
            nTheKey = grd.Item("Nr", nRow).Value

            If (nRow >= 0) And nTheKey <> 0 Then
                If MsgBox(ShowMessage(56), _
                    MsgBoxStyle.DefaultButton2 _
                    + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    ' sCode is only set after a Yes, so after a No the Finally passes an empty
                    ' sCode to ExitOpenForms.
                    sCode = nTheKey.ToString
                    If IsItOkayToEnter(m_sTable, sCode) = True Then
                        ' Builds a one-entry filter whose Value carries its own operator: key 42
                        ' gives Name "Nr" and Value " = 42".
                        arrWhere = Nothing
                        nCount = 0
                        ReDim arrWhere(nCount)
                        arrWhere(nCount).Name = "Nr"
                        arrWhere(nCount).Value = " = " & nTheKey
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        'update grid
                        grd.Rows.Remove(grd.Rows(nRow))
                        ' With two or more rows left, index nRow now holds the row that followed
                        ' the deleted one. For example, deleting index 2 of 5 leaves 4 rows and
                        ' selects the former index 3. Deleting index 3 of 5 makes nRow the last
                        ' index, so the details are cleared.
                        If (grd.Rows.Count - 1) > 0 Then
                            grd.Rows(nRow).Selected = True
                            grd.SelectedCells(0).Selected = True
                            If nRow = (grd.RowCount - 1) Then ClearDetails()
                        Else
                            ' With one row or none left, cmd4 is turned off and the details are
                            ' emptied.
                            cmd4.Enabled = False
                            ClearDetails()
                        End If

                        ' Pairs with the IsItOkayToEnter check on m_sTable above; the Documents
                        ' table below gets its own check and call.
                        bAns = ExitOpenForms(m_sTable, sCode)
                    'Delete also the documents related to this record type
                    If IsItOkayToEnter("Documents", sCode) = True Then
                        ' This block sits inside the task-row check, so documents go only when the
                        ' task row was deleted. ReDim Preserve grows the filter one slot per
                        ' condition: slot 0 is TypeNr equal to the key, and slot 1 is Type = 4.
                        arrWhere = Nothing
                        nCount = 0
                        ReDim Preserve arrWhere(nCount)
                        arrWhere(nCount).Name = "TypeNr"
                        arrWhere(nCount).Value = " = " & nTheKey
                        nCount += 1
                        ReDim Preserve arrWhere(nCount)
                        arrWhere(nCount).Name = "Type"
                        arrWhere(nCount).Value = " =4"
                        BLLDF.DeleteData(1, "Documents", arrWhere)
                        bAns = ExitOpenForms("Documents", sCode)
                    End If
                    End If
                End If
            ElseIf nTheKey = 0 Then
                ' The Nr 0 branch clears bChanged and removes the grid's CurrentRow, not the row
                ' at nRow.
                bChanged = False
                grd.Rows.Remove(grd.CurrentRow)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            ' This runs on every path, including a No answer and a reported exception.
            bAns = ExitOpenForms(m_sTable, sCode)
        End Try
    End Sub

    ''' <summary>
    ''' Filters keys for the ten mask boxes. Digits from the top row or the keypad, Home, End, Left,
    ''' Right, Backspace and Delete pass and set bTChange. Every other key has its key press
    ''' suppressed. F4 is in the suppressed group, yet it still opens DateLookup for the box that
    ''' raised the event.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles msk0.KeyDown, msk3.KeyDown, msk9.KeyDown, _
      msk1.KeyDown, msk2.KeyDown, msk4.KeyDown, msk5.KeyDown, msk6.KeyDown, msk7.KeyDown, msk8.KeyDown
        Try
            Dim ocName
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or _
                (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or _
                e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or _
                e.KeyCode = Keys.Right Or _
                e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                bTChange = True
            Else
                e.SuppressKeyPress = True
            End If
            If e.KeyCode = Keys.F4 Then
                ocName = sender.name
                ' The box is picked by its Name string, so a new mask box needs both a Handles
                ' entry and a branch here.
                If ocName = "msk0" Then
                    DateLookup(msk0)
                ElseIf ocName = "msk1" Then
                    DateLookup(msk1)
                ElseIf ocName = "msk2" Then
                    DateLookup(msk2)
                ElseIf ocName = "msk3" Then
                    DateLookup(msk3)
                ElseIf ocName = "msk4" Then
                    DateLookup(msk4)
                ElseIf ocName = "msk5" Then
                    DateLookup(msk5)
                ElseIf ocName = "msk6" Then
                    DateLookup(msk6)
                ElseIf ocName = "msk7" Then
                    DateLookup(msk7)
                ElseIf ocName = "msk8" Then
                    DateLookup(msk8)
                ElseIf ocName = "msk9" Then
                    DateLookup(msk9)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects all text on a click in any of the ten boxes, but on gaining focus only for msk0 to
    ''' msk3. If sender is not a MaskedTextBox, the assignment fails and the error is swallowed.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles msk0.Click, msk1.Click, msk2.Click, msk3.Click, msk4.Click, msk5.Click, _
        msk6.Click, msk7.Click, msk8.Click, msk9.Click, msk0.GotFocus, msk1.GotFocus, _
        msk2.GotFocus, msk3.GotFocus
        Dim oMask As New MaskedTextBox
        Try
            oMask = sender
            oMask.SelectAll()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ChangeCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, msk3.TextChanged, msk4.TextChanged, _
    msk5.TextChanged, msk6.TextChanged, msk7.TextChanged, msk8.TextChanged, msk9.TextChanged, _
    txt0.TextChanged, txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, _
    txt5.TextChanged, txt6.TextChanged, rtf0.TextChanged, cbo0.TextChanged, cbo1.TextChanged, _
    cbo2.TextChanged, cbo3.TextChanged

        Try
            ' Any change in a watched mask, text, combo or rich-text control copies nTCode into
            ' nCTCode before the pair checks below.
            nCTCode = nTCode

            ' Masks pair up as 4 with 7, 5 with 8 and 6 with 9. A change on either side calls
            ' mskUpdate with both texts and the pair's number (9, 10 or 11), but only when neither
            ' box shows the bare "  /  /" text.
            If sender.name = "msk7" Or sender.name = "msk4" Then
                If Not msk4.Text = "  /  /" And Not msk7.Text = "  /  /" Then
                    Call mskUpdate(msk4.Text, msk7.Text, 9)
                End If
            ElseIf sender.name = "msk8" Or sender.name = "msk5" Then
                If Not msk5.Text = "  /  /" And Not msk8.Text = "  /  /" Then
                    Call mskUpdate(msk5.Text, msk8.Text, 10)
                End If
            ElseIf sender.name = "msk9" Or sender.name = "msk6" Then
                If Not msk6.Text = "  /  /" And Not msk9.Text = "  /  /" Then
                    Call mskUpdate(msk6.Text, msk9.Text, 11)
                End If
            ElseIf sender.name = "rtf0" Then
                ' rtf0 sets bTChange only when it still has text, so emptying it does not set the
                ' flag.
                If rtf0.Text.Length > 0 Then
                    bTChange = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Form Appearance "
    Private Sub frmResult_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Guards the lookup of the Description column, which fails while the grid has no
            ' columns.
            If grd.Columns.Count = 0 Then Exit Sub
            ' Description gets the grid width less 631; for example, a grid 1200 wide gives the
            ' column 569.
            grd.Columns("Description").Width = grd.Width - 951 + 320
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Grid Display Functions"
    Private Sub frmTask_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' Data is loaded once the form is shown, then each row is resized to fit its cells'
            ' content, not counting the header.
            ShowData()
            bShowcombo = False
            If grd.Rows.Count > 0 Then
                For i As Integer = 0 To grd.RowCount - 1
                    grd.AutoResizeRow(i, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        Dim nTheKey As Int32
        Dim DVMain As DataGridView
        Try
            ' The clicked cell is stored for other handlers. With EditOnKeystrokeOrF2, editing
            ' starts only on a keystroke or F2, not on the click itself.
            m_nRow = e.RowIndex
            m_nCol = e.ColumnIndex
            grd.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

            If e.Clicks = 1 Then
                DVMain = sender
                If Not e.RowIndex = -1 Then
                    ' A click on gB, gB1 or gB2 selects the row, shows its details and opens the
                    ' date in the cell directly to the left (ColumnIndex - 1). Each of these
                    ' columns must therefore sit immediately right of its value column.
                    If (e.RowIndex >= 0 AndAlso e.ColumnIndex = grd.Columns.Item("gB").Index) OrElse _
                        (e.RowIndex >= 0 AndAlso e.ColumnIndex = grd.Columns.Item("gB1").Index) OrElse _
                        (e.RowIndex >= 0 AndAlso e.ColumnIndex = grd.Columns.Item("gB2").Index) OrElse _
                        (e.RowIndex < 0) Then
                        If e.RowIndex >= 0 Then
                            grd.Rows(e.RowIndex).Selected = True
                            grd.SelectedCells(0).Selected = True
                            If grd.RowCount > 0 Then
                                ShowDetails(e.RowIndex)
                            End If
                            DateLookupValue(grd.Item(e.ColumnIndex - 1, e.RowIndex))
                            m_nCIndex = e.ColumnIndex
                            UpdateMskDate(m_nCIndex)
                        End If
                    ElseIf e.Button = MouseButtons.Right Then
                    ElseIf Not bCellT Then
                        ' Other non-right clicks start a drag carrying the row's Nr and the form's
                        ' Name joined by ";", for example "17;" followed by the Name. No drag
                        ' starts when bCellT is set, on column index 3 or on the grid's last row.
                        ' DoDragDrop does not return until the drop ends.
                        If Not e.ColumnIndex = 3 Then
                            If Not e.RowIndex = DVMain.Rows.Count - 1 Then
                                If Not IsNothing(DVMain.Item("Nr", e.RowIndex).Value) Then
                                    DVMain.DoDragDrop(DVMain.Item("Nr", e.RowIndex).Value.ToString & ";" & Me.Name, DragDropEffects.Copy)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Both branches set the Add and Delete menu items the same way. Add is enabled, and
            ' Delete is enabled only for a positive Nr, with a null Nr counted as 0. On the header
            ' row both items are hidden instead. A right click also selects the row and cell and
            ' sets m_bFlagRght2, which any other button clears.
            If e.Button = MouseButtons.Right Then
                If Not e.RowIndex = -1 Then
                    ' With one row or none in the grid, Delete stays disabled whatever the key.
                    If (grd.RowCount - 1) > 0 Then
                        m_bFlagRght2 = True
                        grd.Rows(e.RowIndex).Selected = True
                        grd.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                        If Not IsNothing(grd.Item("Nr", e.RowIndex).Value) Then
                            nTheKey = grd.Item("Nr", e.RowIndex).Value
                        Else
                            nTheKey = 0
                        End If
                        If nTheKey > 0 Then
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = True
                        Else
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = False
                        End If
                    Else
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                    End If
                Else
                    AddToolStripMenuItem1.Visible = False
                    DeleteToolStripMenuItem1.Visible = False
                End If
            Else
                If Not e.RowIndex = -1 Then
                    If Not IsNothing(grd.Item("Nr", e.RowIndex).Value) Then
                        nTheKey = grd.Item("Nr", e.RowIndex).Value
                    Else
                        nTheKey = 0
                    End If
                    If nTheKey > 0 Then
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = True
                    Else
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                    End If
                Else
                    AddToolStripMenuItem1.Visible = False
                    DeleteToolStripMenuItem1.Visible = False
                End If
                m_bFlagRght2 = False
            End If
        Catch ex As Exception
            ' Like DeleteData, this handler reports errors instead of swallowing them.
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Builds and sends an e-mail for the task in the current grid row. The subject is a message
    ''' text plus Nr and Description. The body is labelled lines for the record's fields, and
    ''' attachments are its linked Type 4 documents whose files exist. The outcome or any error is
    ''' reported in a message box.
    ''' </summary>
    Public Sub TaskSendEmail()
        Dim sQuery As String = String.Empty
        Dim dvMain As DataView = Nothing
        Dim dvAttach As DataView = Nothing
        Dim sBody As String = String.Empty
        Dim sDetail As String = String.Empty
        Dim sTo As String = String.Empty
        Dim sFrom As String = String.Empty
        Dim sSubject As String = String.Empty
        Dim sAttach() As String = Nothing
        Dim nCount As Int16 = 0

        Try
            Cursor = Cursors.WaitCursor
            ' An empty MailH setting stops before any query runs.
            If GetCTF("MailH", "") = "" Then
                MsgBox("Please set up email settings first.", MsgBoxStyle.Information, Me.Text)
                Cursor = Cursors.Default
                Exit Sub
            End If
            '------------------------------------------------- 
            sQuery = "SELECT * FROM [" & m_sTable & "] "
            ' Val turns the Nr text into a number, so non-numeric text becomes 0. A missing
            ' CurrentRow throws here and is reported by the Catch.
            sQuery += "WHERE (Nr = " & Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString) & ") "
            sQuery += "ORDER By Nr;"
            dvMain = BLLDF.ExecuteDataTable(1, sQuery).DefaultView
            ' With no matching record, the body, recipient and subject stay empty and sAttach
            ' stays Nothing, but the send below is still attempted.
            If Not dvMain.Count = 0 Then
                With dvMain(0)
                    sDetail = ShowMessage(495) & .Item("Nr").ToString.Trim & vbNewLine 'Task #
                    sDetail += ShowMessage(496) & .Item("Description").ToString.Trim & vbNewLine & vbNewLine 'Description
                    'Add date
                    If Not .Item("EntryDate").ToString.Trim = "" Then
                        ' sQuery is reused as scratch. A non-empty date is shown in the system
                        ' short date format, and an empty one leaves its label with no value.
                        sQuery = FormatDateTime(.Item("EntryDate").ToString.Trim, DateFormat.ShortDate).ToString.Trim
                    Else
                        sQuery = ""
                    End If
                    sDetail += ShowMessage(497) & sQuery & vbNewLine ' Entry Date:
                    'Priority
                    Select Case .Item("Priority").ToString.Trim
                        ' Only L, M and H map to priority texts; any other code, including empty,
                        ' leaves the Priority label bare.
                        Case "L"
                            sQuery = ShowMessage(409) ' LOW
                        Case "M"
                            sQuery = ShowMessage(408) 'Medium
                        Case "H"
                            sQuery = ShowMessage(407) 'High
                        Case Else
                            sQuery = ""
                    End Select
                    sDetail += ShowMessage(498) & sQuery & vbNewLine ' Priority:
                    'Deadline
                    If Not .Item("Deadline").ToString.Trim = "" Then
                        sQuery = FormatDateTime(.Item("Deadline").ToString.Trim, DateFormat.ShortDate).ToString.Trim
                    Else
                        sQuery = ""
                    End If
                    sDetail += ShowMessage(1319) & sQuery & vbNewLine '1319=Deadline:
                    'Planned End Date
                    If Not .Item("PlannedEndDate").ToString.Trim = "" Then
                        sQuery = FormatDateTime(.Item("PlannedEndDate").ToString.Trim, DateFormat.ShortDate).ToString.Trim
                    Else
                        sQuery = ""
                    End If
                    sDetail += ShowMessage(1331) & sQuery & vbNewLine '1331=Planned End Date
                    'Actual End Date
                    If Not .Item("ActualEndDate").ToString.Trim = "" Then
                        sQuery = FormatDateTime(.Item("ActualEndDate").ToString.Trim, DateFormat.ShortDate).ToString.Trim
                    Else
                        sQuery = ""
                    End If
                    sDetail += ShowMessage(1332) & sQuery & vbNewLine & vbNewLine '1332=Actual End Date

                    'Introduction 
                    frmMain.rtf.Rtf = .Item("Introduction").ToString.Trim
                    ' Introduction is stored as RTF. Loading it into frmMain.rtf and reading Text
                    ' yields plain text, but this replaces whatever that shared control held.
                    sDetail += ShowMessage(1317) & frmMain.rtf.Text & vbNewLine & vbNewLine  '1317=Introduction:
                    sTo = modShowFunctions.Get4Combo(.Item("Responsible").ToString.Trim, 7)

                    sSubject = ShowMessage(1333) & .Item("Nr").ToString.Trim & ", " & _
                                .Item("Description").ToString.Trim

                    'Find attachments
                    If (.Item("Documents") = True) Then
                        ' Attachments are looked up only when the record's Documents flag is true,
                        ' using the same Type 4 and TypeNr pair that DeleteData removes.
                        sQuery = "SELECT * FROM [Documents] "
                        sQuery += "WHERE (Type = 4) AND (TypeNr = " & .Item("Nr").ToString.Trim & ") "
                        sQuery += "ORDER By Nr;"
                        dvAttach = BLLDF.ExecuteDataTable(1, sQuery).DefaultView
                        If Not dvAttach.Count = 0 Then
                            With dvAttach
                                ' The array gets one slot per document row, but the slot of a
                                ' missing file stays Nothing. The full path is DocumentPath and
                                ' Document joined with no separator added, so DocumentPath must
                                ' end in one.
                                ReDim sAttach(dvAttach.Count - 1)
                                For nCount = 0 To dvAttach.Count - 1
                                    If IO.File.Exists(dvAttach(nCount).Item("DocumentPath").ToString.Trim & dvAttach(nCount).Item("Document").ToString.Trim) Then
                                        sAttach(nCount) = dvAttach(nCount).Item("DocumentPath").ToString.Trim & dvAttach(nCount).Item("Document").ToString.Trim
                                    End If
                                Next
                            End With
                        End If
                    End If
                End With
            End If

            ' Takes the sender from the MailF setting, with a built-in default when it is unset.
            sFrom = GetCTF("MailF", "sender@mail.example")

            ' SendEmailMessage's Boolean result picks between the success message and the failure
            ' message.
            If SendEmailMessage(sFrom, sTo, sSubject, sDetail, sAttach) Then
                MsgBox(ShowMessage(318), MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox(ShowMessage(1362), MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
            MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            ' Restores the normal cursor on every exit, including the early return and a reported
            ' error.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
