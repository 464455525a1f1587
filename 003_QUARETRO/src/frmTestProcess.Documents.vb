' Handles this form's key, mouse, grid and drag-and-drop events for the records in grd and the
' documents attached to them. Edits in the detail controls set bTChange, while bChanged and nIndex
' follow grid edits and decide in SaveData1 whether the details are reloaded or SaveData runs.
' Header clicks set m_nOldSort, m_nSort and m_Desc before ShowData reloads the grid. grd1 lists
' the files of the current grd row, keyed by its Nr; dropping files registers and copies them and
' then rebuilds grd1. ShowCRNum and MailUpdate read or update the table named in m_sTable by
' record number.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports inntactDeclares.innGlobal
Imports fenmeTia.innFunction
Imports inntactBusinessLogic.innFunction
Imports Microsoft.Office.Interop


Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any key in the listed controls sets bTChange; F4 in rtf0 or rtf1 opens frmTextRTF on that
    ''' box's RTF and writes sText back once the dialog closes.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt2.KeyDown, rtf0.KeyDown, rtf1.KeyDown, cbo3.KeyDown, cbo4.KeyDown, cbo5.KeyDown, cbo11.KeyDown, cbo12.KeyDown, txt1.KeyDown, cbo7.KeyDown
        Try
            bTChange = True

            If e.KeyCode = Keys.F4 Then
                If sender.name = "rtf0" Or _
                    sender.name = "rtf1" Then
                    Select Case sender.name
                        Case "rtf0"
                            frmTextRTF.sText = rtf0.Rtf
                            frmTextRTF.ShowDialog()
                            ' sText is read after ShowDialog returns and before Dispose, so the
                            ' edited text is taken while the dialog object still holds it.
                            rtf0.Rtf = frmTextRTF.sText
                            rtf0.Focus()
                            frmTextRTF.Dispose()
                        Case "rtf1"
                            frmTextRTF.sText = rtf1.Rtf
                            frmTextRTF.ShowDialog()
                            rtf1.Rtf = frmTextRTF.sText
                            rtf1.Focus()
                            frmTextRTF.Dispose()
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cbo5_MouseClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo4.MouseClick, cbo3.MouseClick, cbo5.MouseClick, cbo12.MouseClick, cbo11.MouseClick, cbo7.MouseClick, _
      cbo4.MouseDown, cbo3.MouseDown, cbo5.MouseDown, cbo12.MouseDown, cbo11.MouseDown, cbo7.MouseDown
        ' Choosing a value with the mouse raises no KeyDown, so clicks set the change flag too.
        ' (Mono raises no MouseClick on a combo box, so its MouseDown serves as well.)
        bTChange = True
    End Sub
    ''' <summary>
    ''' Only left clicks on headers 0, 3, 4, 7, 9, 10, 12 or 14 sort, and only when grd has rows;
    ''' every other header click is ignored.
    ''' </summary>
    Private Sub grd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd.ColumnHeaderMouseClick
        Dim nSort As Short = e.ColumnIndex
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub

            If Not grd.Rows.Count = 0 Then
                Select Case nSort
                    Case 0, 3, 4, 7, 9, 10, 12, 14
                        ' Columns 0, 4, 9 and 14 each set exactly one of bArrow0 to bArrow3; the
                        ' other sortable columns clear all four.
                        If nSort = 0 Then
                            bArrow0 = True
                            bArrow1 = False
                            bArrow2 = False
                            bArrow3 = False
                        ElseIf nSort = 4 Then
                            bArrow0 = False
                            bArrow1 = True
                            bArrow2 = False
                            bArrow3 = False
                        ElseIf nSort = 9 Then
                            bArrow0 = False
                            bArrow1 = False
                            bArrow2 = True
                            bArrow3 = False
                        ElseIf nSort = 14 Then
                            bArrow0 = False
                            bArrow1 = False
                            bArrow2 = False
                            bArrow3 = True
                        Else
                            bArrow0 = False
                            bArrow1 = False
                            bArrow2 = False
                            bArrow3 = False
                        End If

                        ' Direction toggles on repeated clicks: column 4 clicked three times gives
                        ' ascending, descending, then ascending again, and a click on a different
                        ' column starts ascending.
                        If m_nOldSort = nSort And Not m_Desc Then
                            m_Desc = True
                        Else
                            m_Desc = False
                        End If
                        m_nOldSort = nSort
                        m_nSort = nSort

                        ' m_nSort carries the column only through this ShowData call and is reset
                        ' to 0 afterwards, while the column itself is kept through SaveSortINI
                        ' under "SortTP".
                        SaveSortINI(nSort, "SortTP")
                        ShowData()
                        m_nSort = 0
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' m_nCol and m_nRow are a cursor kept apart from grd's current cell; Tab and the arrow keys
    ''' move it and F4 uses it.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If grd.Rows.Count <> 0 Then
                        ' Enter opens frmDocument only for a row whose Nr is set and not empty,
                        ' then clears bChanged and reloads the details of that row.
                        If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                            If Not grd.Item("Nr", grd.CurrentRow.Index).Value.ToString = "" Then
                                frmDocument.nType = 5
                                frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                                frmDocument.ShowDialog()
                                frmDocument.Dispose()
                                bChanged = False
                                ShowDetails(Val(grd.CurrentRow.Index))
                            End If
                        End If
                    End If
                    ' bSel is set after every Enter, including when the grid is empty or Nr is
                    ' blank.
                    bSel = True
                Catch ex As Exception
                End Try
            End If

            If e.KeyCode = Keys.F5 Then
                ShowData()
            End If

            If e.KeyCode = Keys.F4 Then
                ' F4 calls DateLookupValue on the cell at m_nCol, m_nRow only for columns 5, 7, 10
                ' and 12.
                If m_nCol = 5 Or m_nCol = 7 Or m_nCol = 10 Or m_nCol = 12 Then
                    DateLookupValue(grd.Item(m_nCol, m_nRow))
                End If
            End If
            If e.KeyCode = Keys.Tab Then
                ' Tab skips columns 1 and 2 and wraps after column 17: from 0 it lands on 3, and
                ' from 17 it goes to 18, which resets to column 0 of the next row.
                m_nCol += 1
                If m_nCol = 1 Then m_nCol += 1 'in order to jump the ID-column
                If m_nCol = 2 Then m_nCol += 1 'in order to jump the Status-column
                If m_nCol > 17 Then
                    m_nCol = 0
                    m_nRow += 1
                End If
            End If
            If e.KeyCode = Keys.Right Then
                ' Right stops at column 17 and Left at column 0, neither changes the row, and both
                ' skip columns 1 and 2.
                If m_nCol < 17 Then
                    m_nCol += 1
                    If m_nCol = 1 Then m_nCol += 1 'in order to jump the ID-column
                    If m_nCol = 2 Then m_nCol += 1 'in order to jump the Status-column

                End If
            ElseIf e.KeyCode = Keys.Left Then
                If m_nCol > 0 Then
                    m_nCol -= 1

                    ' Column 2 has to be tested before column 1 here: Left from 3 gives 2, then 1,
                    ' then 0, whereas testing 1 first would leave the cursor on column 1.
                    If m_nCol = 2 Then m_nCol -= 1 'in order to jump the Status-column
                    If m_nCol = 1 Then m_nCol -= 1 'in order to jump the ID-column

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the current row's details when bChanged is set and only calls SaveData(True)
    ''' otherwise.
    ''' </summary>
    Public Sub SaveData1()
        Dim nTemp As Integer
        Try

            If bChanged Then
                ' Selecting the next row and then the current one again moves the selection before
                ' the details reload. On the last row the next index does not exist, so only the
                ' current row is selected.
                nTemp = grd.CurrentRow.Index
                If nTemp + 1 < grd.Rows.Count Then grd.Rows(nTemp + 1).Selected = True
                grd.Rows(nTemp).Selected = True
                ShowDetails(nTemp)
            Else
                SaveData(True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The file path is Path followed directly by Document Name, so Path must end with a separator;
    ''' Process.Start opens an existing file with its associated program, and a missing file shows
    ''' message 323.
    ''' </summary>
    Private Sub grd1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellDoubleClick
        Dim sPath As String = String.Empty
        Try
            sPath = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString
            sPath += grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString
            If System.IO.File.Exists(sPath) Then
                System.Diagnostics.Process.Start(sPath)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An empty grd1 leaves txt3 and txt4 as they were.
    ''' </summary>
    Private Sub grd1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.SelectionChanged
        Try
            If grd1.RowCount <> 0 Then
                txt3.Text = grd1.Item("Document Name", grd1.CurrentRow.Index).Value.ToString
                txt4.Text = grd1.Item("Path", grd1.CurrentRow.Index).Value.ToString
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragDrop
        Dim s As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim nTemp As Short = 0
        Dim sFile As String
        Try
            ' Each dropped file is stored under g_sAppPath & "Documents\" and tied to the Nr of
            ' the current grd row.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim MyFiles() As String
                ' Assign the files to an array.
                MyFiles = e.Data.GetData(DataFormats.FileDrop)
                ' Loop through the array and add the files to the list.
                For Each sFile In MyFiles
                    '01-Get Filename
                    s = F.GetFilename(sFile)
                    nTemp = s.Length

                    '02-Determine Path
                    sTemp = g_sAppPath & "Documents\"

                    '03-Does File exist ?
                    If FilterDataDocs(s, 5, grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                        SaveAttachment(s, sTemp, "Documents", 5, grd.Item("Nr", grd.CurrentRow.Index).Value, False)
                        ' The source folder is the dropped path minus the last nTemp characters,
                        ' which relies on s being the trailing part of sFile: "C:\in\a.txt" with s
                        ' "a.txt" leaves "C:\in\".
                        sTemp = Microsoft.VisualBasic.Left(sFile, sFile.Length - nTemp)
                        sTemp = sTemp.Trim
                        CopyFilesDoc(sTemp, s)
                    Else
                        If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, s) Then
                            DeleteDupDoc(s, 5)
                            SaveAttachment(s, sTemp, "Documents", 5, grd.Item("Nr", grd.CurrentRow.Index).Value, True)
                            sTemp = Microsoft.VisualBasic.Left(sFile, sFile.Length - nTemp)
                            sTemp = sTemp.Trim
                            CopyFilesDoc(sTemp, s)
                        End If
                    End If
                Next
            End If
            ' grd1 is rebuilt and the row's Documents cell set True after the loop, whether or not
            ' any file was saved.
            ShowAttachmentGrid(grd1, 5, Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
            grd.Item("Documents", grd.CurrentRow.Index).Value = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub grd1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd1.DragEnter
        ' Only file drops get the Copy effect; other data keeps the default effect, so dropping it
        ' raises no DragDrop.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Shows record lTemp's ResultNr in txt5 and returns it, an empty string when no row matches;
    ''' cmd0 is enabled only when ResultNr is not empty and bBtnShowOI is False, since bShow
    ''' otherwise keeps its False default.
    ''' </summary>
    Private Function ShowCRNum(ByVal lTemp As Long) As String
        Dim dvw As DataView
        Dim sTemp As String = String.Empty
        Dim sql As String = String.Empty
        Dim bShow As Boolean
        Try

            sql = "SELECT * FROM [" & m_sTable & "] WHERE Nr = " & lTemp & ""
            dvw = BLLDF.ExecuteDataTable(1, sql).DefaultView
            If dvw.Count <> 0 Then
                sTemp = dvw.Item(0)("ResultNr").ToString
                If sTemp.Length > 0 Then
                    If bBtnShowOI Then
                        bShow = False
                    Else
                        bShow = True
                    End If
                End If
            Else
                sTemp = ""
                bShow = False
            End If
            txt5.Text = sTemp
            cmd0.Enabled = bShow
        Catch ex As Exception
        End Try
        Return sTemp
    End Function

    Private Sub MailUpdate(ByVal lTemp As Long)
        Dim dvw As DataView
        Dim nTemp As Short
        Dim sql As String = String.Empty
        Try
            sql = "SELECT * FROM [" & m_sTable & "] WHERE Nr = " & lTemp & ""
            dvw = BLLDF.ExecuteDataTable(1, sql).DefaultView
            If dvw.Count > 0 Then
                ' arrField is cleared and rebuilt with one element, while arrWhere is resized to
                ' one element and its element 0 overwritten.
                arrField = Nothing
                nTemp = 0
                ReDim Preserve arrField(nTemp)
                arrField(nTemp).Name = "EmailSent"
                ' The value is passed as the text "-1" with bNum False.
                arrField(nTemp).Value = "-1"
                arrField(nTemp).Validate = False
                arrField(nTemp).bNum = False
                nTemp = 0
                ReDim Preserve arrWhere(nTemp)
                arrWhere(nTemp).Name = "Nr"
                ' The where value carries the operator along with the number: for lTemp 42 it is "
                ' = 42".
                arrWhere(nTemp).Value = " = " & lTemp & ""
                BLLDF.updateData(1, arrField, m_sTable, arrWhere)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grd.UserAddedRow
        Dim sTemp As String = String.Empty
        ' bChanged and nIndex are captured before the default is written into PResponsible, so
        ' they can be restored below.
        Dim bWas As Boolean = bChanged
        Dim nWas As Integer = nIndex
        Try
            ' The new row's PResponsible is filled from Get4Combo with frmMain.EmpNrMain, and
            ' frmMain.cmd12 is enabled.
            sTemp = Get4Combo(CStr(frmMain.EmpNrMain), 1)
            grd.Item("PResponsible", grd.CurrentRow.Index).Value = sTemp

            frmMain.cmd12.Enabled = True
        Catch ex As Exception
        End Try
        ' .NET raises this once the user types into the new row, Mono already when the new row
        ' becomes current: the default alone is no edit, so a pending edit stays as it was until
        ' the user's own edit is in.
        bChanged = bWas Or grd.IsCurrentCellDirty
        ' nIndex points to the new row only when its current cell is dirty; otherwise it goes back
        ' to the row it held before.
        nIndex = If(grd.IsCurrentCellDirty, grd.CurrentRow.Index, nWas)
    End Sub

End Class
