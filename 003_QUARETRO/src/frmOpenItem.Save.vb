' Builds one open-item record from the form's title box, combo boxes, masked date boxes and rich
' text box, then writes it to the table named by m_sTable. SaveData fills the shared arrField
' array with one entry per column, each holding the column name and a value already written as a
' SQL literal (quoted text, a number, a date expression or NULL). Whether the grid's current row
' has an Nr then decides the path: update that row through BLLDF.UpdateDataWithValidation with a
' one-entry arrWhere filter, or insert through BLLDF.AddData. A successful update refreshes the
' grid row. A failed update marks the fields with errors on screen. Both shared arrays are erased
' on every exit path.
Imports System.Data.SqlClient
Imports inntact.inntactDeclares
Imports inntact.inntactBusinessLogic
Partial Public Class frmOpenItem
    Inherits Form

    ''' <summary>
    ''' bShow only decides whether a success message is shown after an update. The insert paths show
    ''' no message either way.
    ''' </summary>
    Public Sub SaveData(ByVal bShow As Boolean)
        Dim sCode As String
        Dim sInitials() As String
        Dim bValidated As Boolean
        Dim bValidType As Boolean
        Dim objPTV As DataView = Nothing
        Dim msg As String
        Dim nRow As Integer
        Dim nField As Integer
        Dim MaxNumber As Integer
        Dim vText As String
        Dim vSQL As String = String.Empty
        Dim vInitials As String
        Dim nStatus As Integer
        Dim vID As String = String.Empty
        vInitials = String.Empty
        Try
            bValidated = False
            ' Picks the grid row whose Nr decides update or insert. With exactly one row in the
            ' grid, row 0 is used. Otherwise the current row is used, so with five rows and the
            ' cursor on the fourth, nRow is 3.
            If grd.RowCount - 1 <> 0 Then nRow = grd.CurrentRow.Index Else nRow = 0
            ' arrField is cleared and then grown one slot per column with ReDim Preserve, and
            ' nField always holds the index of the entry being filled.
            arrField = Nothing
            nField = 0
            ReDim Preserve arrField(nField)
            '***** 1 Project Title 
            arrField(nField).Name = "Title"
            ' An empty title stops the save before any database work. Exit Sub still passes
            ' through the Finally block, which erases the arrays.
            If Trim(txt0.Text) <> "" Then
                arrField(nField).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
            Else
                MsgBox(ShowMessage(492), MsgBoxStyle.Information, ShowMessage(401))
                txt0.Focus()
                Exit Sub
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl1
            arrField(nField).Textbox = txt0
            '*****************************************************
            '***** 2 Project Responsible 
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Responsible"
            ' A Nothing Nr marks a new record. A new record takes the responsible person from
            ' cbo1, falling back to frmMain.EmpNrMain. An existing record takes it from cbo5,
            ' falling back to 0. SelectedIndex 0 is treated the same as no choice.
            If IsNothing(grd.Item("Nr", nRow).Value) Then
                If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                    vInitials = Get100Code(Trim(cbo1.Text))
                    ' Val(Trim(...)) turns the code into a number. "17" gives 17, and text that
                    ' does not start with digits gives 0.
                    arrField(nField).Value = Val(Trim(vInitials))
                Else
                    vInitials = frmMain.EmpNrMain
                    arrField(nField).Value = Val(Trim(vInitials))
                End If

            Else
                If Trim(cbo5.Text) <> "" And cbo5.SelectedIndex <> 0 Then
                    vInitials = Get100Code(Trim(cbo5.Text))
                    arrField(nField).Value = Val(Trim(vInitials))
                Else
                    arrField(nField).Value = 0
                End If
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 3 Project Requestor
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Requestor"
            ' The requestor follows the same new/existing split as the responsible person. New
            ' records read cbo14, falling back to frmMain.EmpMainNr. Existing records read cbo10,
            ' falling back to 0.
            If IsNothing(grd.Item("Nr", nRow).Value) Then

                If cbo14.Text <> "" And cbo14.SelectedIndex <> 0 Then
                    ' The text must contain a run of 100 spaces with the number after it. Without
                    ' it, index 1 does not exist and the exception ends the save through the Catch
                    ' below, which shows the error.
                    sInitials = Split(cbo14.Text, Space(100))
                    vInitials = sInitials(1).ToString
                Else
                    vInitials = frmMain.EmpMainNr
                End If
                arrField(nField).Value = Val(Trim(vInitials))
            Else
                If Trim(cbo10.Text) <> "" And cbo10.SelectedIndex <> 0 Then
                    vInitials = Get100Code(Trim(cbo10.Text))
                    arrField(nField).Value = Val(Trim(vInitials))
                Else
                    arrField(nField).Value = 0
                End If
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0
            '*****************************************************
            '***** 4 Project Category
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Category"

            ' cbo7 takes precedence over cbo2. If both are empty or on index 0, the category is
            ' stored as 0.
            If Trim(cbo7.Text) <> "" And cbo7.SelectedIndex <> 0 Then
                vInitials = Get100Code(Trim(cbo7.Text))
                arrField(nField).Value = Val(Trim(vInitials))
            Else
                If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                    vInitials = Get100Code(Trim(cbo2.Text))

                    arrField(nField).Value = Val(Trim(vInitials))

                Else
                    arrField(nField).Value = 0
                End If
            End If

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0
            '*****************************************************
            '***** 5 Project Phase
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Phase"
            ' cbo8 takes precedence over cbo4 in the same way, and the phase falls back to 0.
            If Trim(cbo8.Text) <> "" And cbo8.SelectedIndex <> 0 Then
                vInitials = Get100Code(Trim(cbo8.Text))
                arrField(nField).Value = Val(Trim(vInitials))
            Else
                If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                    vInitials = Get100Code(Trim(cbo4.Text))

                    arrField(nField).Value = Val(Trim(vInitials))

                Else
                    arrField(nField).Value = 0
                End If
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 6 Project Priority
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Priority"
            ' Only the text is checked here, not the selected index. An empty priority is stored
            ' as the quoted string 'Z', not as a number.
            If Trim(cbo9.Text) <> "" Then
                vInitials = Get100Code(Trim(cbo9.Text))
            Else
                vInitials = "Z"
            End If

            arrField(nField).Value = "'" & F.CheckForQuote(Trim(vInitials)) & "'"
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 7 Project Status
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Status"

            ' This check uses -1 rather than 0, so the first item in cbo11 counts as a real
            ' status. A status that is empty or unselected is stored as 0.
            If Trim(cbo11.Text) <> "" And cbo11.SelectedIndex <> -1 Then
                nStatus = Val(Get100Code(Trim(cbo11.Text)))
            Else
                nStatus = 0
            End If

            arrField(nField).Value = nStatus

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 8 Project Version
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Version"
            ' cbo13 wins over cbo12. If neither has a selection, the version is stored as an empty
            ' quoted string ''.
            If Trim(cbo13.Text) <> "" And cbo13.SelectedIndex <> -1 Then
                vInitials = Get100Code(Trim(cbo13.Text))
                vInitials = Trim(vInitials)
            ElseIf Trim(cbo12.Text) <> "" And cbo12.SelectedIndex <> -1 Then
                vInitials = Get100Code(Trim(cbo12.Text))
                vInitials = Trim(vInitials)
            Else
                vInitials = ""
            End If

            arrField(nField).Value = "'" & F.CheckForQuote(Trim(vInitials)) & "'"

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0
            '**************************************
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Code"

            ' The code column takes nCTCode when it is not empty and nTCode otherwise. Either one
            ' is wrapped in quotes without going through F.CheckForQuote.
            If nCTCode = "" Then
                arrField(nField).Value = "'" & nTCode & "'"
            Else
                arrField(nField).Value = "'" & nCTCode & "'"
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0
            '*****************************************
            '***** 9 Project EntryDate
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "EntryDate"

            ' A new record gets the current moment as its entry date. An existing record takes
            ' msk0, and a blank mask (text equal to sBLMSK) stores NULL.
            If IsNothing(grd.Item("Nr", nRow).Value) Then

                Dim dt As DateTime = Now
                ' Now is turned into text and parsed back. Both steps use the current culture, so
                ' the round trip returns the same date.
                vText = dt.ToString()

                ' Access receives a #...# literal. In "MM\/dd\/yyyy" the backslashes make the
                ' slashes literal, whatever the culture's date separator, and the time part is
                ' dropped. SQL Server receives a CONVERT(DATETIME,'...') call using g_sDateFormat.
                ' vSQL is assigned only for these two database types.
                If g_nDatabaseType = DatabaseType.Access Then
                    vSQL = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(vText))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    vSQL = "CONVERT(DATETIME,'" & Format$(DateTime.Parse(F.CheckForQuote(Trim(vText))), g_sDateFormat) & "')"
                End If

                arrField(nField).Value = vSQL
            Else
                ' DateTime.Parse throws on mask text that is not a valid date. The Catch block
                ' then reports it and nothing is saved.
                If msk0.Text <> sBLMSK Then

                    If g_nDatabaseType = DatabaseType.Access Then
                        vSQL = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        vSQL = "CONVERT(DATETIME,'" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                    End If

                    arrField(nField).Value = vSQL
                Else
                    arrField(nField).Value = "NULL"
                End If
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0
            '*****************************************************
            '***** 10 Project DueDate
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "DueDate"
            ' The due date follows the same pattern: a blank mask gives NULL, and a filled mask
            ' gives a literal for the active database type.
            If msk1.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    vSQL = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    vSQL = "CONVERT(DATETIME,'" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
                arrField(nField).Value = vSQL
            Else
                arrField(nField).Value = "NULL"
            End If

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 11 Project DateDone
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "DateDone"

            If msk2.Text <> sBLMSK Then

                If g_nDatabaseType = DatabaseType.Access Then
                    vSQL = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    vSQL = "CONVERT(DATETIME,'" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
                arrField(nField).Value = vSQL
            Else
                arrField(nField).Value = "NULL"
            End If

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 12 Project Show
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Show"
            ' Show is derived from the done date, not from a control of its own. It is '1' when
            ' msk2 holds a date and '0' when msk2 is blank.
            If msk2.Text <> sBLMSK Then
                arrField(nField).Value = "'1'"
            Else
                arrField(nField).Value = "'0'"
            End If

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl1
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 13 Original DueDate
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "OriginalDDate"
            ' The original due date comes from msk3, with the same NULL-or-literal rule as the
            ' other dates.
            If msk3.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    vSQL = "#" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    vSQL = "CONVERT(DATETIME,'" & Format$(DateTime.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
                End If
                arrField(nField).Value = vSQL
            Else
                arrField(nField).Value = "NULL"
            End If
            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl2
            arrField(nField).Textbox = txt0

            '*****************************************************
            '***** 14 Project Comments
            nField = nField + 1
            ReDim Preserve arrField(nField)
            arrField(nField).Name = "Comments"
            vInitials = Trim(rtf0.Rtf)
            ' The Rtf property is stored, so the column receives the formatting markup as well as
            ' the text.
            arrField(nField).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"

            arrField(nField).Validate = False
            arrField(nField).bNum = False
            arrField(nField).Label = lbl1
            arrField(nField).Textbox = txt0
            '***** 15 Autonumber 
            If IsNothing(grd.Item("Nr", nRow).Value) Then
                ' The OpenItem number is added only for new records. Existing records keep the
                ' number they already have.
                nField = nField + 1
                ReDim Preserve arrField(nField)
                arrField(nField).Name = "OpenItem"
                vSQL = CreateSQLTopOpenItem("Open Item")
                objPTV = BLLDF.ExecuteDataTable(1, vSQL).DefaultView
                ' The OpenItem value of the first returned row becomes MaxNumber, and the new
                ' record gets one more than it, so 41 gives 42. With no rows, MaxNumber stays 0
                ' and the first item is numbered 1.
                If objPTV.Count <> 0 Then MaxNumber = Val(objPTV.Item(0)("OpenItem").ToString.Trim)
                arrField(nField).Value = MaxNumber + 1
                arrField(nField).Validate = False
                arrField(nField).bNum = False
                arrField(nField).Label = lbl1
                arrField(nField).Textbox = txt0
                vSQL = ""
            End If

            ' nField is reset so it can index arrWhere.
            nField = 0

            If Not IsNothing(grd.Item("Nr", nRow).Value) Then

                ' A row whose Nr is present but empty is inserted at the AddData call below. No
                ' OpenItem entry was added for it, because that entry is only built when Nr is
                ' Nothing.
                If grd.Item("Nr", nRow).Value.ToString <> "" Then

                    MaxNumber = grd.Item("Nr", nRow).Value

                    '***************************************************
                    '***** 1 Project ID 
                    arrWhere = Nothing
                    ReDim Preserve arrWhere(nField)
                    arrWhere(nField).Name = "Nr"
                    ' The filter value carries its operator as well as the number. For example, Nr
                    ' "12" gives " = 12", and non-numeric text gives " = 0" through
                    ' CInt(Val(...)).
                    arrWhere(nField).Value = " = " & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString)))
                    '****************************************************
                    vText = "SELECT "
                    vText = vText & "* "
                    vText = vText & "FROM [" & m_sTable & "] "
                    vSQL = "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString))) & "))"
                    vText = vText & vSQL
                    ' A True result runs the success handling. A False result leads to reading
                    ' each entry's Err value below.
                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, vText) Then

                        If bShow Then
                            msg = ShowMessage(385)
                            MsgBox(msg, MsgBoxStyle.Information, MyBase.Text)
                        End If
                        ' Only the title, responsible, InitialsNr and the three date cells are
                        ' refreshed from the controls. The responsible cell follows cbo5, which is
                        ' the control the saved value came from for existing rows.
                        grd.Item("Title", nRow).Value = txt0.Text

                        If Trim(cbo5.Text) <> "" And cbo5.SelectedIndex <> 0 Then
                            grd.Item("Responsible", nRow).Value = cbo5.Text
                            sCode = Get100Code(Trim(cbo5.Text))
                            If sCode <> "" Then grd.Item("InitialsNr", nRow).Value = Trim(sCode) Else grd.Item("InitialsNr", nRow).Value = ""
                        Else
                            grd.Item("Responsible", nRow).Value = ""
                            grd.Item("InitialsNr", nRow).Value = ""
                        End If

                        ' The date cells receive the mask text exactly as typed, not the
                        ' reformatted SQL value. A blank mask clears the cell.
                        If msk0.Text <> sBLMSK Then
                            grd.Item("Entry Date", nRow).Value = msk0.Text

                        Else
                            grd.Item("Entry Date", nRow).Value = ""
                        End If
                        If msk1.Text <> sBLMSK Then
                            grd.Item("Due Date", nRow).Value = msk1.Text

                        Else
                            grd.Item("Due Date", nRow).Value = ""
                        End If
                        If msk2.Text <> sBLMSK Then
                            grd.Item("Date Done", nRow).Value = msk2.Text

                        Else
                            grd.Item("Date Done", nRow).Value = ""
                        End If
                        bChanged = False

                        'CR 2004/09/29 CR Close Green
                        vID = msk2.Text
                        ' UpdateCloseCR receives the done-date text, which can be the blank mask.
                        UpdateCloseCR(vID)

                    Else
                        bValidType = False
                        ' Any non-zero Err turns that entry's label red, and an Err of 2 also adds
                        ' message 191 to the warning. bValidType lets only the first flagged entry
                        ' take focus. Every entry's Textbox is txt0, so focus always goes to txt0.
                        For nField = 0 To UBound(arrField)
                            arrField(nField).Label.ForeColor = Color.Black
                            If arrField(nField).Err <> 0 Then
                                If arrField(nField).Err = 2 Then bValidated = True
                                arrField(nField).Label.ForeColor = Color.Red

                                If bValidType = False Then
                                    Call arrField(nField).Textbox.focus()
                                End If
                                bValidType = True
                            End If
                        Next

                        If bValidType Then
                            If bValidated Then
                                msg = ShowMessage(192) & ShowMessage(191)
                            Else
                                msg = ShowMessage(192)
                            End If
                            MsgBox(msg, MsgBoxStyle.Exclamation, MyBase.Text)

                        End If

                    End If
                Else
                    Call BLLDF.AddData(1, arrField, m_sTable)

                End If
            Else
                ' New records are inserted with the OpenItem number computed above, and the grid
                ' is not refreshed on this path.
                Call BLLDF.AddData(1, arrField, m_sTable)

                'Add new data 
                MaxNumber = 0
                vSQL = "SELECT Nr FROM [Open Item] Order by Nr desc;"
                objPTV = BLLDF.executedatatable(1, vSQL).defaultview

                If objPTV.Count > 0 Then
                    MaxNumber = objPTV.Item(0)("Nr")
                    If MaxNumber > 0 Then
                    End If
                End If

                vText = MaxNumber.ToString

                If vText.Length > 0 Then
                End If

            End If

            ' The change flag is cleared after either path has finished without an exception,
            ' including an update that failed validation.
            bChanged = False

        Catch objException As Exception
            ' Any exception ends the save with its message shown. This includes an unparsable
            ' date, a cbo14 text without the 100-space separator, and a database error.
            MsgBox(objException.Message, MsgBoxStyle.Critical, MyBase.Text)
        Finally
            ' Both shared arrays are set to Nothing, so the next call starts from empty arrays.
            ' This also runs after the early exit for an empty title.
            Erase arrField
            Erase arrWhere
        End Try
    End Sub

End Class
