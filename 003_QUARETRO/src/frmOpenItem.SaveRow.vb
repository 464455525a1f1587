' Turns one row of the grid, together with the form's combo boxes, into a list of column and value
' pairs and writes it to the table named in m_sTable through BLLDF. SaveDataRow fills the
' form-level arrField array one entry at a time. It quotes text values and formats dates for
' either Access or SQL Server, then either updates the row by Nr or inserts it with a newly
' computed OpenItem number. After an insert it reads the new row back so the grid's Nr and Ref Nr
' cells hold the stored values. The outcome is reported through the form-level bSaved flag, and
' update validation failures are shown by turning field labels red.
Option Explicit On

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

#Region "Save Data Row"

    ''' <summary>
    ''' Saves grid row nRow. A row whose Nr cell is set and non-empty is updated by Nr. Any other
    ''' row is inserted with the next OpenItem number. bSaved is False when the title is missing or
    ''' a step fails, and True once a write has been attempted.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)
        ' sCode is a scratch string reused for each combo code and at the end for the Date Done
        ' text. nCount is reused three times: as the arrField index, then as the arrWhere index,
        ' then as the loop counter over failed fields.
        Dim sMsg As String, sKey As String
        Dim nCount As Integer, nNumRecords As Integer
        Dim nOpenItem As Integer
        Dim sCode As String, sDate As String
        Dim dv As DataView
        Dim bError As Boolean, bShowError As Boolean
        Dim arrTemp() As String

        sCode = String.Empty
        sDate = String.Empty
        dv = Nothing

        Try

            'Title
            arrField = Nothing
            ' arrField is shared at form level and passed whole to BLLDF. It is emptied first and
            ' then grown one slot at a time with ReDim Preserve, so after each ReDim the entry at
            ' nCount is the new, empty one to fill.
            nCount = 0
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Title"
            ' A missing or blank Title stops the save before anything is written. Otherwise the
            ' trimmed title passes through F.CheckForQuote and is wrapped in single quotes, so abc
            ' is sent as 'abc'.
            If Not IsNothing(grd("Title", nRow).Value) AndAlso Trim(grd("Title", nRow).Value.ToString) <> "" Then
                scode = F.CheckForQuote(Trim(grd("Title", nRow).Value.ToString))
                arrField(nCount).Value = "'" & F.CheckForQuote(Trim(grd("Title", nRow).Value.ToString)) & "'"
            Else
                MsgBox(ShowMessage(491), MsgBoxStyle.Information, ShowMessage(391))
                bSaved = False
                Exit Sub
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl1 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Responsible
            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Responsible"
            ' An empty or null InitialsNr cell stores 0 as the responsible person.
            If Not IsNothing(grd("InitialsNr", nRow).Value) Then
                ' Val reads only the leading number, so a cell text of 12 gives 12 and a
                ' non-numeric text gives 0.
                arrField(nCount).Value = Val(F.CheckForQuote(Trim(grd("InitialsNr", nRow).Value.ToString)))
            Else

                arrField(nCount).Value = 0
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Requestor
            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Requestor"
            ' A new row (no Nr, or an empty one) defaults the requestor to the logged-in employee.
            ' An existing row stores 0 instead. In both cases the first combo entry counts as no
            ' selection.
            If IsNothing(grd("Nr", nRow).Value) OrElse grd("Nr", nRow).Value.ToString = "" Then
                If cbo10.Text <> "" And cbo10.SelectedIndex <> 0 Then
                    ' The combo entry holds a display part and a code separated by a run of 100
                    ' spaces, and arrTemp(1) is the part after it. For example, text, then 100
                    ' spaces, then 17 gives 17. An entry without that separator raises an index
                    ' error, which ends in the Catch.
                    arrTemp = Split(cbo10.Text, Space(100))
                    scode = arrTemp(1).ToString
                Else
                    scode = CStr(frmMain.EmpMainNr)
                End If
                arrField(nCount).Value = Val(Trim(scode))
            Else
                ' For an existing row the code comes from Get100Code instead of Split. An empty
                ' combo or its first entry writes 0, not the logged-in employee.
                If Trim(cbo10.Text) <> "" And cbo10.SelectedIndex <> 0 Then
                    scode = Get100Code(Trim(cbo10.Text))
                    arrField(nCount).Value = Val(Trim(scode))
                Else
                    arrField(nCount).Value = 0
                End If
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value


            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Priority"

            ' The emptiness test uses the untrimmed text. An empty priority combo stores the
            ' letter 'Z', and any other text stores the code Get100Code returns, in quotes.
            If (cbo9.Text) <> "" Then
                scode = Get100Code(Trim(cbo9.Text))
            Else
                scode = "Z"
            End If
            arrField(nCount).Value = "'" & Trim(scode) & "'"
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value


            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Code"
            ' The Code column always gets nCTCode as quoted text, whatever the grid row holds.
            arrField(nCount).Value = "'" & nCTCode & "'"
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Entry Date
            If Not IsNothing(grd("Entry Date", nRow).Value) Then
                ' Each date column is added only when its cell holds text, so a blank date is left
                ' out of the field list and, on update, that column is not written. Date.Parse
                ' reads the cell with the current culture, and text it cannot parse throws into
                ' the Catch, leaving bSaved False.
                If grd("Entry Date", nRow).Value.ToString <> "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        ' The escaped slashes in MM\/dd\/yyyy force a literal slash, so the Access
                        ' literal is month/day/year whatever the regional separator. SQL Server
                        ' gets a CONVERT(DATETIME, ...) call in the format held by g_sDateFormat.
                        sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Entry Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Entry Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nCount = nCount + 1
                    ReDim Preserve arrField(nCount)
                    arrField(nCount).Name = "EntryDate"
                    arrField(nCount).Value = sDate
                    arrField(nCount).Validate = False
                    arrField(nCount).bNum = False
                    arrField(nCount).Label = lbl2 'Caption
                    arrField(nCount).Textbox = txt0 'Field Value
                End If
            End If

            'Due Date
            If Not IsNothing(grd("Due Date", nRow).Value) Then
                ' Same rule as Entry Date: the column is added only for a non-empty cell and is
                ' formatted per database type.
                If grd("Due Date", nRow).Value.ToString <> "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Due Date", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Due Date", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nCount = nCount + 1
                    ReDim Preserve arrField(nCount)
                    arrField(nCount).Name = "DueDate"
                    arrField(nCount).Value = sDate
                    arrField(nCount).Validate = False
                    arrField(nCount).bNum = False
                    arrField(nCount).Label = lbl2 'Caption
                    arrField(nCount).Textbox = txt0 'Field Value
                End If
            End If


            'Date Done
            If Not IsNothing(grd("Date Done", nRow).Value) Then
                ' Same rule as the other dates, but a present Date Done also triggers
                ' UpdateCloseCR below.
                If grd("Date Done", nRow).Value.ToString <> "" Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Date Done", nRow).Value.ToString))), "MM\/dd\/yyyy") & "#"
                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd("Date Done", nRow).Value.ToString))), g_sDateFormat) & "')"
                    End If
                    nCount = nCount + 1
                    ReDim Preserve arrField(nCount)
                    arrField(nCount).Name = "DateDone"
                    arrField(nCount).Value = sDate
                    arrField(nCount).Validate = False
                    arrField(nCount).bNum = False
                    arrField(nCount).Label = lbl2 'Caption
                    arrField(nCount).Textbox = txt0 'Field Value

                    ' UpdateCloseCR receives the raw Date Done cell text and runs before the row
                    ' is written. It therefore happens even if the later update fails validation
                    ' or throws.
                    sCode = grd("Date Done", nRow).Value.ToString
                    UpdateCloseCR(sCode)

                End If
            End If

            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Show"
            ' Show mirrors Date Done: '1' when a done date is present, and '0' when the cell is
            ' null or empty.
            If Not IsNothing(grd("Date Done", nRow).Value) Then
                If grd("Date Done", nRow).Value.ToString <> "" Then
                    arrField(nCount).Value = "'1'"
                Else
                    arrField(nCount).Value = "'0'"
                End If
            Else
                arrField(nCount).Value = "'0'"
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl1 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Category Code
            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Category"
            ' Category and Phase treat an empty combo or its first entry (index 0) as no selection
            ' and store 0. Otherwise they store Val of the returned code, so a code of 5 stores 5.
            If Trim(cbo7.Text) <> "" And cbo7.SelectedIndex <> 0 Then
                scode = Get100Code(Trim(cbo7.Text))
                arrField(nCount).Value = Val(Trim(scode))
            Else
                arrField(nCount).Value = 0
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Phase Code
            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Phase"
            If Trim(cbo8.Text) <> "" And cbo8.SelectedIndex <> 0 Then
                scode = Get100Code(Trim(cbo8.Text))
                arrField(nCount).Value = Val(Trim(scode))
            Else
                arrField(nCount).Value = 0
            End If
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value

            'Version Code
            nCount = nCount + 1
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = "Version"
            ' Unlike the other combos, Version compares SelectedIndex with -1, so the first entry
            ' counts as a real choice. No selection stores an empty quoted string.
            If Trim(cbo13.Text) <> "" And cbo13.SelectedIndex <> -1 Then
                scode = Get100Code(Trim(cbo13.Text))
                scode = Trim(scode)
            Else
                scode = ""
            End If
            arrField(nCount).Value = "'" & Trim(scode) & "'"
            arrField(nCount).Validate = False
            arrField(nCount).bNum = False
            arrField(nCount).Label = lbl2 'Caption
            arrField(nCount).Textbox = txt0 'Field Value


            ' The OpenItem number is assigned only to new rows, whose Nr is missing or empty. It is
            ' the highest existing value plus one, so a top value of 41 gives 42, and the first
            ' item gets 1.
            If IsNothing(grd("Nr", nRow).Value) OrElse grd("Nr", nRow).Value.ToString = "" Then
                'Open Item
                nCount = nCount + 1
                ReDim Preserve arrField(nCount)
                arrField(nCount).Name = "OpenItem"
                ' The query built by CreateSQLTopOpenItem runs through BLLDF, and only the first
                ' returned row's OpenItem column is read. objTempBLL is typed Object, so
                ' DefaultView is reached by late binding.
                sKey = CreateSQLTopOpenItem("Open Item")
                Dim objTempBLL As Object
                objTempBLL = BLLDF.ExecuteDataTable(1, sKey)

                dv = objTempBLL.DefaultView
                If dv.Count <> 0 Then
                    nOpenItem = Val(dv.Item(0).Item("OpenItem").ToString.Trim)
                End If
                nOpenItem = nOpenItem + 1
                arrField(nCount).Value = nOpenItem
                arrField(nCount).Validate = False
                arrField(nCount).bNum = False
                arrField(nCount).Label = lbl1 'Caption
                arrField(nCount).Textbox = txt0 'Field Value
                sKey = ""
            End If
            ' nCount goes back to 0 so it can index arrWhere.
            nCount = 0


            If Not IsNothing(grd("Nr", nRow).Value) Then
                If grd("Nr", nRow).Value.ToString <> "" Then
                    ' An existing row gets a single where entry of the form Nr = n. Val and then
                    ' CInt turn a cell such as 42 into 42, and the same number is used in the
                    ' SELECT passed as sMsg.
                    ReDim Preserve arrWhere(nCount)
                    arrWhere(nCount).Name = "Nr"
                    arrWhere(nCount).Value = " = " & CInt(Val(Trim(grd("Nr", nRow).Value.ToString)))

                    sMsg = "SELECT "
                    sMsg = sMsg & "[" & m_sTable & "].[Nr] "
                    sMsg = sMsg & "FROM [" & m_sTable & "] "
                    sMsg = sMsg & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd("Nr", nRow).Value.ToString))) & ")) "

                    ' A True result needs nothing more. On False, each field's label is reset to
                    ' black and those with a nonzero Err turn red. An Err of 2 adds message 191
                    ' after message 192.
                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sMsg) Then

                    Else
                        bError = False
                        For nCount = 0 To UBound(arrField)
                            arrField(nCount).Label.ForeColor = Color.Black 'Reset color on form
                            If arrField(nCount).Err <> 0 Then
                                If arrField(nCount).Err = 2 Then
                                    bShowError = True
                                End If
                                arrField(nCount).Label.ForeColor = Color.Red
                                If bError = False Then
                                    ' Every field was given txt0 as its Textbox, so this focus
                                    ' always lands on txt0.
                                    arrField(nCount).Textbox.focus()
                                End If
                                bError = True
                            End If
                        Next
                        If bError Then
                            If bShowError Then
                                sKey = ShowMessage(192) & ShowMessage(191)
                            Else
                                sKey = ShowMessage(192)
                            End If
                            MsgBox(sKey, MsgBoxStyle.Exclamation, Text)
                        End If
                    End If
                Else
                    ' A row whose Nr cell exists but is empty is inserted the same way as one
                    ' whose Nr is null.
                    BLLDF.AddData(1, arrField, m_sTable)
                    txtNr.Text = CStr(nOpenItem)
                    sMsg = "SELECT * FROM [Open Item] WHERE Openitem = " & nOpenItem & ""

                    dv = Nothing
                    dv = New DataView
                    ' The new row is read back by its OpenItem number. Its Nr goes to the grid's
                    ' Nr cell, so a later save of the same row takes the update path, and Ref Nr
                    ' shows the OpenItem number. If nothing is found, Nr gets the OpenItem number
                    ' and Ref Nr gets 0.
                    dv = BLLDF.executedatatable(1, sMsg).defaultview
                    If dv.Count > 0 Then
                        nOpenItem = dv.Item(0)("Nr")
                        nNumRecords = dv.Item(0)("OpenItem")
                    End If
                    grd("Nr", nRow).Value = nOpenItem
                    grd("Ref Nr", nRow).Value = nNumRecords

                End If
            Else
                ' Insert path for a null Nr cell, with the same read-back steps as the empty-Nr
                ' branch above.
                BLLDF.AddData(1, arrField, m_sTable)
                txtNr.Text = CStr(nOpenItem)
                sMsg = "SELECT * FROM [Open Item] WHERE Openitem = " & nOpenItem & ""

                dv = Nothing
                dv = New DataView
                dv = BLLDF.executedatatable(1, sMsg).defaultview
                If dv.Count > 0 Then
                    nOpenItem = dv.Item(0)("Nr")
                    nNumRecords = dv.Item(0)("OpenItem")
                End If
                grd("Nr", nRow).Value = nOpenItem
                grd("Ref Nr", nRow).Value = nNumRecords

            End If

            ' Both shared arrays are released after a normal finish. After an exception they stay
            ' as built until the next call clears arrField at its start.
            arrField = Nothing
            arrWhere = Nothing
            bSaved = True

        Catch ex As Exception
            ' Any exception, such as a failed date parse, a missing combo separator or a database
            ' error, is shown by its message and leaves bSaved False. Steps already done, such as
            ' UpdateCloseCR, are not undone.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            bSaved = False
        End Try

    End Sub
#End Region


End Class
