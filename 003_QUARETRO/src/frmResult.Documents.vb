' Handles editing, printing and document attachment for the result grid grd and its document grid
' grd1. Key presses and combo clicks on the detail controls set bTChange, and leaving one of those
' controls then saves through SaveData and reloads the grid with ShowData1 and GrdRowChange. Key
' handlers on grd keep m_nRow and m_nCol in step with the cursor and also open the document
' dialog, sort, paste and look up dates. Files dropped on grd1 become attachments of the result in
' the current grd row. The shared flags bTChange, bNew, bNewRow, m_Desc and m_nSort pass state
' between these handlers and the unseen SaveData and ShowData routines.
Imports inntactDeclares.innGlobal
Imports KS.Gantt
Imports Microsoft.VisualBasic
Imports System.Data

Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

#Region " SavedateOnLeave_Leave "
    ''' <summary>
    ''' Saves pending edits when focus leaves a detail control, but only if a KeyDown or combo mouse
    ''' handler set bTChange since the last save. How it saves and reloads depends on whether the
    ''' current row already has a Nr.
    ''' </summary>
    Private Sub SavedataOnLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cbo5.Leave, cbo7.Leave, cbo11.Leave, cbo12.Leave, msk1.Leave, msk2.Leave, _
        txt7.Leave, txt6.Leave, _
        txt0.Leave, txt1.Leave, txt8.Leave, txt9.Leave, txt10.Leave, txt11.Leave, _
        msk0.Leave, rtf0.Leave, cbo3.Leave, cbo4.Leave
        Try
            ' An Integer used as a condition is True when nonzero, so this branch runs for any row
            ' count other than one. For example, 5 rows gives 4 (True), and exactly 1 row gives 0,
            ' which goes to the Else branch below.
            If grd.Rows.Count - 1 Then
                ' A filled Nr cell marks a stored record. An empty or missing Nr goes to the Else
                ' branch, which saves the row as new.
                If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                    If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        If bTChange Then
                            SaveData(False)
                            bTChange = False
                            ' Only leaving msk2 clears and reloads the grid after saving an
                            ' existing row. The other controls save without reloading.
                            If sender.name = "msk2" Then
                                If grd.Rows.Count - 1 > 0 Then grd.Rows.Clear()
                                Call ShowData1()
                                Call GrdRowChange()
                            End If
                        End If
                    End If
                Else
                    If bTChange Then
                        ' bNew is True only while this SaveData call runs, and is reset at once so
                        ' later saves are not affected.
                        bNew = True
                        SaveData(False)
                        bNew = False
                        bTChange = False
                        If grd.Rows.Count - 1 > 0 Then
                            Try
                                grd.Rows.Clear()
                            Catch ex As Exception
                            End Try
                        End If
                        ' Stores sort key 13 and sets m_Desc, which is the key a click on header 0
                        ' or 13 also stores. The reload is then sorted on that key in descending
                        ' order.
                        SaveSortINI(13, "SortCR")
                        m_Desc = True
                        bNewRow = True
                        Call ShowData1()
                        Call GrdRowChange()
                        cbo11.Focus()
                    End If
                End If
            Else
                If bTChange Then
                    bNew = True
                    SaveData(False)
                    bNew = False
                    bTChange = False
                    If (grd.Rows.Count - 1) > 0 Then
                        Try
                            grd.Rows.Clear()
                        Catch ex As Exception

                        End Try
                    End If
                    SaveSortINI(13, "SortCR")
                    m_Desc = True
                    bNewRow = True
                    Call ShowData1()
                    ' After the reload, the first OI Number cell is selected, then the row at
                    ' m_nRow and the third selected cell, so the cursor lands in the grid before
                    ' focus moves to cbo11.
                    grd("OI Number", 0).Selected = True
                    Call GrdRowChange()
                    ShowDetails(0)
                    grd.Rows(m_nRow).Selected = True
                    grd.SelectedCells(2).Selected = True
                    cbo11.Focus()
                End If
            End If
        Catch ex As Exception
            ' Any failure in the save or reload is shown to the user with the form caption as
            ' title.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region " txt_KeyDown "
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles cbo5.KeyDown, txt0.KeyDown, txt1.KeyDown, txt10.KeyDown, _
         txt6.KeyDown, txt7.KeyDown, txt9.KeyDown, txt8.KeyDown, txt11.KeyDown, rtf0.KeyDown, cbo3.KeyDown, cbo4.KeyDown

        Try
            ' Every key press counts as an edit, including arrows and F4, so the next Leave event
            ' will call SaveData.
            bTChange = True
            If e.KeyCode = Keys.F4 Then
                ' F4 in rtf0 hands its RTF to frmTextRTF and copies the edited text back after the
                ' modal dialog closes. The dialog is then disposed so the next F4 starts fresh.
                If sender.name = "rtf0" Then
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
#End Region

#Region " cbo_Click "
    Private Sub cbo5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
      Handles cbo7.MouseClick, cbo5.MouseClick, cbo3.MouseClick, cbo4.MouseClick, cbo11.MouseClick, cbo12.MouseClick, _
      cbo7.MouseDown, cbo5.MouseDown, cbo3.MouseDown, cbo4.MouseDown, cbo11.MouseDown, cbo12.MouseDown
        ' Opening a combo with the mouse counts as an edit even if the value stays the same.
        ' (Mono raises no MouseClick on a combo box, so its MouseDown serves as well.)
        bTChange = True
    End Sub
#End Region

#Region " PrintResult "
    ''' <summary>
    ''' bDetails prints only the record in the current row. Otherwise CreateSQLPrint builds the
    ''' query for all records. Errors are swallowed.
    ''' </summary>
    Public Sub PrintResult(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim strOutput As String = String.Empty
        Dim sTemp As String = String.Empty
        Try
            If bDetails Then ' only print actual result
                If grd.Rows.Count <> 0 Then
                    If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                        If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                            ' Val followed by CStr leaves only the leading number of the Nr cell
                            ' in the SQL. For example, "12abc" becomes "12" and text with no
                            ' leading digits becomes "0".
                            sTemp = CStr(Val(grd("Nr", grd.CurrentRow.Index).Value.ToString))
                            strOutput = "SELECT * FROM [" & m_sTable & _
                               "] "
                            strOutput &= _
                               "WHERE (Nr = " & sTemp & ") "
                            Call ShowResultD(bPreview, strOutput)
                        End If
                    End If
                End If
            Else ' print all
                strOutput = CreateSQLPrint(True)
                Call ShowResult(bPreview, strOutput)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " grd1_KeyDown "
    ''' <summary>
    ''' Most keys only move the m_nRow and m_nCol counters, which other code (the F4 date lookup
    ''' here, the Leave handler) uses as the grid position. Enter, F5, F2, Ctrl+V and F4 run
    ''' actions.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
       Handles grd.KeyDown
        If e.KeyCode = Keys.Enter Then
            Try
                If grd.Rows.Count <> 0 Then
                    If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                        If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                            ' Enter opens frmDocument for the current result's Nr. bChanged is
                            ' cleared afterwards and the details are shown again.
                            frmDocument.nType = DokArt.lResult
                            frmDocument.nTypeNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                            frmDocument.ShowDialog()
                            frmDocument.Dispose()
                            bChanged = False
                            ShowDetails(Val(grd.CurrentRow.Index))
                        End If
                    End If
                End If
                ' This runs even when the Nr check above failed, but the details refresh only when
                ' Rows.Count - 1 is above zero.
                bSel = True
                If grd.Rows.Count - 1 > 0 Then
                    ShowDetails(Val(grd.CurrentRow.Index))
                End If
            Catch ex As Exception
            End Try
        End If
        If e.KeyCode = Keys.Down Then
            If grd.RowCount > 0 Then
                ' m_nRow is kept within 0..RowCount-1. For example, with 5 rows it stops at 4.
                If m_nRow < grd.RowCount - 1 Then m_nRow += 1
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If grd.RowCount > 0 Then
                If m_nRow <> 0 Then m_nRow -= 1
            End If
        End If
        If e.KeyCode = Keys.F5 Then Call ShowData()
        If e.KeyCode = Keys.F2 Then
            ' F2 switches to row-header selection for pasting and sets bCellCR. Paste switches
            ' back to full-row selection.
            grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            bCellCR = True
        End If
        If e.KeyCode = Keys.V And e.Control Then
            Call Paste()
        End If
        If e.KeyCode = Keys.F4 Then
            ' The date lookup applies only to columns 6, 8 and 10, using the tracked m_nCol and
            ' m_nRow.
            If m_nCol = 6 Or m_nCol = 8 Or m_nCol = 10 Then
                Call DateLookupValue(grd(CInt(m_nCol), m_nRow))
            End If
        End If
        If e.KeyCode = Keys.Tab Then
            ' Tab skips columns 1 and 3 and wraps after column 14. For example, m_nCol 0 becomes
            ' 2, and m_nCol 14 becomes 0 on the next row. m_nRow is not bounded here.
            m_nCol = m_nCol + 1
            If m_nCol = 1 Or m_nCol = 3 Then m_nCol = m_nCol + 1
            If m_nCol > 14 Then
                m_nRow = m_nRow + 1
                m_nCol = 0
            End If
        End If
        If e.KeyCode = Keys.Right Then
            ' Right and Left keep m_nCol in the range 0..14.
            If m_nCol < 14 Then
                m_nCol = m_nCol + 1
            End If
        Else
            If e.KeyCode = Keys.Left Then
                If m_nCol > 0 Then
                    m_nCol = m_nCol - 1
                End If
            End If
        End If
    End Sub

    Public Sub Paste()
        PasteData(grd)
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
#End Region

#Region " SaveData1 "
    ''' <summary>
    ''' When bChanged is set, this selects the next row and then row i again before showing its
    ''' details, so row i + 1 has to exist. Otherwise the edits are saved with SaveData(True).
    ''' </summary>
    Public Sub SaveData1()
        Dim i As Integer
        If bChanged Then
            i = grd.CurrentRow.Index
            grd.Rows(i + 1).Selected = True
            grd.Rows(i).Selected = True
            ShowDetails(i)
        Else
            Call SaveData(True)
        End If
    End Sub
#End Region

#Region " grd_ColumnHeaderMouseClick "
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles _
       grd.ColumnHeaderMouseClick
        Dim nCol As Short
        nCol = e.ColumnIndex
        ' Right-button clicks are ignored. Header 0 is treated as column 13, and only columns 4,
        ' 5, 6, 8, 10 and 13 sort. bArrow is set only for column 5.
        If e.Button = MouseButtons.Right Then Exit Sub
        If grd.Rows.Count <> 0 Then
            If nCol = 0 Then nCol = 13
            If nCol = 4 Or nCol = 5 Or nCol = 6 Or nCol = 8 Or nCol = 10 Or nCol = 13 Then
                If nCol = 5 Then
                    bArrow = True
                Else
                    bArrow = False
                End If
                ' Clicking the same ascending column again switches it to descending, and any
                ' other click starts ascending. For example, three clicks on column 6 give
                ' ascending, descending, ascending.
                If m_nOldSort = nCol And Not m_Desc Then
                    m_Desc = True
                Else
                    m_Desc = False
                End If
                m_nOldSort = nCol
                m_nSort = nCol
                SaveSortINI(nCol, "SortCR")
                ShowData()
                ' m_nSort is nonzero only during this ShowData call. Later reloads fall back to
                ' the sort stored by SaveSortINI.
                m_nSort = 0
            End If
        End If
    End Sub
#End Region

#Region " Documents Changed "
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim sTemp As String = String.Empty
        Try
            ' The file to open is built from the Path and Document Name cells of the current grd1
            ' row. A missing file shows message 323, and other errors are ignored.
            sTemp = grd1("Path", grd1.CurrentRow.Index).Value.ToString
            If F.Right(sTemp, 1) <> "\" Then sTemp &= "\"
            sTemp &= grd1("Document Name", grd1.CurrentRow.Index).Value.ToString
            If IO.File.Exists(sTemp) Then
                System.Diagnostics.Process.Start(sTemp)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles grd1.SelectionChanged
        Try
            If grd1.RowCount <> 0 Then
                ' Mirrors the selected attachment's name and path into txt3 and txt4.
                txt3.Text = grd1("Document Name", grd1.CurrentRow.Index).Value.ToString
                txt4.Text = grd1("Path", grd1.CurrentRow.Index).Value.ToString
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
       grd1.DragDrop
        Dim s() As String
        Dim V As String
        Dim sFileTemp As String = String.Empty
        Dim sPath As String = String.Empty
        Dim nVal As Short = 0
        Dim dv As DataView = Nothing
        Dim sSql As String
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                s = e.Data.GetData(DataFormats.FileDrop)
                For Each V In s
                    ' nVal is the length of sFileTemp. Cutting that many characters from the end
                    ' of V below leaves the source folder when sFileTemp is the trailing name, for
                    ' example "C:\In\a.pdf" minus 5 gives "C:\In\".
                    sFileTemp = F.GetFilename(V)
                    nVal = sFileTemp.Length
                    m_dvTemp = Nothing
                    ' The target folder comes from the CTF row with Code 'CRDoc'. If there is no
                    ' such row or its Text is blank, the Documents folder under the application
                    ' path is used. The lookup runs again for each dropped file.
                    sSql = "Select * FROM CTF WHERE Code = 'CRDoc'"
                    dv = (BLLDF.ExecuteDataTable(1, sSql)).DefaultView
                    If dv.Count <> 0 Then
                        sPath = dv(0)("Text").ToString
                        If sPath.Length = 0 Then sPath = g_sAppPath & "Documents\"
                    Else
                        sPath = g_sAppPath & "Documents\"
                    End If
                    ' When FilterDataDocs returns False, the user is asked with message 1334. OK
                    ' deletes the existing entry through DeleteDupDoc and saves with the last
                    ' argument True. Cancel skips this file.
                    If FilterDataDocs(sFileTemp, DokArt.lResult, grd("Nr", grd.CurrentRow.Index).Value) Then
                        SaveAttachment(sFileTemp, sPath, "Documents", DokArt.lResult, grd("Nr", grd.CurrentRow.Index).Value, False)
                        sPath = Microsoft.VisualBasic.Left(V, (V.Length - nVal)).Trim
                        CopyFilesDoc2(sPath, sFileTemp)
                    Else
                        If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, sFileTemp) Then
                            DeleteDupDoc(sFileTemp, DokArt.lResult)
                            SaveAttachment(sFileTemp, sPath, "Documents", DokArt.lResult, grd("Nr", grd.CurrentRow.Index).Value, True)
                            sPath = Microsoft.VisualBasic.Left(V, (V.Length - nVal)).Trim
                            CopyFilesDoc2(sPath, sFileTemp)
                        End If
                    End If

                Next
            End If
            ' Runs after the loop whether or not any file was saved. It refreshes grd1 and ticks
            ' the Documents cell of the current result.
            ShowAttachmentGrid(grd1, 3, Val(grd("Nr", grd.CurrentRow.Index).Value.ToString))
            grd("Documents", grd.CurrentRow.Index).Value = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
       grd1.DragEnter
        ' Only file drops get the Copy effect, so grd1 accepts no other data.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
#End Region

#Region " ShowOINum "
    ''' <summary>
    ''' Returns the OpenItem text of the first Open Item row whose CrNumber equals lTemp. The result
    ''' is empty when there is no such row or the query fails.
    ''' </summary>
    Private Function ShowOINum(ByVal lTemp As Long) As String
        Dim dv As DataView
        Dim sTemp As String = String.Empty
        Dim sTable As String
        Dim bLink As Boolean

        Try
            sTable = "SELECT * FROM [Open Item] WHERE CrNumber = " & lTemp & ""
            dv = (BLLDF.ExecuteDataTable(1, sTable)).DefaultView
            If dv.Count <> 0 Then
                sTemp = dv(0)("OpenItem").ToString
                If sTemp.Length > 0 Then
                    If bBtnShowCR Then
                        bLink = False
                    Else
                        bLink = True
                    End If

                End If
            Else
                sTemp = ""
                bLink = False
            End If
        Catch ex As Exception
        End Try

        Return sTemp
    End Function
#End Region

#Region " MailUpdate "
    ''' <summary>
    ''' Sets EmailSent to -1 on the Result row with Nr = lTemp, but only after a query confirms the
    ''' row exists.
    ''' </summary>
    Private Sub MailUpdate(ByVal lTemp As Long)
        Dim dv As DataView
        Dim sTable As String
        Dim nVal As Short

        Try
            sTable = "SELECT * FROM Result WHERE Nr = " & lTemp & ""
            dv = (BLLDF.ExecuteDataTable(1, sTable)).DefaultView
            If dv.Count > 0 Then
                ' arrField is erased and rebuilt with a single element. arrWhere is resized to one
                ' element, and its Value carries the operator as well, as " = lTemp".
                Erase arrField
                nVal = 0
                ReDim Preserve arrField(nVal)
                arrField(nVal).Name = "EmailSent"
                arrField(nVal).Value = CStr(-1)
                arrField(nVal).Validate = False
                arrField(nVal).bNum = False
                nVal = 0
                ReDim Preserve arrWhere(nVal)
                arrWhere(nVal).Name = "Nr"
                arrWhere(nVal).Value = " = " & lTemp & ""
                BLLDF.updateData(1, arrField, "Result", arrWhere)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " AddDocuments "
    Private Sub AddDocuments(ByVal lTemp As Integer)
        Dim dv As DataView
        Dim dv1 As DataView
        Dim sTable As String
        Dim i As Integer
        Dim n As Integer
        Dim nNr As Integer = Nothing

        Try
            ' The copies are linked to the highest Open Item Nr. If Open Item is empty, nNr stays
            ' 0, because Nothing assigned to an Integer is 0. For example, a top Nr of 57 gives
            ' TypeNr '57'.
            sTable = "SELECT TOP 1 [Open Item].Nr FROM [Open Item] ORDER BY [Open Item].Nr DESC;"
            dv1 = (BLLDF.ExecuteDataTable(1, sTable)).DefaultView
            If dv1.Count <> 0 Then
                nNr = Val(dv1(0)("Nr").ToString.Trim)
            End If
            ' Each Documents row of this result is copied as a new Type 2 row. The text values
            ' are quoted and passed through CheckForQuote.
            sTable = "SELECT * FROM Documents WHERE Type = " & DokArt.lResult & " AND TypeNr = " & lTemp & ""
            dv = (BLLDF.ExecuteDataTable(1, sTable)).DefaultView
            If dv.Count > 0 Then
                ' One addData call is made per source row. arrField is erased at the start of each
                ' pass so fields from the previous row do not carry over.
                For n = 0 To dv.Count - 1
                    Erase arrField
                    i = 0
                    ReDim Preserve arrField(i)
                    arrField(i).Name = "Type"
                    arrField(i).Value = "2"
                    arrField(i).Validate = False
                    arrField(i).bNum = False
                    i += 1
                    ReDim Preserve arrField(i)
                    arrField(i).Name = "TypeNr"
                    arrField(i).Value = "'" & CStr(nNr) & "'"
                    arrField(i).Validate = False
                    arrField(i).bNum = False
                    i += 1
                    ReDim Preserve arrField(i)
                    arrField(i).Name = "Document"
                    arrField(i).Value = "'" & F.CheckForQuote(Trim(dv(n)("Document").ToString)) & "'"
                    arrField(i).Validate = False
                    arrField(i).bNum = False
                    arrField(i).Label = Nothing
                    arrField(i).Textbox = Nothing
                    i += 1
                    ReDim Preserve arrField(i)
                    arrField(i).Name = "DocumentPath"
                    arrField(i).Value = "'" & F.CheckForQuote(Trim(dv(n)("DocumentPath").ToString)) & "'"
                    arrField(i).Validate = False
                    arrField(i).bNum = False
                    arrField(i).Label = Nothing
                    arrField(i).Textbox = Nothing
                    i += 1
                    ReDim Preserve arrField(i)
                    arrField(i).Name = "Comments"
                    arrField(i).Value = "'" & F.CheckForQuote(Trim(dv(n)("Comments").ToString)) & "'"
                    arrField(i).Validate = False
                    arrField(i).bNum = False
                    arrField(i).Label = Nothing
                    arrField(i).Textbox = Nothing
                    BLLDF.addData(1, arrField, "Documents")
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub
#End Region

    Private Sub ShowToolStripMenuItemss()
        ' Menu captions come from the ShowMessage text numbers.
        AddToolStripMenuItem1.Text = ShowMessage(395)
        DeleteToolStripMenuItem1.Text = ShowMessage(397)
        CreateOIToolStripMenuItem1.Text = ShowMessage(424)
        LinkOIToolStripMenuItem1.Text = ShowMessage(423)
        OpenLinkedOIToolStripMenuItem1.Text = ShowMessage(437)
        SendEmailToolStripMenuItem1.Text = ShowMessage(420)
        PrintToolStripMenuItem1.Text = ShowMessage(440)
    End Sub

    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown
        Dim sCellClick As String = String.Empty
        Try


        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        ' Moves the cursor to the Title cell of the grid's new row, sets bAddmenu, clears the
        ' detail controls and puts focus in txt0 for typing.
        grd.CurrentCell = grd("Title", grd.NewRowIndex)
        bAddmenu = True
        ClearDetails()
        txt0.Focus()
    End Sub


    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim nIndex As Integer = 0
        ' Uses the current row index when Rows.Count - 1 is above zero, and index 0 otherwise.
        If (grd.RowCount - 1) > 0 Then
            nIndex = grd.CurrentRow.Index
        Else
            nIndex = 0
        End If
        DeleteData(nIndex)
    End Sub
End Class
