' Keeps the grid of test cases and the detail panels in step: when the grid selection moves, a row
' edited before is completed and saved, and the record under the chosen row is loaded into the
' detail fields. The selection handler relies on form state set elsewhere: bChanged and nIndex
' mark an edited row, and m_bFlagRght with m_nRow and bNewRow choose which row to show. It resets
' bChanged and nIndex after saving. ShowDetails reads one record by its Nr through BLLDF, fills
' text, combo, date and rich-text fields, lists its attachments, and falls back to ClearDetails
' when nothing is found or an error occurs. The handler also switches frmMain's command buttons by
' whether the current row has a Nr.
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two stages. The Try part writes back a pending edit. The Finally part runs on every
    ''' call, even after the error message and Exit Sub, to pick the row to show, set the main
    ''' form's buttons and move the selection.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Dim sData As String = String.Empty
        Dim dv As DataView
        Dim rowindex As Short
        Dim bNewTestcase As Boolean = False
        Dim sSQLString As String = String.Empty
        Dim nA As Integer

        Try
            ' nIndex is set to -1 after each save, so the block runs again only once an edit has
            ' marked a row and set bChanged.
            If bChanged = True And nIndex >= 0 Then
                If Not IsNothing(grd.Item("PResponsible", nIndex).Value) Then
                    sData = grd.Item("PResponsible", nIndex).Value.ToString
                Else
                    sData = ""
                End If
                ' The responsible name shown in the grid is turned into its code by Get100Code and
                ' stored in PResponsibleNr before the row is saved. A missing cell value becomes
                ' an empty string first.
                sData = Get100Code(sData)
                grd.Item("PResponsibleNr", nIndex).Value = sData

                If Not IsNothing(grd.Item("TResponsible", nIndex).Value) Then
                    sData = grd.Item("TResponsible", nIndex).Value.ToString
                Else
                    sData = ""
                End If
                sData = Get100Code(sData)
                grd.Item("TResponsibleNr", nIndex).Value = sData

                ' A row whose Nr cell is Nothing or empty counts as a new test case. This is
                ' decided before SaveDataRow, so the check sees the row as it was before saving.
                If Not IsNothing(grd.Item("Nr", nIndex).Value) Then
                    If grd.Item("Nr", nIndex).Value.ToString = "" Then
                        bNewTestcase = True
                    End If
                Else
                    bNewTestcase = True
                End If
                SaveDataRow(nIndex)

                ' After a new row is saved, the highest Nr in m_sTable is read back and written
                ' into the row. For example, if the table holds Nr 7, 12 and 40 after the save,
                ' the row gets 40.
                If bNewTestcase Then
                    sSQLString = "SELECT TOP 1 [" & m_sTable & "].Nr FROM [" & m_sTable & "] ORDER BY [" & m_sTable & "].Nr DESC;"
                    dv = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
                    If dv.Count <> 0 Then
                        sData = dv.Item(0).Item("Nr").ToString()
                        grd.Item("Nr", nIndex).Value = sData
                    End If
                End If

                ' Clearing both here means the next selection change saves nothing unless another
                ' edit sets them again.
                bChanged = False
                nIndex = -1
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        Finally

            ' With at least two grid rows, the row to show is the current row, or m_nRow when
            ' m_bFlagRght is set. With one row or none it is 0.
            If grd.RowCount - 1 > 0 Then
                If m_bFlagRght = False Then
                    rowindex = CType(grd.CurrentRow.Index, Short)
                Else
                    rowindex = CType(m_nRow, Short)
                End If
            Else
                rowindex = 0
            End If

            ' Details and buttons are refreshed only when this row equals m_nRow; otherwise the
            ' code goes straight to the bSel handling below.
            If m_nRow = rowindex Then

                If m_bFlagRght Then
                    ' bNewRow shows grid row 0 instead of m_nRow.
                    If bNewRow Then
                        ShowDetails(0)
                    Else
                        ShowDetails(m_nRow)
                    End If
                Else
                    ' Without m_bFlagRght, details load from the current row, and only when the
                    ' grid has at least two rows.
                    If grd.RowCount - 1 > 0 Then
                        ShowDetails(CType(Val(grd.CurrentRow.Index), Integer))
                    End If
                End If
                ' A Nr cell with a value enables cmd6 to cmd10 and turns off cbo0 and cmd13.
                ' Without one, those controls are turned off except cmd9, which is left as it was.
                ' A grid with one row or none also calls DisableMainKeys.
                If grd.Rows.Count > 1 Then
                    If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                        frmMain.cmd6.Enabled = True
                        frmMain.cbo0.Enabled = False
                        frmMain.cmd9.Enabled = True
                        frmMain.cmd10.Enabled = True
                        frmMain.cmd8.Enabled = True
                        frmMain.cmd7.Enabled = True
                        frmMain.cmd13.Enabled = False
                    Else
                        frmMain.cmd6.Enabled = False
                        frmMain.cbo0.Enabled = False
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
                Try
                    ' Column 17 is read by position, and a numeric value above 0 enables cmd21.
                    ' Val gives 0 for text that doesn't start with a number, which disables it.
                    ' Any error, such as there being no current row, is swallowed and leaves cmd21
                    ' as it was.
                    If Val(grd.Item(17, grd.CurrentRow.Index).Value) > 0 Then
                        frmMain.cmd21.Enabled = True
                    Else
                        frmMain.cmd21.Enabled = False
                    End If
                Catch ex As Exception
                End Try
            End If

            ' When bSel is set, the selection moves to the row above the current one and the
            ' CRNumber cell becomes current. For example, current row 5 gives row 4. The flag is
            ' cleared before the move, so the selection change it raises doesn't move again.
            ' Nothing moves when the current row is 0 or 1.
            If bSel = True Then
                If grd.RowCount > 0 Then
                    bSel = False
                    nA = grd.CurrentRow.Index - 1
                    If nA > 0 Then
                        grd.Rows(nA).Selected = True
                        grd.CurrentCell = grd.Item("CRNumber", nA)
                    End If
                    bSel = False
                End If
            End If
            ' Focus returns to the grid on every pass, including after an error.
            grd.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the stored record whose Nr is in grid row nWhat into the detail panels. An exception
    ''' at any step ends the loading, empties the detail fields and shows the error message.
    ''' </summary>
    Public Sub ShowDetails(ByVal nWhat As Integer)
        Dim sData As String = String.Empty
        Dim sSQLString As String = String.Empty
        Dim rText As String
        Dim rText2 As String
        Dim nLen As Integer = 0
        Dim rowindex As Short = 0
        Dim bLastLine As Boolean = False
        Dim dv As DataView

        Try
            grp2.Enabled = True
            grp3.Enabled = True
            ' The Nr cell goes through Val, so an empty or non-numeric cell queries Nr = 0, and
            ' the record-not-found branch clears the panels.
            sSQLString = "SELECT * FROM [" & m_sTable & "] "
            sSQLString = sSQLString & "WHERE (Nr = " & CType(Val(grd.Item("Nr", nWhat).Value), String) & ") "
            sSQLString = sSQLString & "ORDER By Nr;"

            ' Only the first row of the result view is read.
            dv = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView

            If dv.Count <> 0 Then
                EnabledGrp()
                With dv(0)
                        ' A stored expenditure of 0 is shown as an empty box rather than as 0.
                        If .Item("PExpenditure").ToString <> "0" Then
                            txt1.Text = .Item("PExpenditure").ToString
                        Else
                            txt1.Text = ""
                        End If
                        If .Item("TExpenditure").ToString <> "0" Then
                            txt2.Text = .Item("TExpenditure").ToString
                        Else
                            txt2.Text = ""
                        End If
                        'Combobox
                        If .Item("PResponsible").ToString <> "" And .Item("PResponsible").ToString <> "0" Then
                            ' Combo texts come from Get4Combo, called with the stored value and a
                            ' number that selects the list. An empty or 0 value clears the
                            ' selection instead. Version and TStatus2 are cleared only when empty,
                            ' so a stored 0 is still looked up.
                            sData = Get4Combo(.Item("PResponsible"), 1)
                            cbo3.Text = sData
                        Else
                            cbo3.SelectedIndex = -1
                        End If
                        If .Item("TResponsible").ToString <> "" And .Item("TResponsible").ToString <> "0" Then
                            sData = Get4Combo(.Item("TResponsible"), 1)
                            cbo4.Text = sData
                        Else
                            cbo4.SelectedIndex = -1
                        End If
                        If .Item("Version").ToString <> "" Then
                            sData = Get4Combo(.Item("Version"), 11)
                            cbo7.Text = sData
                        Else
                            cbo7.SelectedIndex = -1
                        End If
                        If .Item("Category").ToString <> "" And .Item("Category").ToString <> "0" Then
                            sData = Get4Combo(.Item("Category").ToString, 3)
                            cbo11.Text = sData
                        Else
                            cbo11.SelectedIndex = -1
                        End If
                        If .Item("Phase").ToString <> "" And .Item("Phase").ToString <> "0" Then
                            sData = Get4Combo(.Item("Phase").ToString, 4)
                            cbo12.Text = sData
                        Else
                            cbo12.SelectedIndex = -1
                        End If
                        If .Item("TStatus2").ToString <> "" Then
                            sData = Get4Combo(.Item("TStatus2").ToString, 13)
                            cbo5.Text = sData
                        Else
                            cbo5.SelectedIndex = -1
                        End If

                        If .Item("PDueDate").ToString <> "" Then
                            ' Each date is parsed with CDate from its string form and shown in
                            ' g_sDateFormat. A value CDate can't parse raises an exception, and
                            ' the Catch block then clears all details.
                            msk0.Text = Format(CDate(.Item("PDueDate").ToString), g_sDateFormat)
                        Else
                            msk0.Text = ""
                        End If
                        If .Item("PDateDone").ToString <> "" Then
                            msk1.Text = Format(CDate(.Item("PDateDone").ToString), g_sDateFormat)
                        Else
                            msk1.Text = ""
                        End If
                        If .Item("TDueDate").ToString <> "" Then
                            msk2.Text = Format(CDate(.Item("TDueDate").ToString), g_sDateFormat)
                        Else
                            msk2.Text = ""
                        End If
                        If .Item("TDateDone").ToString <> "" Then
                            msk3.Text = Format(CDate(.Item("TDateDone").ToString), g_sDateFormat)
                        Else
                            msk3.Text = ""
                        End If

                        If .Item("PMemo").ToString <> "" Then
                            rText = .Item("PMemo").ToString
                            rText = Trim(rText)
                            ' Text shorter than 3 characters is taken as plain text.
                            If Len(rText) >= 3 Then
                                ' Text is treated as RTF when it starts with "{" and ends with
                                ' "}" and its line end: CR LF as Windows writes it, LF as Mono
                                ' writes it. Trim removes only spaces.
                                bLastLine = (rText.Substring(0, 1) = "{") And rText.TrimEnd(vbCr, vbLf).EndsWith("}")
                                If bLastLine Then
                                    rtf0.Rtf = .Item("PMemo").ToString
                                Else
                                    ' Plain text is put into frmMain.rtf as text and its Rtf is
                                    ' read back, so rtf0 always receives RTF markup.
                                    frmMain.rtf.Text = .Item("PMemo").ToString
                                    rtf0.Rtf = frmMain.rtf.Rtf
                                End If
                            Else
                                frmMain.rtf.Text = .Item("PMemo").ToString
                                rtf0.Rtf = frmMain.rtf.Rtf
                            End If
                            ' The context menu is attached only when the memo isn't empty.
                            rtf0.ContextMenuStrip = MenuStrip1
                        Else
                            rtf0.Text = ""
                        End If
                        If .Item("TMemo").ToString <> "" Then
                            ' TMemo goes through the same trim, length and brace test as PMemo
                            ' before it reaches rtf1.
                            rText2 = .Item("TMemo").ToString
                            rText2 = Trim(rText2)
                            If Len(rText2) >= 3 Then
                                bLastLine = (rText2.Substring(0, 1) = "{") And rText2.TrimEnd(vbCr, vbLf).EndsWith("}")
                                If bLastLine Then
                                    rtf1.Rtf = .Item("TMemo").ToString
                                Else
                                    frmMain.rtf.Text = .Item("TMemo").ToString
                                    rtf1.Rtf = frmMain.rtf.Rtf
                                End If
                            Else
                                frmMain.rtf.Text = .Item("TMemo").ToString
                                rtf1.Rtf = frmMain.rtf.Rtf
                            End If
                            rtf1.ContextMenuStrip = MenuStrip1
                        Else
                            rtf1.Text = ""
                        End If

                        ' txt3 and txt4 are emptied each time a record is shown; nothing from the
                        ' record is put into them.
                        txt3.Text = ""
                        txt4.Text = ""
                        ' grd1 is filled by ShowAttachmentGrid for the same Val-converted Nr used
                        ' in the query.
                        ShowAttachmentGrid(grd1, 5, CType(Val(grd.Item("Nr", nWhat).Value.ToString), Integer))

                        cmd4.Enabled = True
                        frmMain.cmd12.Enabled = True
                    End With
                Else
                    ' When no record matches, the panels are cleared and cmd4 and frmMain.cmd12
                    ' are disabled; a found record enables both.
                    ClearDetails()
                    cmd4.Enabled = False
                    frmMain.cmd12.Enabled = False
                End If
        Catch ex As Exception
            ClearDetails()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Resets the fields that ShowDetails fills, apart from txt3 and txt4, and removes grd1's
    ''' columns and rows. Errors are ignored, so a call from ShowDetails' Catch block can't raise a
    ''' second exception.
    ''' </summary>
    Private Sub ClearDetails()
        Try
            txt1.Text = ""
            txt2.Text = ""
            cbo3.SelectedIndex = -1
            cbo4.SelectedIndex = -1
            cbo5.SelectedIndex = -1
            cbo7.SelectedIndex = -1
            cbo11.SelectedIndex = -1
            cbo12.SelectedIndex = -1
            msk0.Text = ""
            msk1.Text = ""
            msk2.Text = ""
            msk3.Text = ""
            rtf0.Text = ""
            rtf1.Text = ""
            ' The count checks skip the clear calls on a grid that is already empty.
            If grd1.Columns.Count > 0 Then grd1.Columns.Clear()
            If grd1.Rows.Count > 0 Then grd1.Rows.Clear()

        Catch ex As Exception
        End Try
    End Sub

End Class
