' Builds and fills the grid of items for one meeting, and keeps grid clicks and edits in step with
' the detail controls. ShowData rebuilds the fourteen columns from the arrGrdCol table that
' LoadGridNames fills. It inserts the columns prepared by InitializeButtons at fixed indices, then
' ShowData1 adds one row per MDetails record of the meeting in sNumOI. The fields bChanged and
' nIndex mark a row edit: the cell-change handler sets them and ShowData1 resets them after
' loading. Double-clicks open a date lookup, a title edit or the document dialog, depending on the
' column.
Imports fenmeTia

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills arrGrdCol with fourteen entries, indices 0 to 13, one per grid column in display
    ''' order. ShowData and InitializeButtons read them by these same indices, so inserting or
    ''' moving an entry shifts every column after it. Setting the array to Nothing first lets ReDim
    ''' Preserve start a fresh one-element array on each rebuild.
    ''' </summary>
    Private Sub LoadGridNames()
        Try

            arrGrdCol = Nothing : Dim a As Integer = 0
            ' ColumnAlignment 16 is DataGridViewContentAlignment.MiddleLeft and 32 (Documents) is
            ' MiddleCenter; ShowData copies it into each text column's cell style. Width 0 is
            ' given to the hidden columns and to slots that ShowData fills with other columns.
            ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Nr" : arrGrdCol(a).ColumnDatafield = "Nr" : arrGrdCol(a).ColumnWidth = 0 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "InitialsNr" : arrGrdCol(a).ColumnDatafield = "Responsible" : arrGrdCol(a).ColumnWidth = 0 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Ref Nr" : arrGrdCol(a).ColumnDatafield = "RefNr" : arrGrdCol(a).ColumnWidth = 60 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "CR Number" : arrGrdCol(a).ColumnDatafield = "CR Number" : arrGrdCol(a).ColumnWidth = 60 : arrGrdCol(a).ColumnAlignment = 16
            ' Title takes the space left over: Width − 951 + 310, so a grid 1000 pixels wide gives
            ' a 359-pixel Title column. A grid narrower than 641 pixels gives a negative value,
            ' which the Math.Max in ShowData raises to MinimumWidth.
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Title" : arrGrdCol(a).ColumnDatafield = "Title" : arrGrdCol(a).ColumnWidth = (Me.grd.Width - 951) + 310 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Responsible" : arrGrdCol(a).ColumnDatafield = "Initials" : arrGrdCol(a).ColumnWidth = 100 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Entry Date" : arrGrdCol(a).ColumnDatafield = "EntryDate" : arrGrdCol(a).ColumnWidth = 75 : arrGrdCol(a).ColumnAlignment = 16
            ' LookUp1, LookUp2 and LookUp3 sit right after Entry Date, Due Date and Date Done. In
            ' the grid these slots hold gB, gB1 and gB2, whose double-click acts on the date
            ' column to their left.
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "LookUp1" : arrGrdCol(a).ColumnDatafield = "LookUp1" : arrGrdCol(a).ColumnWidth = 0 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Due Date" : arrGrdCol(a).ColumnDatafield = "DueDate" : arrGrdCol(a).ColumnWidth = 75 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "LookUp2" : arrGrdCol(a).ColumnDatafield = "LookUp2" : arrGrdCol(a).ColumnWidth = 0 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Date Done" : arrGrdCol(a).ColumnDatafield = "DateDone" : arrGrdCol(a).ColumnWidth = 75 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "LookUp3" : arrGrdCol(a).ColumnDatafield = "LookUp3" : arrGrdCol(a).ColumnWidth = 0 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "E-mail sent" : arrGrdCol(a).ColumnDatafield = "E-mail sent" : arrGrdCol(a).ColumnWidth = 60 : arrGrdCol(a).ColumnAlignment = 16
            a += 1 : ReDim Preserve arrGrdCol(a) : arrGrdCol(a).ColumnName = "Documents" : arrGrdCol(a).ColumnDatafield = "Documents" : arrGrdCol(a).ColumnWidth = 70 : arrGrdCol(a).ColumnAlignment = 32

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the columns only when m_nSort is 0; any other value keeps the columns and only
    ''' empties the rows before ShowData1 refills them. Finally always sets m_nSort back to 0, so a
    ''' non-zero value lasts for one call.
    ''' </summary>
    Public Sub ShowData()
        Dim i As Short
        Dim j As Short
        Dim sName As String = String.Empty
        Dim sNick As String = String.Empty
        Dim gCoCol As DataGridViewTextBoxColumn = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor

            If m_nSort = 0 Then
                '**** Sort by RawIndex
                '******Clear Grid
                ' Rows go first: .NET drops them with the last column, Mono keeps them without cells.
                ' A lone new row is cleared too: Mono does not make it again once its columns go.
                If Me.grd.Rows.Count > 0 Then Me.grd.Rows.Clear()
                If Me.grd.Columns.Count > 0 Then Me.grd.Columns.Clear()

                ' LoadGridNames must run before InitializeButtons, which takes the names of
                ' columns 5, 12 and 13 from arrGrdCol.
                LoadGridNames()
                InitializeButtons()
                ClearDetails()

                ' Indices 5, 7, 9, 11, 12 and 13 take the prepared columns; the rest become text
                ' columns. As a result, the grid index equals the arrGrdCol index for all fourteen
                ' columns.
                For i = 0 To 13
                    If i <> 7 And i <> 9 And i <> 11 And i <> 12 And i <> 5 And i <> 13 Then
                        gCoCol = New DataGridViewTextBoxColumn
                        With gCoCol
                            ' A header from the form's language file replaces the default name.
                            ' Only HeaderText changes; Name stays the arrGrdCol name used for
                            ' lookups such as grd("Nr", ...).
                            sNick = profile.ReadProfileString(Me.Name, "grd_col" & i, g_sFrmLngFile)
                            If sNick = "" Then
                                sNick = arrGrdCol(i).ColumnName
                            End If
                            .Name = arrGrdCol(i).ColumnName : .HeaderText = sNick
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                            .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                            ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                            .Width = Math.Max(arrGrdCol(i).ColumnWidth, .MinimumWidth)
                        End With
                        Me.grd.Columns.Add(gCoCol) : gCoCol = Nothing
                        ' Nr and InitialsNr stay in the grid as hidden columns so handlers can
                        ' read them from the current row. Ref Nr and CR Number cannot be edited in
                        ' the grid.
                        If i = 0 Or i = 1 Then
                            Me.grd.Columns(i).Visible = False
                        ElseIf i = 2 Then
                            grd.Columns(i).ReadOnly = True
                        ElseIf (i = 3) Then
                            Me.grd.Columns(i).ReadOnly = True
                        End If
                    Else
                        ' j = i − 5 maps the remaining indices: 5→0 gCo, 7→2 gB, 9→4 gB1, 11→6
                        ' gB2, 12→7 gC1, 13→8 gC.
                        j = i - 5
                        Select Case j
                            Case 2 : Me.grd.Columns.Add(gB)
                            Case 4 : Me.grd.Columns.Add(gB1)
                            Case 6 : Me.grd.Columns.Add(gB2)
                            Case 8 : Me.grd.Columns.Add(gC)
                            Case 7 : Me.grd.Columns.Add(gC1)
                            Case 0 : Me.grd.Columns.Add(gCo)
                        End Select
                    End If
                Next
            Else
                '***Sort by Date
                If Me.grd.Rows.Count - 1 > 0 Then Me.grd.Rows.Clear()
            End If

            ShowData1()


            '*** Set Grid Width of visible columns that are marked as 1
            SetGrdWidth()
            '*** Check Row change
            GrdRowChange()
            ' The context menu is attached only after the rows and widths are in place.
            grd.ContextMenuStrip = MenuStrip

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
            ' A grid holding a single row leads to DisableMainKeys. This runs in Finally, so it
            ' also applies after an exception.
            If grd.RowCount = 1 Then DisableMainKeys()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the rows for the meeting whose number is in sNumOI, with one GridData call per
    ''' MDetails record. With sNumOI empty, it calls GridData once with 0.
    ''' </summary>
    Public Sub ShowData1()
        Dim rows As DataView = Nothing
        Dim rows1 As DataView = Nothing
        Dim nRCount As Integer
        Dim bShowNoData As Boolean = False
        Dim i As Integer
        Dim nNr As Integer
        Dim sStr As String
        Dim sName As String = String.Empty
        Dim sNick As String = String.Empty
        Dim sAttr As String = String.Empty


        nNr = 0 : i = 0 : nRCount = 0

        Try
            Me.Cursor = Cursors.WaitCursor
            ' A pending edit belongs to rows that are replaced now.
            bChanged = False : nIndex = -1

            If sNumOI.Length > 0 Then
                ' CLng converts sNumOI to a number before it is joined into the SQL text. A value
                ' that is not a number throws, and the catch ends the load with no rows added.
                sStr = "SELECT * FROM MDetails WHERE Meeting = " & CLng(sNumOI) & ""
                rows = BLLDF.ExecuteDataTable(1, sStr).DefaultView
                If (rows.Count <> 0) Then
                    For i = 0 To rows.Count - 1
                        nNr = rows.Item(i)("Nr")
                        GridData(nNr)
                    Next
                End If
            Else
                GridData(nNr)
            End If
            ' Adding a row with its values raises a cell change for each value on Mono: the loaded rows
            ' are no edit, and the details show the current row, not the last row's Title and Responsible.
            bChanged = False : nIndex = -1
            ' Both statements after Then belong to the single-line If, so the details are cleared
            ' and redrawn only when the grid has more than one row.
            If grd.RowCount > 1 Then ClearDetails() : ShowDetails(grd.CurrentRow.Index)

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            m_nSort = 0
        End Try
    End Sub

    ''' <summary>
    ''' Configures the columns that ShowData inserts at fixed indices. gCo gets its name from entry
    ''' 5, and gC1 and gC get theirs from entries 12 and 13, each unless the language file gives a
    ''' header.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim sNick As String

        Try
            With gCo
                sNick = profile.ReadProfileString(Me.Name, "grd_col" & 5, g_sFrmLngFile)
                If sNick = "" Then
                    sNick = arrGrdCol(5).ColumnName
                End If
                .Name = arrGrdCol(5).ColumnName : .HeaderText = sNick
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 123
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ' gCo's name, header and width are all set before it is passed here with 1 and True.
            ShowDatagridviewCombo(gCo, 1, True)
            With gC
                sNick = profile.ReadProfileString(Me.Name, "grd_col" & 13, g_sFrmLngFile)
                If sNick = "" Then
                    sNick = arrGrdCol(13).ColumnName
                End If
                .Name = arrGrdCol(13).ColumnName : .HeaderText = sNick
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' E-mail sent and Documents are read-only in the grid and shaded Honeydew through
                ' the cell template, so every new cell takes that colour.
                .Width = 65 : .ReadOnly = True : .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            With gC1
                sNick = profile.ReadProfileString(Me.Name, "grd_col" & 12, g_sFrmLngFile)
                If sNick = "" Then
                    sNick = arrGrdCol(12).ColumnName
                End If
                .Name = arrGrdCol(12).ColumnName : .HeaderText = sNick
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65 : .ReadOnly = True : .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            With gB
                ' UseColumnTextForButtonValue shows "..." on every button cell. The names gB, gB1
                ' and gB2 are the keys grd_CellDoubleClick uses to find these columns.
                .Text = "..." : .UseColumnTextForButtonValue = True : .Width = 20
                .Name = "gB" : .HeaderText = "" : .FlatStyle = FlatStyle.Standard : .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            With gB1
                .Text = "..." : .UseColumnTextForButtonValue = True : .Width = 20
                .Name = "gB1" : .HeaderText = "" : .FlatStyle = FlatStyle.Standard : .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            With gB2
                .Text = "..." : .UseColumnTextForButtonValue = True : .Width = 20
                .Name = "gB2" : .HeaderText = "" : .FlatStyle = FlatStyle.Standard : .CellTemplate.Style.BackColor = Color.Honeydew
            End With
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' One handler serves five buttons, told apart by the sender's Name. The first four open a date
    ''' lookup on msk0 to msk3, and the fifth edits rtf0 in frmTextRTF. bTChange is set after any of
    ''' them, whether or not the value changed.
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp1.Click, lkp2.Click, lkp3.Click, lkp4.Click, lkp5.Click
        Try
            Select Case DirectCast(sender, Button).Name
                Case "lkp1" : DateLookup(msk0)
                Case "lkp2" : DateLookup(msk1)
                Case "lkp3" : DateLookup(msk2)
                Case "lkp4" : DateLookup(msk3)
                Case "lkp5"
                    frmTextRTF.sText = rtf0.Rtf
                    frmTextRTF.ShowDialog()
                    ' The edited RTF is read back from sText before Dispose.
                    rtf0.Rtf = frmTextRTF.sText : rtf0.Focus() : frmTextRTF.Dispose()
            End Select
            bTChange = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick

    End Sub

    Private Sub grd_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    Private Sub grd_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellLeave
        Try
            If nIndex > 0 Then
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' For a row that has a Nr, the action depends on the column. Title (4) switches to
    ''' edit-on-enter and keeps the old text in sCopy, while Entry Date (6) and Due Date (8) open a
    ''' date lookup on the cell. A button column or the header row sets bShowForm, and any other
    ''' column opens frmDocument.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Dim bShowForm As Boolean = False
        Try
            If grd.Rows.Count <> 0 Then
                If Not IsNothing(grd("Nr", grd.CurrentRow.Index).Value) Then
                    If grd("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        If e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB").Index OrElse _
                            e.ColumnIndex = grd.Columns("gB1").Index OrElse _
                            e.ColumnIndex = grd.Columns("gB2").Index Then
                            bShowForm = True
                        Else
                            If e.ColumnIndex = 4 Then
                                If e.RowIndex >= 0 Then
                                    grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                                    grd.EditMode = DataGridViewEditMode.EditOnEnter
                                    bCell = True
                                    sCopy = grd("Title", e.RowIndex).Value.ToString
                                End If
                            ElseIf e.ColumnIndex = 6 Or e.ColumnIndex = 8 Then
                                DateLookupValue(grd(e.ColumnIndex, e.RowIndex))

                            Else
                                frmDocument.nType = 2
                                ' frmDocument receives type 2 and the row's Nr; Val gives 0 for
                                ' text that does not start with a number.
                                frmDocument.nTypeNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                                frmDocument.ShowDialog()
                                frmDocument.Dispose()
                                ' After the dialog closes, the row is not counted as edited.
                                bChanged = False
                                bShowForm = False

                            End If
                        End If
                    Else
                        ' A row whose Nr is empty skips the column actions; only the button check
                        ' below still applies.
                        bShowForm = True
                    End If
                Else
                    bShowForm = True
                End If
            Else
                bShowForm = True
            End If
            If bShowForm Then
                ' A button sits just right of its date column, so ColumnIndex − 1 picks the date.
                ' Double-clicking gB in column 7 opens the lookup for Entry Date in column 6. The
                ' header row (RowIndex < 0) is passed over.
                If e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB").Index OrElse _
                    e.ColumnIndex = grd.Columns("gB1").Index OrElse _
                    e.ColumnIndex = grd.Columns("gB2").Index Then
                    If e.RowIndex >= 0 Then
                        DateLookupValue(grd(e.ColumnIndex - 1, e.RowIndex))
                    End If
                End If
            End If
            '**** Clear grid details
            If grd.Rows.Count - 1 > 1 Then
                ' Rows.Count − 1 > 1 means the details are redrawn only when the grid holds three
                ' or more rows.
                ClearDetails()
                ShowDetails(Val(grd.CurrentRow.Index))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the edited row in bChanged and nIndex; ShowData1 resets both after loading, since
    ''' adding rows also raises this event.
    ''' </summary>
    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        Dim sStr As String
        Try
            bChanged = True
            nIndex = e.RowIndex
            '*** 070515 - Var nCtCode kann nicht übergeben werden, da nRawIndex immer 0 ist (leider von vielen Funktionen genutzt)...
            '*** 070515 - ...daher  kann nRawndex NICHT 0 sein, Actions können aber erst beim Löschen erzeugt werden,...
            '*** 070515 - ... nRawIndex wird dann jedoch 0 -> daher die Änderung ...
            If e.ColumnIndex <> 1 Then nCTCode = nTCode

            '**** Refresh related richtextbox
            If e.ColumnIndex = 4 Then
                ' Edits in Title (4) and in column 5, which holds gCo, are copied into txt0 and
                ' cbo5 so the detail fields match the grid.
                sStr = grd(4, e.RowIndex).Value
                txt0.Text = sStr
            ElseIf e.ColumnIndex = 5 Then
                sStr = grd(5, e.RowIndex).Value
                cbo5.Text = sStr
            End If

        Catch ex As Exception
            ' On an error the handler ends with bChanged and nIndex already set.
            Exit Sub
        End Try
    End Sub


End Class
