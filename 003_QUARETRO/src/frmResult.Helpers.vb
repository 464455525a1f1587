Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions in arrGrdCol (and grid columns) of the columns that InitializeButtons builds:
    ''' 5 the responsible combo, 12 Finished, 13 E-mail sent, 14 Documents and 15 Test Item.
    ''' </summary>
    Private Enum gCol
        lResult = 5
        lStat = 12
        lData01 = 13
        lKez = 14
        lFree = 15
    End Enum

    ''' <summary>
    ''' Document type of results in the Documents table.
    ''' </summary>
    Private Enum DokArt
        lResult = 3
    End Enum

    ''' <summary>
    ''' Err of a field that passed the validation of UpdateDataWithValidation.
    ''' </summary>
    Private Class ellenoDF
        Public Class Validate
            Public Enum eValidate
                utOK = 0
            End Enum
        End Class
    End Class

    ''' <summary>
    ''' The grid column names that LoadGridNames takes by caption number. The code finds the
    ''' columns by these names; ShowData takes the shown header from the language file.
    ''' </summary>
    Private Function sCaption(ByVal nWhat As Integer) As String
        Select Case nWhat
            Case 340 : Return "Nr"
            Case 549 : Return "OI Number"
            Case 426 : Return "Version"
            Case 427 : Return "Title"
            Case 610 : Return "Responsible"
            Case 29 : Return "Entry Date"
            Case 942 : Return "Deadline"
            Case 910 : Return "Date Done"
            Case 224 : Return "Finished"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Opens the open item linked to the current result (column OI Number) in frmOpenItem, docked
    ''' in frmMain; message 436 when the row has none.
    ''' </summary>
    Public Sub ResultLinkOI()
        Dim sOINr As String
        Try
            sOINr = CStr(Val(grd.Item("OI Number", grd.CurrentRow.Index).Value))
            If Val(sOINr) > 0 Then
                frmMain.lblNum.Text = "2"
                frmOpenItem.sEmpNumOI = sOINr
                frmOpenItem.bBtnShowOI = True
                frmOpenItem.MdiParent = frmMain
                frmOpenItem.Dock = DockStyle.Fill
                frmOpenItem.nTCode = "1"
                frmMain.nav1.Checked = True
                frmMain.nav2.Checked = False
                Me.Dispose()
                frmOpenItem.Show()
                frmOpenItem.Activate()
            Else
                MsgBox(ShowMessage(436), MsgBoxStyle.Information, Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the date picked for the grid into the details: button column 7 fills the entry
    ''' date, 9 the deadline and 11 the done date.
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
    ''' Applies the column widths saved for this user under GrdWidthCR ("100;80;...;"), by
    ''' position, and keeps the scroll position.
    ''' </summary>
    Private Sub SetGrdWidth()
        Dim nColumn As Integer
        Dim nRow As Integer
        Dim sWidths() As String
        Dim sValue As String
        Dim i As Integer
        Try
            sValue = GetGrdWidth("GrdWidthCR")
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
    ''' Keeps the number of the open item made from result nCR in its OINumber, which the OI
    ''' filter reads.
    ''' </summary>
    Private Sub saveOINumber(ByVal nCR As Integer, ByVal nOINr As Integer)
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(0) As inntactDeclares.innGlobal.utField
        aField(0).Name = "OINumber"
        aField(0).Value = nOINr.ToString
        aWhere(0).Name = "Nr"
        aWhere(0).Value = " = " & nCR
        BLLDF.UpdateData(1, aField, m_sTable, aWhere)
    End Sub

    ''' <summary>
    ''' The Nr of a test process made from result nCR, or 0 when there is none.
    ''' </summary>
    Private Function GetCRinTP(ByVal nCR As Integer) As Integer
        Dim dv As DataView
        Try
            dv = BLLDF.ExecuteDataTable(1, "SELECT Nr FROM TestProcess WHERE ResultNr = ?", nCR).DefaultView
            If dv.Count > 0 Then Return CInt(dv(0)("Nr"))
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Closes the open items of the saved result that are still open with the result's done date:
    ''' SaveDataRow hands over its date literal (#MM/dd/yyyy# or CONVERT), SaveData the msk2 text.
    ''' Text that is no date, such as the blank mask, changes nothing.
    ''' </summary>
    Private Sub UpdateCloseOI(ByVal sDone As String)
        Dim nCR As Integer
        Dim aField(1) As inntactDeclares.innGlobal.utField
        Dim aWhere(1) As inntactDeclares.innGlobal.utField
        Try
            ' SaveDataRow runs for the edited row nIndex after the selection has moved on.
            If nIndex >= 0 Then
                nCR = Val(grd("Nr", nIndex).Value)
            Else
                nCR = Val(grd("Nr", grd.CurrentRow.Index).Value)
            End If
            aField(0).Name = "DateDone"
            If F.Left(sDone, 1) = "#" Or F.Left(sDone, 8) = "CONVERT(" Then
                aField(0).Value = sDone
            ElseIf IsDate(sDone) Then
                If g_nDatabaseType = DatabaseType.Access Then
                    aField(0).Value = "#" & Format(CDate(sDone), "MM\/dd\/yyyy") & "#"
                Else
                    aField(0).Value = "CONVERT(DATETIME,'" & Format(CDate(sDone), g_sDateFormat) & "')"
                End If
            Else
                Exit Sub
            End If
            If nCR > 0 Then
                ' A done open item is shown as closed.
                aField(1).Name = "Show"
                aField(1).Value = "'1'"
                aWhere(0).Name = "CRNumber"
                aWhere(0).Value = " = " & nCR
                aWhere(1).Name = "DateDone"
                aWhere(1).Value = " IS NULL"
                BLLDF.UpdateData(1, aField, "Open Item", aWhere)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
