Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the open item in grid row nRow and its documents without asking, then drops the
    ''' row. frmMain calls it for every row when it deletes the tree entry above the list, after
    ''' it has asked.
    ''' </summary>
    Public Sub DeleteDataTvMain(ByVal nRow As Integer)
        Dim nId As Integer
        Dim sSearch As String
        Try
            nId = Val(grd("Nr", nRow).Value)
            sSearch = nId.ToString
            If nId <> 0 AndAlso IsItOkayToEnter(m_sTable, sSearch) Then
                Erase arrWhere
                ReDim arrWhere(0)
                arrWhere(0).Name = "Nr"
                arrWhere(0).Value = " = " & nId
                BLLDF.DeleteData(1, m_sTable, arrWhere)
                ' Type 2 marks the documents of open items.
                ReDim arrWhere(1)
                arrWhere(0).Name = "TypeNr"
                arrWhere(0).Value = " = " & nId
                arrWhere(1).Name = "Type"
                arrWhere(1).Value = " =2"
                BLLDF.DeleteData(1, "Documents", arrWhere)
                ExitOpenForms(m_sTable, sSearch)
            End If
            grd.Rows.RemoveAt(nRow)
        Catch ex As Exception
        End Try
    End Sub

    Sub OILinkedCR()
        Dim mDataView As DataView
        Dim strTemp As String = String.Empty
        Dim strData As String = String.Empty
        Dim strEmpNum As String = String.Empty
        Dim nCR As Integer = 0

        Try

            If Not IsNothing(grd.Item("CR Number", grd.CurrentRow.Index).Value) Then
                strData = grd.Item("CR Number", grd.CurrentRow.Index).Value.ToString
            Else
                strData = "0"
            End If

            ' An empty cell has already become "0". Any other non-numeric text throws here, and
            ' the Catch ends the method without a message.
            nCR = strData

            strTemp = "SELECT Result.Nr FROM Result WHERE (Result.Nr = " & nCR & ")"
            mDataView = BLLDF.ExecuteDataTable(1, strTemp).DefaultView

            ' The result screen opens only if the linked result record exists. Otherwise message
            ' 441 is shown.
            If mDataView.Count > 0 Then
                frmMain.nav0.Checked = False
                frmMain.nav2.Checked = True
                frmMain.lblNum.Text = "3"
                frmResult.sEmpNum = strData
                frmResult.bBtnShowCR = True
                frmResult.MdiParent = frmMain
                frmResult.Dock = DockStyle.Fill
                frmResult.sEmpNum = strData
                frmResult.nTCode = "1"
                ' cbo1 must be read before Me.Dispose below.
                strEmpNum = Get100Code(Trim(cbo1.Text))
                frmResult.sEmpTempCR = strEmpNum
                ' The form is disposed before the result screen is shown, so nothing on it may be
                ' used after this line.
                Me.Dispose()
                frmResult.Show()
                frmResult.Activate()
            Else
                MsgBox(ShowMessage(441), vbExclamation, Text)
            End If

        Catch ex As Exception
        End Try
    End Sub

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
    ''' Applies the column widths saved for this user under GrdWidthOI ("100;80;...;"), by
    ''' position, and keeps the scroll position.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim nColumn As Integer
        Dim nRow As Integer
        Dim sWidths() As String
        Dim sValue As String
        Dim i As Integer
        Try
            sValue = GetGrdWidth("GrdWidthOI")
            If sValue <> "" Then
                nColumn = grd.FirstDisplayedScrollingColumnIndex
                nRow = grd.FirstDisplayedScrollingRowIndex
                sWidths = sValue.Split(";")
                For i = 0 To grd.ColumnCount - 1
                    grd.Columns(i).Width = sWidths(i)
                Next
                grd.FirstDisplayedScrollingColumnIndex = 0
                grd.FirstDisplayedScrollingColumnIndex = nColumn
                grd.FirstDisplayedScrollingRowIndex = 0
                grd.FirstDisplayedScrollingRowIndex = nRow
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EnabledGrp()
        grp2.Enabled = True
        grp3.Enabled = True
    End Sub

    Private Sub ShowToolStripMenuItemss()
        AddToolStripMenuItem1.Text = ShowMessage(395)
        DeleteToolStripMenuItem1.Text = ShowMessage(397)
        OpenLinkedCRToolStripMenuItem1.Text = ShowMessage(438)
        SendEmailToolStripMenuItem1.Text = ShowMessage(420)
        PrintToolStripMenuItem1.Text = ShowMessage(440)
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
    ''' Copies the date picked for the grid into the details: button column 7 fills the entry
    ''' date, 9 the due date and 11 the done date.
    ''' </summary>
    Private Sub UpdateMskDate(ByVal nTemp As Integer)
        If Not IsNothing(g_sDateFromTool) And g_sDateFromTool <> "" Then
            Select Case nTemp
                Case 7
                    msk0.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                Case 9
                    msk1.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
                Case 11
                    msk2.Text = Format(CDate(g_sDateFromTool), g_sDateFormat)
            End Select
        End If
    End Sub

    Public Sub Paste()
        PasteData(grd)
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' The employee number of a responsible filter such as "3" or "(3)"; "" when the filter is
    ''' empty or holds more than one employee.
    ''' </summary>
    Private Function EmployeeNr(ByVal sList As String) As String
        Dim sNr As String = ToNumberList(If(sList, String.Empty))
        If sNr.Contains(",") Then sNr = String.Empty
        Return sNr
    End Function

    ''' <summary>
    ''' Closes the result (CR) linked to the current open item with the item's done date sDone,
    ''' when it is still open. Text that is no date, such as the blank mask, changes nothing.
    ''' </summary>
    Private Sub UpdateCloseCR(ByVal sDone As String)
        Dim nCR As Integer
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(1) As inntactDeclares.innGlobal.utField
        Try
            ' SaveDataRow saves the row edited before the selection moved (nIndex), not the current one.
            nCR = Val(grd("CR Number", If(nIndex >= 0, nIndex, grd.CurrentRow.Index)).Value)
            If nCR > 0 And IsDate(sDone) Then
                aField(0).Name = "DateDone"
                If g_nDatabaseType = DatabaseType.Access Then
                    aField(0).Value = "#" & Format(CDate(sDone), "MM\/dd\/yyyy") & "#"
                Else
                    aField(0).Value = "CONVERT(DATETIME,'" & Format(CDate(sDone), g_sDateFormat) & "')"
                End If
                aWhere(0).Name = "Nr"
                aWhere(0).Value = " = " & nCR
                aWhere(1).Name = "DateDone"
                aWhere(1).Value = " IS NULL"
                BLLDF.UpdateData(1, aField, "Result", aWhere)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
