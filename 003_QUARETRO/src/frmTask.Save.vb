' Writes the task editor's inputs to the table named by m_sTable as a single row. SaveData turns
' each input into a ready-made SQL fragment and adds it as one entry in the shared arrField array.
' It then passes that array to BLLDF, together with arrWhere and a SELECT on Nr, to update the row
' selected in grd. If that row has no Nr yet, it passes the array to BLLDF.AddData instead. After
' a successful update, the changed grid cells and chk0 are refreshed from the form, and bChanged
' is cleared. After a failed update, each entry's Err value is used to colour its label red and to
' pick the first control to focus.
Imports inntactDeclares.modDeclarations
Imports inntactBusinessLogic.modDeclarations
Imports fenmeTia.modFunctions

Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

#Region "Functions"
    ''' <summary>
    ''' Builds one arrField entry per column, in a fixed order, with each Value already written as
    ''' an SQL fragment: quoted text, a bare number, the word NULL, or a date expression. It then
    ''' updates the row whose Nr sits in the current grid row, or adds a new row when that Nr is
    ''' missing or empty. bShow only controls the success message after an update. Any exception
    ''' ends the method through the Catch, which shows its message and clears both arrays, and
    ''' nothing after the failing line runs.
    ''' </summary>
    Public Sub SaveData(ByVal bShow As Boolean)
        Dim sError As String
        Dim sSQL As String
        Dim iIndex As Integer
        Dim sDataString As String = String.Empty
        Dim iCounter As Integer
        Dim sTemp As String = String.Empty
        Dim sCommaAmount As String = String.Empty
        ' Only CBool is applied to this result, so any nonzero count is treated as success and
        ' zero as failure.
        Dim vRecordsAffected As Object
        Dim bError As Boolean = False
        Dim bIsInError As Boolean

        Try
            ' RowCount - 1 > 0 means the grid has at least two rows. With RowCount 1, this gives 0
            ' > 0, which is False, so iIndex falls back to 0 and later reads of grd("Nr", iIndex)
            ' look at row 0.
            If grd.RowCount - 1 > 0 Then
                iIndex = grd.CurrentRow.Index
            Else
                iIndex = 0
            End If


            ' Clearing arrField makes the first ReDim Preserve below create a one-slot array. Each
            ' block then grows the array by one and fills the new last slot, so the block order is
            ' the column order: 24 entries, Description at index 0 through Introduction at index
            ' 23.
            arrField = Nothing
            iCounter = 0
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Description"
            ' Description is the one input that stops the save when blank. The Exit Sub inside the
            ' Try skips the Erase calls at the end, so arrField keeps this single entry until the
            ' next call clears it at the start.
            If Not F.CheckForQuote(Trim(txt0.Text)) = "" Then
                arrField(iCounter).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
            Else
                MsgBox(ShowMessage(492), MsgBoxStyle.Information, ShowMessage(401))
                txt0.Focus()
                Exit Sub
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            ' Label and Textbox are stored on each entry so the error loop can recolour that
            ' entry's label and move focus to its box. Text and number columns use lbl1, while
            ' date and lookup columns use lbl2.
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "ManHoursIS"
            If Not F.CheckForQuote(Trim(txt1.Text)) = "" Then
                ' Val reads only the leading numeric part and stores a number rather than quoted
                ' text. For example, "12abc" gives 12, "abc" gives 0, and "1,5" gives 1 because
                ' Val stops at the comma.
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(txt1.Text)))
            Else
                ' "NULL" goes into the statement unquoted, so the column gets an SQL NULL rather
                ' than the text NULL.
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt1
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "ManHoursTarget"
            If Not F.CheckForQuote(Trim(txt2.Text)) = "" Then
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(txt2.Text)))
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt2
            '*
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "CostIS"
            If Not F.CheckForQuote(Trim(txt3.Text)) = "" Then
                ' Cost columns pass the untrimmed box text through GetCommaAmount before Val,
                ' unlike the man-hours and RevisedExpenditure columns, which go straight to Val.
                ' The returned text is trimmed afterwards.
                sCommaAmount = String.Empty
                sTemp = txt3.Text
                sCommaAmount = GetCommaAmount(sTemp)
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(sCommaAmount)))
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt3
            '*
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "CostTarget"
            If Not F.CheckForQuote(Trim(txt4.Text)) = "" Then
                sCommaAmount = String.Empty
                sTemp = txt4.Text
                sCommaAmount = GetCommaAmount(sTemp)
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(sCommaAmount)))
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt4
            '*
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "RevisedExpenditure"
            If Not F.CheckForQuote(Trim(txt5.Text)) = "" Then
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(txt5.Text)))
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt5
            '*
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "RevisedCost"
            If Not F.CheckForQuote(Trim(txt6.Text)) = "" Then
                sCommaAmount = String.Empty
                sTemp = txt6.Text
                sCommaAmount = GetCommaAmount(sTemp)
                arrField(iCounter).Value = Val(F.CheckForQuote(Trim(sCommaAmount)))
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt6
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "StartBudget"
            ' A mask whose text equals sBLMSK counts as blank and is saved as NULL. Any other text
            ' goes to Date.Parse under the current culture. Unparseable text throws, which jumps
            ' to the Catch, so nothing is saved.
            If Not msk4.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    ' Access takes dates as #...# literals. The backslash makes the slash a
                    ' literal character instead of the culture's date separator, so day 7 of month
                    ' 5 is always written as 05/07. No time part is included.
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk4.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' For SQL Server, the date is formatted with g_sDateFormat and wrapped in
                    ' CONVERT(DATETIME, '...'), so the server parses the quoted text.
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk4.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If

            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            ' Every date and lookup entry points Textbox at txt0. A validation error on any of
            ' them therefore moves focus to the description box.
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "StartActual"
            If Not msk5.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk5.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk5.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "StartRev"
            If Not msk6.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk6.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk6.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "EndBudget"
            If Not msk7.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk7.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk7.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "EndActual"
            If Not msk8.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk8.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk8.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "EndRev"
            If Not msk9.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk9.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk9.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Responsible"
            ' A row whose Nr cell is Nothing is treated as new. For a new row, Responsible comes
            ' from cbo0, or from frmMain.EmpNrMain when cbo0 is blank or on its first item. For an
            ' existing row, it comes from cbo2, or 0 otherwise. And evaluates both sides, so
            ' SelectedIndex is always read.
            If IsNothing(grd("Nr", iIndex).Value) Then
                If Not Trim(cbo0.Text) = "" And cbo0.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo0.Text))
                    arrField(iCounter).Value = Val(Trim(sTemp))
                Else
                    sTemp = CStr(My.Forms.frmMain.EmpNrMain)
                    arrField(iCounter).Value = Val(Trim(sTemp))
                End If
            Else
                If Not Trim(cbo2.Text) = "" And cbo2.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo2.Text))
                    arrField(iCounter).Value = Val(Trim(sTemp))
                Else
                    arrField(iCounter).Value = 0
                End If
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Requestor"
            If IsNothing(grd("Nr", iIndex).Value) Then
                ' A new row's Requestor is always frmMain.EmpMainNr. That is a different member
                ' from the EmpNrMain used for Responsible, and cbo4 is ignored in this case.
                sTemp = CStr(My.Forms.frmMain.EmpMainNr)
                arrField(iCounter).Value = Val(Trim(sTemp))
            Else
                If Not Trim(cbo4.Text) = "" And cbo4.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo4.Text))
                    arrField(iCounter).Value = Val(Trim(sTemp))
                Else
                    arrField(iCounter).Value = 0
                End If
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Category"
            ' Category and Phase follow the same rule: a blank box or the first list item stores
            ' 0, and any other item stores Val of its Get100Code result.
            If Not Trim(cbo5.Text) = "" And cbo5.SelectedIndex <> 0 Then
                sTemp = Get100Code(Trim(cbo5.Text))
                arrField(iCounter).Value = Val(Trim(sTemp))
            Else
                arrField(iCounter).Value = 0
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Phase"
            If Not Trim(cbo6.Text) = "" And cbo6.SelectedIndex <> 0 Then
                sTemp = Get100Code(Trim(cbo6.Text))
                arrField(iCounter).Value = Val(Trim(sTemp))
            Else
                arrField(iCounter).Value = 0
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Priority"
            ' Unlike the other lookups, Priority has no SelectedIndex check and is written as
            ' quoted text. A blank box stores the text '0', not the number.
            If Not Trim(cbo3.Text) = "" Then
                sTemp = Get100Code(Trim(cbo3.Text))
                arrField(iCounter).Value = "'" & F.CheckForQuote(Trim(sTemp)) & "'"
            Else
                arrField(iCounter).Value = "'0'"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Code"
            ' nCTCode takes precedence whenever it is non-empty. Otherwise nTCode is used. Either
            ' value is quoted as it stands, without F.CheckForQuote.
            If nCTCode = "" Then
                arrField(iCounter).Value = "'" & nTCode & "'"
            Else
                arrField(iCounter).Value = "'" & nCTCode & "'"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "EntryDate"
            ' A new row gets the current moment as its EntryDate, ignoring msk0. Now is turned
            ' into text and parsed back under the same culture before formatting. An existing row
            ' takes msk0, or NULL when msk0 is blank.
            If IsNothing(grd("Nr", iIndex).Value) Then
                sTemp = Now.ToString
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sTemp))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sTemp))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                If Not msk0.Text = sBLMSK Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                    End If
                    arrField(iCounter).Value = sDataString
                Else
                    arrField(iCounter).Value = "NULL"
                End If
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Deadline"
            If Not msk1.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "PlannedEndDate"
            If Not msk2.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "ActualEndDate"
            If Not msk3.Text = sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDataString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDataString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
                End If
                arrField(iCounter).Value = sDataString
            Else
                arrField(iCounter).Value = "NULL"
            End If
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl2
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = iCounter + 1
            '*
            ReDim Preserve arrField(iCounter)
            arrField(iCounter).Name = "Introduction"
            ' The RTF markup of rtf0, not its plain text, is stored, and it is always quoted. This
            ' column therefore never becomes NULL, even when the box is empty.
            arrField(iCounter).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"
            arrField(iCounter).Validate = False
            arrField(iCounter).bNum = False
            arrField(iCounter).Label = lbl1
            arrField(iCounter).Textbox = txt0
            '*
            iCounter = 0
            '+
            If Not IsNothing(grd("Nr", iIndex).Value) Then
                If Not grd("Nr", iIndex).Value.ToString = "" Then
                    'check record
                    ReDim Preserve arrWhere(iCounter)
                    arrWhere(iCounter).Name = "Nr"
                    ' The operator is part of the value, so an Nr of "42" gives " = 42". CInt
                    ' rounds a fractional Val result, so "12.6" becomes 13.
                    arrWhere(iCounter).Value = " = " & CInt(Val(Trim(grd("Nr", iIndex).Value.ToString)))
                    ' The SELECT names the same Nr as arrWhere, with square-bracketed table and
                    ' column names. Both are passed together with arrField to
                    ' UpdateDataWithValidation.
                    sSQL = "SELECT "
                    sSQL = sSQL & "[" & m_sTable & "].[Nr] "
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd("Nr", iIndex).Value.ToString))) & ")) "
                    ' Err is not assigned anywhere in this method. The failure loop below
                    ' therefore reads whatever Err values each arrField entry holds after this
                    ' call.
                    vRecordsAffected = BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL)
                    If CBool(vRecordsAffected) Then
                        If bShow Then
                            sError = ShowMessage(385)
                            MsgBox(sError, MsgBoxStyle.Information, Me.Text)
                        End If
                        ' After a successful update, the grid row is patched from the form rather
                        ' than reloaded. Only Description, Responsible, InitialsNr, Entry Date,
                        ' Deadline and End Date change, and any other column keeps its old value.
                        grd("Description", iIndex).Value = txt0.Text
                        If Not Trim(cbo2.Text) = "" And cbo2.SelectedIndex <> 0 Then
                            grd("Responsible", iIndex).Value = cbo2.Text
                            sTemp = Get100Code(Trim(cbo2.Text))
                            If Not sTemp = "" Then
                                grd("InitialsNr", iIndex).Value = Trim(sTemp)
                            Else
                                grd("InitialsNr", iIndex).Value = ""
                            End If
                        Else
                            grd("Responsible", iIndex).Value = ""
                            grd("InitialsNr", iIndex).Value = ""
                        End If
                        If Not msk0.Text = sBLMSK Then
                            grd("Entry Date", iIndex).Value = msk0.Text
                        Else
                            grd("Entry Date", iIndex).Value = ""
                        End If
                        If Not msk1.Text = sBLMSK Then
                            grd("Deadline", iIndex).Value = msk1.Text
                        Else
                            grd("Deadline", iIndex).Value = ""
                        End If
                        ' chk0 follows the actual end date: it is checked when msk3 holds a date
                        ' and cleared when msk3 is blank.
                        If Not msk3.Text = sBLMSK Then
                            grd("End Date", iIndex).Value = msk3.Text
                            chk0.Checked = True
                        Else
                            grd("End Date", iIndex).Value = ""
                            chk0.Checked = False
                        End If
                        ' bChanged is cleared only on this path. A failed update or an AddData
                        ' call leaves it as it was.
                        bChanged = False
                    Else
                        ' Each label is reset to black first, so red marks only come from this
                        ' attempt. For example, if entries 3 and 7 report Err 1 and 2, both labels
                        ' turn red, focus goes to txt3, and bError adds message 191 after 192.
                        bIsInError = False
                        For iCounter = 0 To UBound(arrField)
                            arrField(iCounter).Label.ForeColor = Color.Black
                            'error?
                            If Not arrField(iCounter).Err = 0 Then
                                'mandatory field?
                                If arrField(iCounter).Err = 2 Then
                                    'found error in mandatory field
                                    bError = True
                                End If
                                arrField(iCounter).Label.ForeColor = Color.Red
                                'focus
                                If Not bIsInError Then
                                    arrField(iCounter).Textbox.focus()
                                End If
                                bIsInError = True
                            End If
                        Next iCounter
                        'in error?
                        If bIsInError Then
                            If bError Then
                                sError = ShowMessage(192) & ShowMessage(191)
                            Else
                                sError = ShowMessage(192)
                            End If
                            MsgBox(sError, MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    End If
                Else
                    'append
                    BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                BLLDF.AddData(1, arrField, m_sTable)
            End If
            ' Erase sets both arrays to Nothing, so the next call starts from empty arrays.
            Erase arrField
            Erase arrWhere
        Catch ex As Exception
            ' Any exception thrown above, such as from Date.Parse or from BLLDF, ends up here. The
            ' arrays are cleared, the exception text is shown, and nothing is retried.
            Erase arrField
            Erase arrWhere
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        '**
        Exit Sub
    End Sub
#End Region

End Class
