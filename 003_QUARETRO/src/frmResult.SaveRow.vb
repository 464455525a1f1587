' Saves one edited row of the result grid to the database and, when the grid's selection moves,
' keeps the main form's buttons and the details view in step. grd_SelectionChanged saves the row
' recorded in nIndex once bChanged is set. It first copies a code derived from Responsible into
' InitialsNr, then calls SaveDataRow. SaveDataRow turns grid cells and combo selections into the
' shared arrField list, as SQL-ready literals. It updates the row when Nr holds a value and
' inserts it otherwise. After an insert, the selection handler reads the newest record back to
' fill in the grid's Nr.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Globalization.CultureInfo
Imports DevComponents.DotNetBar

Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Set only by the insert path of SaveDataRow. The update path leaves it False, and the
    ''' selection handler reads it only for rows that had no Nr.
    ''' </summary>
    Private m_bRowSaved As Boolean

#End Region

#Region "Final Savings - Private Methods"

    ''' <summary>
    ''' Builds arrField in a fixed order: Title, Responsible, Requestor and Code, then EntryDate,
    ''' Deadline and DateDone only when their cells are filled, then Show, Version, Category and
    ''' Phase. It then inserts or updates that one record.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)

        Dim sError As String
        Dim bError, bErr As Boolean
        Dim nFld As Integer
        Dim sTmpDate As String = String.Empty

        Dim sStr As String = String.Empty

        Dim sInitials As String
        Dim arr() As String

        Try

            ' Reset before any exit, so an early return on a missing Title reports the row as
            ' unsaved.
            m_bRowSaved = False
            Erase arrField
            nFld = 0

            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Title"
            ' Title is required. A Nothing or blank cell shows a message and returns before any
            ' insert or update.
            If Not IsNothing(grd.Item("Title", nRow).Value) AndAlso Trim(grd.Item("Title", nRow).Value.ToString) <> "" Then
                arrField(nFld).Value = "'" & F.CheckForQuote(Trim(grd.Item("Title", nRow).Value.ToString)) & "'"
            Else
                MsgBox(ShowMessage(491), MsgBoxStyle.Information, ShowMessage(392))
                Exit Sub
            End If
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl1
            arrField(nFld).Textbox = txt0

            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Responsible"
            ' InitialsNr is filled by grd_SelectionChanged just before this method runs. A blank
            ' value stores 0.
            If Not Trim(grd.Item("InitialsNr", nRow).Value.ToString) = "" Then
                arrField(nFld).Value = CInt(F.CheckForQuote(Trim(grd.Item("InitialsNr", nRow).Value.ToString)))
            Else
                arrField(nFld).Value = 0
            End If
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0


            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Requestor"
            ' With EmpMainNr at 0 the requestor is always 0, whatever the combo shows. A blank
            ' combo or index 0 falls back to EmpMainNr itself.
            If frmMain.EmpMainNr <> 0 Then
                If Not Trim(cbo3.Text) = "" And Not cbo3.SelectedIndex = 0 Then
                    ' The combo text holds a label, a run of 100 spaces, then the number. For
                    ' example, "Label" & Space(100) & "42" splits into two parts, and arr(1) =
                    ' "42" gives the value 42.
                    arr = Split(cbo3.Text, Space(100))
                    sStr = arr(1).ToString()
                Else
                    sStr = CStr(frmMain.EmpMainNr)
                End If
                arrField(nFld).Value = Val(Trim(sStr))
            Else
                arrField(nFld).Value = 0
            End If
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0


            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Code"
            ' nCTCode is wrapped in single quotes, so it is stored as text.
            arrField(nFld).Value = "'" & nCTCode & "'"
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0

            ' The three date columns are added only when their cells are neither Nothing nor
            ' empty. An empty date cell leaves that column out of the statement, so its stored
            ' value is not touched on update.
            If Not IsNothing(grd.Item("Entry Date", nRow).Value) Then
                If Not grd.Item("Entry Date", nRow).Value.ToString() = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        ' Access takes dates between # signs. The escaped slashes force a literal
                        ' "/" whatever the current culture's date separator is.
                        sTmpDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Entry Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        ' SQL Server gets a CONVERT call, with the date written in the configured
                        ' g_sDateFormat.
                        sTmpDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Entry Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nFld = nFld + 1
                    ReDim Preserve arrField(nFld)
                    arrField(nFld).Name = "EntryDate"
                    arrField(nFld).Value = sTmpDate
                    arrField(nFld).Validate = False
                    arrField(nFld).bNum = False
                    arrField(nFld).Label = lbl2
                    arrField(nFld).Textbox = txt0
                End If
            End If

            If Not IsNothing(grd.Item("Deadline", nRow).Value) Then
                If Not grd.Item("Deadline", nRow).Value.ToString() = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sTmpDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Deadline", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sTmpDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Deadline", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nFld = nFld + 1
                    ReDim Preserve arrField(nFld)
                    arrField(nFld).Name = "Deadline"
                    arrField(nFld).Value = sTmpDate
                    arrField(nFld).Validate = False
                    arrField(nFld).bNum = False
                    arrField(nFld).Label = lbl2
                    arrField(nFld).Textbox = txt0
                End If
            End If

            If Not IsNothing(grd.Item("Date Done", nRow).Value) Then
                If Not grd.Item("Date Done", nRow).Value.ToString() = "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sTmpDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Date Done", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sTmpDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item("Date Done", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nFld = nFld + 1
                    ReDim Preserve arrField(nFld)
                    arrField(nFld).Name = "DateDone"
                    arrField(nFld).Value = sTmpDate
                    arrField(nFld).Validate = False
                    arrField(nFld).bNum = False
                    arrField(nFld).Label = lbl2
                    arrField(nFld).Textbox = txt0
                    ' UpdateCloseOI runs here, while the fields are still being gathered. That is
                    ' before this row's own insert or update, so it runs even if that save later
                    ' fails.
                    UpdateCloseOI(sTmpDate)
                End If
            End If


            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Show"
            ' Show is always written as the text '0' for each saved row.
            arrField(nFld).Value = "'" & "0" & "'"
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl1
            arrField(nFld).Textbox = txt0

            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Version"
            sInitials = ""

            ' If the Version cell has text, a selection in cbo7 takes priority over that text. If
            ' the cell is Nothing, only a selection in cbo10 counts. An empty but non-Nothing cell
            ' stores ''.
            If Not IsNothing(grd.Item("Version", nRow).Value) Then
                If Not grd.Item("Version", nRow).Value.ToString() = "" Then
                    If Not Trim(cbo7.Text) = "" And Not cbo7.SelectedIndex = -1 Then
                        sInitials = Get100Code(Trim(cbo7.Text))
                        sInitials = Trim(sInitials)
                    Else
                        sInitials = F.CheckForQuote(Trim(grd.Item("Version", nRow).Value.ToString))
                    End If
                End If
            Else
                If Not Trim(cbo10.Text) = "" And Not cbo10.SelectedIndex = -1 Then
                    sInitials = Get100Code(Trim(cbo10.Text))
                    sInitials = Trim(sInitials)
                Else
                    sInitials = ""
                End If
            End If

            arrField(nFld).Value = "'" & sInitials & "'"
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0

            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Category"
            ' Category and Phase store the Val of the code from Get100Code. A blank combo or index
            ' 0 stores 0, and so does a code that does not start with a number.
            If Not Trim(cbo11.Text) = "" And Not cbo11.SelectedIndex = 0 Then
                sStr = Get100Code(Trim(cbo11.Text))
                arrField(nFld).Value = Val(Trim(sStr))
            Else
                arrField(nFld).Value = 0
            End If
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0

            nFld = nFld + 1
            ReDim Preserve arrField(nFld)
            arrField(nFld).Name = "Phase"
            If Not Trim(cbo12.Text) = "" And Not cbo12.SelectedIndex = 0 Then
                sStr = Get100Code(Trim(cbo12.Text))
                arrField(nFld).Value = Val(Trim(sStr))
            Else
                arrField(nFld).Value = 0
            End If
            arrField(nFld).Validate = False
            arrField(nFld).bNum = False
            arrField(nFld).Label = lbl2
            arrField(nFld).Textbox = txt0

            ' nFld is reused as the index into arrWhere, so the WHERE list has exactly one entry.
            nFld = 0


            If Not IsNothing(grd.Item("Nr", nRow).Value) Then
                If Not grd.Item("Nr", nRow).Value.ToString() = "" Then
                    ReDim Preserve arrWhere(nFld)
                    arrWhere(nFld).Name = "Nr"
                    ' The condition is kept as text with its operator. A cell holding "17" becomes
                    ' " = 17".
                    arrWhere(nFld).Value = " = " & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString)))
                    ' sError first holds a SELECT on the same Nr, which is passed to
                    ' UpdateDataWithValidation. Later it is reused for the message text.
                    sError = "SELECT "
                    sError = sError & "[" & m_sTable & "].[Nr] "
                    sError = sError & "FROM [" & m_sTable & "] "
                    sError = sError & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString))) & ")) "

                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sError) Then
                    Else
                        bError = False
                        ' On a failed update, every label is reset to black. Only fields whose Err
                        ' is not utOK turn red, and only the first of them gets focus.
                        For nFld = 0 To UBound(arrField)
                            With arrField(nFld).Label
                                .ForeColor = System.Drawing.Color.Black
                            End With
                            If Not arrField(nFld).Err = ellenoDF.Validate.eValidate.utOK Then
                                ' An Err of 2 adds ShowMessage(191) after ShowMessage(192) in the
                                ' warning.
                                If arrField(nFld).Err = 2 Then bErr = True
                                With arrField(nFld).Label
                                    .ForeColor = System.Drawing.Color.Red
                                End With
                                If Not bError Then arrField(nFld).Textbox.focus()
                                bError = True
                            End If
                        Next
                        If bError Then
                            If bErr Then
                                sError = ShowMessage(192) & ShowMessage(191)
                            Else
                                sError = ShowMessage(192)
                            End If
                            MsgBox(sError, MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    End If
                Else
                    ' A non-Nothing but empty Nr is treated like a missing one, so the row is
                    ' inserted.
                    m_bRowSaved = BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                m_bRowSaved = BLLDF.AddData(1, arrField, m_sTable)
            End If

            ' The arrays are shared with other code in the class. Erasing them on both success and
            ' failure keeps one row's fields from leaking into the next save.
            Erase arrField
            Erase arrWhere

        Catch ex As Exception
            Erase arrField
            Erase arrWhere
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#End Region

#Region "DataGridView - Events"

    ''' <summary>
    ''' Runs on every selection change. It first flushes a pending edit of the row in nIndex, then
    ''' refreshes details and button states for the row now selected.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Dim nRow As Integer
        Dim sInitials As String
        Dim sCmd As String = String.Empty
        Dim dr As DataView
        Dim ds As Object
        Dim bAddNew As Boolean = False

        Try

            grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            bCellCR = False

            ' nIndex must point at the edited row; -1 means nothing is pending.
            If bChanged And nIndex >= 0 Then
                If Not IsNothing(grd.Item("Responsible", nIndex).Value) Then
                    sInitials = grd.Item("Responsible", nIndex).Value.ToString
                Else
                    sInitials = ""
                End If

                ' The Responsible text is turned into a code and stored in InitialsNr, where
                ' SaveDataRow reads it.
                sInitials = Get100Code(sInitials)

                grd.Item("InitialsNr", nIndex).Value = sInitials

                If Not IsNothing(grd.Item("Nr", nIndex).Value) Then
                    If grd.Item("Nr", nIndex).Value.ToString() = "" Then
                        bAddNew = True
                    End If
                Else
                    bAddNew = True
                End If

                ' While bLoading is set the save is skipped. m_bRowSaved keeps its last value, but
                ' the Nr lookup is skipped as well.
                If Not bLoading Then
                    SaveDataRow(nIndex)
                End If

                ' Only a row that was just inserted needs its new Nr. The query from CreateSQLTop
                ' is taken to return the newest record first, and item 0's Nr is written back into
                ' the grid.
                If bAddNew AndAlso Not bLoading AndAlso m_bRowSaved Then
                    sCmd = CreateSQLTop(m_sTable)
                    ds = BLLDF.ExecuteDataTable(1, sCmd)
                    dr = ds.DefaultView
                    If Not dr.Count = 0 Then
                        sInitials = dr.Item(0).Item("Nr").ToString
                        grd.Item("Nr", nIndex).Value = sInitials
                    End If
                End If

                ' Cleared whether or not the save succeeded, so a failed row is not saved again on
                ' the next selection change.
                bChanged = False
                nIndex = -1
            End If

        Catch ex As Exception
            ' The pending edit is dropped on error too, so the same exception does not repeat on
            ' every selection change.
            bChanged = False
            nIndex = -1
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)

        Finally
            Try

                ' With two or more rows, the target is the current row, or m_nRow when m_bFlagRght
                ' is set. Otherwise row 0 is used.
                If grd.RowCount - 1 > 0 Then
                    If Not m_bFlagRght Then
                        nRow = grd.CurrentRow.Index
                    Else
                        nRow = m_nRow
                    End If
                Else
                    nRow = 0
                End If

                ' Details and buttons are refreshed only when the target row equals m_nRow.
                If m_nRow = nRow Then
                    If grd.RowCount > 0 Then
                        If m_bFlagRght Then
                            ' For a new row ShowDetails(0) is called, unless bAddmenu is set. In
                            ' that case the call is skipped once and the flag is cleared.
                            If bNewRow Then
                                If Not bAddmenu Then
                                    ShowDetails(0)
                                Else
                                    bAddmenu = False
                                End If
                            Else
                                ShowDetails(m_nRow)
                            End If
                        Else
                            If grd.RowCount > 0 Then ShowDetails(Val(nRow))
                        End If
                    End If

                    If grd.Rows.Count - 1 > 0 Then
                        ' A row with an Nr is stored, so all nine main-form controls are enabled.
                        If Not IsNothing(grd.Item("Nr", nRow).Value) AndAlso Not grd.Item("Nr", nRow).Value.ToString() = "" Then
                            frmMain.cmd6.Enabled = True
                            frmMain.cbo0.Enabled = True
                            frmMain.cmd22.Enabled = True
                            frmMain.cmd9.Enabled = True
                            frmMain.cmd10.Enabled = True
                            frmMain.cmd8.Enabled = True
                            frmMain.cmd7.Enabled = True
                            frmMain.cmd11.Enabled = True
                            frmMain.cmd12.Enabled = True
                        Else
                            ' Without an Nr, only cbo0 and cmd9 stay enabled. cmd22 keeps its
                            ' previous state.
                            frmMain.cmd6.Enabled = False
                            frmMain.cbo0.Enabled = True
                            frmMain.cmd9.Enabled = True
                            frmMain.cmd10.Enabled = False
                            frmMain.cmd8.Enabled = False
                            frmMain.cmd7.Enabled = False
                            frmMain.cmd11.Enabled = False
                            frmMain.cmd12.Enabled = False
                            ' With a single row, DisableMainKeys also runs on top of the settings
                            ' above.
                            If grd.RowCount = 1 Then
                                DisableMainKeys()
                            End If
                        End If
                    Else
                        frmMain.cmd6.Enabled = False
                        DisableMainKeys()
                    End If
                End If

                ' bSel selects the row before nRow and makes its Title cell current, then clears
                ' itself.
                If bSel Then
                    If grd.RowCount > 0 Then
                        ' When nRow is 0, j is -1. Any exception from this is swallowed by the
                        ' empty Catch below, as are all errors in this block.
                        Dim j As Integer = nRow - 1
                        grd.Rows(j).Selected = True
                        grd.CurrentCell = grd.Item("Title", j)
                        bSel = False
                    End If
                End If

            Catch ex As Exception
            End Try

        End Try

    End Sub

#End Region

End Class
