' Handles the editing side of the meeting list form. Key filters and change handlers on the detail
' controls raise bTChange, and SavedataOnLeave_Leave reads that flag to call SaveData and reload
' the grid. The open, add and copy actions set fields on frmMeetingS, dispose the active MDI child
' and show frmMeetingS in its place. Grid handlers print meetings, attach dropped files as
' documents, store and restore column widths, and paint sort arrows driven by m_Desc. The add and
' copy actions compute the next meeting number before they close the list.
Imports inntact.intime
Imports inntactDeclares.Win32
Imports ADODB
Imports System.IO
Imports inntact.inreport
Imports inntact.inreport.PaperSize
Imports inntact.inreport.FontName

Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Main-row digits (48–57, Keys.D0–D9), keypad digits (96–105), the arrow keys, Home, End, Back
    ''' and Delete count as an edit and set bTChange. Every other key press is suppressed, so msk0
    ''' takes only digits.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown
        Try
            ' VB's And binds tighter than Or, so the two key ranges are tested as separate pairs
            ' joined by Or.
            If CBool(e.KeyCode >= 48 And e.KeyCode <= 57 Or e.KeyCode >= 96 And e.KeyCode <= 105) Or _
                e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right Or _
                e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                bTChange = True
            Else
                e.SuppressKeyPress = True
            End If
            ' F4 has already had its key press suppressed above, but it still opens the date
            ' lookup for msk0, and the chosen date counts as an edit.
            If e.KeyCode = Keys.F4 Then
                DateLookup(msk0)
                bTChange = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting all text on click and on focus lets the next typed value replace the whole masked
    ''' entry. CType throws for a sender that is not a MaskedTextBox, and the Catch then ends the
    ''' handler.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.Click, msk0.GotFocus
        Dim name As New MaskedTextBox
        Try
            name = CType(sender, MaskedTextBox)
            name.SelectAll()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every text change copies nTCode into nCTCode. Only rtf0 sets bTChange here, and only when it
    ''' still holds text, so clearing it does not flag an edit. The other controls are flagged by
    ''' their KeyDown and mouse handlers. sender.name is late bound.
    ''' </summary>
    Private Sub ChangeCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo1.TextChanged, cbo0.TextChanged, txt2.TextChanged, txt1.TextChanged, txt0.TextChanged, msk0.TextChanged, cbo2.TextChanged, cbo3.TextChanged, rtf0.TextChanged
        Try
            nCTCode = nTCode
            If sender.name = "rtf0" Then
                If rtf0.Text.Length > 0 Then
                    bTChange = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub frmMeeting_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub
    ''' <summary>
    ''' The grid is loaded first, and then the current row's details and row heights are set. A
    ''' positive m_iTempMt is then used as a row index to reselect a row. A value of 0 or less
    ''' leaves the current row as it is.
    ''' </summary>
    Private Sub frmMeeting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim nRow As Integer
        Dim nCount As Integer = 0
        nRow = 0
        Try
            ShowData()
            bShowcombo = False
            frmMain.cmd30.Enabled = True
            If grd.Rows.Count > 1 Then
                ShowDetails(Val(grd.CurrentRow.Index))
                GrdRowChange()
            End If
            nCount = m_iTempMt
            If nCount > 0 Then
                If grd.Rows.Count - 1 > 0 Then
                    ' The selection is made only when the index lies inside the grid. For example,
                    ' m_iTempMt = 3 with 5 rows selects row 3.
                    If nCount < grd.RowCount Then
                        grd.Rows(nCount).Selected = True
                        grd.SelectedCells(2).Selected = True
                    End If
                End If
                ShowDetails(nCount)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The search dialog is told it was opened from this form through m_sWhat. Disposing the
    ''' default instance makes the next access build a new form, so the suffix added to Text does
    ''' not pile up.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Try
            frmSearch.m_sWhat = "frmMeeting"
            frmSearch.Text &= " - Link Open Item"
            frmSearch.ShowDialog()
            frmSearch.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected meeting in frmMeetingS. The grid value and m_bFlagMeetStruct, which is
    ''' true only when the first cbo1 entry is chosen, are read before the active MDI child is
    ''' disposed. Nothing happens for an empty grid or a row without Nr.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim grd As DataGridView
        grd = Me.grd
        Try
            If grd.Rows.Count = 0 Then Exit Sub
            If IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then Exit Sub
            If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                If cbo1.SelectedIndex = 0 Then
                    frmMain.m_bFlagMeetStruct = True
                Else
                    frmMain.m_bFlagMeetStruct = False
                End If

                frmMeetingS.nNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                ' This disposes the active MDI child before frmMeetingS is shown in its place. The
                ' m_sMainCodeM field read afterwards is a plain field that keeps its value.
                frmMain.ActiveMdiChild.Dispose()
                frmMain.Update()
                frmMeetingS.m_sMainCodeMS = m_sMainCodeM
                frmMeetingS.MdiParent = frmMain
                ' Dock 5 is DockStyle.Fill.
                frmMeetingS.Dock = 5
                frmMeetingS.Show()
                frmMeetingS.Activate()
                frmMain.mnu1_1.Enabled = False
            End If
            bChanged = False
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' With bDetails set, only the current meeting is printed, through CreateSQL1 and ShowMeetingD,
    ''' and this needs a row with a non-empty Nr. Otherwise the list query from CreateSQLPrint(True)
    ''' is printed, with the meeting number taken from that query.
    ''' </summary>
    Public Sub PrintMeeting(ByVal bPreview As Boolean, ByVal bDetails As Boolean)

        Dim sSQL As String = String.Empty
        Dim nNr As Integer
        Try

            If bDetails = True Then
                If grd.Rows.Count = 0 Then Exit Sub
                If IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then Exit Sub
                If grd("Nr", grd.CurrentRow.Index).Value.ToString = "" Then Exit Sub
                sSQL = CreateSQL1()
                ShowMeetingD(bPreview, sSQL, False)

            Else
                sSQL = CreateSQLPrint(True)
                nNr = GetMeetingNr(sSQL)
                ShowMeeting(bPreview, sSQL, nNr)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When the grid holds a single row, or the current row has no Nr value, a pending edit is
    ''' saved as new data. The grid is then cleared and reloaded with descending sort saved under
    ''' SortM, bNewRow is set, and focus moves to cbo3. A row whose Nr is empty text saves nothing.
    ''' Any other row is saved in place without a reload.
    ''' </summary>
    Private Sub SavedataOnLeave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, msk0.Leave, cbo2.Leave, cbo3.Leave, rtf0.Leave
        Try
            If grd.Rows.Count - 1 = 0 Then
                If bTChange = True Then
                    SaveData(False)
                    bTChange = False
                    If grd.Rows.Count >= 0 Then
                        ' A failure to clear the rows is ignored so that the reload below still
                        ' runs.
                        Try
                            grd.Rows.Clear()
                        Catch ex As Exception

                        End Try

                    End If
                    SaveSortINI(6, "SortM")
                    m_Desc = True
                    bNewRow = True
                    ShowData1()
                    GrdRowChange()
                    cbo3.Focus()
                End If
                Exit Sub
            End If
            If IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                If bTChange = True Then
                    SaveData(False)
                    bTChange = False
                    If grd.Rows.Count >= 0 Then
                        Try
                            grd.Rows.Clear()
                        Catch ex As Exception

                        End Try

                    End If
                    SaveSortINI(6, "SortM")
                    m_Desc = True
                    bNewRow = True
                    ShowData1()
                    GrdRowChange()
                    cbo3.Focus()
                End If
                Exit Sub
            End If
            If grd("Nr", grd.CurrentRow.Index).Value.ToString = "" Then Exit Sub

            If bTChange = True Then
                SaveData(False)
                bTChange = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any key, navigation keys included, marks an edit in these controls. F4 in rtf0 opens
    ''' frmTextRTF on the current RTF and writes back whatever the dialog leaves in sText. The
    ''' dialog is disposed only after that value is read.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, cbo2.KeyDown, cbo3.KeyDown, rtf0.KeyDown
        Try
            bTChange = True
            If e.KeyCode = Keys.F4 Then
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
    ''' <summary>
    ''' Opening either combo with the mouse counts as an edit even if no value is then picked.
    ''' </summary>
    Private Sub cbo5_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo2.MouseClick, cbo3.MouseClick, cbo2.MouseDown, cbo3.MouseDown
        ' (Mono raises no MouseClick on a combo box, so its MouseDown serves as well.)
        bTChange = True
    End Sub
    ''' <summary>
    ''' With a pending grid edit (bChanged), the selection moves to the next row and back, and the
    ''' current row's details are shown again. SaveData is not called in that case. Without a
    ''' pending edit, SaveData(True) runs.
    ''' </summary>
    Public Sub SaveData1()
        Try
            If bChanged = True Then
                Dim nRow As Integer = grd.CurrentRow.Index
                grd.Rows(nRow + 1).Selected = True
                grd.Rows(nRow).Selected = True
                ShowDetails(nRow)
                Exit Sub
            End If
            SaveData(True)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the query for one meeting from m_sTable. When bProtocol1 is false, the Nr comes from
    ''' the current grid row. When it is true, m_iTemp is used, which the add and copy actions set.
    ''' For example, Nr "17" gives "WHERE (Nr = 17)". If an exception occurs, the text built so far
    ''' is returned.
    ''' </summary>
    Private Function CreateSQL1() As String
        Dim sSql As String = String.Empty
        Try
            sSql = "SELECT * FROM [" & m_sTable & "] "
            If bProtocol1 = False Then
                sSql &= "WHERE (Nr = " & Val(grd("Nr", grd.CurrentRow.Index).Value.ToString) & ") "
            Else
                sSql &= "WHERE (Nr = " & m_iTemp & ") "
            End If
            sSql &= "ORDER By Nr desc;"
        Catch ex As Exception

        End Try
        Return sSql
    End Function
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim sPath As String = String.Empty
        Try
            ' Path and Document Name are joined with nothing between them, so the Path value must
            ' end with a separator, for example "C:\Docs\" & "a.pdf". Process.Start opens the file
            ' with its associated program, and a missing file shows message 323.
            sPath = grd1("Path", grd1.CurrentRow.Index).Value.ToString
            sPath &= grd1("Document Name", grd1.CurrentRow.Index).Value.ToString

            If File.Exists(sPath) Then
                Process.Start(sPath)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the selected attachment's name and folder into txt3 and txt4. An empty attachment
    ''' grid is skipped.
    ''' </summary>
    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.SelectionChanged
        Try
            If grd1.RowCount = 0 Then Exit Sub
            txt3.Text = grd1("Document Name", grd1.CurrentRow.Index).Value.ToString
            txt4.Text = grd1("Path", grd1.CurrentRow.Index).Value.ToString
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each dropped file is attached to the current meeting, whose Nr must be numeric, and copied
    ''' into the application's Documents folder.
    ''' </summary>
    Private Sub grd1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragDrop
        Dim sText1 As String = String.Empty
        Dim sFileName As String = String.Empty
        Dim nCount As Short = 0
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                Dim Fname() As String
                Fname = CType(e.Data.GetData(DataFormats.FileDrop), String())
                For Each path As String In Fname

                    sFileName = F.GetFilename(path)
                    ' The name's length is used to cut the file name off the full path to get the
                    ' source folder. For example, "C:\In\a.pdf" (11 characters) minus "a.pdf" (5)
                    ' leaves "C:\In\".
                    nCount = sFileName.Length
                    sText1 = g_sAppPath & "Documents\"
                    ' When FilterDataDocs returns true, the document is added as new. Otherwise
                    ' the user confirms with OK, the existing entry is deleted, and the document
                    ' is saved again with the final argument True.
                    If FilterDataDocs(sFileName, 1, CInt(grd("Nr", grd.CurrentRow.Index).Value)) = True Then
                        SaveAttachment(sFileName, sText1, "Documents", 1, CLng(grd("Nr", grd.CurrentRow.Index).Value), False)
                        ' sText1 first holds the target folder for SaveAttachment and is then
                        ' reused for the source folder. That is why it is reset at the start of
                        ' every pass.
                        sText1 = Microsoft.VisualBasic.Left(path, path.Length - nCount).Trim
                        CopyFilesDoc(sText1, sFileName)
                    Else
                        If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, sFileName) Then
                            DeleteDupDoc(sFileName, 1)
                            SaveAttachment(sFileName, sText1, "Documents", 1, CLng(grd("Nr", grd.CurrentRow.Index).Value), True)
                            sText1 = Microsoft.VisualBasic.Left(path, path.Length - nCount).Trim
                            CopyFilesDoc(sText1, sFileName)
                        End If

                    End If

                Next


            End If

            ' The attachment grid is refreshed and the meeting row is marked as having documents,
            ' even when the drop carried no files.
            ShowAttachmentGrid(grd1, 1, Val(grd("Nr", grd.CurrentRow.Index).Value.ToString))
            grd("Documents", grd.CurrentRow.Index).Value = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Only file drops get the Copy effect. For other data the effect stays None, and no DragDrop
    ''' is raised.
    ''' </summary>
    Private Sub grd1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    ''' <summary>
    ''' Sizes every row's height to its cell contents, leaving out the header. Grids with one row or
    ''' none are left as they are.
    ''' </summary>
    Public Sub GrdRowChange()
        Dim nRowCount As Integer = 0
        Try
            If grd.Rows.Count > 1 Then
                For nRowCount = 0 To grd.RowCount - 1
                    grd.AutoResizeRow(nRowCount, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets the context menu captions from message numbers so they follow the user's language.
    ''' </summary>
    Private Sub ShowToolStripMenuItemss()

        AddToolStripMenuItem1.Text = ShowMessage(395)
        DeleteToolStripMenuItem1.Text = ShowMessage(397)
        CopyMeetingToolStripMenuItem1.Text = ShowMessage(445)


    End Sub

    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDown
        Dim sText As String = String.Empty
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The new meeting number is the highest Nr in Meeting plus one, for example 41 gives 42, and
    ''' an empty table gives 1. m_iTemp keeps the number for CreateSQL1. The list is disposed only
    ''' when it is the active MDI child.
    ''' </summary>
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Try
            Dim SQL1 As String = "SELECT TOP 1 [Meeting].Nr FROM [Meeting] ORDER BY [Meeting].Nr DESC;"
            Dim dv5 As DataView
            dv5 = BLLDF.ExecuteDataTable(1, SQL1).DefaultView
            If dv5.Count <> 0 Then
                frmMeetingS.nNr = Val(dv5(0).Item("Nr").ToString.Trim) + 1
            Else
                frmMeetingS.nNr = 1
            End If

            m_iTemp = frmMeetingS.nNr
            frmMeetingS.bProtocol = True
            If frmMain.MdiChildren.Length <> 0 Then
                If frmMain.ActiveMdiChild.Name = "frmMeeting" Then
                    frmMain.ActiveMdiChild.Dispose()
                    frmMain.Update()
                End If
            End If
            frmMeetingS.m_sTempNew = "NewMeeting"
            frmMeetingS.MdiParent = frmMain
            frmMeetingS.Dock = 5
            frmMeetingS.Show()
            frmMeetingS.Activate()
            frmMain.mnu1_1.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the meeting on the current grid row through DeleteData.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim nRow As Integer = 0
        Try
            nRow = grd.CurrentRow.Index
            DeleteData(nRow)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Numbers the copy the same way as a new meeting. The source meeting's Nr is read from the
    ''' grid before this form can be disposed below.
    ''' </summary>
    Private Sub CopyMeetingToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMeetingToolStripMenuItem1.Click
        Try
            Dim SQL1 As String = "SELECT TOP 1 [Meeting].Nr FROM [Meeting] ORDER BY [Meeting].Nr DESC;"
            Dim dv5 As DataView
            dv5 = BLLDF.ExecuteDataTable(1, SQL1).DefaultView
            If dv5.Count <> 0 Then
                frmMeetingS.nNr = Val(dv5(0).Item("Nr").ToString.Trim) + 1
            Else
                frmMeetingS.nNr = 1
            End If

            ' This is the meeting being copied.
            frmMeetingS.m_nTempNR = grd("Nr", grd.CurrentRow.Index).Value
            m_iTemp = frmMeetingS.nNr
            frmMeetingS.bProtocol = True
            If frmMain.MdiChildren.Length <> 0 Then
                If frmMain.ActiveMdiChild.Name = "frmMeeting" Then
                    frmMain.ActiveMdiChild.Dispose()
                    frmMain.Update()
                End If
            End If
            frmMeetingS.m_sTempNew = "CopyMeeting"
            frmMeetingS.bFlagAgenda = False
            frmMeetingS.MdiParent = frmMain
            frmMeetingS.Dock = 5
            frmMeetingS.Show()
            frmMeetingS.Activate()
            frmMain.mnu1_1.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores every column's width as text with a ";" after each one under GrdWidthM. For example,
    ''' widths 80 and 120 give "80;120;". The trailing separator adds an empty last element when the
    ''' text is split again.
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        ' Here you Attempt to append each Column's width to a string value

        Dim nr As Integer
        Dim nWidth As Double
        Dim sTemp As String = String.Empty
        Dim sKey As String = String.Empty
        Try
            sKey = "GrdWidthM"
            For nr = 0 To grd.ColumnCount - 1
                nWidth = grd.Columns(nr).Width
                sTemp = sTemp & nWidth.ToString & ";"

            Next
            SaveGrdWidth(sTemp, sKey)

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Applies the stored widths by column position and converts each text entry implicitly. If
    ''' there are fewer entries than columns, the indexing throws and the remaining columns keep
    ''' their widths. The scroll position taken before resizing is restored afterwards, after first
    ''' moving to column 3 and row 0.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim nRow As Double
        Dim nFirstColumn As Double
        Dim nr As Integer
        Dim sKey As String = String.Empty
        Dim sText1 As String
        Dim aKey() As String
        Try
            sKey = "GrdWidthM"
            sText1 = GetGrdWidth(sKey)
            If sText1 <> "" Then
                nFirstColumn = grd.FirstDisplayedScrollingColumnIndex
                nRow = grd.FirstDisplayedScrollingRowIndex
                aKey = sText1.Split(";")
                For nr = 0 To grd.ColumnCount - 1
                    grd.Columns(nr).Width = aKey(nr)
                Next
                grd.FirstDisplayedScrollingColumnIndex = 3
                grd.FirstDisplayedScrollingColumnIndex = nFirstColumn
                grd.FirstDisplayedScrollingRowIndex = 0
                grd.FirstDisplayedScrollingRowIndex = nRow
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Draws a sort arrow in the headers of columns 2 and 4. Image 0 is used when m_Desc is set and
    ''' image 1 otherwise, 4 pixels inside the right edge and centred vertically. For example, a
    ''' 100×24 cell with a 16×16 image gives an X offset of 80 and a top of 4.
    ''' </summary>
    Private Sub grd_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grd.CellPainting
        Dim imageCellLocation As System.Drawing.Point = _
        e.CellBounds.Location
        Dim locationOffset As Integer = _
            e.CellBounds.Width - ImageList1.ImageSize.Width - 4
        Dim topOffset As Integer = _
            (e.CellBounds.Height - ImageList1.ImageSize.Height) / 2
        Try
            If e.ColumnIndex = 2 AndAlso e.RowIndex = -1 Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                imageCellLocation.X += locationOffset
                imageCellLocation.Y = topOffset
                If bArrow0 = True Then
                    If m_Desc = True Then
                        Me.ImageList1.Draw( _
                      e.Graphics, imageCellLocation, 0)
                    Else
                        Me.ImageList1.Draw( _
                      e.Graphics, imageCellLocation, 1)
                    End If
                    ' Handled is set only when an arrow was drawn. With the arrow flag off, the
                    ' grid paints the header again itself.
                    e.Handled = True
                End If
            End If

            If e.ColumnIndex = 4 AndAlso e.RowIndex = -1 Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                imageCellLocation.X += locationOffset
                imageCellLocation.Y = topOffset
                If bArrow1 = True Then
                    If m_Desc = True Then
                        Me.ImageList1.Draw( _
                      e.Graphics, imageCellLocation, 0)
                    Else
                        Me.ImageList1.Draw( _
                      e.Graphics, imageCellLocation, 1)
                    End If
                    e.Handled = True
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Both groups are switched together by this method and EnabledGrp.
    ''' </summary>
    Private Sub DisabledGrp()
        grp3.Enabled = False
        grp4.Enabled = False
    End Sub
    Private Sub EnabledGrp()
        grp3.Enabled = True
        grp4.Enabled = True
    End Sub
    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        Dim sComboText As String = String.Empty
        Dim aWord() As String
        ' bChanged and nIndex are taken before the defaults are written so they can be restored
        ' below.
        Dim bWas As Boolean = bChanged
        Dim nWas As Integer = nIndex
        Try
            sComboText = Get4Combo(frmMain.EmpNrMain, 1)
            grd("Meeting Leader", grd.CurrentRow.Index).Value = sComboText
            grd("Meeting Date", grd.CurrentRow.Index).Value = Format(Now, g_sDateFormat)

            sComboText = Get4Combo(frmMain.EmpMainNr, 1)
            cbo2.Text = sComboText
            ' cbo0 entries hold a display text and a code separated by 100 spaces. The code after
            ' the separator is looked up to get the meeting type. Without a separator, the type
            ' stays empty.
            aWord = Split(cbo0.Text, Space(100))
            If aWord.Length > 1 Then
                sComboText = aWord(1)
                sComboText = Get4Combo(sComboText, 2)
                grd("Meeting Type", grd.CurrentRow.Index).Value = sComboText
                cbo3.Text = sComboText
            End If
        Catch ex As Exception

        End Try
        ' .NET raises this once the user types into the new row, Mono already when the new row
        ' becomes current (after a delete too): the defaults alone are no edit, so a pending edit
        ' stays as it was until the user's own edit is in.
        bChanged = bWas Or grd.IsCurrentCellDirty
        nIndex = If(grd.IsCurrentCellDirty, grd.CurrentRow.Index, nWas)
    End Sub

End Class
