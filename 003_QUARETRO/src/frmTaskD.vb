' Lets the user view and edit one row of the Task table, picked by the number in txt0. Load fills
' the three combos, captures the blank mask text into sBLMSK and calls ShowData, which clears the
' form, runs CreateSQL and copies the first returned row into the text, mask, rich text, combo and
' check controls. Every change handler enables cmd1, and cmd1 calls SaveData. SaveData turns the
' controls into the shared arrField array and then either updates the row and refreshes frmTask's
' grid, or adds a new row. sBLMSK must be set in Load before SaveData runs, because SaveData
' compares each mask against it.
Imports mivelorDeclares.innGlobal
Imports fenmeTia.General
Imports QUARETRO.modServiceDeclares
Imports QUARETRO.modShowFunctions
Imports QUARETRO.modMiscFunction01
Imports QUARETRO.modLanguage
Public Class frmTaskD

#Region "Declarations and Procedures"
    ''' <summary>
    ''' Holds the text an empty masked box shows; SaveData writes NULL for any date box whose text
    ''' still equals it.
    ''' </summary>
    Dim sBLMSK As String
    ''' <summary>
    ''' Table name used both in the SELECT text built here and in the update and add calls, so
    ''' changing it retargets all of them together.
    ''' </summary>
    Private m_sTable As String = "Task"

#End Region

#Region "Ok, Cancel"

    ''' <summary>
    ''' Closes without saving; nothing in arrField or the database is touched.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub

#End Region

#Region "Lookup"

    ''' <summary>
    ''' One handler serves all six lookup buttons; the button name picks the box, with lkpN paired
    ''' to msk(N-1).
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp6.Click, lkp5.Click, lkp4.Click, lkp3.Click, lkp2.Click, lkp1.Click
        Select Case CType(sender, System.Windows.Forms.Button).Name
            Case "lkp1"
                DateLookup(Me.msk0)
            Case "lkp2"
                DateLookup(Me.msk1)
            Case "lkp3"
                DateLookup(Me.msk2)
            Case "lkp4"
                DateLookup(Me.msk3)
            Case "lkp5"
                DateLookup(Me.msk4)
            Case "lkp6"
                DateLookup(Me.msk5)
        End Select
    End Sub

#End Region

#Region "For Masked Textboxes"
    ''' <summary>
    ''' Keys outside the allowed set get SuppressKeyPress, so they never reach the control; digits
    ''' from either key row, Home, End, the arrows, Backspace, Delete and the period keys pass.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt3.KeyDown, txt2.KeyDown, txt5.KeyDown, txt4.KeyDown, txt6.KeyDown, txt7.KeyDown, msk1.KeyDown, msk0.KeyDown, msk3.KeyDown, msk2.KeyDown
        Try
            If (e.KeyValue >= Keys.D0 And e.KeyValue <= Keys.D9) _
            Or (e.KeyValue >= Keys.NumPad0 And e.KeyValue <= Keys.NumPad9) _
            Or e.KeyCode = Keys.End Or e.KeyCode = Keys.Home _
            Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right _
            Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete _
            Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Then
                'do nothing, allow use of backspace, delete, end, home, left and right arrow keys, numeric keypad numbers and standard numbers on keyboard as well as period
            Else
                e.SuppressKeyPress = True
            End If

            ' The cast succeeds only for the msk senders; for txt2 to txt7 it throws, and the
            ' empty Catch ends the handler after the key filter above has already applied, so only
            ' msk0 to msk3 open DateLookup, and they do so on every key down.
            Select Case CShort(F.Right(CType(sender, System.Windows.Forms.MaskedTextBox).Name, 1))
                Case 0
                    DateLookup(msk0)
                Case 1
                    DateLookup(msk1)
                Case 2
                    DateLookup(msk2)
                Case 3
                    DateLookup(msk3)
                Case 4
                    DateLookup(msk4)
                Case 5
                    DateLookup(msk5)
            End Select
        Catch exp As Exception
        End Try
    End Sub
    'Purpose:       event for masked textbox
    '               disallows keystrokes but that are numerical (above, numeric keypad) and allows 
    '               those needed to delete etc
    'Parameters:    sender = contains data on triggering control
    '               e - event

    Private Sub msk4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk5.KeyDown, msk4.KeyDown
        ' msk4 and msk5 are not in the numeric key filter, so every key passes there and any key
        ' down opens DateLookup for that box.
        Dim n As Short
        Try
            n = F.Right(CType(sender, System.Windows.Forms.MaskedTextBox).Name, 1)
            Select Case n
                Case 4
                    DateLookup(msk4)
                Case 5
                    DateLookup(msk5)
            End Select
        Catch exp As Exception
        End Try
    End Sub
    'Purpose:       event for masked textbox
    '               Opens the date lookup
    'Parameters:    sender = contains data on triggering control
    '               e - event

#End Region

#Region "Command Save Entry"

    ''' <summary>
    ''' Selects the whole mask on focus or click, so the digits typed next replace the entire date
    ''' rather than being inserted into it.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk0.Click, msk1.GotFocus, msk2.GotFocus, msk1.Click, msk2.Click, msk3.Click, msk3.GotFocus, msk4.Click, msk4.GotFocus, msk5.Click, msk5.GotFocus
        Dim mskTemp As New MaskedTextBox
        mskTemp = CType(sender, System.Windows.Forms.MaskedTextBox)
        mskTemp.SelectAll()
    End Sub
    ''' <summary>
    ''' Enabled only after one of the change handlers has fired, since Load leaves it disabled.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Builds one arrField entry per column. Each Value is already SQL literal text: quoted
    ''' strings, numbers from Val, date literals for the current database type, or NULL. Any
    ''' exception, such as a date Date.Parse cannot read, is caught by the final Catch, so
    ''' nothing is saved and its message is shown.
    ''' </summary>
    Public Sub SaveData()
        ' Reused by every date field; each non-blank branch below assigns it before it is stored.
        Dim sDate01 As String = String.Empty
        ' Despite its prefix this is a flag, set when any field comes back from the update with
        ' Err 2.
        Dim sStr01 As Boolean
        Dim sSql02 As String
        Dim bErr As Boolean
        Dim sMsg As String
        Dim i As Integer
        Dim lActRow As Integer
        Dim sCode As String = String.Empty
        Try
            ' start filling the array with values and validation criteria
            arrField = Nothing
            ' Starts at index 0; each block grows the array by one with ReDim Preserve, so entry
            ' order is the column order handed to the data calls.
            i = 0

            ReDim Preserve arrField(i)
            arrField(i).Name = "Description"
            ' Text columns are sent as single-quoted literals, trimmed of outer spaces first.
            arrField(i).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt1
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Responsible"
            ' An empty combo stores 0; otherwise the code from Get100Code goes through Val, so
            ' "12" becomes 12 and a non-numeric code becomes 0.
            If Trim(cbo0.Text) <> "" Then
                sCode = Get100Code(Trim(cbo0.Text))
                arrField(i).Value = Val(Trim(sCode))
            Else
                arrField(i).Value = 0
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "ManHoursIS"
            ' Val reads only the leading number: "12.5" gives 12.5, "7h" gives 7 and "" gives 0.
            ' Val always treats the period as the decimal point, which matches the period keys the
            ' key filter allows.
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt2.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt1
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "ManHoursTarget"
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt3.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt2
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "CostIS"
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt4.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt3
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "CostTarget"
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt5.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt4
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "RevisedExpenditure"
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt7.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt5
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "RevisedCost"
            arrField(i).Value = Val(F.CheckForQuote(Trim(txt6.Text)))
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt6
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "EnteredBy"
            If Trim(cbo1.Text) <> "" Then
                sCode = Get100Code(Trim(cbo1.Text))
                arrField(i).Value = Val(Trim(sCode))
            Else
                arrField(i).Value = 0
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "EditedBy"
            If Trim(cbo2.Text) <> "" Then
                sCode = Get100Code(Trim(cbo2.Text))
                arrField(i).Value = Val(Trim(sCode))
            Else
                arrField(i).Value = 0
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "EntryDate"
            ' A mask still showing its blank text stores the unquoted word NULL, which clears the
            ' column.
            If msk0.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    ' Access takes dates between # signs; the backslash makes the slash literal,
                    ' so month, day and year are always slash-separated whatever the culture's
                    ' date separator.
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' SQL Server gets a quoted string inside CONVERT(DATETIME, ...) in
                    ' g_sDateFormat, the same format ShowData uses to display dates. Date.Parse
                    ' reads the mask with the current culture.
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "PlannedEndDate"
            If msk1.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1


            ReDim Preserve arrField(i)
            arrField(i).Name = "ActualEndDate"
            If msk2.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Deadline"
            If msk3.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "RevisedDueDate"
            If msk4.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk4.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk4.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "DateEdited"
            If msk5.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate01 = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk5.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate01 = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk5.Text))), g_sDateFormat) & "')"
                End If
                arrField(i).Value = sDate01
            Else
                arrField(i).Value = "NULL"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Introduction"
            ' Introduction is saved from Rtf, so its formatting is kept; the two notes below are
            ' saved from Text as plain text, and ShowData's brace test tells the two kinds apart
            ' on load.
            arrField(i).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "DeliverableDescription"
            arrField(i).Value = "'" & F.CheckForQuote(Trim(rtf1.Text)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "TaskDescription"
            arrField(i).Value = "'" & F.CheckForQuote(Trim(rtf2.Text)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt0
            i = i + 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Show"
            ' Stored as a quoted '1' or '0'; ShowData treats any stored value other than "" or "0"
            ' as checked.
            If chk0.Checked = True Then
                arrField(i).Value = "'1'"
            Else
                arrField(i).Value = "'0'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl1
            arrField(i).Textbox = txt0
            ' The index is reset to 0 and reused for arrWhere; arrField now holds 20 entries,
            ' indexes 0 to 19.
            i = 0

            ' txt0 is filled only by ShowData when a row was found, so a number there means update
            ' and an empty box means add.
            If txt0.Text <> "" Then 'there is a task Nr, therefore update
                'fill also arrWhere for Update
                ReDim Preserve arrWhere(i)
                arrWhere(i).Name = "Nr"
                ' The where value carries its own operator: a Nr of 42 gives " = 42".
                arrWhere(i).Value = " = " & Val(Trim(txt0.Text))

                ' Selects the row being updated by Nr; it is handed to UpdateDataWithValidation
                ' alongside the field and where arrays.
                sSql02 = "SELECT "
                sSql02 = sSql02 & "[" & m_sTable & "].[Nr] "
                sSql02 = sSql02 & "FROM [" & m_sTable & "] "
                sSql02 = sSql02 & "WHERE (([" & m_sTable & "].[Nr]=" & Val(Trim(txt0.Text)) & ")) "
                ' On success the list form is reloaded and the same grid position is reselected
                ' before this form closes.
                If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSql02) Then
                    ' The index is read before ShowData repopulates the grid. If row 3 was
                    ' current, the Nr cell of row 3 is made current, that row is selected and its
                    ' details are shown, so the row is matched by position, not by Nr.
                    lActRow = QUARETRO.frmTask.grd.CurrentRow.Index
                    QUARETRO.frmTask.ShowData()
                    QUARETRO.frmTask.grd.CurrentCell = QUARETRO.frmTask.grd("Nr", lActRow)
                    QUARETRO.frmTask.grd.Rows(lActRow).Selected = True
                    QUARETRO.frmTask.ShowDetails(lActRow)
                    Close()
                Else
                    ' Every label is reset to black, and each field with a nonzero Err turns red;
                    ' only the first such field gets focus because bErr is still False when it is
                    ' reached.
                    bErr = False
                    For i = 0 To UBound(arrField)
                        arrField(i).Label.ForeColor = Color.Black
                        If arrField(i).Err <> 0 Then
                            If arrField(i).Err = 2 Then
                                sStr01 = True
                            End If
                            arrField(i).Label.ForeColor = Color.Red
                            If Not bErr Then arrField(i).Textbox.focus()
                            bErr = True
                        End If
                    Next i
                    If bErr Then
                        If sStr01 Then
                            ' Message 192 is always shown on failure; 191 is appended when any
                            ' field reported Err 2.
                            sMsg = ShowMessage(192) & ShowMessage(191)
                        Else
                            sMsg = ShowMessage(192)
                        End If
                        MsgBox(sMsg, MsgBoxStyle.Exclamation, Text)
                    End If
                End If
            Else  'Add
                ' The add path calls AddData and closes; unlike the update path it touches no
                ' frmTask controls.
                BLLDF.AddData(1, arrField, m_sTable)
                Me.Close()
            End If
            ' Both shared arrays are emptied after either path, so they carry nothing into the
            ' next save.
            arrField = Nothing
            arrWhere = Nothing
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

#End Region

#Region "Form Control"
    ''' <summary>
    ''' The combos are filled before ShowData so that the texts it assigns match their lists.
    ''' </summary>
    Private Sub frmActivities_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        ' mskBlank is never written here, so its text stands for an untouched mask for the life of
        ' the form.
        sBLMSK = mskBlank.Text
        ShowCombo(cbo0, 1, False, "")
        ShowCombo(cbo1, 1, False, "")
        ShowCombo(cbo2, 1, False, "")
        ShowData()
        ' Must stay last: the assignments inside ShowData fire the TextChanged and CheckedChanged
        ' handlers, which enable cmd1.
        cmd1.Enabled = False
    End Sub

    Private Sub cbo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click, cbo2.Click
        ' Select(0, 0) collapses the text selection to the start, so the combo text is not left
        ' highlighted; the same is done on focus and on mouse capture change.
        CType(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, cbo1.GotFocus, cbo2.GotFocus
        CType(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged, cbo2.MouseCaptureChanged
        CType(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo2.SelectedIndexChanged
        Try
            ' After a pick, focus moves forward to the next tab-stop control, searching nested
            ' containers and wrapping at the end, and Save is enabled.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            Me.cmd1.Enabled = True
        Catch exp As Exception
        End Try
    End Sub
    '               combo selected index changed allows tab to go to next control
    '               only done in combo since if done in textbox search does not work properly
    'Purpose:       event
    'Parameters:    sender = contains data on triggering control
    '               e - event

#End Region

#Region "Data"
    ''' <summary>
    ''' Val makes the number unquoted: an empty txt0 gives 0, so the query asks for Nr = 0. If
    ''' building fails, an empty string is returned.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sStr01 As String = String.Empty
        Try

            sStr01 = "SELECT * FROM [" & m_sTable & "] "
            sStr01 = sStr01 & "WHERE (Nr = " & Val(Trim(txt0.Text)) & ") "
            sStr01 = sStr01 & "ORDER By Nr;"
        Catch exp As Exception
        End Try

        CreateSQL = sStr01
    End Function

    ''' <summary>
    ''' Reloads the form from the row whose Nr is in txt0; only the first returned row is used.
    ''' </summary>
    Private Sub ShowData()

        Dim dvData As DataView = Nothing
        Dim sStr01 As String = String.Empty
        Dim sStrTemp As String
        Dim sSql02 As String
        Dim sCde As String = String.Empty
        Try
            ClearForm()
            sSql02 = CreateSQL()
            dvData = BLLDF.ExecuteDataTable(1, sSql02).DefaultView
            ' With no rows every field stays cleared; ClearForm leaves txt0 as it was.
            If dvData.Count <> 0 Then
                With dvData.Item(0)
                    txt0.Text = .Item("Nr").ToString
                    ' A DBNull column gives "" from ToString, so the mask stays blank; any other
                    ' value goes through CDate and is shown in g_sDateFormat.
                    If .Item("EntryDate").ToString <> "" Then msk0.Text = Format(CDate(.Item("EntryDate").ToString), g_sDateFormat)
                    If .Item("PlannedEndDate").ToString <> "" Then msk1.Text = Format(CDate(.Item("PlannedEndDate").ToString), g_sDateFormat)
                    If .Item("ActualEndDate").ToString <> "" Then msk2.Text = Format(CDate(.Item("ActualEndDate").ToString), g_sDateFormat)
                    If .Item("Deadline").ToString <> "" Then msk3.Text = Format(CDate(.Item("Deadline").ToString), g_sDateFormat)
                    If .Item("RevisedDueDate").ToString <> "" Then msk4.Text = Format(CDate(.Item("RevisedDueDate").ToString), g_sDateFormat)
                    If .Item("DateEdited").ToString <> "" Then msk5.Text = Format(CDate(.Item("DateEdited").ToString), g_sDateFormat)

                    If .Item("Introduction").ToString <> "" Then
                        sStrTemp = Trim(CStr(.Item("Introduction").ToString))
                        If Len(sStrTemp) >= 3 Then
                            ' A note is loaded as RTF only when it opens with "{" and ends with "}"
                            ' before its line end (CR LF, or LF as Mono writes it). Anything else,
                            ' including text shorter than three characters, is loaded as plain text.
                            If sStrTemp.Substring(0, 1) = "{" And sStrTemp.TrimEnd(vbCr, vbLf).EndsWith("}") Then
                                rtf0.Rtf = .Item("Introduction").ToString
                            Else
                                ' Plain text is turned into RTF by assigning it to
                                ' frmMain.rtf.Text and reading back its Rtf, which rtf0.Rtf
                                ' accepts; whatever frmMain.rtf held before is overwritten.
                                frmMain.rtf.Text = .Item("Introduction").ToString
                                rtf0.Rtf = frmMain.rtf.Rtf
                            End If
                        Else
                            frmMain.rtf.Text = .Item("Introduction").ToString
                            rtf0.Rtf = frmMain.rtf.Rtf
                        End If
                    End If
                    If .Item("DeliverableDescription").ToString <> "" Then
                        sStrTemp = CStr(.Item("DeliverableDescription").ToString)
                        If Len(sStrTemp) >= 3 Then
                            If sStrTemp.Substring(0, 1) = "{" And sStrTemp.TrimEnd(vbCr, vbLf).EndsWith("}") Then
                                rtf1.Rtf = .Item("DeliverableDescription").ToString
                            Else
                                frmMain.rtf.Text = .Item("DeliverableDescription").ToString
                                rtf1.Rtf = frmMain.rtf.Rtf
                            End If
                        Else
                            frmMain.rtf.Text = .Item("DeliverableDescription").ToString
                            rtf1.Rtf = frmMain.rtf.Rtf
                        End If
                    End If
                    If .Item("TaskDescription").ToString <> "" Then
                        sStrTemp = CStr(.Item("TaskDescription").ToString)
                        If Len(sStrTemp) >= 3 Then
                            If sStrTemp.Substring(0, 1) = "{" And sStrTemp.TrimEnd(vbCr, vbLf).EndsWith("}") Then
                                rtf2.Rtf = .Item("TaskDescription").ToString
                            Else
                                frmMain.rtf.Text = .Item("TaskDescription").ToString
                                rtf2.Rtf = frmMain.rtf.Rtf
                            End If
                        Else
                            frmMain.rtf.Text = .Item("TaskDescription").ToString
                            rtf2.Rtf = frmMain.rtf.Rtf
                        End If
                    End If

                    ' Empty or "0" values are skipped, so a stored zero shows as a blank box; on
                    ' save Val("") writes 0 back, so the round trip keeps the value.
                    If .Item("Description").ToString <> "" And .Item("Description").ToString <> "0" Then txt1.Text = .Item("Description").ToString
                    If .Item("ManHoursIS").ToString <> "" And .Item("ManHoursIS").ToString <> "0" Then txt2.Text = .Item("ManHoursIS").ToString
                    If .Item("ManHoursTarget").ToString <> "" And .Item("ManHoursTarget").ToString <> "0" Then txt3.Text = .Item("ManHoursTarget").ToString
                    If .Item("CostIS").ToString <> "" And .Item("CostIS").ToString <> "0" Then txt4.Text = .Item("CostIS").ToString
                    If .Item("CostTarget").ToString <> "" And .Item("CostTarget").ToString <> "0" Then txt5.Text = .Item("CostTarget").ToString
                    If .Item("RevisedCost").ToString <> "" And .Item("RevisedCost").ToString <> "0" Then txt6.Text = .Item("RevisedCost").ToString
                    If .Item("RevisedExpenditure").ToString <> "" And .Item("RevisedExpenditure").ToString <> "0" Then txt7.Text = .Item("RevisedExpenditure").ToString
                    If .Item("Responsible").ToString <> "" And .Item("Responsible").ToString <> "0" Then
                        ' Get4Combo turns the stored number back into combo text, the reverse of
                        ' the Get100Code call in SaveData.
                        sCde = Get4Combo(.Item("Responsible"), 1)
                        cbo0.Text = sCde
                    End If
                    If .Item("EnteredBy").ToString <> "" And .Item("EnteredBy").ToString <> "0" Then
                        sCde = Get4Combo(.Item("EnteredBy"), 1)
                        cbo1.Text = sCde
                    End If
                    If .Item("EditedBy").ToString <> "" And .Item("EditedBy").ToString <> "0" Then
                        sCde = Get4Combo(.Item("EditedBy"), 1)
                        cbo2.Text = sCde
                    End If
                    ' Any stored value other than "" or "0" checks the box, matching the '1' and
                    ' '0' that SaveData writes.
                    If .Item("Show").ToString <> "" And .Item("Show").ToString <> "0" Then
                        chk0.Checked = True
                    Else
                        chk0.Checked = False
                    End If

                    txt1.Focus()
                End With
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, Text)
            ' BeginInvoke posts Close to the message queue, so the form closes after the current
            ' handler, such as Load, returns rather than inside it.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub
    ''' <summary>
    ''' Leaves txt0 and chk0 untouched; txt0 must keep the row number because CreateSQL reads it
    ''' right after this call.
    ''' </summary>
    Private Sub ClearForm()
        txt1.Text = ""
        txt2.Text = ""
        txt3.Text = ""
        txt4.Text = ""
        txt5.Text = ""
        txt6.Text = ""
        txt7.Text = ""
        msk0.Text = ""
        msk1.Text = ""
        msk2.Text = ""
        msk3.Text = ""
        msk4.Text = ""
        msk5.Text = ""
        rtf0.Text = ""
        rtf1.Text = ""
        rtf2.Text = ""
        cbo0.Text = ""
        cbo1.Text = ""
        cbo2.Text = ""
        txt1.Focus()
    End Sub
#End Region

#Region "Activate SAVE"

    ''' <summary>
    ''' Any edit enables Save; Load disables it again once its own assignments have fired these
    ''' handlers.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, txt5.TextChanged, txt6.TextChanged, txt7.TextChanged
        Try
            cmd1.Enabled = True
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fires for every text change, including those from DateLookup and from ShowData during Load.
    ''' </summary>
    Private Sub msk0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk0.TextChanged, msk1.TextChanged, msk2.TextChanged, msk3.TextChanged, msk4.TextChanged, msk5.TextChanged
        Try
            cmd1.Enabled = True
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Covers all three rich text boxes, so a change in any note enables Save.
    ''' </summary>
    Private Sub rtf0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtf0.TextChanged, rtf1.TextChanged, rtf2.TextChanged
        Try
            cmd1.Enabled = True
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggling Show enables Save just as the text edits do.
    ''' </summary>
    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        Try
            cmd1.Enabled = True
        Catch exp As Exception
        End Try
    End Sub
#End Region

End Class
