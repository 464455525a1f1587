' Handles row deletion, date-mask keyboard input, context-menu state and e-mail sending for a
' results grid form. Deleting a grid row is intercepted. After the user confirms, the record and
' its Type 3 rows in Documents are deleted through BLLDF, and the grid row is removed by code.
' Mouse-down on the grid stores the clicked row and column in m_nRow and m_nCol, which the
' context-menu logic here reads. CRSendEmail reads the current row's record again, builds a
' plain-text body and an attachment list, sends it and marks the row on success. Key and text
' handlers keep the shared flags bTChange and nCTCode up to date.
Option Strict Off
Option Explicit On

Imports fenmeTia.CDateManagement
Imports System.IO.Path
Imports System.IO
Imports inntactBusinessLogic


Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    Private Sub grd_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        ' DeleteData does the real work: it asks for confirmation and removes the row itself only
        ' when the record is actually deleted.
        DeleteData(e.Row.Index)
        ' Cancelling stops the grid from removing the row on its own, so a refused confirmation or
        ' a failed delete leaves the row visible.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' A row with a nonzero Nr is deleted from m_sTable and then from Documents, each behind its
    ''' own IsItOkayToEnter check. A row without a number is just dropped from the grid. The Finally
    ''' block calls ExitOpenForms on every path, including refusal and exceptions.
    ''' </summary>
    Sub DeleteData(ByVal nRow As Integer)
        Dim sCDM As String = String.Empty
        Dim nNr1 As Integer
        Dim nCol As Integer
        Dim bClosed As Boolean
        Try
            ' A missing Nr value is treated as 0, which sends the row down the no-number branch.
            If Not IsNothing(grd("Nr", nRow).Value) Then
                ' With Option Strict Off the cell value is converted implicitly; a non-numeric
                ' value throws here and ends in the Catch block.
                nNr1 = grd("Nr", nRow).Value
            Else
                nNr1 = 0
            End If

            If nRow >= 0 And nNr1 <> 0 Then
                ' DefaultButton2 makes No the default, so pressing Enter on the prompt does not
                ' delete.
                If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                    sCDM = nNr1.ToString
                    ' sCDM carries the record number as text and is the key passed to both
                    ' IsItOkayToEnter and ExitOpenForms.
                    If IsItOkayToEnter(m_sTable, sCDM) = True Then
                        ' arrWhere is shared, so it is erased and resized to one element to keep
                        ' conditions from earlier calls out of this delete.
                        Erase arrWhere
                        nCol = 0
                        ReDim arrWhere(nCol)
                        arrWhere(nCol).Name = "Nr"
                        ' Value holds both operator and operand; for Nr 42 the condition is Name
                        ' "Nr", Value " = 42".
                        arrWhere(nCol).Value = " = " & nNr1
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        ' The grid row is removed only after DeleteData returns; if that call
                        ' throws, control jumps to Catch and the row stays.
                        grd.Rows.RemoveAt(nRow)
                        ' After removal, the row that moved up into nRow is selected. With 5 rows,
                        ' deleting index 1 selects the former index 2. The check needs at least
                        ' two rows left.
                        If grd.Rows.Count - 1 > 0 Then
                            grd.Rows(nRow).Selected = True
                            grd.SelectedCells(0).Selected = True
                            ' When nRow now equals the last index, the details panel is cleared.
                            ' For example, with 3 rows remaining and nRow 2, 2 = 3 - 1.
                            If nRow = grd.RowCount - 1 Then
                                ClearDetails()
                            End If
                        End If
                        ' ExitOpenForms for m_sTable runs here and again in Finally, so on a
                        ' successful delete it is called twice with the same key.
                        bClosed = ExitOpenForms(m_sTable, sCDM)
                    ' This gate is checked inside the record gate above, so documents are
                    ' deleted only when the record itself was deleted and this check passes.
                    If (IsItOkayToEnter("Documents", sCDM) = True) Then
                        Erase arrWhere
                        nCol = 0
                        ReDim Preserve arrWhere(nCol)
                        ' Two conditions are combined: TypeNr equals the record number and Type
                        ' equals 3. CRSendEmail uses the same filter to collect attachments.
                        arrWhere(nCol).Name = "TypeNr"
                        arrWhere(nCol).Value = " = " & nNr1
                        nCol = nCol + 1
                        ReDim Preserve arrWhere(nCol)
                        arrWhere(nCol).Name = "Type"
                        arrWhere(nCol).Value = " =3"
                        BLLDF.DeleteData(1, "Documents", arrWhere)
                        bClosed = ExitOpenForms("Documents", sCDM)
                    End If
                    End If
                End If
            ElseIf nNr1 = 0 Then
                ' A row with no number has no database record, so it is removed directly without a
                ' prompt; CurrentRow is removed rather than nRow.
                bChanged = False
                grd.Rows.Remove(grd.CurrentRow)
            End If
        Catch ex As Exception
            ' The error is shown, not rethrown, and Finally still runs ExitOpenForms.
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)

        Finally
            bClosed = ExitOpenForms(m_sTable, sCDM)
        End Try
    End Sub
    ''' <summary>
    ''' Top-row and keypad digits plus End, Home, Left, Right, Back and Delete set bTChange; every
    ''' other key press is suppressed. F4 is suppressed too, but it still reaches the second check
    ''' and opens DateLookup for the mask that raised the event.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown, msk2.KeyDown
        Dim sText As String = String.Empty
        Try
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                bTChange = True
            Else
                e.SuppressKeyPress = True
            End If
            If e.KeyCode = Keys.F4 Then
                ' sender.name is resolved late-bound, which Option Strict Off permits.
                Select Case sender.name
                    Case "msk0"
                        sText = msk0.Text
                        DateLookup(msk0)
                    Case "msk1"
                        sText = msk1.Text
                        DateLookup(msk1)
                    Case "msk2"
                        sText = msk2.Text
                        DateLookup(msk2)
                End Select
                ' sText holds the mask text from before the lookup. If it equals g_sDateFromTool
                ' afterwards, the lookup is not counted as a change.
                If sText = g_sDateFromTool Then
                    bTChange = False
                Else
                    bTChange = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selecting all text on click or focus makes the first typed digit replace the whole mask
    ''' content.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Click, msk0.GotFocus, msk1.Click, msk1.GotFocus, msk2.Click, msk2.GotFocus
        Dim TextBox1 As New System.Windows.Forms.MaskedTextBox
        TextBox1 = CType(sender, System.Windows.Forms.MaskedTextBox)
        TextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Any text change in the listed controls copies nTCode into nCTCode. Only rtf0 also sets
    ''' bTChange, and only when it holds text.
    ''' </summary>
    Private Sub ChangeCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.TextChanged, cbo0.TextChanged, cbo2.TextChanged, cbo10.TextChanged, cbo9.TextChanged, cbo8.TextChanged, cbo11.TextChanged, cbo12.TextChanged, cbo7.TextChanged, txt0.TextChanged, rtf0.TextChanged, txt1.TextChanged, msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, cbo5.TextChanged, cbo3.TextChanged, cbo4.TextChanged
        nCTCode = nTCode
        If sender.name = "rtf0" Then
            If rtf0.Text.Length > 0 Then
                bTChange = True
            End If
        End If
    End Sub

    Private Sub frmResult_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The guard skips resizes while the grid has no columns, where Columns("Title") would
        ' fail.
        If grd.Columns.Count <> 0 Then
            ' Title takes the grid width minus 631; a 1200-pixel grid gives a Title width of 569.
            grd.Columns("Title").Width = grd.Width - 951 + 320
        End If
    End Sub
    Private Sub frmMeeting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim nCount As Integer = 0

        ' ShowData fills the grid before the flags are reset and rows are sized, so the resizing
        ' loop sees the loaded rows.
        ShowData()
        bShowcombo = False
        If sEmpNum.Length > 0 Then
            sEmpNum = ""
        End If

        If grd.Rows.Count > 0 Then
            For nCount = 0 To grd.RowCount - 1 Step +1
                ' Each row's height is fitted to its cell contents, excluding the header.
                grd.AutoResizeRow(nCount, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Single clicks only. The button columns gB, gB1 and gB2 run the date lookup and detail
    ''' display. Other cells may start a drag or toggle Test Item. The right-click part then sets
    ''' context-menu items from the row's Nr and OI Number.
    ''' </summary>
    Private Sub grd_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        Dim nNr As Integer = 0
        Try
            ' m_nRow and m_nCol are stored before anything else, because the menu logic below
            ' reads m_nRow rather than e.RowIndex.
            m_nRow = e.RowIndex
            m_nCol = e.ColumnIndex
            ' EditOnKeystrokeOrF2 keeps a mouse click from opening the cell editor, so the click
            ' can select rows or start a drag.
            grd.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            If e.Clicks = 1 Then
                Dim senderGrid As DataGridView = DirectCast(sender, DataGridView)
                If e.RowIndex <> -1 Then
                    If e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns.Item("gB").Index OrElse e.ColumnIndex = grd.Columns.Item("gB1").Index OrElse e.ColumnIndex = grd.Columns.Item("gB2").Index Then
                        If e.RowIndex >= 0 Then
                            grd.Rows(e.RowIndex).Selected = True
                            grd.SelectedCells(0).Selected = True
                            If grd.RowCount > 0 Then
                                ShowDetails(e.RowIndex)
                            End If
                            ' The cell immediately left of the clicked button column is handed to
                            ' DateLookupValue, and the button column index is kept in m_nCIndex
                            ' for UpdateMskDate.
                            DateLookupValue(grd(e.ColumnIndex - 1, e.RowIndex))
                            m_nCIndex = e.ColumnIndex
                            UpdateMskDate(m_nCIndex)
                            If Not IsNothing(g_sDateFromTool) And g_sDateFromTool <> "" Then
                                ' Only the button at column 11 reloads the grid through ShowData1
                                ' and GrdRowChange, and only when g_sDateFromTool is set.
                                If e.ColumnIndex = 11 Then
                                    If grd.Rows.Count - 1 > 0 Then
                                        grd.Rows.Clear()
                                    End If
                                    ShowData1()
                                    GrdRowChange()
                                End If
                            End If
                        End If
                    Else
                        If e.Button = Windows.Forms.MouseButtons.Right Then
                        Else
                            If Not bCellCR Then
                                If e.ColumnIndex <> 5 Then
                                    If e.RowIndex <> senderGrid.Rows.Count - 1 Then
                                        If Not IsNothing(senderGrid.Item("Nr", e.RowIndex).Value) Then
                                            ' The drag payload is the row number, a semicolon and
                                            ' the form's Name; for Nr 42 it begins "42;". The last
                                            ' grid row, column 5 and right clicks never start a
                                            ' drag.
                                            senderGrid.DoDragDrop(senderGrid.Item("Nr", e.RowIndex).Value.ToString & ";" & Me.Name, DragDropEffects.Copy)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Column 15 toggles Test Item on any non-button cell click, left or right.
                        If e.ColumnIndex = 15 Then
                            If grd.Item("Test Item", e.RowIndex).Value = True Then
                                grd.Item("Test Item", e.RowIndex).Value = False
                            Else
                                grd.Item("Test Item", e.RowIndex).Value = True
                            End If
                        End If
                    End If
                End If

                ' Right click: all items are shown when a data row is hit and the grid has more
                ' than one row. If the grid has exactly one row, only Add is enabled. Otherwise,
                ' such as a header click, everything is disabled.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If e.RowIndex <> -1 And grd.RowCount > 1 Then
                        m_bFlagRght = True
                        grd.Rows(e.RowIndex).Selected = True
                        grd.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                        If grd.RowCount - 1 > 0 Then
                            AddToolStripMenuItem1.Visible = True
                            DeleteToolStripMenuItem1.Visible = True
                            CreateOIToolStripMenuItem1.Visible = True
                            LinkOIToolStripMenuItem1.Visible = True
                            OpenLinkedOIToolStripMenuItem1.Visible = True
                            SendEmailToolStripMenuItem1.Visible = True
                            PrintToolStripMenuItem1.Visible = True

                            If Not IsNothing(grd("Nr", m_nRow).Value) Then
                                ' Val yields 0 for non-numeric text, so such a row is handled like
                                ' a row with no number and only Add is enabled.
                                nNr = Val(grd("Nr", m_nRow).Value)
                            Else
                                nNr = 0
                            End If

                            If nNr > 0 Then
                                AddToolStripMenuItem1.Enabled = True
                                CreateOIToolStripMenuItem1.Enabled = True
                                DeleteToolStripMenuItem1.Enabled = True
                                LinkOIToolStripMenuItem1.Enabled = True
                                OpenLinkedOIToolStripMenuItem1.Enabled = True
                                PrintToolStripMenuItem1.Enabled = True
                                SendEmailToolStripMenuItem1.Enabled = True

                                If Not IsNothing(grd("OI Number", m_nRow).Value) Then
                                    nNr = Val(grd("OI Number", m_nRow).Value)
                                Else
                                    nNr = 0
                                End If

                                ' Open Linked OI is enabled only when the OI Number converts to a
                                ' value above 0.
                                If nNr > 0 Then
                                    OpenLinkedOIToolStripMenuItem1.Enabled = True
                                Else
                                    OpenLinkedOIToolStripMenuItem1.Enabled = False
                                End If
                            Else
                                AddToolStripMenuItem1.Enabled = True
                                CreateOIToolStripMenuItem1.Enabled = False
                                DeleteToolStripMenuItem1.Enabled = False
                                LinkOIToolStripMenuItem1.Enabled = False
                                OpenLinkedOIToolStripMenuItem1.Enabled = False
                                PrintToolStripMenuItem1.Enabled = False
                                SendEmailToolStripMenuItem1.Enabled = False
                            End If
                        Else
                            AddToolStripMenuItem1.Enabled = True
                            CreateOIToolStripMenuItem1.Enabled = False
                            DeleteToolStripMenuItem1.Enabled = False
                            LinkOIToolStripMenuItem1.Enabled = False
                            OpenLinkedOIToolStripMenuItem1.Enabled = False
                            PrintToolStripMenuItem1.Enabled = False
                            SendEmailToolStripMenuItem1.Enabled = False
                        End If
                    ElseIf grd.RowCount = 1 Then
                        AddToolStripMenuItem1.Enabled = True
                        CreateOIToolStripMenuItem1.Enabled = False
                        DeleteToolStripMenuItem1.Enabled = False
                        LinkOIToolStripMenuItem1.Enabled = False
                        OpenLinkedOIToolStripMenuItem1.Enabled = False
                        PrintToolStripMenuItem1.Enabled = False
                        SendEmailToolStripMenuItem1.Enabled = False
                    Else
                        AddToolStripMenuItem1.Enabled = False
                        CreateOIToolStripMenuItem1.Enabled = False
                        DeleteToolStripMenuItem1.Enabled = False
                        LinkOIToolStripMenuItem1.Enabled = False
                        OpenLinkedOIToolStripMenuItem1.Enabled = False
                        PrintToolStripMenuItem1.Enabled = False
                        SendEmailToolStripMenuItem1.Enabled = False
                    End If

                Else
                    ' Left click on a data row re-enables every item, then sets Open Linked OI
                    ' from the OI Number, and clears m_bFlagRght.
                    If e.RowIndex <> -1 Then

                        AddToolStripMenuItem1.Enabled = True
                        CreateOIToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = True
                        LinkOIToolStripMenuItem1.Enabled = True
                        OpenLinkedOIToolStripMenuItem1.Enabled = True
                        PrintToolStripMenuItem1.Enabled = True
                        SendEmailToolStripMenuItem1.Enabled = True

                        If Not IsNothing(grd("OI Number", m_nRow).Value) Then
                            nNr = Val(grd("OI Number", m_nRow).Value)
                        Else
                            nNr = 0
                        End If

                        nNr = Val(grd("OI Number", m_nRow).Value)
                        If nNr > 0 Then
                            OpenLinkedOIToolStripMenuItem1.Enabled = True
                        Else
                            OpenLinkedOIToolStripMenuItem1.Enabled = False
                        End If

                        m_bFlagRght = False
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The current row's Nr is used to reload the full record from m_sTable. Each body line is a
    ''' ShowMessage label plus a value, and attachments are collected from Documents rows with Type
    ''' 3. After a successful send, MailUpdate records it and the row's E-mail sent cell is ticked.
    ''' </summary>
    Public Sub CRSendEmail()
        Dim DV1, DV2 As DataView
        Dim strLineUp() As String
        Dim shCnt As Short
        Dim sSql As String = String.Empty
        Dim nNr As Long
        Dim sBody, sSender, sReturnCode, sSubject, sFileCre, sFileName As String
        Dim sPrio As String = String.Empty
        Dim sLineValue As String = String.Empty

        DV1 = Nothing
        DV2 = Nothing
        sBody = String.Empty
        sReturnCode = String.Empty
        sSender = String.Empty
        sSubject = String.Empty
        strLineUp = Nothing
        shCnt = 0
        Try
            Cursor = Cursors.WaitCursor
            Dim bSuccess As Boolean

            ' Sending stops with a message when GetCTF("MailH", "") returns an empty string. Exit
            ' Sub inside Try still runs Finally, which restores the cursor.
            If GetCTF("MailH", "") = "" Then
                MsgBox(ShowMessage(431), MsgBoxStyle.Information, Me.Text)
                Cursor = Cursors.Default
                Exit Sub
            End If

            sSql = "SELECT * FROM [" & m_sTable & "] "
            ' grd.CurrentRow and its Nr value must exist; otherwise the exception is caught and
            ' shown as an error.
            sSql = sSql & "WHERE (Nr = " & Val(grd("Nr", grd.CurrentRow.Index).Value.ToString) & ") "
            sSql = sSql & "ORDER By Nr;"
            DV1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            ' When no record matches, body, subject, recipient and attachments stay at their
            ' initial values, nNr stays 0, and SendEmailMessage is still called.
            If DV1.Count <> 0 Then
                With DV1 : Dim DRV1 As DataRowView = .Item(0)
                    sBody = ShowMessage(495) & DRV1("Nr").ToString.Trim & vbCrLf
                    sBody = sBody & ShowMessage(496) & DRV1("Title").ToString.Trim & vbCrLf & vbCrLf

                    ' Empty dates give an empty value after the label, and filled ones are
                    ' formatted as ShortDate.
                    If DRV1("EntryDate").ToString.Trim <> "" Then
                        sLineValue = FormatDateTime(DRV1("EntryDate").ToString.Trim, DateFormat.ShortDate).Trim
                    Else
                        sLineValue = ""
                    End If

                    sBody = sBody & ShowMessage(497) & sLineValue & vbCrLf

                    sPrio = DRV1("Priority").ToString.Trim
                    ' Priority codes L, M and H map to their message texts; any other code leaves
                    ' the line's value blank.
                    If sPrio = "L" Then
                        sLineValue = ShowMessage(409)
                    ElseIf sPrio = "M" Then
                        sLineValue = ShowMessage(408)
                    ElseIf sPrio = "H" Then
                        sLineValue = ShowMessage(407)
                    Else
                        sLineValue = ""
                    End If

                    sBody = sBody & ShowMessage(498) & sLineValue & vbCrLf

                    If DRV1("Deadline").ToString.Trim <> "" Then
                        sLineValue = FormatDateTime(DRV1("Deadline").ToString.Trim, DateFormat.ShortDate).Trim
                    Else
                        sLineValue = ""
                    End If
                    sBody = sBody & ShowMessage(1319) & sLineValue & vbCrLf

                    If DRV1("DateDone").ToString.Trim <> "" Then
                        sLineValue = FormatDateTime(DRV1("DateDone").ToString.Trim, DateFormat.ShortDate).Trim
                    Else
                        sLineValue = ""
                    End If

                    sBody = sBody & ShowMessage(1316) & sLineValue & vbCrLf & vbCrLf
                    ' The stored Comments are RTF, so they are loaded into frmMain.rtf and its
                    ' plain Text is used. Whatever that control held before is overwritten.
                    frmMain.rtf.Rtf = DRV1("Comments").ToString.Trim
                    sBody = sBody & ShowMessage(1317) & frmMain.rtf.Text & vbCrLf & vbCrLf

                    sBody = sBody & ShowMessage(1320) & DRV1("Version").ToString.Trim & vbCrLf
                    ' The recipient comes from Get4Combo on the Responsible value with argument 7.
                    sReturnCode = Get4Combo(DRV1("Responsible").ToString.Trim, 7)
                    sSubject = ShowMessage(1321) & " " & DRV1("Nr").ToString.Trim & ", " & DRV1("Title").ToString.Trim
                    If DRV1("Documents") = True Then
                        sSql = "SELECT * FROM [Documents] "
                        sSql = sSql & "WHERE (Type = 3) AND (TypeNr = " & DRV1("Nr").ToString.Trim & ") "
                        sSql = sSql & "ORDER By Nr;"
                        DV2 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        If DV2.Count <> 0 Then
                            With DV2
                                ' The array has one slot per document row. Slots whose file does
                                ' not exist stay Nothing, and without documents strLineUp stays
                                ' Nothing.
                                ReDim strLineUp(0 To .Count - 1)
                                For shCnt = 0 To CShort(.Count - 1)
                                    sFileCre = .Item(shCnt).Item("DocumentPath").ToString.Trim
                                    sFileName = .Item(shCnt).Item("Document").ToString.Trim
                                    ' Path and file name are joined without a separator, so
                                    ' DocumentPath must end with one for the file to be found.
                                    If System.IO.File.Exists(sFileCre & sFileName) = True Then
                                        strLineUp(shCnt) = sFileCre & sFileName
                                    End If
                                Next
                            End With
                        End If
                    End If
                    ' nNr is set only when the record was found, and it is the number MailUpdate
                    ' receives.
                    nNr = CLng(DRV1("Nr").ToString)
                End With
            End If
            sSender = GetCTF("MailF", "")

            bSuccess = SendEmailMessage(sSender, sReturnCode, sSubject, sBody, strLineUp)

            If bSuccess Then
                MailUpdate(nNr)
                MsgBox(ShowMessage(318), MsgBoxStyle.Information, Me.Text)
                ' The flag is set only when the grid has more than one row, and always on the
                ' current row.
                If grd.Rows.Count - 1 > 0 Then
                    ' Do this only when data exists
                    grd.Item("E-mail sent", grd.CurrentRow.Index).Value = True
                End If
            Else
                MsgBox(ShowMessage(1362), MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("Error encountered." & vbCrLf & ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            ' The cursor is reset whatever path the method took.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txt6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt7.KeyPress, txt6.KeyPress, txt11.KeyPress, txt10.KeyPress, txt9.KeyPress, txt8.KeyPress
        ' rejects letters
        Try
            ' Only letters are rejected; digits, punctuation, spaces and control keys such as
            ' Backspace pass through.
            If Char.IsLetter(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
