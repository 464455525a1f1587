' Fills the result grid. LoadGridNames builds a 16-entry column table holding a caption, data
' field, width and alignment for each entry. ShowData turns entries 0 to 14 of that table into
' grid columns, and ShowData1 queries the records and adds one row of 15 values per record.
' ShowData rebuilds the columns only when m_nSort is 0; otherwise it keeps them and clears only
' the rows, and both methods reset m_nSort to 0 when they finish. Cells are placed by position, so
' the table order, the column loop and the values array must stay aligned: indices 7, 9 and 11 are
' empty lookup cells, and 12 to 14 hold the finished, e-mail and documents flags.
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call rebuilds arrGrdCol from scratch. Under On Error Resume Next, a statement that
    ''' fails is skipped and the remaining entries are still built, so the table can end up with
    ''' fields left unfilled.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next

        Dim nArrCount As Integer
        ' nArrCount starts at 0, so this ReDim without Preserve drops any earlier table and leaves
        ' one element. Each later ReDim Preserve grows the array by one before that entry is
        ' filled, ending at index 15.
        ReDim arrGrdCol(nArrCount)

        'SupportNo
        arrGrdCol(nArrCount).ColumnName = sCaption(340)
        arrGrdCol(nArrCount).ColumnDatafield = "Nr"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
        'InitialsNr
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "InitialsNr"
        arrGrdCol(nArrCount).ColumnDatafield = "Responsible"
        ' A width of 0 here is raised to the column's MinimumWidth in ShowData, and ShowData also
        ' makes column 1 invisible.
        arrGrdCol(nArrCount).ColumnWidth = 0
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        'Order
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(549)
        arrGrdCol(nArrCount).ColumnDatafield = "OI Number"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
        'Version
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(426)
        arrGrdCol(nArrCount).ColumnDatafield = "Version"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
        'Title
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(427)
        arrGrdCol(nArrCount).ColumnDatafield = "Title"
        ' The Title width follows the grid width: a grid 1000 wide gives 1000 - 951 + 250 = 299.
        ' Below 701 the result is negative, and ShowData's Math.Max lifts it to MinimumWidth.
        arrGrdCol(nArrCount).ColumnWidth = grd.Width - 951 + 250
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        'Responsible
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(610)
        arrGrdCol(nArrCount).ColumnDatafield = "Initials"
        arrGrdCol(nArrCount).ColumnWidth = 80
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        'EntryDate
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(29)
        arrGrdCol(nArrCount).ColumnDatafield = "EntryDate"
        arrGrdCol(nArrCount).ColumnWidth = 75
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        ' The three LookUp entries (7, 9, 11) use fixed names instead of sCaption. ShowData adds
        ' the prebuilt gB, gB1 and gB2 columns at these positions, and ShowData1 fills their cells
        ' with empty strings.
        arrGrdCol(nArrCount).ColumnName = "LookUp1"
        arrGrdCol(nArrCount).ColumnDatafield = "LookUp1"
        arrGrdCol(nArrCount).ColumnWidth = 0
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        'Deadline
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(942)
        arrGrdCol(nArrCount).ColumnDatafield = "Deadline"
        arrGrdCol(nArrCount).ColumnWidth = 75
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "LookUp2"
        arrGrdCol(nArrCount).ColumnDatafield = "LookUp2"
        arrGrdCol(nArrCount).ColumnWidth = 0
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(910)
        arrGrdCol(nArrCount).ColumnDatafield = "DateDone"
        arrGrdCol(nArrCount).ColumnWidth = 85
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "LookUp3"
        arrGrdCol(nArrCount).ColumnDatafield = "LookUp3"
        arrGrdCol(nArrCount).ColumnWidth = 0
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        'Finished
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = sCaption(224)
        ' This entry shares the DateDone data field with entry 10, but in the grid its cell holds
        ' the text of bFinished, either True or False.
        arrGrdCol(nArrCount).ColumnDatafield = "DateDone"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        'E-mail Sent
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "E-mail sent"
        arrGrdCol(nArrCount).ColumnDatafield = "E-mail sent"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        'Documents
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "Documents"
        arrGrdCol(nArrCount).ColumnDatafield = "Documents"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter
        'Test Item
        nArrCount = nArrCount + 1
        ReDim Preserve arrGrdCol(nArrCount)
        arrGrdCol(nArrCount).ColumnName = "Test Item"
        arrGrdCol(nArrCount).ColumnDatafield = "TestItem"
        arrGrdCol(nArrCount).ColumnWidth = 60
        arrGrdCol(nArrCount).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Every pass of the column loop adds exactly one column, in index order. That is why
    ''' grd.Columns(nix) refers to the column just added for entry nix. Any exception ends the load
    ''' without a message, while Finally still restores the cursor and resets m_nSort.
    ''' </summary>
    Public Sub ShowData()
        Dim nix As Short
        Dim sCap As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim mTxtColumn As DataGridViewTextBoxColumn = Nothing

        Try
            If m_nSort = 0 Then
                Me.Cursor = Cursors.WaitCursor
                ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
                ' A lone new row is cleared too: Mono does not make it again once its columns go.
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
                If grd.Columns.Count > 0 Then grd.Columns.Clear()

                ' The column table must exist before the loop, which reads arrGrdCol by index.
                LoadGridNames()
                InitializeButtons()
                ClearDetails()

                For nix = 0 To 14   ' 15
                    ' Entries 5, 7, 9, 11, 12, 13 and 14 reuse prebuilt column objects from the
                    ' Select below, and the rest get a new text column. For example, nix 4 makes a
                    ' Title text column, while nix 5 adds gCo.
                    If nix <> 7 And nix <> 9 And nix <> 11 And nix <> 12 And _
                                    nix <> 5 And nix <> 12 And nix <> 13 And nix <> 14 And nix <> 15 Then
                        mTxtColumn = New DataGridViewTextBoxColumn
                        With mTxtColumn
                            ' The header text is read from the form's language file under
                            ' "grd_col" plus the index, for example grd_col4 for Title. An empty
                            ' read falls back to the table name, and the column Name always stays
                            ' the table name whatever the language.
                            sTmp = profile.ReadProfileString(Me.Name, "grd_col" & nix, g_sFrmLngFile)
                            If sTmp = "" Then
                                sTmp = arrGrdCol(nix).ColumnName
                            End If
                            .Name = arrGrdCol(nix).ColumnName
                            .HeaderText = sTmp
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(nix).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(nix).ColumnAlignment
                            ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                            .Width = Math.Max(arrGrdCol(nix).ColumnWidth, .MinimumWidth)
                        End With
                        grd.Columns.Add(mTxtColumn)

                        ' Column 1 holds the raw Responsible value and is hidden. Column 3 is
                        ' hidden and read-only, and columns 0 and 2 are read-only.
                        If nix = 1 Then
                            grd.Columns(nix).Visible = False
                        ElseIf nix = 3 Then
                            grd.Columns(nix).ReadOnly = True
                            grd.Columns(nix).Visible = False
                        ElseIf nix = 0 Or nix = 2 Then
                            grd.Columns(nix).ReadOnly = True
                        End If
                    Else
                        Select Case nix
                            Case 7
                                grd.Columns.Add(gB)
                            Case 9
                                grd.Columns.Add(gB1)
                            Case 11
                                grd.Columns.Add(gB2)
                            Case 12
                                grd.Columns.Add(gC1)
                            Case 13
                                grd.Columns.Add(gC2)
                            Case 14
                                grd.Columns.Add(gC)
                            Case 5
                                grd.Columns.Add(gCo)
                            Case 15
                                grd.Columns.Add(gC3)
                        End Select
                    End If
                Next nix
            Else
                ' In the sort path the columns stay and the rows are cleared only when Rows.Count
                ' is 2 or more.
                If grd.Rows.Count - 1 > 0 Then grd.Rows.Clear()
            End If

            ShowData1()

            ' The widths and row change are applied only after ShowData1 has added its rows.
            SetGrdWidth()
            GrdRowChange()

            grd.ContextMenuStrip = MenuStrip
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
            ' DisableMainKeys runs whenever the grid holds one row after loading, whether or not
            ' the load failed.
            If grd.RowCount = 1 Then DisableMainKeys()
        End Try
    End Sub

    ''' <summary>
    ''' The records come from CreateSQL(False). For each record, up to four further queries of its
    ''' own run: done open items, Result's done date (only if no open item is done), the EmailSent
    ''' flag and an active-employee check, plus ShowOINum. A row is added only when the responsible
    ''' person resolves to an active employee.
    ''' </summary>
    Public Sub ShowData1()
        Dim ds As DataView = Nothing
        Dim ds1 As DataView = Nothing
        Dim ds2 As DataView = Nothing
        Dim bSent As Boolean = False
        Dim bDocuments As Boolean = False
        Dim bFinished As Boolean = False
        Dim nix, nRow As Integer
        Dim sENT As String = String.Empty
        Dim sDL As String = String.Empty
        Dim sDD As String = String.Empty
        Dim nRow1 As Integer = 0
        Dim nPos As Integer
        Dim sSQL1 As String
        Dim sInit As String = String.Empty
        Dim nCRNum As Integer = 0
        Dim sOI As String
        Dim sVer As String = String.Empty
        Dim values As String()
        Dim sErr As String = String.Empty

        ' An exception in one record skips only that record, and the later records still load.
        ' The last such message is shown after the loop.
        Try
            sSQL1 = CreateSQL(False)

            ds = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView
            If ds.Count <> 0 Then
                EnabledGrp()
                For nix = 0 To ds.Count - 1
                    Try
                    ' A null Documents field gives False, because AndAlso keeps CBool away from
                    ' DBNull.
                    bDocuments = Not IsDBNull(ds(nix).Item("Documents")) AndAlso CBool(ds(nix).Item("Documents"))

                    nCRNum = ds(nix).Item("Nr")

                    ' The record counts as finished when any Open Item row with this CRNumber has
                    ' a DateDone. Result is queried only when none has; for example, no done open
                    ' item but a Result row with DateDone still gives True.
                    sSQL1 = "Select [Open Item].Nr FROM [Open Item] WHERE ((CRNumber = " & nCRNum & _
                            ") AND (DateDone IS NOT NULL))"
                    ds1 = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView
                    If ds1.Count > 0 Then
                        bFinished = True
                    Else
                        sSQL1 = "SELECT * FROM [Result] WHERE (([Result].Nr = " & nCRNum & _
                                ") AND (DateDone IS NOT NULL))"
                        ds2 = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView
                        If ds2.Count > 0 Then
                            bFinished = True
                        Else
                            bFinished = False
                        End If
                    End If

                    nCRNum = ds(nix).Item("Nr").ToString

                    ' saveOINumber is called only when ShowOINum returns a non-empty order number.
                    sOI = ShowOINum(nCRNum)
                    ' A non-numeric order number makes CInt throw. That record is then skipped,
                    ' and the later records are still added.
                    If sOI.Length > 0 Then saveOINumber(nCRNum, CInt(sOI))

                    ds1 = Nothing
                    sSQL1 = "SELECT Nr, EmailSent FROM Result WHERE Nr = " & nCRNum & ""
                    ds1 = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView
                    If ds1.Count > 0 Then
                        ' A null EmailSent field gives False.
                        bSent = Not IsDBNull(ds1(0).Item("EmailSent")) AndAlso CBool(ds1(0).Item("EmailSent"))
                    End If

                    ' DBNull.ToString is empty, so a null date shows as blank. Any other value is
                    ' converted to DateTime and formatted with g_sDateFormat.
                    If ds(nix).Item("EntryDate").ToString <> "" Then
                        sENT = Format(CType(ds(nix).Item("EntryDate").ToString, DateTime), g_sDateFormat)
                    Else
                        sENT = ""
                    End If
                    If ds(nix).Item("Deadline").ToString <> "" Then
                        sDL = Format(CType(ds(nix).Item("Deadline").ToString, DateTime), g_sDateFormat)
                    Else
                        sDL = ""
                    End If
                    If ds(nix).Item("DateDone").ToString <> "" Then
                        sDD = Format(CType(ds(nix).Item("DateDone").ToString, DateTime), g_sDateFormat)
                    Else
                        sDD = ""
                    End If

                    ' An empty or "0" Responsible leaves sInit empty, so the record gets no row.
                    If ds(nix).Item("Responsible").ToString <> "" And _
                        ds(nix).Item("Responsible").ToString <> "0" Then
                        sInit = Get4Combo(ds(nix).Item("Responsible").ToString, 1)

                        ds2 = Nothing
                        If sInit = "" Then
                            ' nCRNum is reused here as the employee number, 0 when Get4Combo
                            ' returns nothing. It is read from Nr again at the start of the next
                            ' record.
                            nCRNum = 0
                        Else
                            nCRNum = Get100Code(Trim(sInit))
                        End If
                        sSQL1 = "SELECT * FROM Employees WHERE (Employees.Nr = " & nCRNum & ") " & _
                                "AND (Employees.Inactive = 0)"
                        ds2 = BLLDF.ExecuteDataTable(1, sSQL1).DefaultView
                        ' An employee number with no active Employees row clears sInit, which
                        ' drops the record from the grid.
                        If ds2.Count = 0 Then
                            sInit = ""
                        End If
                    Else
                        sInit = ""
                    End If

                    If ds(nix).Item("Version").ToString <> "" Then
                        sVer = ds(nix).Item("Version").ToString
                    Else
                        sVer = ""
                    End If

                    ' The values follow column order. The raw Responsible value goes to hidden
                    ' column 1 and the resolved sInit to column 5, while the flags become the
                    ' strings "True" or "False".
                    values = New String() { _
                        ds(nix).Item("Nr").ToString, _
                        ds(nix).Item("Responsible").ToString, _
                        sOI, _
                        sVer, _
                        ds(nix).Item("Title").ToString, _
                        sInit, _
                        sENT, _
                        "", _
                        sDL, _
                        "", _
                        sDD, _
                        "", _
                        CStr(bFinished), _
                        CStr(bSent), _
                        CStr(bDocuments) _
                        }

                    ' bLoading is True only around Rows.Add. The Catch resets it as well, so a
                    ' failed Add does not leave it set.
                    If sInit <> "" Then
                        m_nRow = 0
                        bLoading = True

                        nPos = grd.Rows.Add(values)
                        grd.ContextMenuStrip = MenuStrip

                        bLoading = False
                    End If
                    Catch ex As Exception
                        bLoading = False
                        sErr = ex.Message
                    End Try
                Next nix
                If sErr <> "" Then MessageBox.Show(sErr)
                ' Mono raises SelectionChanged while a row is added, before its values are in: the
                ' current row's details and the main window's buttons are shown once the rows are in.
                grd_SelectionChanged(grd, Nothing)
                cmd4.Enabled = True
            Else
                ' With no records, the first row and its first selected cell are selected only if
                ' the grid holds two or more rows. The details are then cleared, and frmMain.cmd21
                ' and cmd4 are disabled.
                If grd.Rows.Count - 1 > 0 Then
                    grd.Rows(0).Selected = True
                    grd.SelectedCells(0).Selected = True
                End If
                ClearDetails()
                frmMain.cmd21.Enabled = False
                cmd4.Enabled = False
            End If
        Catch ex As Exception
            ' A failure in CreateSQL or the main query ends the whole load with its message, and
            ' Finally still resets m_nSort.
            MessageBox.Show(ex.Message)
        Finally
            m_nSort = 0
        End Try
    End Sub

End Class
