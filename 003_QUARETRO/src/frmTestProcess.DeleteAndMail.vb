' Handles the test-process grid and its detail editors: deleting records and their linked
' documents, key filtering and date lookup in the numeric and date boxes, change tracking, drag
' start and context-menu state from grid clicks, e-mailing the current record with attachments,
' and saving edits when a detail control loses focus. Deletions and mail both key on the grid's
' "Nr" column and on m_sTable. The flag bTChange is set by the key and text handlers and read and
' cleared by the leave handler, which decides whether to save. DeleteData takes a lock through
' IsItOkayToEnter before deleting and releases it through ExitOpenForms, including in its Finally
' block.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows.Forms

Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

#Region "Data Grid"
    ''' <summary>
    ''' Handles a user's Delete key on a grid row by sending it through DeleteData, which asks the
    ''' user and removes the grid row itself after the database delete. Errors are swallowed, so a
    ''' failed delete leaves the row in place.
    ''' </summary>
    Private Sub grd_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow
        Try
            DeleteData(e.Row.Index)
            e.Cancel = True 'caller deletes
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record shown in grid row nRow. A saved row (Nr not zero) is deleted only after
    ''' the user confirms and the table lock is granted; then its grid row is removed and its linked
    ''' documents are deleted. A row with Nr 0 is taken as not yet stored, so it is simply removed
    ''' from the grid with no prompt.
    ''' </summary>
    Public Sub DeleteData(ByVal nRow As Integer)
        Dim bIsOkT As Boolean
        Dim nCount, nCode As Integer
        Dim sMSg As String = String.Empty
        Try
            With Me.grd
                ' An empty Nr cell converts to 0 here, which sends the row down the unsaved branch
                ' at the bottom.
                nCode = CInt(.Item("Nr", nRow).Value)
                If nRow >= 0 And Not nCode = 0 Then
                    'on mode program ask
                    If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                        sMSg = nCode.ToString
                        bIsOkT = IsItOkayToEnter(m_sTable, sMSg)
                        If bIsOkT = True Then
                            ' arrWhere is reset to a single condition, Nr = code, so
                            ' BLLDF.DeleteData removes exactly that record from m_sTable.
                            Erase arrWhere
                            nCount = 0
                            ReDim arrWhere(nCount)
                            arrWhere(nCount).Name = "Nr"
                            arrWhere(nCount).Value = " = " & nCode
                            BLLDF.DeleteData(1, m_sTable, arrWhere)
                            ' After removal, index nRow points at the row that moved up. Example:
                            ' with three rows, deleting index 0 leaves two, Count - 1 is 1, and
                            ' the former row 1 is now selected at index 0.
                            .Rows.Remove(.Rows(nRow))
                            If ((.Rows.Count - 1) > 0) Then
                                .Rows(nRow).Selected = True
                                .SelectedCells(0).Selected = True
                                ' When nRow now equals the last index, no real record sits under
                                ' the selection, so the detail controls are cleared.
                                If nRow = (Me.grd.RowCount - 1) Then
                                    ClearDetails()
                                End If
                            ElseIf (.Rows.Count - 1) = 0 Then
                                If nRow = (Me.grd.RowCount - 1) Then
                                    ClearDetails()
                                End If
                                ' With only one row left in the count, cmd4 is disabled, matching
                                ' the Count - 1 > 0 rule used when the form is shown.
                                Me.cmd4.Enabled = False
                            End If
                            ' Releases the table lock before the Documents table lock is
                            ' requested.
                            bIsOkT = ExitOpenForms(m_sTable, sMSg)
                        'delete documents links
                        bIsOkT = IsItOkayToEnter("Documents", sMSg)
                        If bIsOkT = True Then
                            Erase arrWhere
                            nCount = 0
                            ' The linked documents are deleted only when the record lock above
                            ' was taken. They are matched by TypeNr equal to the record
                            ' number and Type 5.
                            ReDim Preserve arrWhere(nCount)
                            arrWhere(nCount).Name = "TypeNr"
                            arrWhere(nCount).Value = " = " & nCode
                            nCount = nCount + 1
                            ReDim Preserve arrWhere(nCount)
                            arrWhere(nCount).Name = "Type"
                            arrWhere(nCount).Value = " =5"
                            BLLDF.DeleteData(1, "Documents", arrWhere)
                            bIsOkT = ExitOpenForms("Documents", sMSg)
                        End If
                        End If
                    End If
                ElseIf nCode = 0 Then
                    ' An unsaved row is dropped without a database call, and bChanged is reset so
                    ' its pending edits are not saved later. This removes CurrentRow rather than
                    ' row nRow.
                    Me.bChanged = False
                    .Rows.Remove(.CurrentRow)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            ' Runs on every path, including errors and a "No" answer, so the table lock for sMSg
            ' is always released at the end.
            bIsOkT = ExitOpenForms(m_sTable, sMSg)
        End Try
    End Sub

    ''' <summary>
    ''' Lets only digits, keypad digits, Home, End, Left, Right, Backspace and Delete reach the
    ''' boxes; any of those marks the record as changed through bTChange. Other keys are suppressed.
    ''' F4 is suppressed too, but on a date mask it opens DateLookup for that box.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyDown, txt2.KeyDown, msk0.KeyDown, msk1.KeyDown, msk2.KeyDown, msk3.KeyDown
        Dim bKey As Boolean
        Dim sName As Object
        Try
            ' VB gives And a higher precedence than Or, so each And pair forms one key range
            ' before the Or terms are joined.
            bKey = (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Or e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Or _
             e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left _
             Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete)
            If bKey = True Then
                bTChange = True
            Else
                e.SuppressKeyPress = True
            End If
            If e.KeyCode = Keys.F4 Then
                sName = sender.name
                Select Case sName
                    Case "msk0"
                        DateLookup(Me.msk0)
                    Case "msk1"
                        DateLookup(Me.msk1)

                    Case "msk2"
                        DateLookup(Me.msk2)

                    Case "msk3"
                        DateLookup(Me.msk3)

                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole content of a date mask on click or focus, so a new date typed there
    ''' replaces the old one instead of being inserted into it.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click, msk1.Click, msk2.Click, msk3.Click, msk0.GotFocus, msk1.GotFocus, msk2.GotFocus, msk3.GotFocus
        Dim mask As New MaskedTextBox
        mask = sender
        mask.SelectAll()
    End Sub

    ''' <summary>
    ''' On any change in the listed editors, nTCode is copied into nCTCode. The rich text boxes do
    ''' not pass through the key filter, so their edits set bTChange here, but only while at least
    ''' one of them holds text.
    ''' </summary>
    Private Sub ChangeCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged, msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, msk3.TextChanged, cbo0.TextChanged, cbo3.TextChanged, cbo4.TextChanged, cbo5.TextChanged, cbo7.TextChanged, cbo11.TextChanged, cbo12.TextChanged, rtf0.TextChanged, rtf1.TextChanged
        Try
            nCTCode = nTCode
            If sender.name = "rtf0" Or sender.name = "rtf1" Then
                If rtf0.Text.Length > 0 Or rtf1.Text.Length > 0 Then
                    bTChange = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmOpenItem_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize


    End Sub

    ''' <summary>
    ''' Loads the grid through ShowData when the form first appears and disables cmd21 on the main
    ''' form. The sEmpNumOI and sNumOI values are cleared after loading, so they are empty for the
    ''' next load. cmd4 is enabled only when Rows.Count - 1 is above zero.
    ''' </summary>
    Private Sub frmOpenItem_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim nTab As Integer = 0
        Try
            frmMain.cmd21.Enabled = False
            ShowData()
            bShowcombo = False
            If sEmpNumOI.Length > 0 Then
                sEmpNumOI = ""
            End If
            If sNumOI.Length > 0 Then
                sNumOI = ""
            End If
            If Me.grd.Rows.Count - 1 > 0 Then
                Me.cmd4.Enabled = True
            Else
                Me.cmd4.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the clicked cell in m_nRow and m_nCol for other handlers, then acts on a single
    ''' click. A click in a gB, gB1, gB2 or gB3 column selects the row, shows its details and opens
    ''' a date lookup on the cell to its left. A click elsewhere starts a drag. Afterwards it sets
    ''' which context-menu items are enabled.
    ''' </summary>
    Private Sub grd_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.CellMouseDown
        Dim nTicketNum As Integer = 0
        Dim nOINum As Integer = 0
        Dim grdSender As DataGridView
        Try
            m_nRow = e.RowIndex
            m_nCol = e.ColumnIndex
            If e.Clicks = 1 Then
                grdSender = CType(sender, DataGridView)
                If Not e.RowIndex = -1 Then 'not header
                    'dragdrop
                    Select Case True
                        Case e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB").Index Or e.RowIndex < 0 _
                            OrElse e.ColumnIndex = Me.grd.Columns("gB1").Index Or e.RowIndex < 0 _
                            OrElse e.ColumnIndex = Me.grd.Columns("gB2").Index Or e.RowIndex < 0 _
                            OrElse e.ColumnIndex = Me.grd.Columns("gB3").Index
                            If m_nRow >= 0 Then
                                Me.grd.Rows.Item(e.RowIndex).Selected = True
                                Me.grd.SelectedCells(4).Selected = True
                                If Me.grd.RowCount > 0 Then
                                    ShowDetails(e.RowIndex)
                                End If
                            End If
                            ' The date lookup always targets column index minus one, so each gB
                            ' button column must sit directly right of the date cell it edits.
                            DateLookupValue(Me.grd.Item(e.ColumnIndex - 1, e.RowIndex))
                        Case e.Button = System.Windows.Forms.MouseButtons.Right 'menu
                        Case Else
                            ' Columns 4, 9 and 14 and the grid's last row never start a drag, and
                            ' neither does a row whose Nr is Nothing.
                            If Not (e.ColumnIndex = 4 Or e.ColumnIndex = 9 Or e.ColumnIndex = 14) Then 'not last column
                                If Not e.RowIndex = grdSender.Rows.Count - 1 Then 'NR Column
                                    If Not IsNothing(grdSender("Nr", e.RowIndex).Value) Then
                                        ' The drag payload joins Nr and this form's Name with a
                                        ' semicolon. For example, Nr 42 on a form named
                                        ' frmTestProcess gives "42;frmTestProcess", so a drop
                                        ' target can split out the record number and the form it
                                        ' came from.
                                        grdSender.DoDragDrop(grdSender("Nr", e.RowIndex).Value.ToString & ";" & Me.Name, DragDropEffects.Copy)
                                    End If
                                End If
                            End If
                    End Select
                End If
            End If
            ' A right click on a data row, when the grid has more than one row, enables Delete and
            ' Send E-mail only if Nr parses above zero. Open Linked is enabled only when column 17
            ' also holds a value above zero. Every other right click leaves just Add enabled.
            ' Print stays disabled in every case.
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                If Not e.RowIndex = -1 And grd.RowCount > 1 Then   'not header
                    m_bFlagRght = True
                    If grd.RowCount - 1 > 0 Then
                        Me.grd.Rows.Item(e.RowIndex).Selected = True
                        Me.grd.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Selected = True
                        If Me.grd.Item("Nr", e.RowIndex).Value <> "" Then
                            nTicketNum = F.GVal(grd.Item("Nr", e.RowIndex).Value)
                        Else
                            nTicketNum = 0
                        End If
                        If nTicketNum > 0 Then  'Document menu
                            AddToolStripMenuItem1.Enabled = True
                            DeleteToolStripMenuItem1.Enabled = True
                            PrintToolStripMenuItem1.Enabled = False
                            SendEmailToolStripMenuItem1.Enabled = True
                            If Not IsNothing(grd.Item(17, e.RowIndex).Value) Then
                                nOINum = F.GVal(grd.Item(17, e.RowIndex).Value)
                            Else
                                nOINum = 0
                            End If
                            If nOINum > 0 Then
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
                    End If
                Else
                    AddToolStripMenuItem1.Enabled = True
                    DeleteToolStripMenuItem1.Enabled = False
                    OpenLinkedCRToolStripMenuItem1.Enabled = False
                    PrintToolStripMenuItem1.Enabled = False
                    SendEmailToolStripMenuItem1.Enabled = False
                End If
            Else
                ' A left click on a data row enables Delete and Send E-mail without checking Nr,
                ' applies the column 17 test to Open Linked, and clears m_bFlagRght.
                If Not e.RowIndex = -1 Then   'not header
                    AddToolStripMenuItem1.Enabled = True
                    DeleteToolStripMenuItem1.Enabled = True
                    PrintToolStripMenuItem1.Enabled = False
                    SendEmailToolStripMenuItem1.Enabled = True
                    If Not IsNothing(grd.Item(17, e.RowIndex).Value) Then
                        nOINum = F.GVal(grd.Item(17, e.RowIndex).Value)
                    Else
                        nOINum = 0
                    End If
                    If nOINum > 0 Then
                        OpenLinkedCRToolStripMenuItem1.Enabled = True
                    Else
                        OpenLinkedCRToolStripMenuItem1.Enabled = False
                    End If
                    m_bFlagRght = False
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Mails the record in the grid's current row. The body and subject are built from the record's
    ''' fields, a recipient is looked up, and any existing linked document files are attached. On
    ''' success the mail is logged through MailUpdate and the row's "E-mail sent" cell is ticked.
    ''' </summary>
    Public Sub OISendEmail()
        Dim iCount As Short = 0
        Dim Attachments() As String = Nothing, dvAttachments As DataView = Nothing, nOAckTicket As Long
        Dim sSQL As String = String.Empty, dvMain As DataView = Nothing
        Dim sBody As String = String.Empty, sSubject As String = String.Empty, sEmpNum As String = String.Empty
        Dim sFrom As String = String.Empty, sTo As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            ' An empty MailH setting stops the send before any query runs, and the user is told
            ' with message 431.
            If GetCTF("MailH") = "" Then
                MsgBox(ShowMessage(431), MsgBoxStyle.Information, Me.Text)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            ' Val turns the Nr cell into a number for the query, so a non-numeric cell becomes 0
            ' and matches no record.
            sSQL = sSQL & "WHERE (Nr = " & Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString) & ") "
            sSQL = sSQL & "ORDER By Nr;"
            dvMain = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvMain.Count <> 0 Then
                With dvMain(0)
                    sBody = ShowMessage(495) & .Item("Nr").ToString.Trim & vbCrLf
                    sEmpNum = .Item("TStatus2").ToString.Trim
                    sBody = sBody & ShowMessage(1322) & sEmpNum & vbCrLf
                    If Not .Item("PDueDate").ToString.Trim = "" Then
                        ' Due dates are shown as short dates only when the field is not blank; a
                        ' blank field adds an empty value to the body.
                        sEmpNum = FormatDateTime(CDate(.Item("PDueDate").ToString.Trim), DateFormat.ShortDate).ToString.Trim
                    Else
                        sEmpNum = ""
                    End If
                    sBody = sBody & ShowMessage(1323) & sEmpNum & vbCrLf
                    If Not .Item("TDueDate").ToString.Trim = "" Then
                        sEmpNum = FormatDateTime(CDate(.Item("TDueDate").ToString.Trim), DateFormat.ShortDate).ToString.Trim
                    Else
                        sEmpNum = ""
                    End If
                    sBody = sBody & ShowMessage(1324) & sEmpNum & vbCrLf
                    ' The memo fields are stored as RTF. Loading each one into frmMain's rich text
                    ' box and reading back its Text puts plain text into the mail body.
                    frmMain.rtf.Rtf = .Item("PMemo").ToString.Trim
                    sBody = sBody & ShowMessage(1325) & frmMain.rtf.Text & vbCrLf & vbCrLf
                    frmMain.rtf.Rtf = .Item("TMemo").ToString.Trim
                    sBody = sBody & ShowMessage(1326) & frmMain.rtf.Text & vbCrLf & vbCrLf
                    sTo = Get4Combo(.Item("TResponsible").ToString.Trim, 7)
                    sSubject = ShowMessage(1327) & .Item("Nr").ToString.Trim & ", " & .Item("PResponsible").ToString.Trim
                    ' Attachments are looked up only when the record's Documents flag is set,
                    ' using the same Type 5 and TypeNr match that DeleteData uses.
                    If .Item("Documents") = True Then 'Get attachments if there are any
                        sSQL = "SELECT * FROM [Documents] "
                        sSQL = sSQL & "WHERE (Type = 5) AND (TypeNr = " & .Item("Nr").ToString.Trim & ") "
                        sSQL = sSQL & "ORDER By Nr;"
                        dvAttachments = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If dvAttachments.Count <> 0 Then
                            With dvAttachments
                                ReDim Attachments(dvAttachments.Count - 1)
                                For iCount = 0 To CShort(dvAttachments.Count - 1)
                                    ' The path is DocumentPath and Document joined with no
                                    ' separator, so stored paths must end with one. A missing file
                                    ' leaves its slot Nothing, so the array can hold gaps.
                                    If System.IO.File.Exists(dvAttachments(iCount).Item("DocumentPath").ToString.Trim & dvAttachments(iCount).Item("Document").ToString.Trim) = True Then
                                        Attachments(iCount) = dvAttachments(iCount).Item("DocumentPath").ToString.Trim & dvAttachments(iCount).Item("Document").ToString.Trim 'Get attachment names and paths
                                    End If
                                Next
                            End With
                        End If
                    End If

                    ' If no record was found, nOAckTicket stays 0 and sTo, sSubject and sBody stay
                    ' empty, and SendEmailMessage is still called with them.
                    nOAckTicket = .Item("Nr").ToString
                End With
            End If
            'GetCTF..get e-mail form to value
            sFrom = GetCTF("MailF", "sender@company.example")

            If SendEmailMessage(sFrom, sTo, sSubject, sBody, Attachments) = True Then
                MailUpdate(nOAckTicket)
                MsgBox(ShowMessage(318), MsgBoxStyle.Information, Me.Text)


                ' Ticks the "E-mail sent" cell of the current row so the grid shows the send
                ' without a reload.
                If grd.Rows.Count >= 1 Then
                    grd.Item("E-mail sent", grd.CurrentRow.Index).Value = True
                End If
            Else
                MsgBox(ShowMessage(1362), MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub PrintTP(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim scrTemp As String = String.Empty
        Dim sSpecial As String = String.Empty

        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On leaving any editor, pending changes (bTChange) are saved through SaveData(False). A row
    ''' that already has an Nr is saved in place. A new row, or a grid whose count minus one is
    ''' zero, is saved and then the grid is rebuilt: it is cleared, sort 0 is stored under "SortTP",
    ''' it is reloaded by ShowData1, and focus returns to msk0. The date mask just left is then
    ''' copied into its grid cell.
    ''' </summary>
    Private Sub SavedataOnLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo3.Leave, cbo4.Leave, cbo5.Leave, cbo7.Leave, cbo11.Leave, cbo12.Leave, txt1.Leave, txt2.Leave, msk0.Leave, msk1.Leave, msk2.Leave, msk3.Leave, rtf0.Leave, rtf1.Leave
        Try
            If Me.grd.Rows.Count - 1 <> 0 Then
                If Not IsNothing(Me.grd("Nr", Me.grd.CurrentRow.Index).Value) Then
                    ' An Nr cell holding an empty string, rather than Nothing, skips the save
                    ' here, and bTChange stays set for the next leave.
                    If Not Me.grd("Nr", Me.grd.CurrentRow.Index).Value.ToString = "" Then
                        If bTChange = True Then
                            SaveData(False)
                            bTChange = False
                        End If
                    End If
                Else
                    If bTChange = True Then
                        SaveData(False)
                        bTChange = False
                        If grd.Rows.Count >= 0 Then
                            ' Errors from clearing the rows are ignored, so the reload still runs.
                            Try
                                grd.Rows.Clear()
                            Catch ex As Exception

                            End Try
                        End If
                        SaveSortINI(0, "SortTP")
                        ' m_Desc and bNewRow are set before ShowData1 and GrdRowChange, which run
                        ' next in this sequence.
                        m_Desc = True
                        bNewRow = True
                        ShowData1()
                        GrdRowChange()
                        bTChange = False
                        msk0.Focus()
                    End If
                End If
            Else
                If bTChange = True Then
                    SaveData(False)
                    bTChange = False
                    If grd.Rows.Count >= 0 Then
                        Try
                            grd.Rows.Clear()
                        Catch ex As Exception

                        End Try
                    End If
                    SaveSortINI(0, "SortTP")
                    m_Desc = True
                    bNewRow = True
                    ShowData1()
                    GrdRowChange()
                    msk0.Focus()
                End If
            End If
            ' Each date mask writes to its own grid column: msk0 to 5, msk1 to 7, msk2 to 10 and
            ' msk3 to 12. This needs a current row to exist after any reload above.
            Select Case sender.name
                Case "msk0"
                    If msk0.Text <> "  /  /" Or msk0.Text <> "  .  ." Then
                        grd.Item(5, grd.CurrentRow.Index).Value = msk0.Text
                    End If
                Case "msk1"
                    If msk1.Text <> "  /  /" Or msk1.Text <> "  .  ." Then
                        grd.Item(7, grd.CurrentRow.Index).Value = msk1.Text
                    End If
                Case "msk2"
                    If msk2.Text <> "  /  /" Or msk2.Text <> "  .  ." Then
                        grd.Item(10, grd.CurrentRow.Index).Value = msk2.Text
                    End If
                Case "msk3"
                    If msk3.Text <> "  /  /" Or msk3.Text <> "  .  ." Then
                        grd.Item(12, grd.CurrentRow.Index).Value = msk3.Text
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
