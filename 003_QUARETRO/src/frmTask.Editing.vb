' Backs the editing side of the task form: typing in a detail field or picking in a combo sets
' bTChange, and leaving any detail field saves through SaveData when that flag is set, rebuilding
' the grid when the saved row had no Nr yet. grd's key handlers keep m_nRow and m_nCol in step
' with the cursor so that F4 can open a date lookup on the cell they address, and Enter, like
' cmd4, opens the documents dialog for the current Nr. A header click stores the sort in "SortT"
' and toggles m_Desc, and grd_CellPainting reads m_Desc with bArrow0 and bArrow1 to draw the sort
' arrow on headers 0 and 3. Files dropped on grd1 are saved as type 4 attachments of the current
' row and copied, and column widths are written to "GrdWidthT" on each change and read back by
' SetGrdWidth. The rest wires the context menus of grd and rtf0, the date masks and day counts,
' the search box and the Gantt view.
Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    Private Sub SavedataOnLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave, txt3.Leave, txt4.Leave, txt5.Leave, txt6.Leave, cbo2.Leave, cbo3.Leave, cbo4.Leave, cbo5.Leave, cbo6.Leave, rtf0.Leave, msk0.Leave, msk1.Leave, msk2.Leave, msk3.Leave, msk4.Leave, msk5.Leave, msk6.Leave, msk7.Leave, msk8.Leave, msk9.Leave
        Dim nDotPos As Short
        Dim nval As Short
        Dim sVal As String
        Dim sTmp As String
        Try
            ' Rows.Count - 1 > 0 needs at least two rows; with one or none the Else branch runs,
            ' which handles the current row like one that has no Nr yet.
            If grd.Rows.Count - 1 > 0 Then
                ' A row without a Nr value has not been stored yet, so after its save the grid is
                ' rebuilt below, letting the stored row show up with its number.
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                    If bTChange = True Then
                        SaveData(False)
                        bTChange = False
                    End If
                Else
                    If bTChange = True Then
                        SaveData(False)
                        bTChange = False
                        ' The count test holds for any grid, so the rows are always cleared here;
                        ' an exception from Clear is swallowed and the rebuild still goes on.
                        If grd.Rows.Count >= 0 Then
                            Try
                                grd.Rows.Clear()
                            Catch ex As Exception

                            End Try

                        End If
                        ' The stored sort is reset to column 0 and m_Desc set before ShowData1
                        ' reloads, then each row is resized to its content and focus moves to
                        ' cbo5.
                        SaveSortINI(0, "SortT")
                        m_Desc = True
                        bNewRow = True
                        ShowData1()
                        GrdRowChange()
                        cbo5.Focus()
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
                    SaveSortINI(0, "SortT")
                    m_Desc = True
                    bNewRow = True
                    ShowData1()
                    GrdRowChange()
                    cbo5.Focus()
                End If
            End If
            ' The last character of the sender's name picks the case: txt3 gives 3, but cbo3 and
            ' msk3 also give 3 and so reformat txt3 too, while the fields ending in 0, 1, 2, 5, 7,
            ' 8 or 9 fall into Case Else.
            nval = F.Right(CType(sender, Object).name, 1)

            Select Case nval
                ' InStr returns 0 when there is no dot, so text typed without one gets a dot
                ' before its last two digits: "1234567" becomes "12345.67", and Format's Standard
                ' style then shows it with group separators and two decimals, e.g. 12,345.67 under
                ' an English culture.
                Case 3
                    sTmp = txt3.Text
                    If sTmp.Length > 0 Then
                        nDotPos = InStr(sTmp, ".")
                        If nDotPos <= 0 Then
                            sVal = F.Left(sTmp, sTmp.Length - 2)
                            sVal = sVal & "."
                            sVal = sVal & F.Right(sTmp, 2)
                            sTmp = sVal
                        End If
                        txt3.Text = Format(sTmp, "Standard")
                    End If
                ' Same dot insertion and Standard formatting as case 3, applied to txt4.
                Case 4

                    sTmp = txt4.Text
                    If sTmp.Length > 0 Then
                        nDotPos = InStr(sTmp, ".")
                        If nDotPos <= 0 Then
                            sVal = F.Left(sTmp, sTmp.Length - 2)
                            sVal = sVal & "."
                            sVal = sVal & F.Right(sTmp, 2)
                            sTmp = sVal
                        End If
                        txt4.Text = Format(sTmp, "Standard")
                    End If
                ' Same dot insertion and Standard formatting as case 3, applied to txt6.
                Case 6
                    sTmp = txt6.Text
                    If sTmp.Length > 0 Then
                        nDotPos = InStr(sTmp, ".")
                        If nDotPos <= 0 Then
                            sVal = F.Left(sTmp, sTmp.Length - 2)
                            sVal = sVal & "."
                            sVal = sVal & F.Right(sTmp, 2)
                            sTmp = sVal
                        End If
                        txt6.Text = Format(sTmp, "Standard")
                    End If
                Case Else

            End Select

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Every key press counts as an edit, arrow and Tab keys included, so leaving the field
    ''' afterwards always saves through SavedataOnLeave_Leave.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown, txt2.KeyDown, txt3.KeyDown, txt4.KeyDown, txt5.KeyDown, txt6.KeyDown, rtf0.KeyDown, cbo2.KeyDown, cbo3.KeyDown
        Try
            bTChange = True
            If e.KeyCode = Keys.F4 Then
                ' F4 in rtf0 hands its RTF to frmTextRTF, takes the edited RTF back once the modal
                ' dialog closes, then disposes the default instance so the next F4 works on a new
                ' one.
                If CType(sender, Object).name = "rtf0" Then
                    frmTextRTF.sText = rtf0.Rtf
                    frmTextRTF.ShowDialog()
                    rtf0.Rtf = frmTextRTF.sText
                    rtf0.Focus()
                    frmTextRTF.Dispose()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cbo5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo2.MouseClick, cbo3.MouseClick, cbo4.MouseClick, cbo5.MouseClick, cbo6.MouseClick, _
      cbo2.MouseDown, cbo3.MouseDown, cbo4.MouseDown, cbo5.MouseDown, cbo6.MouseDown
        ' A selection made with the mouse raises no KeyDown, so the change flag is also set here.
        ' (Mono raises no MouseClick on a combo box, so its MouseDown serves as well.)
        bTChange = True
    End Sub


    ''' <summary>
    ''' With bDetails only the current row is printed, through ShowTaskD and a query on its Nr;
    ''' otherwise the list query from CreateSQLPrint(True) goes to ShowTask. An empty grid or an
    ''' empty Nr prints nothing.
    ''' </summary>
    Public Sub PrintTask(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty

        Try
            If bDetails = True Then
                If Not grd.Rows.Count = 0 Then
                    If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                        If Not grd.Item("Nr", grd.CurrentRow.Index).Value.ToString = "" Then
                            ' Val, CLng and CStr reduce the cell to a whole number before it goes
                            ' into the SQL text: "17" gives "WHERE (Nr = 17)", and text starting
                            ' with no digit gives 0.
                            sTmp = CStr(CLng(Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)))
                            sSQL = "SELECT * FROM [" & m_sTable & "] "
                            sSQL = sSQL & "WHERE (Nr = " & sTmp & ") "
                            ShowTaskD(bPreview, sSQL)
                        End If
                    End If
                End If
            Else
                sSQL = CreateSQLPrint(True)
                ShowTask(bPreview, sSQL)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Try
            ' Enter opens frmDocument as a modal dialog for type 4 and the current Nr, then
            ' reloads the row's details with bChanged cleared; bSel is set even when the grid is
            ' empty.
            If e.KeyCode = Keys.Enter Then
                Try
                    If Not grd.Rows.Count = 0 Then
                        If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                            If Not grd.Item("Nr", grd.CurrentRow.Index).Value.ToString = "" Then
                                frmDocument.nType = 4
                                frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                                frmDocument.ShowDialog()
                                frmDocument.Dispose()
                                bChanged = False
                                ShowDetails(Val(grd.CurrentRow.Index))
                            End If
                        End If
                    End If
                    bSel = True
                Catch ex As Exception

                End Try

            End If
            If e.KeyCode = Keys.F5 Then
                ShowData()
            End If
            If e.KeyCode = Keys.Down Then
                If grd.RowCount > 0 Then
                    ' m_nRow follows the arrow keys between 0 and RowCount - 1, so that F4 can address
                    ' the cell at m_nCol and m_nRow.
                    If m_nRow < grd.RowCount - 1 Then
                        m_nRow = m_nRow + 1
                    End If
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If grd.RowCount > 0 Then
                    If Not m_nRow = 0 Then
                        m_nRow = m_nRow - 1
                    End If
                End If
            End If
            ' F2 turns on row-header selection and sets bCellT; Paste restores full-row selection
            ' after Ctrl+V.
            If e.KeyCode = Keys.F2 Then
                grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                bCellT = True
            End If
            If (e.KeyCode = Keys.V And e.Control) Then
                Paste()
            End If

            ' Only columns 4, 6 and 8 get the date lookup, on the cell at m_nCol and m_nRow as
            ' tracked by the arrow and Tab keys.
            If e.KeyCode = Keys.F4 Then
                If m_nCol = 4 Or m_nCol = 6 Or m_nCol = 8 Then
                    DateLookupValue(grd(m_nCol, m_nRow))
                End If
            End If
            ' Tab steps m_nCol right and skips column 1; past column 10 it wraps to 0 on the next
            ' row, so from 10 a Tab gives column 0 of m_nRow + 1.
            If e.KeyCode = Keys.Tab Then
                m_nCol = m_nCol + 1
                If m_nCol = 1 Then
                    m_nCol = m_nCol + 1
                End If
                If m_nCol > 10 Then
                    m_nCol = 0
                    m_nRow = m_nRow + 1
                End If
            End If
            ' Right stops at column 10 and Left at column 0, and both jump over column 1: from 2,
            ' Left lands on 0.
            If e.KeyCode = Keys.Right Then
                If m_nCol < 10 Then
                    m_nCol = m_nCol + 1
                    If m_nCol = 1 Then
                        m_nCol = m_nCol + 1
                    End If
                End If
            ElseIf e.KeyCode = Keys.Left Then
                If m_nCol > 0 Then
                    m_nCol = m_nCol - 1
                    If m_nCol = 1 Then
                        m_nCol = m_nCol - 1
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' PasteData fills grd from the clipboard, and full-row selection is put back so the cell
    ''' selection started by F2 ends with the paste.
    ''' </summary>
    Public Sub Paste()
        Try
            PasteData(grd)
            grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' With bChanged set, selecting the next row and then the current one again moves the selection
    ''' before ShowDetails reloads the row; if no row follows index, Rows(index + 1) raises, the
    ''' Catch ends the call and ShowDetails does not run. Without a pending change it saves through
    ''' SaveData(True).
    ''' </summary>
    Public Sub SaveData1()
        Dim index As Integer

        Try
            If bChanged = True Then
                index = grd.CurrentRow.Index
                grd.Rows(index + 1).Selected = True
                grd.Rows(index).Selected = True
                ShowDetails(index)
            Else
                SaveData(True)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A right click does nothing, and only columns 0, 2, 3, 4, 6 and 8 sort; bArrow0 and bArrow1
    ''' choose whether header 0 or header 3 shows the arrow drawn in grd_CellPainting.
    ''' </summary>
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick
        Dim nSort As Short = e.ColumnIndex

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then

            Else
                If Not grd.Rows.Count = 0 Then

                    If nSort = 2 Or nSort = 3 Or nSort = 4 Or nSort = 6 Or nSort = 8 Or nSort = 0 Then
                        If nSort = 0 Then
                            bArrow0 = True
                            bArrow1 = False
                        Else
                            If nSort = 3 Then
                                bArrow1 = True
                                bArrow0 = False
                            Else
                                bArrow0 = False
                                bArrow1 = False
                            End If

                        End If
                        ' Clicking the same column while m_Desc is False sets it True, anything
                        ' else sets it False: column 2 clicked three times gives False, True,
                        ' False, and a new column always starts at False.
                        If m_nOldSort = nSort And m_Desc = False Then
                            m_Desc = True
                        Else
                            m_Desc = False
                        End If
                        m_nOldSort = nSort

                        ' m_nSort holds the clicked column only while ShowData reloads and is back
                        ' to 0 afterwards, while the column is also stored under "SortT".
                        m_nSort = nSort
                        SaveSortINI(nSort, "SortT")
                        ShowData()
                        m_nSort = 0
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Path and Document Name are joined with no separator added, so Path must end with one; an
    ''' existing file is opened by the shell with its associated program, a missing one brings up
    ''' message 323.
    ''' </summary>
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim sFullName As String = String.Empty

        Try
            sFullName = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString
            sFullName = sFullName & grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString

            If System.IO.File.Exists(sFullName) Then
                Process.Start(sFullName)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the selected attachment's name and path into txt7 and txt8.
    ''' </summary>
    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.SelectionChanged
        Try
            If Not grd1.RowCount = 0 Then
                txt7.Text = grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString
                txt8.Text = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString

            End If
        Catch ex As Exception

        End Try
    End Sub
    'DragDrop
    Private Sub grd1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragDrop
        Dim s_sFileName As String = String.Empty
        Dim sPath As String = String.Empty
        Dim nFNLen As Short = 0

        ' Each dropped file has its own Try, so a failing file shows its error and the loop goes
        ' on with the next one. SaveAttachment gets the Documents folder under g_sAppPath, while
        ' CopyFilesDoc gets the source folder, the full path minus the name's length:
        ' "C:\in\a.pdf" with "a.pdf" gives "C:\in\".
        Try
            Dim bOK As Boolean
            If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
                Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
                For Each file As String In files
                    Try
                    s_sFileName = F.GetFilename(file)
                    nFNLen = s_sFileName.Length
                    sPath = g_sAppPath & "Documents\"
                    ' When FilterDataDocs returns True the file is saved as a new attachment (last
                    ' argument False); otherwise message 1334 asks, and OK removes the existing
                    ' document through DeleteDupDoc and saves again with True.
                    If FilterDataDocs(s_sFileName, 4, grd.Item("Nr", grd.CurrentRow.Index).Value) = True Then
                        SaveAttachment(s_sFileName, sPath, "Documents", 4, grd.Item("Nr", grd.CurrentRow.Index).Value, False)
                        sPath = Strings.Left(file, file.Length - nFNLen).Trim
                        CopyFilesDoc(sPath, s_sFileName)
                    Else
                        bOK = MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, s_sFileName)
                        If bOK = True Then

                            DeleteDupDoc(s_sFileName, 4)
                            SaveAttachment(s_sFileName, sPath, "Documents", 4, grd.Item("Nr", grd.CurrentRow.Index).Value, True)
                            sPath = Strings.Left(file, file.Length - nFNLen).Trim
                            CopyFilesDoc(sPath, s_sFileName)
                        End If
                    End If
                    Catch exFile As Exception
                        MsgBox(exFile.Message, MsgBoxStyle.Exclamation, s_sFileName)
                    End Try
                Next

            End If
            ' The attachment grid is reloaded and the row's Documents cell set True after every
            ' drop, whether or not a file was accepted.
            ShowAttachmentGrid(grd1, 4, Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
            grd.Item("Documents", grd.CurrentRow.Index).Value = True
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Only file drops get the Copy effect; any other data keeps the effect it arrived with.
    ''' </summary>
    Private Sub grd1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Takes the captions of the grid's add and delete items from messages 395 and 397.
    ''' </summary>
    Private Sub ShowToolStripMenuItemss()
        Try
            AddToolStripMenuItem1.Text = ShowMessage(395)
            DeleteToolStripMenuItem1.Text = ShowMessage(397)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A right click makes the add and delete items visible; other buttons leave them as they are.
    ''' </summary>
    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown
        Dim sVal As String = String.Empty

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                AddToolStripMenuItem1.Visible = True
                DeleteToolStripMenuItem1.Visible = True

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Moves to the Description cell of the grid's new row and clears the details; bLoading is True
    ''' only while focus moves to txt0.
    ''' </summary>
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Try
            grd.CurrentCell = grd.Item("Description", grd.NewRowIndex)
            ClearDetails()
            bLoading = True
            txt0.Focus()
            bLoading = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' DeleteData receives the current row's index; with no current row the Catch ends the call.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim nRow As Integer = 0

        Try
            nRow = grd.CurrentRow.Index
            DeleteData(nRow)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' nTemp 5, 7 and 9 fill msk0, msk1 and msk3 from g_sDateFromTool in g_sDateFormat, and chk0
    ''' follows whether msk3 ends up with text. Each mask is cleared first, so if CDate fails it
    ''' stays empty; an empty g_sDateFromTool changes nothing.
    ''' </summary>
    Private Sub UpdateMskDate(ByVal nTemp As Integer)

        Try
            If Not g_sDateFromTool = "" Then
                Select Case nTemp
                    Case 5
                        msk0.Text = ""
                        msk0.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                    Case 7
                        msk1.Text = ""
                        msk1.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                    Case 9
                        msk3.Text = ""
                        msk3.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                        If msk3.Text = "" Then
                            chk0.Checked = False
                        Else
                            chk0.Checked = True
                        End If
                    Case Else
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        Dim sVal As String = String.Empty
        ' bChanged and nIndex are taken before the defaults are filled in, so the lines at the end
        ' can put them back.
        Dim bWas As Boolean = bChanged
        Dim nWas As Integer = nIndex

        Try
            ' Responsible and cbo2 get the entry Get4Combo gives for frmMain.EmpNrMain, cbo4 the
            ' one for frmMain.EmpMainNr, and Entry Date gets today in g_sDateFormat.
            sVal = Get4Combo(frmMain.EmpNrMain, 1)
            grd.Item("Responsible", grd.CurrentRow.Index).Value = sVal
            cbo2.Text = sVal
            sVal = frmMain.EmpMainNr
            sVal = Get4Combo(sVal, 1)
            cbo4.Text = sVal
            grd.Item("Entry Date", grd.CurrentRow.Index).Value = Format(Now, g_sDateFormat)

        Catch ex As Exception

        End Try
        ' .NET raises this once the user types into the new row, Mono already when the new row
        ' becomes current: the defaults alone are no edit, so a pending edit stays as it was
        ' until the user's own edit is in.
        bChanged = bWas Or grd.IsCurrentCellDirty
        nIndex = If(grd.IsCurrentCellDirty, grd.CurrentRow.Index, nWas)
    End Sub

    ''' <summary>
    ''' All widths are written on every change as one string with a ";" after each, e.g. columns of
    ''' 50 and 120 give "50;120;", stored under "GrdWidthT".
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        Dim sVal As String = String.Empty
        Dim nWidth As Double
        Dim indx As Integer
        Dim sType As String = String.Empty

        Try
            sType = "GrdWidthT"
            For indx = 0 To grd.ColumnCount - 1
                nWidth = grd.Columns(indx).Width
                sVal = sVal & nWidth.ToString & ";"
            Next
            SaveGrdWidth(sVal, sType)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Splitting "50;120;" yields a last empty part that is never read, since the loop stops at
    ''' ColumnCount - 1. If fewer widths are stored than there are columns, indexing raises once
    ''' they run out: the earlier columns keep their new widths, but the scroll position is not
    ''' restored.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim sValue As String
        Dim sTemp() As String
        Dim ro As Double
        Dim co As Double
        Dim indx As Integer

        Try
            sValue = GetGrdWidth("GrdWidthT")
            If Not sValue = "" Then
                ' ro keeps the first displayed column and co the first displayed row, each raised
                ' from -1 to 0 when nothing is displayed, so they can be restored after the widths
                ' change.
                ro = grd.FirstDisplayedScrollingColumnIndex
                If ro < 0 Then ro = 0
                co = grd.FirstDisplayedScrollingRowIndex
                If co < 0 Then co = 0
                sTemp = sValue.Split(";")
                For indx = 0 To grd.ColumnCount - 1
                    grd.Columns(indx).Width = sTemp(indx)
                Next
                grd.FirstDisplayedScrollingColumnIndex = 0
                grd.FirstDisplayedScrollingColumnIndex = ro
                grd.FirstDisplayedScrollingRowIndex = 0
                grd.FirstDisplayedScrollingRowIndex = co
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes into txt9, txt10 or txt11 the whole days from sTemp to sTemp2, in red when negative:
    ''' an end one day before the start gives -1. An empty mask as start, with either separator,
    ''' leaves the box alone, and an end equal to sBLMSK gives 0.
    ''' </summary>
    Private Sub mskUpdate(ByVal sTemp As String, ByVal sTemp2 As String, ByVal nTxt As Short)
        Dim dStart As Date
        Dim dEnd As Date
        Dim Days As Integer
        Dim ts As TimeSpan

        Try
            If sTemp <> "  /  /" And sTemp <> "  .  ." Then
                dStart = sTemp
                If Not sTemp2 = sBLMSK Then
                    dEnd = sTemp2
                    ts = dEnd.Subtract(dStart)
                    Days = ts.Days
                Else
                    Days = 0
                End If

                Select Case nTxt
                    Case 9
                        txt9.Text = Days
                        If Days < 0 Then
                            txt9.ForeColor = Color.Red
                        Else
                            txt9.ForeColor = Color.Black
                        End If
                    Case 10
                        txt10.Text = Days
                        If Days < 0 Then
                            txt10.ForeColor = Color.Red
                        Else
                            txt10.ForeColor = Color.Black
                        End If
                    Case 11
                        txt11.Text = Days
                        If Days < 0 Then
                            txt11.ForeColor = Color.Red
                        Else
                            txt11.ForeColor = Color.Black
                        End If
                    Case Else

                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resizes each row to the height of its cells, headers excluded.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim nRow As Integer = 0

        Try
            If grd.Rows.Count > 0 Then
                For nRow = 0 To grd.RowCount - 1
                    grd.AutoResizeRow(nRow, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The arrow sits 4 pixels in from the header's right edge and is centred by height: a 100 by
    ''' 24 header with 16 by 16 images gives X offset 80 and Y 4, and an odd gap such as (24 - 15) /
    ''' 2 = 4.5 is rounded to 4 when stored in the Integer.
    ''' </summary>
    Private Sub grd_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd.CellPainting
        Dim W As Integer = 0
        Dim X As Integer = 0

        Dim p As System.Drawing.Point = e.CellBounds.Location
        X = e.CellBounds.Width - ImageList1.ImageSize.Width - 4
        W = (e.CellBounds.Height - ImageList1.ImageSize.Height) / 2
        ' Header 0 is always painted here and marked handled, with image 0 when m_Desc is True and
        ' image 1 otherwise, but only while bArrow0 is set.
        If (e.ColumnIndex = 0 _
        AndAlso e.RowIndex = -1) Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            p.X += X
            p.Y = W
            If (bArrow0 = True) Then
                If (m_Desc = True) Then
                    ImageList1.Draw(e.Graphics, p, 0)
                Else
                    ImageList1.Draw(e.Graphics, p, 1)
                End If
            End If

            e.Handled = True
        End If

        ' Header 3 is marked handled only when bArrow1 draws its arrow; otherwise the default
        ' painting of the header still follows.
        If (e.ColumnIndex = 3 _
        AndAlso e.RowIndex = -1) Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            p.X += X
            p.Y = W
            If (bArrow1 = True) Then
                If (m_Desc = True) Then
                    ImageList1.Draw(e.Graphics, p, 0)
                Else
                    ImageList1.Draw(e.Graphics, p, 1)
                End If
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables grp2 and grp3 together; EnabledGrp turns both back on.
    ''' </summary>
    Private Sub DisabledGrp()
        grp2.Enabled = False
        grp3.Enabled = False
    End Sub
    Private Sub EnabledGrp()
        grp2.Enabled = True
        grp3.Enabled = True
    End Sub

    Private Sub Exp0Language()
        Try
            ' The title comes from the language file, else the designer's, indented by 3 spaces.
            Dim sString As String = profile.ReadProfileString(Me.Name, "Exp0", g_sFrmLngFile)
            If sString = "" Then sString = exp0.TitleText
            exp0.TitleText = Space(3) & sString
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A right click shows all four items, with Cut, Copy and Delete enabled only while text is
    ''' selected and Paste always enabled; any other button hides and disables all four.
    ''' </summary>
    Private Sub rtf0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtf0.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ToolStripMenuCut.Visible = True
                ToolStripMenuCopy.Visible = True
                ToolStripMenuPaste.Visible = True
                ToolStripMenuDelete.Visible = True
                If rtf0.SelectedText.Length > 0 Then
                    ToolStripMenuCut.Enabled = True
                    ToolStripMenuCopy.Enabled = True
                    ToolStripMenuPaste.Enabled = True
                    ToolStripMenuDelete.Enabled = True
                Else
                    ToolStripMenuCut.Enabled = False
                    ToolStripMenuCopy.Enabled = False
                    ToolStripMenuPaste.Enabled = True
                    ToolStripMenuDelete.Enabled = False
                End If
            Else
                ToolStripMenuCut.Visible = False
                ToolStripMenuCopy.Visible = False
                ToolStripMenuPaste.Visible = False
                ToolStripMenuDelete.Visible = False
                ToolStripMenuCut.Enabled = False
                ToolStripMenuCopy.Enabled = False
                ToolStripMenuPaste.Enabled = False
                ToolStripMenuDelete.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the selection's plain text goes to the clipboard before the selection is removed.
    ''' </summary>
    Private Sub ToolStripMenuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCut.Click
        Try
            If rtf0.SelectedText.Length > 0 Then
                Clipboard.SetText(rtf0.SelectedText)
                rtf0.SelectedText = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCopy.Click
        Try
            If rtf0.SelectedText.Length > 0 Then Clipboard.SetText(rtf0.SelectedText)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The clipboard's plain text is appended to the end of the control's RTF, not inserted at the
    ''' caret.
    ''' </summary>
    Private Sub ToolStripMenuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuPaste.Click
        Try
            rtf0.Rtf &= Clipboard.GetText()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' OK clears the whole text, not only the selection.
    ''' </summary>
    Private Sub ToolStripMenuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
        Try
            If MsgBoxResult.Ok = MsgBox(ShowMessage(1339), MsgBoxStyle.OkCancel, ShowMessage(1340)) Then
                rtf0.Rtf = ""
                rtf0.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gantt Chart: frmGantt takes this form's place; its Close button (cmd2) shows this form again.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            frmGantt.MdiParent = frmMain
            frmGantt.Dock = DockStyle.Fill
            frmGantt.Show()
            frmGantt.Activate()
            Me.Hide()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same path as Enter in grd_KeyDown: opens frmDocument for type 4 and the current Nr, then
    ''' reloads the details with bChanged cleared.
    ''' </summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                    frmDocument.nType = 4
                    frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                    frmDocument.ShowDialog()
                    frmDocument.Dispose()
                    bChanged = False
                    ShowDetails(Val(grd.CurrentRow.Index))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Expanding or collapsing shows the search box and hides cboS.
    ''' </summary>
    Private Sub exp0_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles exp0.ExpandedChanged
        Try
            PictureBox2.Visible = True
            txtSearch1.Visible = True
            GroupPanel1.Visible = True
            cboS.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every keystroke reloads the grid with the text as search; bSearch is True only while
    ''' ShowData1 runs.
    ''' </summary>
    Private Sub txtSearch1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
        Try
            If grd.RowCount > 0 Then
                grd.Rows.Clear()
            End If
            sTxtSearch = txtSearch1.Text
            bSearch = True
            ShowData1()
            bSearch = False
            txtSearch1.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the grid saves a row edited in it, as a change of row does.
    ''' </summary>
    Private Sub grd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Leave
        Try
            If grd.RowCount - 1 > 0 Then
                ' Index 5 is the sixth selected cell; calling grd_SelectionChanged directly, with
                ' Nothing as its event data, runs the same save as a change of row, and with fewer
                ' than six selected cells the Catch ends the call with nothing saved.
                grd.SelectedCells(5).Selected = True
                grd_SelectionChanged(grd, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
