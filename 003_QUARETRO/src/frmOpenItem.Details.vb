Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Events"

    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        ' ======================================================================================
        ' New Description:
        ' Shows the nested details of the currently selected parent row
        ' ---------------- parameters --------------
        ' None.
        ' ----------------- returns ----------------
        ' Nothing.
        ' ======================================================================================
        ' 21-Oct-2008   a change in the RowEnter event procedure of the outer grid 'grd' 
        '               (due to to the change of ChangeCellSelection from False to True in 
        '               FastReport 3) resulted in no CurrentCell and, hence, no CurrentRow
        ' 16-Mar-2009   the InitialsNr column is filled in when the initials change
        '               a query looks up the record just entered if the record has not yet 
        '               been assigned the system generated number
        ' 10-Feb-2010   move focus to grd when done
        '               if row count > 0 then set row and cell selection
        ' 18-Feb-2010   don't set current cell to (0, 0), set it to (0, row)
        '               if row = 0 and row count > 0 then column
        ' 26-Feb-2010   move ClearDetails out of the else block where it was before    
        ' 28-Apr-2011   covert tabbed pages to MultiPageTabControl
        ' ======================================================================================
        Dim sSql As String = String.Empty
        Dim sData As String = String.Empty


        ' to display the details of the selected parent:
        ' when selection changes ('raised by the grid'):
        '       if row has changed...
        '       save changes made 
        '       otherwise DO NOT QUERY THE TABLE AGAIN (if there is row for 
        '       this with the same pkid)
        '       Show the detail of the selected row
        Dim dvData As DataView
        Dim bFlag As Boolean = False
        Dim nCurRow As Short
        Dim sRcd As String = String.Empty
        Dim nSelRow As Integer

        Try
            ' Compare with nOldRow before overwriting it. bLoading is True only when the row
            ' differs from the last event's row.
            If m_nRow = nOldRow Then
                bLoading = False
            Else
                bLoading = True
            End If
            nOldRow = m_nRow
            grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            bCell = False

            ' Pending edits are written once per change. nIndex is reset to -1 below, so a second
            ' event for the same row skips this block.
            If bChanged And nIndex >= 0 Then
                sData = GetGridValue(grd, "Responsible", nIndex)
                sRcd = ShowMessage(389)
                ' When Responsible equals the text of message 389, InitialsNr is stored as "0"
                ' instead of a code.
                If sData <> sRcd Then
                    sData = modShowFunctions.Get100Code(sData)
                Else
                    sData = "0"
                End If
                grd("InitialsNr", nIndex).Value = sData
                ' A missing or empty Nr means the row has no system number yet. It is then looked
                ' up after the save.
                If Not IsNothing(grd("Nr", nIndex).Value) Then
                    If grd("Nr", nIndex).Value.ToString = "" Then
                        bFlag = True
                    End If
                Else
                    bFlag = True
                End If

                If bSaved Then
                    SaveDataRow(nIndex)
                End If

                If Not bSaved Then
                    grd.Rows.Item(nIndex).Selected = True
                    ' Index 4 assumes at least five selected cells. FullRowSelect set above
                    ' selects the whole row. With fewer cells this throws, and the Catch
                    ' reports the error before the Finally block runs.
                    grd.SelectedCells.Item(4).Selected = True
                End If

                ' This lookup runs after SaveDataRow, so the new record can already be in the
                ' table. It fills both Ref Nr and Nr of the edited row.
                If bFlag Then
                    sSql = CreateSQLTopOI(m_sTable)
                    dvData = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                    If dvData.Count <> 0 Then
                        sData = dvData(0)("Nr").ToString
                        grd("Ref Nr", nIndex).Value = dvData(0)("OpenItem").ToString
                        grd("Nr", nIndex).Value = sData
                    End If
                End If
                bChanged = False
                nIndex = -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The Finally block always runs, so the details and main window buttons refresh even
            ' when the save step failed.
            Try
                ' Catches the sCurrentCell when the selection changes
                If grd.RowCount - 1 > 0 Then
                    ' A row chosen by the right-click path comes from m_nRow, not from CurrentRow.
                    If Not m_bFlagRght Then
                        nCurRow = grd.CurrentRow.Index
                    Else
                        nCurRow = m_nRow
                    End If
                Else
                    nCurRow = 0
                End If
                If m_nRow = nCurRow Then
                    If m_bFlagRght Then
                        ' ClearDetails always runs before ShowDetails. ShowDetails only writes
                        ' fields whose values are present, so old values would otherwise remain.
                        ClearDetails()
                        If bNewRow = True Then
                            ShowDetails(0)
                        Else
                            ShowDetails(m_nRow)
                        End If
                        m_bFlagRght = False
                    Else
                        If grd.RowCount >= 1 Then
                            ClearDetails()
                            If bSaved = True Then
                                ShowDetails(Val(nCurRow))
                            Else
                                ' Row 0 is never shown here. After the save block nIndex is -1, so
                                ' nothing is shown in that case.
                                If Val(nIndex) > 0 Then
                                    ShowDetails(Val(nIndex))
                                End If
                                ' bSaved is set back to True, so the next selection shows its row
                                ' normally.
                                bSaved = True
                            End If
                        End If
                    End If

                    ' With one row or fewer, cmd6 and the main keys are disabled.
                    If grd.Rows.Count > 1 Then
                        ' A row without Nr is unsaved. Only cbo0, cmd22 and cmd9 stay usable for
                        ' it.
                        If Not IsNothing(grd("Nr", nCurRow).Value) AndAlso Not IsDBNull(grd("Nr", nCurRow).Value) Then
                            frmMain.cmd6.Enabled = True
                            frmMain.cbo0.Enabled = True
                            frmMain.cmd22.Enabled = True
                            frmMain.cmd9.Enabled = True
                            frmMain.cmd10.Enabled = True
                            frmMain.cmd8.Enabled = True
                            frmMain.cmd7.Enabled = True
                            frmMain.cmd13.Enabled = False
                        Else
                            frmMain.cmd6.Enabled = False
                            frmMain.cbo0.Enabled = True
                            frmMain.cmd22.Enabled = True
                            frmMain.cmd9.Enabled = True
                            frmMain.cmd10.Enabled = False
                            frmMain.cmd8.Enabled = False
                            frmMain.cmd7.Enabled = False
                            frmMain.cmd13.Enabled = False
                            If grd.RowCount = 1 Then
                                DisableMainKeys()
                            End If
                        End If
                    Else
                        frmMain.cmd6.Enabled = False
                        DisableMainKeys()
                    End If
                Else
                    ClearDetails()
                    ' m_nRow moves up by one only, not to nCurRow. For example, m_nRow 2 with
                    ' nCurRow 5 becomes 3.
                    m_nRow = m_nRow + 1
                End If
                If bSel Then

                    ' The following code makes sure that, when a row is deleted 
                    ' within tabOI, another row becomes selected.
                    If grd.RowCount > 0 Then
                        If nCurRow > 0 Then
                            nSelRow = nCurRow - 1
                        Else
                            nSelRow = 0
                        End If
                        grd.Rows.Item(nSelRow).Selected = True
                        ' The grid needs a "Title" column for this to work.
                        grd.CurrentCell = grd("Title", nSelRow)
                        bSel = False
                    End If
                End If
                ' Always ensure focus
                grd.Focus()
            Catch ex As Exception
            End Try
        End Try
    End Sub

#End Region

    Public Sub ShowDetails(ByVal nWhat As Integer)
        ' ======================================================================================
        ' Description:
        ' Shows the detail data of the parent grid based on the pkid of the detail and the
        ' selected record.
        '
        ' ---------------- parameters --------------
        ' nWhat: index of the selected row in the parent grid
        ' ----------------- returns ----------------
        ' Nothing.
        ' ======================================================================================
        ' 16-Mar-2009   Responsible is now OI, not Initials
        ' 28-Apr=2011   convert tabbed pages to MultiPageTabControl
        ' 01-Jun-2011   Clients is now Categories
        ' ======================================================================================
        Dim dvData As DataView
        Dim sSql As String = String.Empty
        Dim sData As String = String.Empty
        Dim nCol As Integer = 0
        Dim nRow As Short = 0
        Dim sVal As String

        Try
            grp2.Enabled = True
            ' bLoading stays True while the fields are filled. It is set back to False once
            ' all of them have loaded or an error stops the filling.
            bLoading = True

            sSql = "SELECT * FROM [" & m_sTable & "] "
            ' Val keeps only the leading number of Nr, so an empty Nr queries Nr = 0.
            sSql = sSql & "WHERE (Nr = " & Val(grd("Nr", nWhat).Value) & ") "
            sSql = sSql & "ORDER By Nr;"

            dvData = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            Dim dvRow As DataRowView

            If dvData.Count <> 0 Then
                EnabledGrp()
                dvRow = dvData(0)
                txt0.Text = dvRow("Title").ToString
                ' For Responsible, Requestor, Category and Phase, both "" and "0" mean no value.
                ' Status, Version and Priority accept "0".
                If dvRow("Responsible").ToString <> "" And dvRow("Responsible").ToString <> "0" Then
                    sData = Get4Combo(dvRow("Responsible"), 1)
                    cbo5.Text = sData
                End If
                If dvRow("Requestor").ToString <> "" And dvRow("Requestor").ToString <> "0" Then
                    sData = Get4Combo(dvRow("Requestor"), 1)
                    cbo10.Text = sData
                End If
                If dvRow("Status").ToString <> "" Then
                    sData = Get4Combo(dvRow("Status"), 12)
                    cbo11.Text = sData
                End If
                If dvRow("Version").ToString <> "" Then
                    sData = Get4Combo(dvRow("Version"), 11)
                    cbo13.Text = sData
                End If
                If dvRow("Category").ToString <> "" And dvRow("Category").ToString <> "0" Then
                    sData = Get4Combo(dvRow("Category").ToString, 3)
                    cbo7.Text = sData
                End If
                If dvRow("Phase").ToString <> "" And dvRow("Phase").ToString <> "0" Then
                    sData = Get4Combo(dvRow("Phase").ToString, 4)
                    cbo8.Text = sData
                End If
                If dvRow("Priority").ToString <> "" Then
                    sData = Get4Combo(dvRow("Priority").ToString, 5)
                    cbo9.Text = sData
                End If
                If dvRow("EntryDate").ToString <> "" Then
                    ' The value is parsed with CDate and then shown in g_sDateFormat. An empty
                    ' date leaves the mask untouched.
                    msk0.Text = Format(CDate(dvRow("EntryDate").ToString), g_sDateFormat)
                End If
                If dvRow("DueDate").ToString <> "" Then
                    msk1.Text = Format(CDate(dvRow("DueDate").ToString), g_sDateFormat)
                End If
                If dvRow("DateDone").ToString <> "" Then
                    msk2.Text = Format(CDate(dvRow("DateDone").ToString), g_sDateFormat)
                End If
                If dvRow("OriginalDDate").ToString <> "" Then
                    msk3.Text = Format(CDate(dvRow("OriginalDDate").ToString), g_sDateFormat)
                End If
                If dvRow("Comments").ToString <> "" Then
                    sVal = dvRow("Comments").ToString
                    sVal = Trim(sVal)
                    ' Values shorter than three characters are always treated as plain text.
                    If Len(sVal) >= 3 Then
                        ' Text is taken as RTF only when it starts with "{" and ends with "}" and a
                        ' line end: CR LF, or LF alone as Mono's RichTextBox writes it. Trim removes
                        ' spaces only, so the line end is still there.
                        If sVal.Substring(0, 1) = "{" And sVal.TrimEnd(vbCr, vbLf).EndsWith("}") Then
                            rtf0.Rtf = dvRow("Comments").ToString
                        Else
                            ' Plain text is turned into RTF by passing it through the main form's
                            ' rich text box.
                            frmMain.rtf.Text = dvRow("Comments").ToString()
                            rtf0.Rtf = frmMain.rtf.Rtf
                        End If
                    Else
                        frmMain.rtf.Text = dvRow("Comments").ToString()
                        rtf0.Rtf = frmMain.rtf.Rtf
                    End If
                    rtf0.ContextMenuStrip = MenuStrip1
                End If
                ' EmailSent must read "True", "False" or a number; a null value leaves the box unticked.
                chk1.Checked = dvRow("EmailSent").ToString <> "" AndAlso CType(dvRow("EmailSent").ToString, Boolean)
                txt3.Text = ""
                txt4.Text = ""
                ShowAttachmentGrid(grd1, 2, Val(grd("Nr", nWhat).Value.ToString))

                dvRow = Nothing
                bNewRow = False
                cmd4.Enabled = True
            Else
                bNewRow = True
                cmd4.Enabled = False
            End If
            bLoading = False
        Catch ex As Exception
            bLoading = False
            MessageBox.Show(ex.Message)
        Finally

        End Try

    End Sub

    Public Sub ClearDetails()
        '=================================================================================
        ' Description:
        ' This routine clears all of the elements from the parent grid when there is no data.
        '
        ' Returns:
        ' Nothing.
        ' ----------------------------------- parameters ----------------------------------
        ' None.
        '=================================================================================
        ' 30-Jul-2009   #error 0 expected
        '=================================================================================
        Try
            ' bLoading is held True while the fields are reset.
            bLoading = True
            txt0.Text = ""
            cbo5.SelectedIndex = -1
            cbo6.SelectedIndex = -1
            cbo7.SelectedIndex = -1
            cbo8.SelectedIndex = -1
            cbo9.SelectedIndex = -1
            cbo10.SelectedIndex = -1
            cbo11.SelectedIndex = -1
            cbo13.SelectedIndex = -1
            msk0.Text = ""
            msk1.Text = ""
            msk2.Text = ""
            msk3.Text = ""
            rtf0.Text = ""
            If grd1.Columns.Count > 0 Then
                ' The attachment grid loses its columns here as well as its rows. ShowDetails
                ' rebuilds it through ShowAttachmentGrid.
                grd1.Columns.Clear()
            End If
            If grd1.Rows.Count > 0 Then
                grd1.Rows.Clear()
            End If
            bLoading = False
        Catch ex As Exception
            '#error 0 expected 
        End Try
    End Sub

End Class
