' Fills and maintains the test-process grid on this form and handles its context menu. GridData
' runs the main query, then for each row issues further queries for flags, the linked open-item
' count and whether the responsible employees are still active. It adds a row only when the P
' responsible resolves to an active employee. The column widths are written as a semicolon list on
' every width change and read back by SetGrdWidth, both under the key GrdWidthTP. CreateOIs
' creates open items for the current row, then reloads the grid and reselects the row. Most
' methods swallow exceptions silently, so a failure leaves the grid partly filled or unchanged
' with no message.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.MSProject
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' nTemp is not read in the body. Rows are appended with grd.Rows.Add to whatever the grid
    ''' already holds. Any exception ends the fill at the failing row with no message, for example a
    ''' date that CDate cannot parse or a DBNull in EmailSent or Documents.
    ''' </summary>
    Private Sub GridData(ByVal nTemp As Integer)
        Dim mDataView As DataView = Nothing
        Dim mDataViewTemp As DataView = Nothing
        Dim mDataViewTemp3 As DataView = Nothing
        Dim data() As String
        Dim strTemp As String
        Dim strTemp0 As String
        Dim strPResp As String = String.Empty
        Dim strTResp As String = String.Empty
        Dim nResp As Integer = 0
        Dim I As Integer = 0
        Dim Cnt As Integer = 0
        Dim nIndex As Integer = 0
        Dim m_hasDocument As Boolean = False
        Dim m_emailSent As Boolean = False
        Dim m_nCountOI As String = String.Empty
        Dim m_nCount As String = String.Empty
        Dim m_sTStatus As String = String.Empty
        Dim m_sPDueDate As String = String.Empty
        Dim m_sPDoneDate As String = String.Empty
        Dim m_sTDueDate As String = String.Empty
        Dim m_sTDoneDate As String = String.Empty
        Dim m_sResultNR As String = String.Empty
        Dim m_sTempCode As String = String.Empty
        Dim m_nOINr As Integer = 0
        Dim m_nTStatus As String = String.Empty
        Dim m_sTStatus2 As String = String.Empty

        Try
            strTemp = CreateSQL(False)
            mDataView = BLLDF.ExecuteDataTable(1, strTemp).DefaultView
            If mDataView.Count <> 0 Then
                EnabledGrp()
                For I = 0 To mDataView.Count - 1
                    With mDataView
                        m_nOINr = .Item(I)("Nr").ToString
                        mDataViewTemp = Nothing
                        ' Only the first returned row is read. If no row comes back, the m_ values
                        ' keep whatever the previous record set, so the flags and status of one
                        ' record can carry into the next.
                        strTemp = "SELECT Nr, EmailSent, Documents, ResultNr, TStatus, TSTatusOKV, TSTatus2, OINr FROM [" & m_sTable & "] WHERE Nr = " & m_nOINr & ""
                        mDataViewTemp = BLLDF.ExecuteDataTable(1, strTemp).DefaultView
                        If mDataViewTemp.Count > 0 Then
                            m_emailSent = mDataViewTemp.Item(0)("EmailSent")
                            m_hasDocument = mDataViewTemp.Item(0)("Documents")
                            m_sResultNR = mDataViewTemp.Item(0)("ResultNr").ToString

                            ' The test reads TStatus2 from this detail query, but the value used
                            ' comes from the main row, so both queries must return that column.
                            ' The raw code is kept in m_sTempCode for the colour switch below,
                            ' while m_nTStatus holds what Get4Combo returns for list 13.
                            If mDataViewTemp.Item(0)("TStatus2").ToString <> "" Then
                                m_nTStatus = Get4Combo(.Item(I)("TStatus2").ToString, 13)
                                m_sTempCode = .Item(I)("TStatus2").ToString
                            Else
                                m_nTStatus = ""
                                m_sTempCode = ""
                            End If
                        End If

                        ' Counts the open items whose TPNumber is this record. A count of "0" is
                        ' shown blank, and any other count also calls updateOIOK for the record
                        ' before the count is displayed.
                        strTemp = "SELECT COUNT(Nr) AS TCount FROM [Open Item] WHERE TPNumber = " & m_nOINr & ""
                        mDataViewTemp = BLLDF.ExecuteDataTable(1, strTemp).DefaultView
                        If mDataViewTemp.Count > 0 Then
                            m_nCountOI = mDataViewTemp.Item(0)("TCount").ToString
                            If m_nCountOI = "0" Then
                                m_nCountOI = ""
                            Else
                                updateOIOK(m_nOINr)
                            End If
                        Else
                            m_nCountOI = ""
                        End If


                        ' Each of the four dates follows the same rule: an empty value stays
                        ' blank, and anything else goes through CDate and is reformatted with
                        ' g_sDateFormat.
                        If .Item(I)("PDueDate").ToString <> "" Then
                            m_sPDueDate = Format(CDate(.Item(I)("PDueDate").ToString), g_sDateFormat)
                        Else
                            m_sPDueDate = ""
                        End If
                        If .Item(I)("PDateDone").ToString <> "" Then
                            m_sPDoneDate = Format(CDate(.Item(I)("PDateDone").ToString), g_sDateFormat)
                        Else
                            m_sPDoneDate = ""
                        End If

                        If .Item(I)("TDueDate").ToString <> "" Then
                            m_sTDueDate = Format(CDate(.Item(I)("TDueDate").ToString), g_sDateFormat)
                        Else
                            m_sTDueDate = ""
                        End If
                        If .Item(I)("TDateDone").ToString <> "" Then
                            m_sTDoneDate = Format(CDate(.Item(I)("TDateDone").ToString), g_sDateFormat)
                        Else
                            m_sTDoneDate = ""
                        End If

                        ' An empty or "0" PResponsible means no one. Otherwise the Get4Combo
                        ' result is turned back into a number by Get100Code and looked up among
                        ' employees with Inactive = 0. Example: if PResponsible is 12 and employee
                        ' 12 is inactive, strPResp becomes "" and the record is not added at the
                        ' If below.
                        If .Item(I)("PResponsible").ToString <> "" And .Item(I)("PResponsible").ToString <> "0" Then
                            strPResp = Get4Combo(.Item(I)("PResponsible").ToString, 1)
                            mDataViewTemp3 = Nothing

                            If strPResp = "" Then
                                nResp = 0
                            Else
                                nResp = Get100Code(Trim(strPResp.ToString))
                            End If
                            strTemp0 = "SELECT Nr FROM Employees WHERE (Employees.Nr = " & nResp & ") AND (Employees.Inactive = 0)"
                            mDataViewTemp3 = BLLDF.ExecuteDataTable(1, strTemp0).DefaultView
                            If mDataViewTemp3.Count = 0 Then
                                strPResp = ""
                            End If
                        Else
                            strPResp = ""
                        End If

                        ' Same lookup for TResponsible, but a blank result here only empties the T
                        ' name cell; the row is still added.
                        If .Item(I)("TResponsible").ToString <> "" And .Item(I)("TResponsible").ToString <> "0" Then
                            strTResp = Get4Combo(.Item(I)("TResponsible").ToString, 1)
                            mDataViewTemp3 = Nothing

                            If strTResp = "" Then
                                nResp = 0
                            Else
                                nResp = Get100Code(Trim(strTResp.ToString))
                            End If
                            strTemp0 = "SELECT Nr FROM Employees WHERE (Employees.Nr = " & nResp & ") AND (Employees.Inactive = 0)"
                            mDataViewTemp3 = BLLDF.ExecuteDataTable(1, strTemp0).DefaultView
                            If mDataViewTemp3.Count = 0 Then
                                strTResp = ""
                            End If
                        Else
                            strTResp = ""
                        End If
                        ' The element order must match the grid's column order. The two Boolean
                        ' flags become "True"/"False" strings in this array, and the empty strings
                        ' fill columns that are left blank here.
                        data = New String() {.Item(I)("Nr").ToString, .Item(I)("PResponsible").ToString, .Item(I)("TResponsible").ToString, m_sResultNR, strPResp, m_sPDueDate, "", m_sPDoneDate, "", strTResp, m_sTDueDate, "", m_sTDoneDate, "", m_nTStatus, m_emailSent, m_hasDocument, m_nCountOI}
                        ' A record whose P responsible is missing or inactive is dropped without
                        ' notice, while m_nRow is reset to 0 for each row that is added.
                        If strPResp <> "" Then
                            m_nRow = 0
                            nIndex = grd.Rows.Add(data)
                            grd.ContextMenuStrip = MenuStrip

                            ' The Test Status cell is coloured by the raw code: O light green, V
                            ' yellow, N indian red. Any other code, or none, keeps the default
                            ' colour.
                            Select Case m_sTempCode
                                Case "O"
                                    grd("Test Status", nIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                                Case "V"
                                    grd("Test Status", nIndex).Style.BackColor = Color.FromArgb(255, 255, 128)
                                Case "N"
                                    grd("Test Status", nIndex).Style.BackColor = Color.IndianRed
                            End Select
                        Else
                        End If
                    End With
                Next I
                ' Mono raises CellValueChanged for the cells of each row added here, which marks the
                ' last row as edited, and SelectionChanged before they are in: the rows of the list
                ' are not edits, so nothing is to be saved, and the details show the current row.
                bChanged = False
                ' cmd4 is enabled only when the main query returned records.
                cmd4.Enabled = True
                ' A count above one means at least one data row besides the new-row line at the
                ' bottom, so grd.CurrentRow is expected to be set.
                If grd.RowCount > 1 Then ShowDetails(grd.CurrentRow.Index)
            Else
                ' On an empty result the details are cleared. Rows left from an earlier fill are
                ' kept with the first one selected; with no such rows the grid is emptied.
                ClearDetails()
                If grd.RowCount - 1 > 0 Then
                    grd.Rows(0).Selected = True
                    grd.SelectedCells(0).Selected = True
                Else
                    grd.Rows.Clear()
                End If
                cmd4.Enabled = False
            End If
            ' When only the new-row line is left, for example because every record was dropped at
            ' the P responsible check, the grid and details are cleared.
            If grd.Rows.Count - 1 = 0 Then
                grd.Rows.Clear()
                ClearDetails()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fits each row's height to its cell contents, not counting the header; an exception stops the
    ''' resize without notice.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim I As Integer = 0
        Try
            If grd.Rows.Count > 0 Then
                For I = 0 To grd.RowCount - 1
                    grd.AutoResizeRow(I, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Captions come from ShowMessage by message number. The open-linked item starts disabled.
    ''' </summary>
    Private Sub ShowToolStripMenuItemss()


        AddToolStripMenuItem1.Text = ShowMessage(395)
        DeleteToolStripMenuItem1.Text = ShowMessage(397)
        OpenLinkedCRToolStripMenuItem1.Text = ShowMessage(438)
        OpenLinkedCRToolStripMenuItem1.Enabled = False
        SendEmailToolStripMenuItem1.Text = ShowMessage(420)
        PrintToolStripMenuItem1.Text = ShowMessage(440)
    End Sub

    ''' <summary>
    ''' Moving the current cell to PResponsible of the new-row line makes the next entry start a new
    ''' record. cbo4 is then prefilled with what Get4Combo returns for frmMain.EmpNrMain.
    ''' </summary>
    Private Sub AddToolStripMenuItem1_Click(ByVal sender As Object, _
        ByVal e As EventArgs) Handles AddToolStripMenuItem1.Click

        Try
            grd.CurrentCell = grd.Item("PResponsible", grd.NewRowIndex)

            ClearDetails()

            Dim strTemp As String = Get4Combo(frmMain.EmpNrMain.ToString, 1)
            cbo4.Text = strTemp
            cbo3.Focus()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Does nothing without a current row; otherwise DeleteData receives that row's index.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, _
       ByVal e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim nIndex As Integer = 0

        If grd.CurrentRow Is Nothing Then Exit Sub
        nIndex = grd.CurrentRow.Index
        DeleteData(nIndex)

    End Sub
    ''' <summary>
    ''' Although its name says OI, this handler is wired to OpenLinkedCRToolStripMenuItem1.
    ''' </summary>
    Private Sub OpenLinkedOIToolStripMenuItem1_Click(ByVal sender As Object, _
        ByVal e As EventArgs) Handles OpenLinkedCRToolStripMenuItem1.Click
        TPLinkOI()
    End Sub
    Private Sub SendEmailToolStripMenuItem1_Click(ByVal sender As Object, _
       ByVal e As EventArgs) Handles SendEmailToolStripMenuItem1.Click
        OISendEmail()
    End Sub
    ''' <summary>
    ''' Only checks whether the first entry of frmMain.cbo0 is selected, and ignores any exception
    ''' raised while doing so.
    ''' </summary>
    Private Sub PrintToolStripMenuItem1_Click(ByVal sender As Object, _
        ByVal e As EventArgs) Handles PrintToolStripMenuItem1.Click
        Dim bLessThan1998 As Boolean = False

        Try
            bLessThan1998 = frmMain.cbo0.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' nTemp picks the mask box: 7 is msk0, 9 is msk1 and 11 is msk2, and any other value leaves
    ''' all three unchanged. Each box is emptied before the formatted date is written.
    ''' g_sDateFromTool must be a date CDate can parse, or the exception leaves this method.
    ''' </summary>
    Private Sub UpdateMskDate(ByVal nTemp As Integer)

        If Not IsNothing(g_sDateFromTool) And g_sDateFromTool <> "" Then

            Select Case nTemp
                Case 7
                    msk0.Text = ""
                    msk0.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                Case 9
                    msk1.Text = ""
                    msk1.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                Case 11
                    msk2.Text = ""
                    msk2.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Every width change rewrites the whole list, with each width followed by ";". Example:
    ''' columns of 80, 120 and 60 give "80;120;60;". Width assignments made in SetGrdWidth raise
    ''' this event too, so restoring the widths also saves the list again after each column.
    ''' </summary>
    Private Sub grd_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd.ColumnWidthChanged
        Dim I As Integer = 0
        Dim nWidth As Double
        Dim strTemp As String = String.Empty
        Dim sCode As String = String.Empty

        Try
            ' save width for grd columns
            sCode = "GrdWidthTP"

            For I = 0 To grd.ColumnCount - 1
                nWidth = grd.Columns(I).Width
                strTemp &= nWidth.ToString & ";"
            Next
            SaveGrdWidth(strTemp, sCode)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The stored list splits into one more element than it has widths, because of the trailing
    ''' ";". Each column takes the element at its own index by implicit conversion. If the stored
    ''' list is shorter than the current column count, the conversion or index error is caught and
    ''' the remaining columns keep their width.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim nStartNthColumn As Double
        Dim nStartNthRow As Double
        Dim strTemp As String
        Dim ArrData() As String
        Dim ContOK As Integer

        Try
            ' set grd 's width
            strTemp = GetGrdWidth("GrdWidthTP")

            If strTemp <> "" Then
                nStartNthColumn = grd.FirstDisplayedScrollingColumnIndex
                nStartNthRow = grd.FirstDisplayedScrollingRowIndex
                ArrData = strTemp.Split(";")

                For ContOK = 0 To grd.ColumnCount - 1
                    grd.Columns(ContOK).Width = ArrData(ContOK)
                Next
                ' The scroll position was read before the widths changed. It is set to 0 first and
                ' then back to the saved column and row.
                grd.FirstDisplayedScrollingColumnIndex = 0
                grd.FirstDisplayedScrollingColumnIndex = nStartNthColumn
                grd.FirstDisplayedScrollingRowIndex = 0
                grd.FirstDisplayedScrollingRowIndex = nStartNthRow
            End If
        Catch ex As Exception
        End Try
    End Sub




    ''' <summary>
    ''' Requires a current row; without one the exception is caught and shown below. Nr goes through
    ''' Val, so "15.0" becomes "15", and an empty cell becomes "0". TPLinkOI and ShowData run even
    ''' when the user answers No. Reselecting by the old index assumes that ShowData puts the record
    ''' back at the same position.
    ''' </summary>
    Sub CreateOIs()
        Dim m_isCreated As Boolean
        Dim nHidNr As Double
        Dim nTest As Integer
        Dim nIndex As Integer
        Dim m_sHidNR As String

        Try
            Me.Cursor = Cursors.WaitCursor
            nIndex = grd.CurrentRow.Index

            If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                nHidNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                m_sHidNR = nHidNr.ToString
            Else
                m_sHidNR = "0"
            End If

            m_isCreated = ReturnIfCreatedOITP(m_sHidNR, m_sTable)
            If m_isCreated = True Then
                If MsgBox(ShowMessage(469), vbYesNo, Text) = MsgBoxResult.Yes Then
                    nTest = CreateOI(m_sHidNR)
                    MsgBox(ShowMessage(402), vbInformation, Text)
                End If
            Else
                nTest = CreateOI(m_sHidNR)
                MsgBox(ShowMessage(402), vbInformation, Text)
            End If
            TPLinkOI()
            ShowData()
            grd.Rows(nIndex).Selected = True
            grd.SelectedCells(4).Selected = True

        Catch ex As Exception
            ' This is the only method here that shows its error to the user.
            MsgBox(ex.Message, vbExclamation, Text)
        Finally
            ' Finally restores the default cursor even after an error.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
