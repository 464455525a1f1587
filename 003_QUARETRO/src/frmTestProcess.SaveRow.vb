' Saves one row of the test-process grid to the table named in m_sTable. SaveDataRow reads the
' row's cells into the form-level arrField list of column descriptors, with each value already
' shaped as a SQL fragment. It then calls BLLDF.UpdateDataWithValidation when the row's Nr cell
' holds an id, or BLLDF.AddData when it doesn't. After an insert it reads back the largest Nr and
' writes it into the grid, so a later save of the same row becomes an update.
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

#Region "Local Declarations"

#End Region

#Region "Save DataRow"
    ''' <summary>
    ''' nRow is the grid row index used for every cell read, and its Nr cell is written back after
    ''' an insert.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)
        Dim bNumReq As Boolean
        Dim sMessage As String
        Dim arrStr() As String
        Dim ErrExists As Boolean
        Dim dvData As DataView = Nothing
        Dim nNewNr As Integer
        Dim sSQL As String
        Dim sField As String = String.Empty
        Dim sValue As String = String.Empty
        ' Any exception ends the save with its message shown and nothing written. Causes include a
        ' responsible cell without its id part, an unparseable date, or a database error.
        Try
            ' Local Declarations
            Erase arrField
            ' arrField is form-level state, so it is erased first to make ReDim Preserve start
            ' from an empty list. nVBound is the index of the last descriptor added, and each
            ' block increments it before growing the array.
            Dim nVBound As Integer = 0
            '' Set values to variables


            ReDim Preserve arrField(nVBound)
            arrField(nVBound).Name = "PResponsible"
            ' The cell holds a display text and an id joined by 100 spaces. For example, "SRV" &
            ' Space(100) & "42" splits into two parts, and arrStr(1) gives "42". An empty cell
            ' stores "0".
            If Trim(grd.Item("PResponsible", nRow).Value).ToString <> "" Then
                sField = grd.Item("PResponsible", nRow).Value.ToString    ' a string (server) plus an integer (codeid) is inserted into the cell
                arrStr = Split(sField, Space(100))
                ' The Integer conversion requires the id part to be numeric; any other text throws
                ' and lands in the Catch.
                Dim nValue As Integer = arrStr(1)
                arrField(nVBound).Value = CStr(nValue)
            Else
                arrField(nVBound).Value = "0"
            End If
            arrField(nVBound).Validate = False
            arrField(nVBound).bNum = False
            ' The Label and Textbox set on each descriptor are where the failure loop below
            ' colours and focuses errors.
            arrField(nVBound).Label = lbl1
            arrField(nVBound).Textbox = txt0


            nVBound = nVBound + 1
            ReDim Preserve arrField(nVBound)
            arrField(nVBound).Name = "TResponsible"
            ' TResponsible uses the same text-plus-id split as PResponsible.
            If Trim(grd.Item("TResponsible", nRow).Value) <> "" Then
                sField = grd.Item("TResponsible", nRow).Value.ToString    ' a string (server) plus an integer (codeid) is inserted into the cell
                arrStr = Split(sField, Space(100))
                Dim nValue As Integer = arrStr(1)
                arrField(nVBound).Value = CStr(nValue)
            Else
                arrField(nVBound).Value = "0"
            End If
            arrField(nVBound).Validate = False
            arrField(nVBound).bNum = False
            arrField(nVBound).Label = lbl2
            arrField(nVBound).Textbox = txt0


            ' Column 5 feeds PDueDate. The masked placeholders "  .  ." and "  /  /" count as no
            ' date, and in that case PDueDate is left out of the field list.
            If Not IsNothing(grd.Item(5, nRow).Value) And grd.Item(5, nRow).Value <> "  .  ." And grd.Item(5, nRow).Value <> "  /  /" Then
                If grd.Item(5, nRow).Value <> "" Then
                    If g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_MDB Then
                        ' Date.Parse reads the cell in the current culture. The "\/" escapes the
                        ' slash, so the Access literal keeps "/" whatever the culture's date
                        ' separator is.
                        sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(5, nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_SERVER Then
                        ' For SQL Server, the date is formatted with g_sDateFormat and wrapped in
                        ' CONVERT, so the fragment is a quoted string cast to DATETIME.
                        sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(5, nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If

                    ' Date descriptors are added only here, so the list length varies: four fixed
                    ' entries plus up to four dates. For example, there are six entries when only
                    ' columns 5 and 12 hold dates.
                    nVBound = nVBound + 1
                    ReDim Preserve arrField(nVBound)
                    arrField(nVBound).Name = "PDueDate"
                    arrField(nVBound).Value = sValue
                    arrField(nVBound).Validate = False
                    arrField(nVBound).bNum = False
                    arrField(nVBound).Label = lbl2
                    arrField(nVBound).Textbox = txt0
                End If
            End If


            ' Columns 7, 10 and 12 repeat the same test and formatting for PDateDone, TDueDate and
            ' TDateDone.
            sValue = CStr(grd.Item(7, nRow).Value)
            If Not IsNothing(grd.Item(7, nRow).Value) And grd.Item(7, nRow).Value <> "  .  ." And grd.Item(7, nRow).Value <> "  /  /" Then
                If grd.Item(7, nRow).Value <> "" Then
                    If g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_MDB Then
                        sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(7, nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_SERVER Then
                        sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(7, nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If

                    nVBound = nVBound + 1
                    ReDim Preserve arrField(nVBound)
                    arrField(nVBound).Name = "PDateDone"
                    arrField(nVBound).Value = sValue
                    arrField(nVBound).Validate = False
                    arrField(nVBound).bNum = False
                    arrField(nVBound).Label = lbl2
                    arrField(nVBound).Textbox = txt0
                End If
            End If


            sValue = CStr(grd.Item(10, nRow).Value)
            If Not IsNothing(grd.Item(10, nRow).Value) And grd.Item(10, nRow).Value <> "  .  ." And grd.Item(10, nRow).Value <> "  /  /" Then
                If grd.Item(10, nRow).Value.ToString <> "" Then
                    If g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_MDB Then
                        sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(10, nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_SERVER Then
                        sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(10, nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If

                    nVBound = nVBound + 1
                    ReDim Preserve arrField(nVBound)
                    arrField(nVBound).Name = "TDueDate"
                    arrField(nVBound).Value = sValue
                    arrField(nVBound).Validate = False
                    arrField(nVBound).bNum = False
                    arrField(nVBound).Label = lbl2
                    arrField(nVBound).Textbox = txt0
                End If
            End If

            sValue = CStr(grd.Item(12, nRow).Value)
            If Not IsNothing(grd.Item(12, nRow).Value) And grd.Item(12, nRow).Value <> "  .  ." And grd.Item(12, nRow).Value <> "  /  /" Then
                If grd.Item(12, nRow).Value.ToString <> "" Then
                    sValue = grd.Item(12, nRow).Value.ToString
                    If g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_MDB Then
                        sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(12, nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = SQLDMO_SERVER_TYPE.SQL_SERVER Then
                        sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(12, nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If

                    nVBound = nVBound + 1
                    ReDim Preserve arrField(nVBound)
                    arrField(nVBound).Name = "TDateDone"
                    arrField(nVBound).Value = sValue
                    arrField(nVBound).Validate = False
                    arrField(nVBound).bNum = False
                    arrField(nVBound).Label = lbl2
                    arrField(nVBound).Textbox = txt0
                End If
            End If
            nVBound = nVBound + 1
            ReDim Preserve arrField(nVBound)
            ' TStatus2 is always sent. Get100Code maps the status text, and the result is wrapped
            ' in quotes; a missing cell sends the empty literal ''.
            arrField(nVBound).Name = "TStatus2"
            If Not IsNothing(grd.Item("Test Status", nRow).Value) Then
                sField = Trim(grd.Item("Test Status", nRow).Value.ToString)
                sField = Get100Code(Trim(sField.ToString))
                arrField(nVBound).Value = "'" & Trim(sField) & "'"
            Else
                arrField(nVBound).Value = "''"
            End If
            arrField(nVBound).Validate = False
            arrField(nVBound).bNum = False
            arrField(nVBound).Label = lbl2
            arrField(nVBound).Textbox = txt0

            nVBound = nVBound + 1
            ReDim Preserve arrField(nVBound)
            arrField(nVBound).Name = "Code"
            ' Code comes from nCTCode and is quoted as a string literal.
            arrField(nVBound).Value = "'" & nCTCode & "'"
            arrField(nVBound).Validate = False
            arrField(nVBound).bNum = False
            arrField(nVBound).Label = lbl2
            arrField(nVBound).Textbox = txt0

            ' nSourceIndex stays 0, so arrWhere holds the single condition on Nr.
            Dim nSourceIndex As Integer = 0
            'Does datarow ID exist
            If Not IsNothing(grd.Item("Nr", nRow).Value) Then
                If grd.Item("Nr", nRow).Value.ToString <> "" Then
                    'update row

                    ReDim Preserve arrWhere(nSourceIndex)
                    arrWhere(nSourceIndex).Name = "Nr"
                    ' Val reads the leading numeric part, so "17 " becomes 17. The value carries
                    ' its own " = " operator.
                    arrWhere(nSourceIndex).Value = " = " & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString)))

                    Dim strCheck As String
                    strCheck = "SELECT "
                    strCheck &= "* "
                    strCheck &= "FROM [" & m_sTable & "] "
                    ' strCheck selects the existing row by Nr and is handed to the update together
                    ' with the field list.
                    strCheck &= "WHERE [" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString))) & " "

                    ' The success branch does nothing. On False, each descriptor's Err code tells
                    ' which fields failed.
                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, strCheck) Then
                    Else
                        ErrExists = False
                        ' nVBound is reused as the loop counter. Every label is reset to black
                        ' first so that markings from an earlier failed save are cleared.
                        For nVBound = 0 To UBound(arrField)
                            arrField(nVBound).Label.ForeColor = Color.Black
                            If arrField(nVBound).Err <> 0 Then
                                ' Err 2 appends ShowMessage(191) to the base message
                                ' ShowMessage(192).
                                If arrField(nVBound).Err = 2 Then
                                    ' only when some data inteh tables is incorrect
                                    bNumReq = True
                                End If
                                arrField(nVBound).Label.ForeColor = Color.Red
                                ' ErrExists is still False only for the first failing field, so
                                ' focus goes to that field's textbox.
                                If Not ErrExists Then
                                    arrField(nVBound).Textbox.focus()
                                End If
                                ErrExists = True
                            End If
                        Next
                        If ErrExists Then
                            If bNumReq Then
                                sMessage = ShowMessage(192) & ShowMessage(191)
                            Else
                                sMessage = ShowMessage(192)
                            End If
                            MsgBox(sMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
                        End If

                    End If
                Else
                    ' The Nr text is empty, so the row is new and is inserted.
                    BLLDF.AddData(1, arrField, m_sTable)
                    ' The newest row is taken to be the one with the highest Nr, read as the first
                    ' row of a descending sort.
                    sSQL = "SELECT Nr FROM TestProcess Order BY Nr Desc"
                    dvData = BLLDF.executedatatable(1, sSQL).defaultview
                    If dvData.Count > 0 Then
                        nNewNr = dvData.Item(0)("Nr")
                        ' Writing the new Nr into the grid makes the next save of this row take
                        ' the update path.
                        grd.Item("Nr", nRow).Value = nNewNr
                    End If
                End If

            Else
                ' An Nr cell holding Nothing follows the same insert path as an empty one.
                BLLDF.AddData(1, arrField, m_sTable)
                sSQL = "SELECT Nr FROM TestProcess Order BY Nr Desc"
                dvData = BLLDF.executedatatable(1, sSQL).defaultview
                If dvData.Count > 0 Then
                    nNewNr = dvData.Item(0)("Nr")
                    grd.Item("Nr", nRow).Value = nNewNr
                End If
            End If
            '' Clear Arrays
            Erase arrField
            ' Both arrays are cleared only after a save that doesn't throw. After an exception,
            ' the next call's Erase and ReDim reset them.
            Erase arrWhere
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
        End Try
    End Sub
#End Region
End Class
