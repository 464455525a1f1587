' Handles editing of open items in the grid grd, the detail controls beside it and the attachment
' grid grd1. Key presses and combo clicks in the detail controls set bTChange. Leaving a control
' then saves through SaveData and, where needed, reloads the rows with ShowData1 and GrdRowChange.
' Key handling on grd tracks the current cell in m_nRow and m_nCol for F4 date lookup, Tab and
' arrow moves. Files dropped on grd1 become attachments of the current row's Nr. GridData fills
' grd from a query, with further lookups for each row, and most handlers swallow exceptions so a
' failure leaves the form as it was.
Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form
#Region "Lokale Variable"

#End Region

#Region "Control Array Save Data On Leave"
    ''' <summary>
    ''' Does nothing unless bTChange is set. There are three paths. If the current row has an Nr,
    ''' the change is saved in place. If the row has no Nr yet, it is saved and the whole list is
    ''' reloaded. If the grid has one row or none, it is saved, reloaded and details are shown for
    ''' row 0.
    ''' </summary>
    Private Sub SavedataOnLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtf0.Leave, cbo13.Leave, cbo11.Leave, cbo10.Leave, cbo9.Leave, cbo8.Leave, cbo7.Leave, cbo6.Leave, cbo5.Leave, txt0.Leave, msk3.Leave, msk2.Leave, msk1.Leave, msk0.Leave
        Dim sClientNr As String = String.Empty
        Dim sClientName As String = String.Empty
        Dim sNr As String = String.Empty
        Dim nContacts As Integer = 0
        Dim nRow As Integer = 0
        Dim sClient As String
        sClient = String.Empty
        Dim dv As DataView = Nothing
        Try

            ' Rows.Count - 1 > 0 needs at least two rows: a count of 2 gives 1 > 0, a count of 1
            ' gives 0 and falls to the last branch.
            If (Me.grd.Rows.Count - 1 > 0) Then
                ' A Nothing Nr means the current row has not been stored yet, so the reload branch
                ' below is taken instead of an in-place save.
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then 'Change to other Client
                    If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        If bTChange = True Then
                            SaveData(False)
                            ' Cleared right after saving so the next Leave from another control
                            ' does not save the same edit again.
                            bTChange = False
                            ' Only leaving msk2 rebuilds the grid on this path; other controls
                            ' keep the rows as shown.
                            If sender.name = "msk2" Then
                                If (Me.grd.Rows.Count - 1 > 0) Then Me.grd.Rows.Clear()
                                ShowData1()
                                GrdRowChange()
                            End If
                        End If
                    End If

                Else
                    If bTChange = True Then
                        SaveData(False)
                        bTChange = False
                        If (Me.grd.Rows.Count - 1 > 0) Then
                            Try
                                ' Clearing has its own Try so that a failure here still lets the
                                ' sort reset and reload go ahead.
                                Me.grd.Rows.Clear()
                            Catch ex As Exception

                            End Try
                        End If
                        ' The sort is reset to column 2 and m_Desc is set to True before
                        ' ShowData1, so the reload uses column 2 in descending order.
                        SaveSortINI(2, "SortOI")
                        m_Desc = True
                        bNewRow = True
                        ShowData1()
                        GrdRowChange()
                        cbo7.Focus()
                    End If
                End If
            Else
                If bTChange = True Then
                    SaveData(False)
                    bTChange = False
                    If (Me.grd.Rows.Count - 1 > 0) Then
                        Try
                            Me.grd.Rows.Clear()
                        Catch ex As Exception

                        End Try
                    End If

                    SaveSortINI(2, "SortOI")

                    m_Desc = True
                    bNewRow = True
                    ShowData1()
                    ShowDetails(0)
                    GrdRowChange()
                    ' SelectedCells(4) needs at least five selected cells. With fewer, the index
                    ' throws and the outer Catch skips the focus move to cbo7.
                    Me.grd.Rows(m_nRow).Selected = True
                    Me.grd.SelectedCells(4).Selected = True
                    cbo7.Focus()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Control Array KeyDown --> PopUP frmRTF"
    ''' <summary>
    ''' Any key in these controls marks a pending change, including navigation keys. The msk
    ''' controls are not in this list, so typing in them alone does not set bTChange.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtf0.KeyDown, cbo13.KeyDown, cbo11.KeyDown, cbo10.KeyDown, cbo9.KeyDown, cbo8.KeyDown, cbo7.KeyDown, cbo6.KeyDown, cbo5.KeyDown, txt0.KeyDown
        Try
            bTChange = True
            If e.KeyCode = Keys.F4 Then
                If sender.name = "rtf0" Then
                    ' The RTF goes in through sText and is read back after the dialog closes. The
                    ' read must come before Dispose, because the form is disposed afterwards.
                    frmTextRTF.sText = Me.rtf0.Rtf
                    frmTextRTF.ShowDialog()
                    Me.rtf0.Rtf = frmTextRTF.sText
                    Me.rtf0.Focus()
                    frmTextRTF.Dispose()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Control Array Mouse Click"
    ''' <summary>
    ''' Besides MouseClick, the combos' Click events are wired here too.
    ''' </summary>
    Private Sub cbo5_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo13.MouseClick, cbo11.MouseClick, cbo10.MouseClick, cbo9.MouseClick, cbo8.MouseClick, cbo7.MouseClick, cbo6.MouseClick, cbo5.MouseClick, _
                                                                                 cbo13.Click, cbo11.Click, cbo10.Click, cbo9.Click, cbo8.Click, cbo7.Click, cbo6.Click, cbo5.Click
        ' A click in a combo counts as a change too, since a pick from the list raises no KeyDown. Mono
        ' raises Click, not MouseClick, for a click on a drop-down list.
        bTChange = True
    End Sub
#End Region

#Region "Private Sub grd_ColumnHeaderMouseClick(ByVal"
    ''' <summary>
    ''' Only columns 2, 4, 5, 6, 8 and 10 sort. A repeat click on an ascending column makes it
    ''' descending; any other click gives ascending. For example, clicking column 4 three times goes
    ''' ascending, descending, ascending.
    ''' </summary>
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick
        Dim nCol As Short

        nCol = e.ColumnIndex
        Try
            ' Right clicks and an empty grid leave the sort unchanged.
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
            If grd.Rows.Count = 0 Then Exit Sub
            If nCol = 2 Or nCol = 4 Or nCol = 5 Or nCol = 6 Or nCol = 8 Or nCol = 10 Then
                If nCol = 5 Then
                    ' bArrow is True only when column 5 is the sort column.
                    bArrow = True
                Else
                    bArrow = False
                End If
                If m_nOldSort = nCol And m_Desc = False Then
                    m_Desc = True
                Else
                    m_Desc = False
                End If
                m_nOldSort = nCol
                m_nSort = nCol
                SaveSortINI(nCol, "SortOI")
                ShowData()
                ' m_nSort holds the column only while ShowData runs and is then set back to 0.
                m_nSort = 0

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Private Sub grd_KeyDown"
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim sExcel As String = String.Empty

        Try

            ' Enter opens frmDocument for the current Nr with nType 2 and then refreshes the
            ' details. e.Handled stops the grid from moving to the next row as well.
            If e.KeyCode = Keys.Enter Then
                Try
                    If grd.Rows.Count = 0 Then Exit Sub
                    If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then 'Create Document
                        If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                            frmDocument.nType = 2
                            frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                            frmDocument.ShowDialog()
                            frmDocument.Dispose()
                            bChanged = False
                            ShowDetails(Val(grd.CurrentRow.Index))
                        End If
                    End If
                    bSel = True
                Catch ex As Exception

                End Try
                e.Handled = True
            End If
            If e.KeyCode = Keys.F5 Then
                ShowData()
            End If
            If e.KeyCode = Keys.Down Then
                If grd.RowCount > 0 Then
                    ' m_nRow tracks the current row by keys; Down stops at the last row and Up
                    ' stops at 0.
                    If m_nRow < grd.RowCount - 1 Then
                        ' m_nRow follows the selection by keys alone. For example, with RowCount 5
                        ' and m_nRow 4, Down leaves it at 4.
                        m_nRow = m_nRow + 1
                    End If
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If grd.RowCount > 0 Then
                    If m_nRow <> 0 Then
                        m_nRow = m_nRow - 1
                    End If
                End If
            End If
            If e.KeyCode = Keys.F4 Then
                ' In GridData's layout, columns 6, 8 and 10 hold the entry, due and done dates, so
                ' F4 looks up dates only there.
                If m_nCol = 6 Or m_nCol = 8 Or m_nCol = 10 Then
                    DateLookupValue(grd.Item(m_nCol, m_nRow))
                End If
            End If
            If e.KeyCode = Keys.F2 Then
                ' F2 switches to row-header selection and sets bCell.
                grd.SelectionMode = Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect
                bCell = True
            End If
            If e.KeyCode = Keys.V And e.Control Then
                Paste()
            End If
            If e.KeyCode = Keys.Tab Then
                ' Tab walks m_nCol from 2 to 13, then wraps to 2 on the next row. For example,
                ' column 13 and row 3 become column 2 and row 4. Unlike Down, this does not cap
                ' m_nRow.
                m_nCol = m_nCol + 1
                If m_nCol > 13 Then
                    m_nCol = 2
                    m_nRow = m_nRow + 1
                End If
            End If
            If e.KeyCode = Keys.Right Then
                ' Right and Left keep m_nCol within 2 to 13.
                If m_nCol < 13 Then
                    m_nCol = m_nCol + 1
                End If
            ElseIf e.KeyCode = Keys.Left Then
                If m_nCol > 2 Then
                    m_nCol = m_nCol - 1
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' With bChanged set, the next row is selected and then the current row again, and the details
    ''' are rebuilt for nRow. On the last row, Rows(nRow + 1) is out of range, and the Catch skips
    ''' the refresh. Without bChanged, SaveData(True) runs instead.
    ''' </summary>
    Public Sub SaveData1()
        Try
            If bChanged = True Then
                Dim nRow As Integer = grd.CurrentRow.Index
                grd.Rows(nRow + 1).Selected = True
                grd.Rows(nRow).Selected = True
                ClearDetails()
                ShowDetails(nRow)
            Else
                SaveData(True)
            End If

        Catch ex As Exception

        End Try
    End Sub

#Region "Private Sub grd1_CellDoubleClick(ByVal "
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim sFile As String = String.Empty
        Try

            ' Path and Document Name are joined with no separator added, so the stored Path has to
            ' end with one for the file to be found.
            sFile = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString
            sFile = sFile & grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString
            If System.IO.File.Exists(sFile) = True Then
                ' Process.Start on a file path opens it with the program the system associates
                ' with it. A missing file shows message 323 instead.
                System.Diagnostics.Process.Start(sFile)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Me.Text)

            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Private Sub grd1_DragDrop(ByVal"
    ''' <summary>
    ''' Each dropped file is registered for the current grd row's Nr and then copied. A name that
    ''' FilterDataDocs rejects needs an OK to message 1334; the old entry is then deleted and the
    ''' attachment saved with True as its last argument.
    ''' </summary>
    Private Sub grd1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragDrop
        Dim s As String = String.Empty
        Dim sName As String = String.Empty
        Dim nPos As Short = 0
        Dim aryFiles() As String
        Dim sFile As String

        Try
            'Files sind aus Explorer gezogen worden
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'Erzeuge String-Array mit Files
                aryFiles = e.Data.GetData(DataFormats.FileDrop)


                'Eintragen der Files in Listbox
                For Each sFile In aryFiles

                    sName = F.GetFilename(sFile)
                    nPos = sName.Length
                    ' s first holds the target folder under g_sAppPath for SaveAttachment, and is
                    ' then reused for the source folder.
                    s = g_sAppPath & "Documents\"

                    If FilterDataDocs(sName, 2, grd.Item("Nr", grd.CurrentRow.Index).Value) = True Then
                        SaveAttachment(sName, s, "Documents", 2, grd.Item("Nr", grd.CurrentRow.Index).Value, False)
                        ' The source folder is the full path minus the last sName.Length
                        ' characters. For example, with sFile "C:\a\b.txt" and a five-character
                        ' sName, s is "C:\a\".
                        s = Strings.Left(sFile, sFile.Length - nPos).Trim
                        CopyFilesDoc(s, sName)
                    Else
                        ' Cancel skips this file only; the loop goes on with the next one.
                        If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, sName) Then
                            DeleteDupDoc(sName, 2)
                            SaveAttachment(sName, s, "Documents", 2, grd.Item("Nr", grd.CurrentRow.Index).Value, True)
                            s = Strings.Left(sFile, sFile.Length - nPos).Trim
                            CopyFilesDoc(s, sName)
                        End If
                    End If

                Next
            End If

            ' Runs even when the data held no files: grd1 is reloaded for the current Nr and the
            ' row's Documents cell is set to True.
            ShowAttachmentGrid(grd1, 2, Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
            grd.Item("Documents", grd.CurrentRow.Index).Value = True
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Private Sub grd1_DragEnter(ByVal"
    Private Sub grd1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragEnter
        'Enable Copy
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            ' Only file drops get the Copy effect; other data leaves Effect as it is.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
#End Region

#Region "Private Sub grd1_SelectionChanged(ByVal"
    ''' <summary>
    ''' Mirrors the selected attachment's name and path into txt3 and txt4.
    ''' </summary>
    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.SelectionChanged
        Try
            If grd1.RowCount <> 0 Then
                Me.txt3.Text = grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString
                Me.txt4.Text = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads CRNumber for item lTemp, shows it in txt5 and returns it, or "" when no row matches.
    ''' cmd6 is enabled only when the number is not empty and bBtnShowOI is False. GridData calls
    ''' this for every row, so txt5 and cmd6 end up with the last row's values.
    ''' </summary>
    Private Function ShowCRNum(ByVal lTemp As Long) As String
        Dim bEnable As Boolean
        Dim dv As DataView
        Dim ssql As String
        Dim sTime As String = String.Empty

        Try
            'UNUserChange
            ssql = "SELECT * FROM [Open Item] WHERE Nr = " & lTemp & ""
            dv = BLLDF.ExecuteDataTable(1, ssql).DefaultView
            If dv.Count <> 0 Then
                sTime = dv.Item(0)("CRNumber").ToString
                If sTime.Length > 0 Then
                    If bBtnShowOI = False Then
                        bEnable = True
                    Else
                        bEnable = False

                    End If
                End If
            Else
                sTime = ""
                bEnable = False
            End If

            txt5.Text = sTime
            cmd6.Enabled = bEnable
        Catch ex As Exception

        End Try
        Return sTime
    End Function
#Region "Update EMAILSENT"
    ''' <summary>
    ''' Sets EmailSent to -1 for item lTemp, but only if that item exists. arrField and arrWhere are
    ''' shared arrays, so both are cut down to a single element before updateData.
    ''' </summary>
    Private Sub MailUpdate(ByVal lTemp As Long)
        Dim dv As DataView
        Dim ssql As String
        Dim nPos As Short
        Try

            'UNUserChange
            ssql = "SELECT * FROM [Open Item] WHERE Nr = " & lTemp & ""
            dv = BLLDF.ExecuteDataTable(1, ssql).DefaultView
            If dv.Count > 0 Then
                Erase arrField
                nPos = 0
                ReDim Preserve arrField(nPos)
                arrField(nPos).Name = "EmailSent"
                arrField(nPos).Value = "-1"
                arrField(nPos).Validate = False
                arrField(nPos).bNum = False
                nPos = 0
                ReDim Preserve arrWhere(nPos)
                arrWhere(nPos).Name = "Nr"
                ' The where value carries its own operator. For example, lTemp 42 gives " = 42",
                ' which goes after the Nr column name.
                arrWhere(nPos).Value = " = " & lTemp & ""
                BLLDF.updateData(1, arrField, "Open Item", arrWhere)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Private Sub grd_UserAddedRow(ByVal"

    ''' <summary>
    ''' Fills defaults for a row the user has just added: the responsible employee, today's entry
    ''' date and the text of four detail combos.
    ''' </summary>
    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        Dim sTemp As String = String.Empty
        Dim bEdited As Boolean = bChanged, nEdited As Integer = nIndex

        Try
            sTemp = EmployeeNr(sChckCbo1)
            ' A number wrapped in parentheses is unwrapped first. For example, "(12)" becomes "12"
            ' before the Get4Combo lookup.
            If F.Left(sTemp, 1) = "(" And F.Right(sTemp, 1) = ")" Then
                sTemp = Replace(sTemp, "(", "")
                sTemp = Replace(sTemp, ")", "")
            End If

            If sTemp.Length > 0 Then
                sTemp = Get4Combo(sTemp, 1)

            End If
            grd.Item("Responsible", grd.CurrentRow.Index).Value = sTemp 'No Private Contact
            grd.Item("Entry Date", grd.CurrentRow.Index).Value = Format(Now, g_sDateFormat)
            msk0.Text = Format(Now, g_sDateFormat)
            sTemp = frmMain.EmpMainNr
            sTemp = Get4Combo(sTemp, 1)
            ' cbo10 defaults to frmMain.EmpMainNr's entry. A real choice in cbo14 overrides it.
            cbo10.Text = sTemp
            ' In these filter combos, index 0 counts as no choice. Only another entry is copied
            ' into cbo10, cbo7, cbo8 or cbo13.
            If Not cbo14.Text = "" And Not cbo14.SelectedIndex = 0 Then
                sTemp = cbo14.Text
                cbo10.Text = sTemp
            End If
            If Not cbo2.Text = "" And Not cbo2.SelectedIndex = 0 Then
                sTemp = cbo2.Text
                cbo7.Text = sTemp
            End If
            If Not cbo4.Text = "" And Not cbo4.SelectedIndex = 0 Then
                sTemp = cbo4.Text
                cbo8.Text = sTemp
            End If
            If Not cbo12.Text = "" And Not cbo12.SelectedIndex = 0 Then
                sTemp = cbo12.Text
                cbo13.Text = sTemp
            End If
            ' The defaults are no edit of their own: a row edited before keeps its pending save, and the
            ' new row is saved once the user has typed into it.
            bChanged = bEdited : nIndex = nEdited
        Catch ex As Exception

        End Try

    End Sub


#End Region
#Region "Show the Grid Data"
    ''' <summary>
    ''' Loads the rows from CreateSQL2(False, nTemp) into grd. For each row it also runs ShowCRNum,
    ''' an EmailSent query and, when Responsible is set, an employee query, so the number of queries
    ''' grows with the row count.
    ''' </summary>
    Private Sub GridData(ByVal nTemp As Integer)
        Dim dv As DataView = Nothing
        Dim dvCR As DataView = Nothing
        Dim dvTemp As DataView = Nothing
        Dim bTemp As Boolean = False
        Dim bEmail As Boolean = False
        Dim sCreateTime As String = String.Empty
        Dim sSQL As String
        Dim j As Integer = 0
        Dim dueDateTime As String = String.Empty
        Dim sDone As String = String.Empty
        Dim sResponsable As String = String.Empty
        Dim sNewResponsable As String
        Dim sCRTime As String = String.Empty
        Dim nPos As Integer = 0
        Dim nRow As Integer = 0
        Dim nEmpID As Integer = 0


        Try
            sSQL = CreateSQL2(False, nTemp)

            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                EnabledGrp()

                For j = 0 To dv.Count - 1
                    nRow = dv(j)("Nr").ToString
                    sCRTime = ShowCRNum(nRow)
                    dvCR = Nothing
                    sSQL = "SELECT Nr, EmailSent FROM [Open Item] WHERE Nr = " & nRow & ""
                    dvCR = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' If that query returns no row, bEmail keeps the value from the previous pass.
                    If dvCR.Count > 0 Then bEmail = dvCR.Item(0)("EmailSent")

                    bTemp = dv(j)("Documents")
                    ' An empty date stays an empty cell; any other value is parsed with CDate and
                    ' shown in g_sDateFormat.
                    If dv(j)("EntryDate").ToString <> "" Then
                        sCreateTime = Format(CDate(dv(j)("EntryDate").ToString), g_sDateFormat)
                    Else
                        sCreateTime = ""
                    End If
                    If dv(j)("DueDate").ToString <> "" Then
                        dueDateTime = Format(CDate(dv(j)("DueDate").ToString), g_sDateFormat)
                    Else
                        dueDateTime = ""
                    End If
                    If dv(j)("DateDone").ToString <> "" Then
                        sDone = Format(CDate(dv(j)("DateDone").ToString), g_sDateFormat)
                    Else
                        sDone = ""
                    End If
                    'Employee or private Contact
                    If dv(j)("Responsible").ToString <> "" And dv(j)("Responsible").ToString <> "0" Then
                        sResponsable = Get4Combo(dv(j)("Responsible").ToString, 1)
                        dvTemp = Nothing
                        ' An empty name from Get4Combo uses 0 as the employee Nr in the query
                        ' below.
                        If sResponsable = "" Then
                            nEmpID = 0
                        Else
                            nEmpID = Get100Code(Trim(sResponsable.ToString))
                        End If

                        ' Only employees with Inactive = 0 count. If there is no match, the name
                        ' column is left blank.
                        sNewResponsable = "SELECT Nr FROM Employees WHERE (Employees.Nr = " & nEmpID & ") AND (Employees.Inactive = 0)"
                        dvTemp = BLLDF.ExecuteDataTable(1, sNewResponsable).DefaultView
                        If dvTemp.Count = 0 Then
                            sResponsable = ""
                            bResponsible = False
                        End If
                        bResponsible = True
                    Else
                        sResponsable = ""
                        bResponsible = True
                    End If

                    ' There are 14 cells: 0 Nr, 1 raw Responsible, 2 OpenItem, 3 CR number, 4
                    ' Title, 5 employee name, 6 entry date, 8 due date, 10 done date, 12 email
                    ' flag and 13 documents flag. Cells 7, 9 and 11 stay empty, and the two
                    ' Booleans are stored as text.
                    Dim newAttachment As String() = New String(13) {dv(j)("Nr").ToString, dv(j)("Responsible").ToString, dv(j)("OpenItem").ToString, sCRTime, dv(j)("Title").ToString, sResponsable, sCreateTime, "", dueDateTime, "", sDone, "", bEmail, bTemp}
                    ' bResponsible is True after both branches above, so every query row is added.
                    If bResponsible = True Then
                        ' m_nRow goes back to 0 whenever a row is added, so key tracking starts at
                        ' the top after a load.
                        m_nRow = 0

                        nPos = grd.Rows.Add(newAttachment)
                        grd.ContextMenuStrip = Me.MenuStrip

                    End If
                Next
                cmd4.Enabled = True
            Else
                ' With no matching rows, any rows still in the grid keep row 1 selected at cell 2.
                ' The details are then cleared and cmd4 is disabled.
                If grd.Rows.Count - 1 > 0 Then
                    grd.Rows.Item(1).Selected = True
                    grd.Rows.Item(1).Cells(2).Selected = True
                End If

                ClearDetails()
                cmd4.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
