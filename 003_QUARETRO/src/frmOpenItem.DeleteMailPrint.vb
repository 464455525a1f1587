' Deletes, e-mails and prints open items shown in the grid, and tracks edits in the detail
' controls. DeleteData confirms a deletion, checks the item with IsItOkayToEnter, deletes it and
' its attached documents through BLLDF, and releases it with ExitOpenForms. The key and text
' handlers set the shared flags bTChange and bTxtChange, which are gated by bLoading.
' grd_CellMouseDown records m_nRow and m_nCol before anything else, and its right-click branch
' reads them back when it sets up the context menu. OISendEmail and PrintOI both act on the grid's
' current row, which they identify by its Nr cell.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.MSProject

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the user's row deletion to DeleteData and then cancels the grid's own removal.
    ''' DeleteData removes the row itself after the database delete, or leaves it in place when the
    ''' user answers No.
    ''' </summary>
    Private Sub grd_UserDeletingRow(sender As Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        Try
            DeleteData(e.Row.Index)
            e.Cancel = True
        Catch ex As Exception

        End Try
    End Sub
    
#Region "Delete Data"
    ''' <summary>
    ''' Deletes the item at nRow. A row with a nonzero Nr is confirmed, checked, deleted by Nr from
    ''' m_sTable and removed from the grid, and then its documents are deleted. A row whose Nr is 0
    ''' is only dropped from the grid, with no database access.
    ''' </summary>
    Sub DeleteData(ByVal nRow As Integer)
        Dim nCRId As Integer                                            'Id from CR
        Dim bFree As Boolean
        Dim nCol As Integer
        Dim sSearch As String = String.Empty

        nCol = 0
        Try
            ' In VB, a cell value of Nothing converts to 0 for an Integer, so an empty Nr cell
            ' leads to the new-row branch below.
            nCRId = grd("Nr", nRow).Value                               'place actual ComputerId in nId

            ' And evaluates both sides, and both conditions must hold. In the Else branch, only
            ' the case Nr = 0 does anything.
            If nRow >= 0 And nCRId <> 0 Then
                ' vbDefaultButton2 makes No the default button, so pressing Enter does not delete.
                If MsgBox(ShowMessage(56), vbYesNo + vbDefaultButton2, Text) = vbYes Then
                    sSearch = nCRId.ToString
                    If IsItOkayToEnter(m_sTable, sSearch) Then
                        ' arrWhere is shared, so it is erased and resized to one element so that
                        ' no earlier conditions carry over. Each Value carries its own operator;
                        ' for example, Nr 42 gives Name "Nr" and Value " = 42".
                        Erase arrWhere
                        nCol = 0
                        ReDim arrWhere(nCol)
                        arrWhere(nCol).Name = "Nr"
                        arrWhere(nCol).Value = " = " & nCRId
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        ' This removes row nRow, the row the delete was raised for.
                        grd.Rows.RemoveAt(nRow)                         'delete row from grd
                        ' The selection is only adjusted when at least two rows remain. Row nRow
                        ' is now the row that followed the deleted one.
                        If grd.Rows.Count - 1 > 0 Then
                            grd.Rows(nRow).Selected = True
                            grd.SelectedCells(4).Selected = True
                            If nRow = grd.RowCount - 1 Then ClearDetails() 'Case: very last record deleted
                        End If
                        ' Releases the item before the documents are checked. The Finally block
                        ' releases it once more on every path.
                        bFree = ExitOpenForms(m_sTable, sSearch)

                    ' Attached documents are deleted with their own IsItOkayToEnter check, only
                    ' when the item itself was deleted. Type 2 marks documents that belong to
                    ' open items, and TypeNr holds the item's Nr.
                    If IsItOkayToEnter("Documents", sSearch) Then
                        ' Builds two conditions with ReDim Preserve, one element at a time. For Nr
                        ' 42 the array becomes TypeNr " = 42" and Type " =2".
                        Erase arrWhere
                        nCol = 0
                        ReDim Preserve arrWhere(nCol)
                        arrWhere(nCol).Name = "TypeNr" 'nCol 0
                        arrWhere(nCol).Value = " = " & nCRId
                        nCol += 1
                        ReDim Preserve arrWhere(nCol)
                        arrWhere(nCol).Name = "Type" 'nCol 1
                        arrWhere(nCol).Value = " =2"
                        BLLDF.DeleteData(1, "Documents", arrWhere)
                        ' Releases the Documents entry for the same Nr that was checked above.
                        bFree = ExitOpenForms("Documents", sSearch)
                    End If
                    End If
                End If
            Else
                ' Clearing bChanged discards the unsaved-edit state of the new row. The row
                ' removed is CurrentRow, not nRow.
                If nCRId = 0 Then                                       'Delete NewRowDetail
                    bChanged = False                                    'set bFlag false
                    grd.Rows.Remove(grd.CurrentRow)                     'delete row from grd            
                End If
            End If
            ' Exit Sub inside Try still runs the Finally block.
            Exit Sub

        Catch ex As Exception

        Finally
            ' Runs on every exit from the Try block, including answering No and exceptions
            ' swallowed by the empty Catch.
            bFree = ExitOpenForms(m_sTable, sSearch)
        End Try
    End Sub
#End Region

#Region "Special Code"
    ''' <summary>
    ''' Lets only digit keys, Home/End, Left/Right, Backspace and Delete reach the four date masks,
    ''' and marks the text as changed. Every other key has SuppressKeyPress set. F4 is among the
    ''' suppressed keys, but it still opens the date lookup below.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As Object, _
                                    ByVal e As KeyEventArgs) _
                                    Handles msk0.KeyDown, msk1.KeyDown, _
                                            msk2.KeyDown, msk3.KeyDown

        Dim sDateNow As Object
        Dim sDateCalOut As String = String.Empty

        Try
            '***  Detect if there is a change in the data at KeyDown
            If (e.KeyCode >= 48 And e.KeyCode <= 57) Or _
                (e.KeyCode >= 96 And e.KeyCode <= 105) Or _
                (e.KeyCode = Keys.End) Or _
                (e.KeyCode = Keys.Home) Or _
                (e.KeyCode = Keys.Right) Or _
                (e.KeyCode = Keys.Left) Or _
                (e.KeyCode = Keys.Back) Or _
                (e.KeyCode = Keys.Delete) Then                          'Valid Number or Delete or Backspace

                bTChange = True                                         'mark text has changed

            Else
                e.SuppressKeyPress = True
            End If                                                      'End if valid Number or Delete or Backspace

            ' Saves the mask's text before DateLookup runs, then compares it with g_sDateFromTool.
            ' If they are equal, bTChange is cleared even when an earlier keystroke had set it.
            If e.KeyCode = Keys.F4 Then                                 '*** Key <F4> is pressed, call CalPopup
                '***  Get value of DateFrom
                sDateNow = sender.name
                ' The mask is chosen by its control name, so a renamed control skips the lookup.
                If sDateNow = "msk0" Then
                    sDateCalOut = msk0.Text
                    DateLookup(msk0)
                ElseIf sDateNow = "msk1" Then
                    sDateCalOut = msk1.Text
                    DateLookup(msk1)
                ElseIf sDateNow = "msk2" Then
                    sDateCalOut = msk2.Text
                    DateLookup(msk2)
                ElseIf sDateNow = "msk3" Then
                    sDateCalOut = msk3.Text
                    DateLookup(msk3)
                End If
                If sDateCalOut = g_sDateFromTool Then
                    bTChange = False
                Else
                    bTChange = True
                End If
            End If                                                      'End if Key is F4

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selects all of a mask's text on click or focus, so typing replaces the whole date.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) _
                            Handles msk0.Click, msk1.Click, msk2.Click, msk3.Click, _
                                    msk0.GotFocus, msk1.GotFocus, msk2.GotFocus, msk3.GotFocus
        ' The new MaskedTextBox is replaced immediately by sender. A sender that is not a
        ' MaskedTextBox throws, and the empty Catch ignores it.
        Dim msk As New MaskedTextBox

        Try
            msk = sender
            msk.SelectAll()

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt0_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles txt0.MouseClick
        Try
            ' Moves keyboard focus to txt0 on click. The MouseDown handler below does the same.
            txt0.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt0_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
       Handles txt0.MouseDown
        Try
            txt0.Focus()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub rtf0_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles rtf0.MouseClick
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by all detail combos, the text box, the masks and rtf0. Every text change copies
    ''' nTCode into nCTCode. Edit flags are only set here, never cleared, and not while bLoading is
    ''' true.
    ''' </summary>
    Private Sub ChangeCode_TextChanged(sender As Object, e As System.EventArgs) _
                Handles cbo0.TextChanged, cbo1.TextChanged, cbo2.TextChanged, cbo3.TextChanged, cbo4.TextChanged, _
                        cbo5.TextChanged, cbo6.TextChanged, cbo7.TextChanged, cbo8.TextChanged, cbo9.TextChanged, _
                        cbo10.TextChanged, cbo11.TextChanged, cbo12.TextChanged, cbo13.TextChanged, cbo14.TextChanged, cbo15.TextChanged, _
                        txt0.TextChanged, msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, msk3.TextChanged, rtf0.TextChanged
        Try
            nCTCode = nTCode                                            'save orig nCode
            If Not bLoading Then
                ' Tests txt0 whichever control raised the event, so a change to any listed control
                ' sets bTxtChange once txt0 has text.
                If txt0.Text.Length > 0 Then bTxtChange = True
            End If
            ' rtf0 edits mark bTChange only when rtf0 is not empty.
            If sender.name = "rtf0" Then
                If rtf0.Text.Length > 0 Then
                    If Not bLoading Then bTChange = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Form Functions and Grid Events"
    Private Sub frmOpenItem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Before the grid has columns, Columns("Title") would fail, so resizing is skipped.
            If grd.Columns.Count <> 0 Then
                grd.Columns("Title").Width = grd.Width - 951 + 320
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the grid when the form first appears. sEmpNumOI and sNumOI are cleared after ShowData
    ''' has run, and clearing sNumOI also resets bMeetingS.
    ''' </summary>
    Private Sub frmOpenItem_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim nRow As Integer = 0
        Try
            ShowData()
            bShowcombo = False
            If sEmpNumOI.Length > 0 Then
                sEmpNumOI = ""
            End If
            If sNumOI.Length > 0 Then
                sNumOI = ""
                bMeetingS = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles every mouse press on the grid. It stores the clicked cell in m_nRow and m_nCol. A
    ''' single click on a gB, gB1 or gB2 column runs a date lookup. Other single left clicks may
    ''' start a drag. Finally it sets up the context menu items.
    ''' </summary>
    Private Sub grd_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        Dim nId As Integer = 0
        Dim dgv As DataGridView

        Try
            grd.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            m_nRow = e.RowIndex
            m_nCol = e.ColumnIndex
            If e.Clicks = 1 Then

                dgv = sender
                If e.RowIndex <> -1 Then
                    ' Here RowIndex is at least 0, so the mixed Or/OrElse test comes down to
                    ' whether the clicked column is gB, gB1 or gB2.
                    If (e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB").Index) Or _
                            e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB1").Index Or _
                            e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB2").Index Then

                        If e.RowIndex >= 0 Then
                            grd.Rows(e.RowIndex).Selected = True
                            grd.SelectedCells(4).Selected = True
                            If grd.RowCount > 0 Then
                                ClearDetails()
                                ShowDetails(e.RowIndex)
                            End If
                            ' The date cell is the column just left of the button. For example, a
                            ' click on column 11 looks up the value in column 10 of the same row.
                            DateLookupValue(grd(e.ColumnIndex - 1, e.RowIndex))
                            If Not IsNothing(g_sDateFromTool) And g_sDateFromTool <> "" Then
                                ' Only a non-empty lookup on column 11 saves the row and reloads
                                ' the grid. Other button columns only refresh the mask through
                                ' UpdateMskDate.
                                If e.ColumnIndex = 11 Then 'Last EntryDate column
                                    grd.Focus()
                                    ' SaveDataRow must run before Rows.Clear, because clearing
                                    ' discards the edited values. ShowData1 then refills the grid
                                    ' and GrdRowChange follows.
                                    SaveDataRow(e.RowIndex)
                                    If grd.Rows.Count > 0 Then grd.Rows.Clear()
                                    ShowData1()
                                    GrdRowChange()
                                End If
                            End If
                            m_nCIndex = e.ColumnIndex
                            UpdateMskDate(m_nCIndex)
                        End If
                    Else
                        If e.Button = Windows.Forms.MouseButtons.Right Then
                        Else
                            If Not bCell Then
                                ' No drag starts on column 5, on the grid's last row, on rows
                                ' without an Nr, or while bCell is set.
                                If e.ColumnIndex <> 5 Then 'not opentype
                                    If e.RowIndex <> dgv.Rows.Count - 1 Then
                                        If Not IsNothing(dgv("Nr", e.RowIndex).Value) Then
                                            ' The drag payload is the Nr, a semicolon and the
                                            ' form's Name; for example, Nr 42 gives "42;" followed
                                            ' by the Name.
                                            dgv.DoDragDrop(dgv("Nr", e.RowIndex).Value.ToString & _
                                                            ";" & Me.Name, DragDropEffects.Copy)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Right-click shows all five menu items. Delete, Print and Mail are enabled only when
            ' the row's Nr is above 0. Open Linked CR also needs a CR Number above 0.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If e.RowIndex <> -1 And grd.RowCount - 1 > 0 Then
                    m_bFlagRght = True
                    grd.Rows(e.RowIndex).Selected = True
                    grd.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                    AddToolStripMenuItem1.Visible = True
                    DeleteToolStripMenuItem1.Visible = True
                    OpenLinkedCRToolStripMenuItem1.Visible = True
                    PrintToolStripMenuItem1.Visible = True
                    SendEmailToolStripMenuItem1.Visible = True
                    If grd.RowCount > 0 Then
                        ' m_nRow was set at the top of this handler, so it refers to the row just
                        ' clicked.
                        nId = GetGridValueInt(grd, "Nr", CShort(m_nRow))
                        If nId > 0 Then
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = True
                            PrintToolStripMenuItem1.Enabled = True
                            SendEmailToolStripMenuItem1.Enabled = True
                            If Not IsNothing(grd("CR Number", m_nRow).Value) Then
                                ' Val reads the leading number of the text; "123abc" gives 123,
                                ' and text with no leading digits gives 0, which disables Open
                                ' Linked CR.
                                nId = Val(grd("CR Number", m_nRow).Value)
                            Else
                                nId = 0
                            End If
                            If nId > 0 Then
                                OpenLinkedCRToolStripMenuItem1.Enabled = True
                            Else
                                OpenLinkedCRToolStripMenuItem1.Enabled = False
                            End If
                        Else
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = False
                            OpenLinkedCRToolStripMenuItem1.Enabled = False
                            PrintToolStripMenuItem1.Enabled = False
                            SendEmailToolStripMenuItem1.Enabled = False
                        End If
                    Else
                        AddToolStripMenuItem1.Enabled = True
                        DeleteToolStripMenuItem1.Enabled = False
                        OpenLinkedCRToolStripMenuItem1.Enabled = False
                        PrintToolStripMenuItem1.Enabled = False
                        SendEmailToolStripMenuItem1.Enabled = False
                    End If
                Else
                    ' A right-click on a header, or on a grid with a single row, disables every
                    ' item except Add. Add is enabled only when the grid has exactly one row.
                    If grd.RowCount = 1 Then
                        AddToolStripMenuItem1.Enabled = True
                    Else
                        AddToolStripMenuItem1.Enabled = False
                    End If

                    DeleteToolStripMenuItem1.Enabled = False
                    OpenLinkedCRToolStripMenuItem1.Enabled = False
                    PrintToolStripMenuItem1.Enabled = False
                    SendEmailToolStripMenuItem1.Enabled = False
                End If
            Else
                ' Left clicks enable Add, Delete, Print and Mail without checking Nr. Only Open
                ' Linked CR depends on the CR Number.
                If e.RowIndex <> -1 Then
                    AddToolStripMenuItem1.Enabled = True
                    DeleteToolStripMenuItem1.Enabled = True
                    PrintToolStripMenuItem1.Enabled = True
                    SendEmailToolStripMenuItem1.Enabled = True
                    If Not IsNothing(grd("CR Number", m_nRow).Value) Then
                        nId = Val(grd("CR Number", m_nRow).Value)
                    Else
                        nId = 0
                    End If
                    If nId > 0 Then
                        OpenLinkedCRToolStripMenuItem1.Enabled = True
                    Else
                        OpenLinkedCRToolStripMenuItem1.Enabled = False
                    End If
                End If
                m_bFlagRght = False
            End If
            ' bLoading is cleared after every press, so later text changes count as edits in
            ' ChangeCode_TextChanged.
            bLoading = False
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Print and Mail Functions"
    ''' <summary>
    ''' E-mails the current row's item. It reads the record by Nr, builds the body one labelled line
    ''' per field, takes the recipient from Responsible and attaches its type-2 documents. After a
    ''' successful send it calls MailUpdate and ticks the grid's "E-mail sent" cell.
    ''' </summary>
    Public Sub OISendEmail()
        Dim sSql As String = String.Empty                               'SQL-String
        Dim dv As DataView = Nothing                                    'Id
        Dim dv1 As DataView = Nothing                                   'MailEmpl
        Dim sBodyText As String = String.Empty                          'Text for eMail
        Dim sTmp As String = String.Empty                               'Temp string
        Dim sSend1 As String = String.Empty                             'Temp string
        Dim sRecip As String = String.Empty                             'Recipient for eMail
        Dim sFrom As String = String.Empty                              'From for eMail
        Dim sSubject As String = String.Empty                           'Subject for eMail
        Dim sAttach() As String = Nothing                               'Attachment for eMail
        Dim nRow As Short = 0
        Dim nId As Long
        Dim b As Boolean
        Dim s() As String
        Dim ss As String

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Without a MailH setting nothing is sent. Exit Sub still runs the Finally block.
            If GetCTF("MailH", "") = "" Then
                MsgBox(ShowMessage(431), vbInformation, Text)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            sSql = "SELECT * FROM [" & m_sTable & "] "
            ' Val turns the Nr cell into a number before it is placed in the SQL text.
            sSql = sSql & "WHERE (Nr = " & Val(grd("Nr", grd.CurrentRow.Index).Value.ToString()) & ") "
            sSql = sSql & "ORDER By Nr;"
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If dv.Count <> 0 Then
                Dim dr As DataRowView = dv.Item(0)

                sBodyText = ShowMessage(495) & dr.Item("OpenItem").ToString.Trim & vbCrLf                   'open item
                sBodyText = sBodyText & ShowMessage(496) & dr.Item("Title").ToString.Trim & vbCrLf & vbCrLf 'title

                ' Empty date fields produce an empty value instead of being passed to
                ' FormatDateTime.
                If dr.Item("EntryDate").ToString.Trim <> "" Then
                    sTmp = FormatDateTime(dr.Item("EntryDate").ToString.Trim, vbShortDate).ToString.Trim    'entry date
                Else
                    sTmp = ""
                End If
                sBodyText = sBodyText & ShowMessage(497) & sTmp & vbCrLf

                ss = dr.Item("Priority").ToString.Trim
                ' Priority codes L, M and H each map to a message. Any other code leaves the value
                ' blank.
                If ss = "L" Then
                    sTmp = ShowMessage(409)
                ElseIf ss = "M" Then
                    sTmp = ShowMessage(408)
                ElseIf ss = "H" Then
                    sTmp = ShowMessage(407)
                Else : sTmp = ""
                End If
                sBodyText = sBodyText & ShowMessage(498) & sTmp & vbCrLf                                    'priority


                If dr.Item("DueDate").ToString.Trim <> "" Then
                    sTmp = FormatDateTime(dr.Item("DueDate").ToString.Trim, vbShortDate).ToString.Trim      'sDueDate
                Else
                    sTmp = ""
                End If
                sBodyText = sBodyText & ShowMessage(499) & sTmp & vbCrLf

                If dr.Item("OriginalDDate").ToString.Trim <> "" Then
                    sTmp = FormatDateTime(dr.Item("OriginalDDate").ToString.Trim, vbShortDate).ToString.Trim 'sOriginalDueD
                Else
                    sTmp = ""
                End If
                sBodyText = sBodyText & ShowMessage(500) & sTmp & vbCrLf

                If dr.Item("DateDone").ToString.Trim <> "" Then
                    sTmp = FormatDateTime(dr.Item("DateDone").ToString.Trim, vbShortDate).ToString.Trim 'dateDone
                Else
                    sTmp = ""
                End If
                sBodyText = sBodyText & ShowMessage(1316) & sTmp & vbCrLf

                sTmp = String.Empty
                sTmp = cbo10.Text
                ' Only the text before the first run of 100 spaces is used; for example, "X" &
                ' Space(100) & "Y" gives "X".
                s = Split(sTmp, Space(100))
                sTmp = s(0)

                sSend1 = sReportVars(72, 1) 'reviewdate
                If F.Right(sSend1, 1).ToString <> ":" Then sSend1 = sSend1 & ":"

                sBodyText = sBodyText & sSend1 & " " & sTmp & vbCrLf & vbCrLf 'ReviewDate

                sTmp = String.Empty
                ' Comments are stored as RTF. Loading them into frmMain.rtf and reading .Text puts
                ' plain text in the body.
                My.Forms.frmMain.rtf.Rtf = dr.Item("Comments").ToString.Trim
                sBodyText = sBodyText & ShowMessage(1317) & My.Forms.frmMain.rtf.Text & vbCrLf & vbCrLf 'sComments

                sBodyText = sBodyText & ShowMessage(1318) & Get4Combo(dr.Item("MeetingType").ToString.Trim, 9) & vbCrLf 'sMeetingType

                ' Get4Combo turns the Responsible value into the recipient, using list 7.
                sRecip = Get4Combo(dr.Item("Responsible").ToString.Trim, 7)                        'sResponsible
                sSubject = ShowMessage(1341) & " " & _
                            dr.Item("OpenItem").ToString.Trim & ", " & _
                            dr.Item("Title").ToString.Trim

                ' Attachments are built only when the item's Documents flag is True.
                If dr.Item("Documents") = True Then
                    '****   We have documents, so create the files to attach
                    sSql = "SELECT * FROM [Documents] "
                    sSql = sSql & "WHERE (Type = 2) AND (TypeNr = " & Val(dr.Item("Nr").ToString.Trim) & ") "
                    sSql = sSql & "ORDER By Nr;"
                    dv1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                    If dv1.Count <> 0 Then
                        Dim dr1 As DataView = dv1
                        ' sAttach has one slot per document row. A row whose file does not exist
                        ' leaves its slot as Nothing.
                        ReDim sAttach(dv1.Count - 1)

                        For nRow = 0 To dv1.Count - 1
                            ' The full path is DocumentPath and Document joined with no separator,
                            ' so DocumentPath has to end with one.
                            If System.IO.File.Exists(dv1.Item(nRow).Item("DocumentPath").ToString.Trim & dv1.Item(nRow).Item("Document").ToString.Trim) Then
                                sAttach(nRow) = dv1.Item(nRow).Item("DocumentPath").ToString.Trim & dv1.Item(nRow).Item("Document").ToString.Trim
                            End If
                        Next
                        dr1 = Nothing
                    End If
                End If

                ' Keeps the item's Nr so that MailUpdate can record the send after the message
                ' goes out.
                nId = dr.Item("Nr").ToString
                dr = Nothing
            End If

            ' The second argument is the sender GetCTF falls back to when MailF is not set.
            sFrom = GetCTF("MailF", "sender@mailhost.example")                          'sFrom

            If SendEmailMessage(sFrom, sRecip, sSubject, sBodyText, sAttach) Then
                b = True
                MailUpdate(nId)
                MsgBox(ShowMessage(318), vbInformation, Text)                               'Email sent sucessfully
                ' The "E-mail sent" cell is ticked only when the grid has more than one row.
                If grd.Rows.Count - 1 > 0 Then
                    grd.Item("E-mail sent", grd.CurrentRow.Index).Value = True
                End If
            Else
                MsgBox(ShowMessage(1362), vbInformation, Text)                      'send email error
            End If

        Catch ex As Exception
            ' Unlike the other handlers here, the full exception text is shown to the user.
            MsgBox("Error encountered." & vbCrLf & ex.ToString, vbInformation, Text)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Prints or previews according to bPreview. With bDetails, only the current row's item is
    ''' printed, selected by its Nr. Otherwise the list query from CreateSQLPrint2 is printed.
    ''' </summary>
    Public Sub PrintOI(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim sSql As String = String.Empty
        Dim sNr As String = String.Empty

        Try
            If bDetails Then
                ' An empty grid, or a current row with a blank Nr, prints nothing.
                If grd.Rows.Count <> 0 Then
                    If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                        If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                            sNr = grd.Item("Nr", grd.CurrentRow.Index).Value.ToString
                            sSql = "SELECT * FROM [" & m_sTable & "] "
                            sSql = sSql & "WHERE (Nr = " & Val(sNr) & ") "
                            ShowOpenItemD(bPreview, sSql)
                        End If
                    End If
                End If
            Else
                ' The Else branch ignores the current row and prints whatever
                ' CreateSQLPrint2(True) selects.
                sSql = CreateSQLPrint2(True)
                ShowOpenItem(bPreview, sSql, False)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
