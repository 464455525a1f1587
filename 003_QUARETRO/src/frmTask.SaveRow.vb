' Sets up the task grid's extra columns, handles the form's lookup buttons and grid clicks, and
' writes one grid row back to the task table. Column headers come from the form's language
' profile, while column names stay fixed, so the click handlers can find the button columns by
' name. Grid edits set bChanged, nIndex and nCTCode, and mirror cell text into the detail
' controls. SaveDataRow reads those cells and nCTCode into the shared arrField and arrWhere arrays
' and hands them to BLLDF. It updates the row when it has a Nr and inserts it otherwise.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System

Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configures the combo column gCo, the read-only column gC and the three "..." button columns.
    ''' A header with no entry in the language file falls back to the column name from arrGrdCol.
    ''' Any error is caught and ignored, so a column may be left partly set up.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim sHeader As String = String.Empty
        Try
            With Me.gCo
                sHeader = profile.ReadProfileString(Me.Name, "grd_col3", g_sFrmLngFile)
                If sHeader = "" Then sHeader = arrGrdCol(3).ColumnName
                ' The internal Name is always the untranslated column name, so code that looks
                ' columns up by name works whatever the display language.
                .Name = arrGrdCol(3).ColumnName
                .HeaderText = sHeader
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .HeaderCell.Style = grd.ColumnHeadersDefaultCellStyle
                .Width = 123
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            ' Called after gCo is configured, so the combo setup sees the final column.
            ShowDatagridviewCombo(gCo, 1, True)

            With Me.gC
                sHeader = profile.ReadProfileString(Me.Name, "grd_col10", g_sFrmLngFile)
                If sHeader = "" Then sHeader = arrGrdCol(10).ColumnName
                .Name = arrGrdCol(10).ColumnName
                .HeaderText = sHeader
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            ' The names "gB", "gB1" and "gB2" must match the lookups in grd_CellDoubleClick, which
            ' finds these columns by name.
            With Me.gB
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With Me.gB1
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB1"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With

            With Me.gB2
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB2"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps each lookup button to its input control by the button's Name. Most buttons open a date
    ''' lookup on one mask box, and lkp5 opens the rich-text editor instead.
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
lkp1.Click, lkp2.Click, lkp3.Click, lkp4.Click, lkp5.Click, lkp6.Click, lkp7.Click, lkp8.Click, lkp9.Click, lkp10.Click, lkp11.Click
        Try
            Select Case CType(sender, Button).Name
                Case "lkp1" : DateLookup(Me.msk0)
                Case "lkp2" : DateLookup(Me.msk1)
                Case "lkp3" : DateLookup(Me.msk2)
                Case "lkp4" : DateLookup(Me.msk3)
                ' The text goes to frmTextRTF through sText and comes back the same way after the
                ' modal dialog closes. The dialog form is disposed after each use.
                Case "lkp5" : frmTextRTF.sText = Me.rtf0.Rtf : frmTextRTF.ShowDialog() : Me.rtf0.Rtf = frmTextRTF.sText : Me.rtf0.Focus() : frmTextRTF.Dispose()
                Case "lkp6" : DateLookup(Me.msk4)
                Case "lkp7" : DateLookup(Me.msk5)
                Case "lkp8" : DateLookup(Me.msk6)
                ' lkp9 to lkp11 each pair a second date box with an earlier one (msk4/msk7,
                ' msk5/msk8, msk6/msk9) and pass codes 9 to 11 to mskUpdate after the date is
                ' picked.
                Case "lkp9" : DateLookup(Me.msk7) : mskUpdate(msk4.Text, msk7.Text, 9)
                Case "lkp10" : DateLookup(Me.msk8) : mskUpdate(msk5.Text, msk8.Text, 10)
                Case "lkp11" : DateLookup(Me.msk9) : mskUpdate(msk6.Text, msk9.Text, 11)
            End Select
            ' Reached after any button's case without an exception, so even a cancelled lookup
            ' marks the task as changed.
            Me.bTChange = True
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick
    End Sub
    ''' <summary>
    ''' Decides what a double-click does. It goes by the Nr of the current row, not of the clicked
    ''' row, and by the clicked column.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Dim bShowModal As Boolean = False
        Try
            If Me.grd.Rows.Count <> 0 Then
                ' When the grid is empty or the current row has no Nr, every branch below only
                ' sets bShowModal. The only action then is the date lookup for button columns.
                If Not IsNothing(Me.grd.Item("Nr", Me.grd.CurrentRow.Index).Value) Then
                    If Me.grd.Item("Nr", Me.grd.CurrentRow.Index).Value.ToString <> "" Then
                        ' Because Or binds tighter than OrElse, this is true for a header-row
                        ' click or a click in any of the three button columns.
                        If e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB").Index Or _
                        e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB1").Index Or _
                        e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB2").Index Then
                            bShowModal = True
                        Else
                            ' A double-click on column 2 of a data row switches the grid to
                            ' row-header selection with edit-on-enter and sets bCellT.
                            If e.ColumnIndex = 2 Then
                                If e.RowIndex >= 0 Then
                                    Me.grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                                    Me.grd.EditMode = DataGridViewEditMode.EditOnEnter
                                    bCellT = True
                                End If
                            ElseIf e.ColumnIndex = 4 Or e.ColumnIndex = 6 Or e.ColumnIndex = 8 Then
                                ' Columns 4, 6 and 8 hold dates, so the lookup works on the
                                ' clicked cell directly.
                                DateLookupValue(Me.grd(e.ColumnIndex, e.RowIndex))
                            Else
                                ' Any other column opens frmDocument for this task, with nType 4
                                ' and nTypeNr set to the row's Nr. bChanged is cleared after the
                                ' dialog closes.
                                frmDocument.nType = 4
                                frmDocument.nTypeNr = CInt(Val(Me.grd.Item("Nr", Me.grd.CurrentRow.Index).Value.ToString))
                                frmDocument.ShowDialog()
                                frmDocument.Dispose()
                                bChanged = False
                                bShowModal = False
                            End If
                        End If
                    Else
                        bShowModal = True
                    End If
                Else
                    bShowModal = True
                End If
            Else
                bShowModal = True
            End If
            If bShowModal Then
                If e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB").Index Or _
                        e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB1").Index Or _
                        e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB2").Index Then
                    ' A button column sits just right of its date column, so ColumnIndex - 1
                    ' targets the date cell. Header clicks (RowIndex < 0) do nothing.
                    If e.RowIndex >= 0 Then DateLookupValue(Me.grd(e.ColumnIndex - 1, e.RowIndex))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records that the grid changed and which row changed, and copies column 2 into txt0 and
    ''' column 3 into cbo5. An edit in any column other than 1 copies nTCode into nCTCode, which
    ''' SaveDataRow writes as Code.
    ''' </summary>
    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        Dim sRowError As String
        Try
            Me.bChanged = True
            Me.nIndex = e.RowIndex
            If Not e.ColumnIndex = 1 Then Me.nCTCode = nTCode
            If e.ColumnIndex = 2 Then
                sRowError = Me.grd.Item(2, e.RowIndex).Value
                Me.txt0.Text = sRowError
            ElseIf e.ColumnIndex = 3 Then
                sRowError = Me.grd.Item(3, e.RowIndex).Value
                Me.cbo5.Text = sRowError
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Result of the last SaveDataRow call. It is reset to False at the start of each call and only
    ''' the insert branches assign it.
    ''' </summary>
    Private m_bRowSaved As Boolean

    ''' <summary>
    ''' Builds arrField in a fixed order: Description (0), Responsible (1), Requestor (2), Code (3).
    ''' After these it appends EntryDate, Deadline and ActualEndDate, each only when its cell has
    ''' text. For example, if only Deadline is filled, it lands at index 4.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)
        Dim I As Integer
        Dim SQLEntryDate As String = String.Empty
        Dim SQLStr As String
        Dim sEmpMainNr As String = String.Empty

        Dim sMsg As String
        Dim bErrFound As Boolean
        Dim bNoSave As Boolean
        Try
            m_bRowSaved = False
            ' Clears the shared array so that ReDim Preserve starts from one empty slot and no
            ' fields from an earlier save carry over.
            arrField = Nothing
            I = 0
            ReDim Preserve arrField(I)
            arrField(I).Name = "Description"
            ' Description is required. A missing, DBNull or blank value shows message 491 and
            ' leaves before any database call.
            If Not IsNothing(Me.grd.Item("Description", nRow).Value) AndAlso Not IsDBNull(Me.grd.Item("Description", nRow).Value) AndAlso Trim(Me.grd.Item("Description", nRow).Value.ToString) <> "" Then
                arrField(I).Value = "'" & F.CheckForQuote(Trim(Me.grd.Item("Description", nRow).Value.ToString)) & "'"
            Else
                MsgBox(ShowMessage(491), MsgBoxStyle.Information, ShowMessage(401))
                Exit Sub
            End If
            arrField(I).Validate = False
            arrField(I).bNum = False
            arrField(I).Label = Me.lbl1
            arrField(I).Textbox = Me.txt0
            I += 1

            ReDim Preserve arrField(I)
            arrField(I).Name = "Responsible"
            If Not IsNothing(Me.grd.Item("InitialsNr", nRow).Value) Then
                ' CInt fails on a non-numeric value and the catch below ends the save with a message. A
                ' missing value stores 0.
                arrField(I).Value = CInt(F.CheckForQuote(Trim(Me.grd.Item("InitialsNr", nRow).Value.ToString)))
            Else
                arrField(I).Value = 0
            End If
            arrField(I).Validate = False
            arrField(I).bNum = False
            arrField(I).Label = Me.lbl2
            arrField(I).Textbox = Me.txt0
            I += 1

            ReDim Preserve arrField(I)
            arrField(I).Name = "Requestor"
            If Not frmMain.EmpMainNr = Nothing Then
                sEmpMainNr = frmMain.EmpMainNr
                ' Val turns non-numeric text into 0 instead of raising an error.
                arrField(I).Value = Val(Trim(sEmpMainNr))
            Else
                arrField(I).Value = 0
            End If
            arrField(I).Validate = False
            arrField(I).bNum = False
            arrField(I).Label = Me.lbl2
            arrField(I).Textbox = Me.txt0
            I += 1

            ReDim Preserve arrField(I)
            arrField(I).Name = "Code"
            ' nCTCode is stored as a quoted SQL string literal.
            arrField(I).Value = "'" & Me.nCTCode & "'"
            arrField(I).Validate = False
            arrField(I).bNum = False
            arrField(I).Label = Me.lbl2
            arrField(I).Textbox = Me.txt0

            ' SQLEntryDate is reused for all three date fields. Each value is a ready-made SQL
            ' literal: #MM/dd/yyyy# for Access, where the escaped slashes stay literal whatever
            ' the culture, or CONVERT(DATETIME,'...') with g_sDateFormat for SQL Server.
            ' Date.Parse throws on unreadable text, and the catch then shows the message.
            If Not IsNothing(Me.grd.Item("Entry Date", nRow).Value) Then
                If Not Me.grd.Item("Entry Date", nRow).Value.ToString = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        SQLEntryDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("Entry Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        SQLEntryDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("Entry Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    I += 1
                    ReDim Preserve arrField(I)
                    arrField(I).Name = "EntryDate"
                    arrField(I).Value = SQLEntryDate
                    arrField(I).Validate = False
                    arrField(I).bNum = False
                    arrField(I).Label = Me.lbl2
                    arrField(I).Textbox = Me.txt0
                End If
            End If
            If Not IsNothing(Me.grd.Item("Deadline", nRow).Value) Then
                If Not Me.grd.Item("Deadline", nRow).Value.ToString = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        SQLEntryDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("Deadline", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        SQLEntryDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("Deadline", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    I += 1
                    ReDim Preserve arrField(I)
                    arrField(I).Name = "Deadline"
                    arrField(I).Value = SQLEntryDate
                    arrField(I).Validate = False
                    arrField(I).bNum = False
                    arrField(I).Label = Me.lbl2
                    arrField(I).Textbox = Me.txt0
                End If
            End If
            If Not IsNothing(Me.grd.Item("End Date", nRow).Value) Then
                If Not Me.grd.Item("End Date", nRow).Value.ToString = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        SQLEntryDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("End Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        SQLEntryDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(Me.grd.Item("End Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    I += 1
                    ReDim Preserve arrField(I)
                    arrField(I).Name = "ActualEndDate"
                    arrField(I).Value = SQLEntryDate
                    arrField(I).Validate = False
                    arrField(I).bNum = False
                    arrField(I).Label = Me.lbl2
                    arrField(I).Textbox = Me.txt0
                End If
            End If
            I = 0
            If Not IsNothing(Me.grd.Item("Nr", nRow).Value) Then
                If Me.grd.Item("Nr", nRow).Value.ToString <> "" Then
                    ReDim Preserve arrWhere(I)
                    arrWhere(I).Name = "Nr"
                    ' The condition is stored with its operator. For a Nr cell of "17", the value
                    ' is " = 17" and the check query ends "WHERE (([table].[Nr]=17))".
                    arrWhere(I).Value = " = " & CInt(Val(Trim(Me.grd.Item("Nr", nRow).Value.ToString)))
                    SQLStr = "SELECT "
                    SQLStr = SQLStr & "[" & m_sTable & "].[Nr] "
                    SQLStr = SQLStr & "FROM [" & m_sTable & "] "
                    SQLStr = SQLStr + "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(Me.grd.Item("Nr", nRow).Value.ToString))) & ")) "
                    ' A False return means validation failed. Each field's Err then tells which
                    ' label to colour red.
                    If Not BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, SQLStr) Then
                        bErrFound = False
                        ' All labels are reset to black first, so labels from a previous failed
                        ' save do not stay red. Several fields share lbl2 and txt0, so one red
                        ' label can stand for more than one field.
                        For I = 0 To UBound(arrField)
                            arrField(I).Label.ForeColor = Color.Black
                            If arrField(I).Err Then
                                ' An Err value of 2 appends message 191 to the warning. The first
                                ' failing field's textbox gets the focus.
                                If arrField(I).Err = 2 Then bNoSave = True
                                arrField(I).Label.ForeColor = Color.Red
                                If Not bErrFound Then arrField(I).Textbox.focus()
                                bErrFound = True
                            End If
                        Next
                        If bErrFound Then
                            If bNoSave Then
                                sMsg = ShowMessage(192) & ShowMessage(191)
                            Else
                                sMsg = ShowMessage(192)
                            End If
                            MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    Else
                    End If
                Else
                    ' A row whose Nr cell is empty is inserted as a new record.
                    m_bRowSaved = BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                m_bRowSaved = BLLDF.AddData(1, arrField, m_sTable)
            End If

            ' The shared arrays are cleared after the save on every path that reaches here. Early
            ' exits and exceptions skip this step.
            arrField = Nothing
            arrWhere = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub grd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.GotFocus
    End Sub

End Class
