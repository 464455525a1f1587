' Collects this form's edit controls into the shared arrField list, where each entry holds a
' column name, a value already written as SQL text, a label and a textbox. It then writes one row
' of m_sTable through BLLDF: an update when the current grid row has a non-empty Nr, and an add
' otherwise. String values are quoted after F.CheckForQuote, numeric codes come from Val, and
' dates become an Access #...# literal or a SQL Server CONVERT call, chosen by g_nDatabaseType.
' After a successful update the grid row is refreshed from the controls, UpdateCloseOI receives
' the done-date text and bChanged is reset. A refused update turns red the labels of the fields
' whose Err member is nonzero.
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bShow only decides whether the success message appears after an update; adds, failures and
    ''' the grid refresh do not depend on it.
    ''' </summary>
    Public Sub SaveData(ByVal bShow As Boolean)
        Dim sMsg As String
        Dim sSQL As String
        Dim bErr100 As Boolean
        Dim bValidate As Boolean
        Dim nRowIndex As Integer
        Dim ubField As Integer
        Dim ubWhere As Integer
        Dim explode() As String
        Dim sValue As String = String.Empty
        Dim sCode As String = String.Empty

        ' Any runtime error moves on to the next statement, but an unreadable date or requestor entry ends the save with a message.
        ' If there is no current row, nRowIndex keeps 0.
        On Error Resume Next
        nRowIndex = grd.CurrentRow.Index

        ' arrField is a shared list, so it is erased first; each ReDim Preserve below then grows
        ' it one entry at a time, and entries from an earlier call, including one cut short by an
        ' Exit Sub, never mix in.
        Erase arrField

        ubField = 0

        '19
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Title"
        ' Title is the one mandatory field: when it is blank a message shows, focus moves to txt0,
        ' and the save ends before anything is written.
        If Trim(txt0.Text) <> "" Then
            arrField(ubField).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
        Else
            MsgBox(ShowMessage(492), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, ShowMessage(392))
            txt0.Focus()
            Exit Sub
        End If
        ' Every entry sets Validate and bNum to False and carries a Label and a Textbox. That pair
        ' is what the validation-failure loop turns red and focuses, so entries without a control
        ' of their own point at txt0 with lbl1 or lbl2.
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt0

        '20
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Version"
        ' Version takes the code of the selected cbo7 entry and falls back to cbo10; when neither
        ' has a selection (SelectedIndex -1) it is stored as an empty quoted string.
        If (Trim(cbo7.Text) <> "") And (cbo7.SelectedIndex <> -1) Then
            sCode = Get100Code(Trim(cbo7.Text))
            sCode = Trim(sCode)
        Else
            If (Trim(cbo10.Text) <> "") And (cbo10.SelectedIndex <> -1) Then
                sCode = Get100Code(Trim(cbo10.Text))
                sCode = Trim(sCode)
            Else
                sCode = ""
            End If
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '21
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Category"
        ' Index 0 of cbo11 counts as no choice, while cbo8 only needs some selection. Val turns
        ' the looked-up code into a number, so a code of "7" is stored as 7 and text that does not
        ' start with digits as 0.
        If (Trim(cbo11.Text) <> "") And (cbo11.SelectedIndex <> 0) Then
            sCode = Get100Code(Trim(cbo11.Text))
            arrField(ubField).Value = Val(Trim(sCode))
        Else
            If (Trim(cbo8.Text) <> "") And (cbo8.SelectedIndex <> -1) Then
                sCode = Get100Code(Trim(cbo8.Text))
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                arrField(ubField).Value = 0
            End If
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '22
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Phase"
        ' Phase follows the same rule as Category, first cbo12, then cbo9, and ends at 0.
        If (Trim(cbo12.Text) <> "") And (cbo12.SelectedIndex <> 0) Then
            sCode = Get100Code(Trim(cbo12.Text))
            arrField(ubField).Value = Val(Trim(sCode))
        Else
            If (Trim(cbo9.Text) <> "") And (cbo9.SelectedIndex <> -1) Then
                sCode = Get100Code(Trim(cbo9.Text))
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                arrField(ubField).Value = 0
            End If
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '23
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Requestor"
        ' A current row with no Nr has not been saved yet. For such a row, Requestor comes from
        ' cbo0 when bNew is set and from cbo1 otherwise, with a frmMain value as fallback. A saved
        ' row takes cbo3, or 0.
        If IsNothing(grd("Nr", nRowIndex).Value) Then
            If bNew Then
                If cbo0.Text <> "" And cbo0.SelectedIndex <> 0 Then
                    Err.Clear()
                    ' cbo0 items hold a display text and a number separated by 100 spaces, and
                    ' explode(1) is the part after the separator; text, then 100 spaces, then "42"
                    ' gives 42. An item without that separator has no explode(1), and the
                    ' resulting index error is caught by the Err check below.
                    explode = Split(cbo0.Text, Space(100))
                    sCode = explode(1).ToString
                    If Err.Number <> 0 Then
                        MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                        cbo0.Focus()
                        Exit Sub
                    End If
                Else
                    sCode = frmMain.EmpMainNr
                End If
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                    sCode = Get100Code(Trim(cbo1.Text))
                    arrField(ubField).Value = Val(Trim(sCode))
                Else
                    sCode = frmMain.EmpNrMain
                    arrField(ubField).Value = Val(Trim(sCode))
                End If
            End If
        Else
            If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                sCode = Get100Code(Trim(cbo3.Text))
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                arrField(ubField).Value = 0
            End If
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '24
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Responsible"
        ' For a new row, Responsible accepts any non-empty cbo1 text, even at index 0, and
        ' otherwise uses frmMain.EmpMainNr. For a saved row, a blank cbo4 or one at index 0 gives
        ' 0.
        If IsNothing(grd("Nr", nRowIndex).Value) Then
            If Trim(cbo1.Text) <> "" Then
                sCode = Get100Code(Trim(cbo1.Text))
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                sCode = frmMain.EmpMainNr
                arrField(ubField).Value = Val(Trim(sCode))
            End If
        Else
            If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                sCode = Get100Code(Trim(cbo4.Text))
                arrField(ubField).Value = Val(Trim(sCode))
            Else
                arrField(ubField).Value = 0
            End If
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '25
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Priority"
        ' A blank cbo5 stores the quoted letter Z as Priority.
        If Trim(cbo5.Text) <> "" Then
            sCode = Get100Code(Trim(cbo5.Text))
        Else
            sCode = "Z"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '26
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Code"
        ' nCTCode is used when it is non-empty; otherwise nTCode is stored. Either way the value
        ' is quoted.
        If nCTCode = "" Then
            arrField(ubField).Value = "'" & F.CheckForQuote(nTCode) & "'"
        Else
            arrField(ubField).Value = "'" & F.CheckForQuote(nCTCode) & "'"
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '27
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "EntryDate"
        ' A row without Nr stamps the current time as EntryDate. Access gets only the day part
        ' through the MM/dd/yyyy pattern, while SQL Server gets whatever g_sDateFormat keeps.
        If IsNothing(grd("Nr", nRowIndex).Value) Then
            sCode = Now.ToString
            If g_nDatabaseType = DatabaseType.Access Then
                ' The backslashes make the slashes literal, so the Access literal keeps
                ' month/day/year with slashes whatever date separator the current culture uses.
                sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sCode))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sCode))), g_sDateFormat) & "')"
            End If
            arrField(ubField).Value = sValue
        Else
            ' A mask whose text still equals sBLMSK was left empty and becomes SQL NULL. Any other
            ' text must parse as a date, or the save stops with the parser's message and focus on
            ' msk0.
            If msk0.Text <> sBLMSK Then
                ' Err is cleared first so the check after the conversion only sees a failure from
                ' Date.Parse or Format here, not an older error swallowed by On Error Resume Next.
                Err.Clear()
                If g_nDatabaseType = DatabaseType.Access Then
                    sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                End If
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                    msk0.Focus()
                    Exit Sub
                End If
                arrField(ubField).Value = sValue
            Else
                arrField(ubField).Value = "NULL"
            End If
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '28
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Deadline"
        ' Deadline follows the same rules as a saved row's EntryDate: a blank mask gives NULL, and
        ' unparsable text stops the save with focus on msk1.
        If msk1.Text <> sBLMSK Then
            Err.Clear()
            If g_nDatabaseType = DatabaseType.Access Then
                sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
            End If
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                msk1.Focus()
                Exit Sub
            End If
            arrField(ubField).Value = sValue
        Else
            arrField(ubField).Value = "NULL"
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '29
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "DateDone"
        ' DateDone follows the same rules and stops with focus on msk2.
        If msk2.Text <> sBLMSK Then
            Err.Clear()
            If g_nDatabaseType = DatabaseType.Access Then
                sValue = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sValue = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
            End If
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                msk2.Focus()
                Exit Sub
            End If
            arrField(ubField).Value = sValue
        Else
            arrField(ubField).Value = "NULL"
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl2
        arrField(ubField).Textbox = txt0

        '29a
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Show"
        ' Show is derived from the DateDone mask: '1' when msk2 holds text other than sBLMSK and
        ' '0' when it is blank, so the two columns stay in step.
        If msk2.Text <> sBLMSK Then
            arrField(ubField).Value = "'1'"
        Else
            arrField(ubField).Value = "'0'"
        End If
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt0

        '30
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Comments"
        ' Rtf returns the rich text markup rather than the plain text, so the formatting is stored
        ' together with the comments.
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt0

        '37
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Expenditure"
        ' The three expenditure fields fall back to "0" and the three cost fields to "0.00". All
        ' six are stored as quoted text with bNum False, and each points at its own textbox for
        ' highlighting.
        If Trim(txt6.Text) <> "" Then
            sCode = Trim(txt6.Text)
        Else
            sCode = "0"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt6

        '38
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "ExpenActual"
        If Trim(txt8.Text) <> "" Then
            sCode = Trim(txt8.Text)
        Else
            sCode = "0"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt8

        '39
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "ExpenRevised"
        If Trim(txt10.Text) <> "" Then
            sCode = Trim(txt10.Text)
        Else
            sCode = "0"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt10

        '40
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "Cost"
        If Trim(txt7.Text) <> "" Then
            sCode = Trim(txt7.Text)
        Else
            sCode = "0.00"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt7

        '41
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "CostActual"
        If Trim(txt9.Text) <> "" Then
            sCode = Trim(txt9.Text)
        Else
            sCode = "0.00"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt9

        '42
        ubField = ubField + 1
        ReDim Preserve arrField(ubField)
        arrField(ubField).Name = "CostRevised"
        If Trim(txt11.Text) <> "" Then
            sCode = Trim(txt11.Text)
        Else
            sCode = "0.00"
        End If
        arrField(ubField).Value = "'" & F.CheckForQuote(Trim(sCode)) & "'"
        arrField(ubField).Validate = False
        arrField(ubField).bNum = False
        arrField(ubField).Label = lbl1
        arrField(ubField).Textbox = txt11

        'Add a new record -or update existing record
        ubWhere = 0
        ' A non-empty Nr means update. Otherwise the record is added with no validation and no
        ' grid refresh, a failed insert shows its error, and bChanged is left as it was.
        If Not IsNothing(grd("Nr", nRowIndex).Value) Then
            ' A Nr cell that holds an empty string also leads to an add rather than an update.
            If grd("Nr", nRowIndex).Value.ToString <> "" Then
                ReDim Preserve arrWhere(ubWhere)
                arrWhere(ubWhere).Name = "Nr"
                ' CInt(Val(...)) reduces the cell to an integer, so the where entry (" = 15" for
                ' Nr 15) and the SELECT below both contain only a number.
                arrWhere(ubWhere).Value = " = " & CInt(Val(Trim(grd("Nr", nRowIndex).Value.ToString)))

                sSQL = "SELECT "
                sSQL = sSQL & "* "
                sSQL = sSQL & "FROM [" & m_sTable & "] "
                sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd("Nr", nRowIndex).Value.ToString))) & ")) "

                ' sSQL reads the existing row by Nr and is passed along with arrField and
                ' arrWhere. On a False result, the branch below reads each field's Err member to
                ' decide which labels turn red.
                If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
                    If bShow Then
                        sMsg = ShowMessage(385)
                        MsgBox(sMsg, vbInformation + vbOKOnly, Me.Text)

                    End If

                    'update entry change in grid result table
                    grd("Title", nRowIndex).Value = txt0.Text
                    grd("Version", nRowIndex).Value = txt1.Text


                    ' The grid shows the cbo4 text under Responsible and its looked-up code under
                    ' InitialsNr; a blank cbo4, or one at index 0, clears both.
                    If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                        grd("Responsible", nRowIndex).Value = cbo4.Text
                        sCode = Get100Code(Trim(cbo4.Text))
                        If sCode <> "" Then
                            grd("InitialsNr", nRowIndex).Value = Trim(sCode)
                        Else
                            grd("InitialsNr", nRowIndex).Value = ""
                        End If
                    Else
                        grd("Responsible", nRowIndex).Value = ""
                        grd("InitialsNr", nRowIndex).Value = ""
                    End If


                    ' Date cells receive the mask text as typed, or an empty string for a blank
                    ' mask, which matches the NULLs written to the table.
                    If msk0.Text <> sBLMSK Then
                        grd("Entry Date", nRowIndex).Value = msk0.Text
                    Else
                        grd("Entry Date", nRowIndex).Value = ""
                    End If


                    If msk1.Text <> sBLMSK Then
                        grd("Deadline", nRowIndex).Value = msk1.Text
                    Else
                        grd("Deadline", nRowIndex).Value = ""
                    End If

                    If msk2.Text <> sBLMSK Then
                        grd("Date Done", nRowIndex).Value = msk2.Text
                    Else
                        grd("Date Done", nRowIndex).Value = ""
                    End If

                    ' UpdateCloseOI receives the raw msk2 text, which is sBLMSK itself when no
                    ' done date was entered.
                    sCode = msk2.Text
                    UpdateCloseOI(sCode)


                    ' bChanged is reset only on this successful-update path.
                    bChanged = False

                Else
                    'Validation failed
                    bValidate = False
                    ' Every label is first reset to black so red marks from an earlier failed save
                    ' do not linger. Then each field with a nonzero Err gets a red label, and the
                    ' first such field's textbox receives focus.
                    For ubField = 0 To UBound(arrField)
                        arrField(ubField).Label.ForeColor = Color.Black
                    Next ubField
                    For ubField = 0 To UBound(arrField)
                        If arrField(ubField).Err <> 0 Then
                            ' An Err of 2 sets bErr100, which appends ShowMessage(191) to the
                            ' general ShowMessage(192) text.
                            If arrField(ubField).Err = 2 Then
                                bErr100 = True
                            End If
                            arrField(ubField).Label.ForeColor = Color.Red
                            If Not bValidate Then
                                arrField(ubField).Textbox.focus()
                            End If
                            bValidate = True
                        End If
                    Next ubField

                    If bValidate Then
                        If bErr100 Then
                            sMsg = ShowMessage(192) & ShowMessage(191)
                        Else
                            sMsg = ShowMessage(192)
                        End If
                        MsgBox(sMsg, vbExclamation + vbOKOnly, Me.Text)
                    ElseIf Err.Number <> 0 Then
                        MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                    End If
                End If
            Else
                'add record
                If Not BLLDF.AddData(1, arrField, m_sTable) Then MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            End If
        Else
            'add record
            If Not BLLDF.AddData(1, arrField, m_sTable) Then MsgBox(Err.Description, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
        End If

        ' Both shared arrays are cleared after a save that reaches this point. The early Exit Sub
        ' paths leave arrField filled until the next call erases it.
        Erase arrField
        Erase arrWhere

    End Sub
End Class
