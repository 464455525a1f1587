''' <summary>
''' Adds or edits one row of the code table named by m_sTable, in which Kind 0 rows are systems and
''' rows of Kind 1 to 3 each sit under a parent one Kind higher up. ShowCombo fills three parent
''' lists, one per parent Kind, and ShowRecord loads an existing row (m_lNr above zero) and selects
''' its parent. The option pairs opt3/opt0, opt4/opt1 and opt5/opt2 tie each parent list to the Kind
''' of the row being saved, and the handlers keep each pair checked together while enabling cmd0
''' only when there is something to save. cmd0 validates the code and rejects duplicates through
''' ReturnFilterCode, then AddLeiferumfangDel builds the field list from the chosen parent and
''' inserts or updates the row.
''' </summary>
Public Class frmtvGroup
    ''' <summary>
    ''' Name of the table that every query reads and writes; it is placed in brackets in the SQL
    ''' text.
    ''' </summary>
    Public m_sTable As String = ""
    ''' <summary>
    ''' Code of the row being edited; cmd0_Click compares it with txt0 so that an unchanged code
    ''' skips the duplicate check.
    ''' </summary>
    Public m_sCode As String = ""
    ''' <summary>
    ''' Nr of the row to edit; a value above zero selects update mode in cmd0_Click and ShowRecord,
    ''' and zero or less means a new row.
    ''' </summary>
    Public m_lNr As Integer
    ''' <summary>
    ''' When nonzero, replaces the System value taken from the parent row at save time.
    ''' </summary>
    Public m_nSys As Short
    ''' <summary>
    ''' When set, ShowRecord locks the parent group box and the code box, so only the description
    ''' stays editable.
    ''' </summary>
    Public m_bDisable As Boolean
    ''' <summary>
    ''' Parent entry to preselect on load in add mode; m_sKind picks the combo that receives it.
    ''' </summary>
    Public m_sCombo As String = ""
    Public m_sKind As String = ""

    ''' <summary>
    ''' Parent key read by ShowRecord: the System number for Kind 1 rows, otherwise the parent's
    ''' code taken from Group or SubGroup; ShowCodeFields filters on it.
    ''' </summary>
    Private shFilter As String
    ''' <summary>
    ''' Set to 1 only when the edited row is Kind 1, which switches ShowCodeFields to a lookup by
    ''' System number.
    ''' </summary>
    Private i_shKind As Short
    Private shDis As String

    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty
        Dim bError As Boolean

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]>=0))"

        CreateSQL = sSQL
        bError = True

    End Function

    ''' <summary>
    ''' Choosing the system list forces opt0, so the saved row becomes Kind 1; saving is enabled
    ''' only if that list has text.
    ''' </summary>
    Private Sub opt3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt3.CheckedChanged
        opt0.Checked = True

        If cbo0.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The cbo1 list (Kind 1 rows) pairs with opt1, so the saved row becomes Kind 2.
    ''' </summary>
    Private Sub opt4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt4.CheckedChanged
        opt1.Checked = True

        If cbo1.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' The cbo2 list (Kind 2 rows) pairs with opt2, so the saved row becomes Kind 3.
    ''' </summary>
    Private Sub opt5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt5.CheckedChanged
        opt2.Checked = True

        If cbo2.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Clicking a parent list selects it and its matching Kind option, so the later save reads this
    ''' combo; the enable check runs here too because a click that leaves the text unchanged does
    ''' not raise TextChanged.
    ''' </summary>
    Private Sub cbo0_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo0.MouseClick
        opt3.Checked = True
        opt0.Checked = True

        If cbo0.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' A new selection also switches the option pair; the TextChanged handler updates the save
    ''' button.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged
        opt3.Checked = True
        opt0.Checked = True
    End Sub
    Private Sub cbo1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo1.MouseClick
        opt4.Checked = True
        opt1.Checked = True

        If cbo1.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If

    End Sub
    Private Sub cbo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.SelectedIndexChanged
        opt4.Checked = True
        opt1.Checked = True
    End Sub
    Private Sub cbo2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo2.MouseClick
        opt5.Checked = True
        opt2.Checked = True

        If cbo2.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If

    End Sub
    Private Sub cbo2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.SelectedIndexChanged
        opt5.Checked = True
        opt2.Checked = True
    End Sub

    ''' <summary>
    ''' Fills the parent lists before the optional preselection below.
    ''' </summary>
    Private Sub frmtvDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ShowCombo()

        ' Languagesupport
        modLanguage.ShowLabels(Me)

        ' Preselection only applies in add mode; m_sKind names the Kind of the parent list, so "1"
        ' puts m_sCombo into cbo1, whose TextChanged handler then enables cmd0.
        If Me.m_sCombo <> "" And Val(Me.m_lNr) <= 0 Then
            If Me.m_sKind <> "" Then
                Select Case Me.m_sKind
                    Case "0"
                        Me.cbo0.Text = Me.m_sCombo
                    Case "1"
                        Me.cbo1.Text = Me.m_sCombo
                    Case "2"
                        Me.cbo2.Text = Me.m_sCombo
                End Select
            End If

        End If
    End Sub
    Private Sub ClearData()
        txt0.Text = ""
        txt1.Text = ""
        txt2.Text = ""
    End Sub
    ''' <summary>
    ''' Fills cbo0, cbo1 and cbo2 with the rows of Kind 0, 1 and 2, sorted by Code, so each list
    ''' offers parents one level above the Kind that its paired option creates. Entries read "Code -
    ''' Description", or just Code when the description is empty. A row whose code equals txt0 is
    ''' left out, so when txt0 already holds the edited code that row cannot be picked as its own
    ''' parent.
    ''' </summary>
    Private Sub ShowCombo()
        Dim cbo As ComboBox = Nothing
        Dim sSQL As String
        Dim dvTemp As DataView
        Dim shCount As Integer
        Dim i As Integer
        Dim sCode As String = ""

        On Error Resume Next

        For i = 0 To 2

            Select Case i
                Case 0
                    cbo = cbo0
                Case 1
                    cbo = cbo1
                Case 2
                    cbo = cbo2
            End Select

            ' Clearing first keeps repeated calls from duplicating entries.
            cbo.Items.Clear()

            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].* "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            ' The loop index also serves as the Kind filter: pass 0 reads Kind 0 into cbo0, pass 1
            ' reads Kind 1 into cbo1, and so on.
            sSQL = sSQL & "WHERE [" & m_sTable & "].[Kind]= " & i
            sSQL = sSQL & " ORDER BY [" & m_sTable & "].[Code]"

            dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvTemp.Count <> 0 Then
                For shCount = 0 To (dvTemp.Count - 1) Step 1
                    sCode = dvTemp(shCount).Item("Code").ToString
                    If txt0.Text <> sCode Then
                        If dvTemp(shCount).Item("Description").ToString = "" Then
                            cbo.Items.Add(dvTemp(shCount).Item("Code").ToString)
                        Else
                            cbo.Items.Add(dvTemp(shCount).Item("Code").ToString & " - " & dvTemp(shCount).Item("Description").ToString)
                        End If
                    End If
                Next shCount
            End If
        Next i

    End Sub
    Private Function ReturnFilter(ByVal sWhatCode As String) As String
        Dim sSQL As String
        Dim sGroup As String
        Dim dvTemp As DataView
        Dim shCount As Short

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & Me.m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE [" & Me.m_sTable & "].[Kind]= 0 "
        sSQL = sSQL & "ORDER BY [" & Me.m_sTable & "].[Nr]"

        dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If dvTemp.Count <> 0 Then
            If sWhatCode = 0 Then
                sGroup = dvTemp(0).Item("Code")
                For shCount = 0 To (dvTemp.Count - 1) Step 1
                    cbo0.Items.Add(dvTemp(shCount).Item("Code").ToString)
                Next shCount
            Else
                sGroup = dvTemp(0).Item("Code") & " - " & dvTemp(0).Item("Description")
            End If
            ReturnFilter = sGroup
            Exit Function
        End If

        ReturnFilter = ""

    End Function
    ''' <summary>
    ''' Builds the lookup for rows whose Code matches the given code exactly; single quotes are
    ''' doubled, so A'B becomes 'A''B' and stays a single literal.
    ''' </summary>
    Private Function ReturnSQL(ByVal sWhatCode As String) As String
        Dim sSQL As String
        Dim dvTemp As DataView

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & Me.m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE (([" & m_sTable & "].[Code]='" & Replace(sWhatCode, "'", "''") & "'))"

        ReturnSQL = sSQL

    End Function
    ''' <summary>
    ''' Fills arrField from the form and either inserts a new row (bAdd True) or updates the row
    ''' whose Nr is m_lNr. The new Kind comes from opt0 to opt2 (1 to 3) and the parent from the
    ''' combo selected by opt3 to opt5. The parent row supplies System and the ancestor codes that
    ''' fill Group, SubGroup and Element.
    ''' </summary>
    Private Sub AddLeiferumfangDel(ByVal bAdd As Boolean)
        Dim sGroup As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim dvTemp As DataView
        Dim shCount As Short
        Dim shSystem As Short
        Dim shDefKind As Short
        Dim shKind As Short
        Dim lNr As Integer
        Dim sGroup1 As String = ""
        Dim sGroup2 As String = ""
        Dim sGroup3 As String = ""
        Dim sName As String = ""
        Dim sCombo As String = String.Empty
        Dim sTempValue As String = String.Empty

        On Error Resume Next

        ' opt0, opt1 and opt2 give Kind 1, 2 and 3; if none is checked, shDefKind stays 0.
        If opt0.Checked Then
            shDefKind = 1
        ElseIf opt1.Checked Then
            shDefKind = 2
        ElseIf opt2.Checked Then
            shDefKind = 3
        End If

        If opt3.Checked Then
            sCombo = cbo0.Text
        ElseIf opt4.Checked Then
            sCombo = cbo1.Text
        ElseIf opt5.Checked Then
            sCombo = cbo2.Text
        End If

        ' Combo entries read "Code - Description", so any text containing a hyphen is passed
        ' through GetCode before the lookup; txt0_LostFocus keeps hyphens out of codes.
        If sCombo.Contains("-") Then
            sCombo = GetCode(sCombo)
        End If

        sName = Trim(txt0.Text)

        sSQL = ReturnSQL(Trim(sCombo))

        ' Reads the parent row; if no row matches, the group slots stay empty and System stays 0
        ' unless m_nSys overrides it.
        dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If dvTemp.Count <> 0 Then
            shKind = Val(dvTemp(0).Item("Kind"))
            lNr = Val(dvTemp(0).Item("Nr"))

            ' Copies the parent's ancestor chain: a system adds none, a Kind 1 parent adds its own
            ' code as Group, and a Kind 2 parent adds its Group plus its own code as SubGroup.
            Select Case shKind
                Case 0
                    ' A system's own System value is what its children store in the System column.
                    shSystem = Val(dvTemp(0).Item("System"))
                    sGroup1 = ""
                    sGroup2 = ""
                    sGroup3 = ""
                Case 1
                    shSystem = Val(dvTemp(0).Item("System"))
                    sGroup1 = Trim(dvTemp(0).Item("Code").ToString)
                    sGroup2 = ""
                    sGroup3 = ""
                Case 2
                    shSystem = Val(dvTemp(0).Item("System"))
                    sGroup1 = Trim(dvTemp(0).Item("Group").ToString)
                    sGroup2 = Trim(dvTemp(0).Item("Code").ToString)
                    sGroup3 = ""
            End Select

            ' The new code fills the slot of its own Kind, so a Kind 1 row stores its own code in
            ' Group. Example: under a Kind 1 parent A, code B with opt1 gives Group A and SubGroup
            ' B; under the Kind 2 row A/B, code C with opt2 gives Group A, SubGroup B and Element
            ' C.
            If shDefKind = 1 Then
                sGroup1 = sName
            ElseIf shDefKind = 2 Then
                sGroup2 = sName
            ElseIf shDefKind = 3 Then
                sGroup3 = sName
            End If


        End If

        ' Starts the field list from an empty array, so entries from an earlier call cannot carry
        ' into this statement.
        Erase arrField
        shCount = 0

        ReDim Preserve arrField(shCount)
        arrField(shCount).Name = "Code"
        ' String values carry their own quotes and doubled single quotes because they go into the
        ' SQL text as written; System and Kind below are added as bare numbers.
        arrField(shCount).Value = "'" & Replace(sName, "'", "''") & "'"
        arrField(shCount).Validate = False
        arrField(shCount).bNum = False
        arrField(shCount).Label = Nothing
        arrField(shCount).Textbox = Nothing
        shCount += 1

        ReDim Preserve arrField(shCount)
        arrField(shCount).Name = "Description"
        arrField(shCount).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
        arrField(shCount).Validate = False
        arrField(shCount).bNum = False
        arrField(shCount).Label = Nothing
        arrField(shCount).Textbox = Nothing
        shCount += 1

        ReDim Preserve arrField(shCount)
        arrField(shCount).Name = "System"
        ' A nonzero m_nSys takes precedence over the System read from the parent row.
        If m_nSys <> 0 Then shSystem = m_nSys
        arrField(shCount).Value = CStr(shSystem)
        arrField(shCount).Validate = False
        arrField(shCount).bNum = False
        arrField(shCount).Label = Nothing
        arrField(shCount).Textbox = Nothing
        shCount += 1

        ReDim Preserve arrField(shCount)
        arrField(shCount).Name = "Kind"
        arrField(shCount).Value = CStr(shDefKind)
        arrField(shCount).Validate = False
        arrField(shCount).bNum = False
        arrField(shCount).Label = Nothing
        arrField(shCount).Textbox = Nothing
        shCount += 1

        ' Group, SubGroup and Element are only added when non-empty, so a Kind 1 row under a
        ' system carries only Group.
        If Len(sGroup1) > 0 Then
            ReDim Preserve arrField(shCount)
            arrField(shCount).Name = "Group"
            arrField(shCount).Value = "'" & Replace(sGroup1, "'", "''") & "'"
            arrField(shCount).Validate = False
            arrField(shCount).bNum = False
            arrField(shCount).Label = Nothing
            arrField(shCount).Textbox = Nothing
            shCount += 1
        End If

        If Len(sGroup2) > 0 Then
            ReDim Preserve arrField(shCount)
            arrField(shCount).Name = "SubGroup"
            arrField(shCount).Value = "'" & Replace(sGroup2, "'", "''") & "'"
            arrField(shCount).Validate = False
            arrField(shCount).bNum = False
            arrField(shCount).Label = Nothing
            arrField(shCount).Textbox = Nothing
            shCount += 1
        End If

        If Len(sGroup3) > 0 Then
            ReDim Preserve arrField(shCount)
            arrField(shCount).Name = "Element"
            arrField(shCount).Value = "'" & Replace(sGroup3, "'", "''") & "'"
            arrField(shCount).Validate = False
            arrField(shCount).bNum = False
            arrField(shCount).Label = Nothing
            arrField(shCount).Textbox = Nothing
            shCount += 1
        End If

        ' shCount is reused as the index of the single WHERE entry.
        shCount = 0

        If bAdd Then
            BLLDF.AddData(1, arrField, m_sTable)
        Else
            ' An update matches on Nr = m_lNr; a SELECT on the same Nr is passed along with the
            ' field and WHERE lists.
            ReDim Preserve arrWhere(shCount)
            arrWhere(shCount).Name = "Nr"
            arrWhere(shCount).Value = " = " & Me.m_lNr
            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].[Nr] "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & Me.m_lNr & ")) "

            If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
            Else
                MsgBox("Error while saving.", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If

        'Reset ARRAYs
        Erase arrField
        Erase arrWhere

    End Sub

    ''' <summary>
    ''' Validates the form, rejects a code that is already in the table, saves through
    ''' AddLeiferumfangDel and closes the dialog. Each early exit resets the cursor that was set to
    ''' WaitCursor.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim sMessage As String
        Dim sName As String
        Dim sCode As String

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        ' User has to enter a Code
        If txt0.Text = "" Then
            sMessage = ShowMessage(383)
            MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
            txt0.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' User has to enter a Group if fields enabled
        If grp0.Enabled = True Then
            ' grp0 is disabled for systems and when m_bDisable is set, and in those cases no
            ' parent choice is required.
            If opt3.Checked = False And opt4.Checked = False And opt5.Checked = False Then
                sMessage = ShowMessage(384)
                MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' In edit mode the duplicate check only runs when the code differs from m_sCode, so a row
        ' can be saved under its own code; ReturnFilterCode searches every Kind, so codes must be
        ' unique across the whole table.
        If Me.m_lNr > 0 Then
            If Me.m_sCode <> Trim(txt0.Text) Then
                sName = Trim(txt0.Text)
                sCode = ReturnFilterCode(sName)
                If sCode <> "" Then
                    sMessage = ShowMessage(381)
                    MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                    txt0.Focus()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            AddLeiferumfangDel(False)
        Else
            sName = Trim(txt0.Text)
            sCode = ReturnFilterCode(sName)
            If sCode <> "" Then
                sMessage = ShowMessage(381)
                MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                txt0.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            AddLeiferumfangDel(True)
        End If

        Me.Cursor = Cursors.Default

        ' The dialog closes after the save call whether or not the update reported an error.
        Me.Close()
    End Sub

    ''' <summary>
    ''' A hyphen in a code is refused because the parent lists join code and description with " - "
    ''' and AddLeiferumfangDel treats any hyphen as that separator; focus returns to the box so the
    ''' user corrects it.
    ''' </summary>
    Private Sub txt0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus
        Dim sWhatChar As String
        Dim shPos As Short
        Dim sMessage As String

        On Error Resume Next

        sWhatChar = txt0.Text

        shPos = InStr(1, sWhatChar, "-")

        If shPos > 0 Then
            sMessage = ShowMessage(382)
            MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
            txt0.Focus()
        Else
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Returns the Code of a row with exactly this code, or an empty string when there is none;
    ''' cmd0_Click treats a non-empty result as a duplicate.
    ''' </summary>
    Private Function ReturnFilterCode(ByVal sWhatCode As String) As String
        Dim sSQL As String
        Dim sCode As String
        Dim dvTemp As DataView

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & Me.m_sTable & "].[Code] "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE (([" & m_sTable & "].[Code]='" & Replace(sWhatCode, "'", "''") & "'))"

        dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If dvTemp.Count <> 0 Then
            sCode = dvTemp(0).Item("Code")
            ReturnFilterCode = sCode
            Exit Function
        End If

        ReturnFilterCode = ""

    End Function
    ''' <summary>
    ''' Query for the single row whose Nr is m_lNr, used by ShowRecord.
    ''' </summary>
    Private Function ShowEditFields() As String
        Dim sSQL As String

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE [" & m_sTable & "].[Nr]= " & m_lNr & " "
        sSQL = sSQL & "ORDER BY [" & m_sTable & "].[Nr]"

        ShowEditFields = sSQL

    End Function

    ''' <summary>
    ''' Loads the row whose Nr is m_lNr into the form for editing and selects its parent in the
    ''' matching list; does nothing when m_lNr is zero or less or when no row has that Nr.
    ''' </summary>
    Public Sub ShowRecord()
        Dim sSQL As String
        Dim dvTableI As DataView
        Dim dvTableII As DataView
        Dim shKind As Short
        Dim shDefault As Short

        On Error Resume Next

        If m_lNr <= 0 Then Exit Sub

        sSQL = ShowEditFields()

        dvTableI = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        '   Form is in update mode
        If dvTableI.Count > 0 Then

            ' DropDown style lets the parent text below be set even when it does not match one of
            ' the list items.
            cbo0.DropDownStyle = ComboBoxStyle.DropDown
            cbo1.DropDownStyle = ComboBoxStyle.DropDown
            cbo2.DropDownStyle = ComboBoxStyle.DropDown

            txt2.Text = dvTableI(0).Item("Nr").ToString
            shKind = dvTableI(0).Item("Kind").ToString
            txt0.Text = dvTableI(0).Item("Code").ToString
            txt1.Text = dvTableI(0).Item("Description").ToString
            shDis = dvTableI(0).Item("Group").ToString
            shFilter = ""

            ' The parent key depends on Kind: a Kind 1 row finds its system by System number, a
            ' Kind 2 row by Group (its parent's code) and a Kind 3 row by SubGroup, matching how
            ' AddLeiferumfangDel filled those columns.
            If shKind = 1 Then
                shFilter = dvTableI(0).Item("System").ToString
                i_shKind = shKind
            ElseIf shKind = 2 Then
                shFilter = dvTableI(0).Item("Group").ToString
            ElseIf shKind = 3 Then
                shFilter = dvTableI(0).Item("SubGroup").ToString
            End If

            If m_bDisable Then
                grp0.Enabled = False
                txt0.Enabled = False
            Else
                grp0.Enabled = True
                txt0.Enabled = True
            End If

            ' ShowCodeFields reads shFilter and i_shKind, which are set above, so it must run
            ' after them.
            sSQL = ShowCodeFields()
            dvTableII = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' A system has no parent, so the group box is disabled and no list is filled.
            If shKind = 0 Then
                grp0.Enabled = False
            ElseIf shKind = 1 Then
                opt0.Checked = True
                If dvTableII(0).Item("Description").ToString = "" Then
                    cbo0.Text = dvTableII(0).Item("Code")
                Else
                    cbo0.Text = dvTableII(0).Item("Code") & " - " & dvTableII(0).Item("Description")
                End If
            ElseIf shKind = 2 Then
                opt1.Checked = True
                cbo1.Text = dvTableII(0).Item("Code") & " - " & dvTableII(0).Item("Description")
            ElseIf shKind = 3 Then
                opt2.Checked = True
                cbo2.Text = dvTableII(0).Item("Code") & " - " & dvTableII(0).Item("Description")
            End If

            ' Checking the list option raises its handler, which checks the same Kind option again
            ' and sets cmd0 from the list text.
            If opt0.Checked Then
                opt3.Checked = True
            ElseIf opt1.Checked Then
                opt4.Checked = True
            ElseIf opt2.Checked Then
                opt5.Checked = True
            End If

        End If

    End Sub

    Private Function ShowCodeDisabled() As String
        Dim shKind As Short = 0
        Dim sSQL As String

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].[Group], [" & m_sTable & "].[Kind], [" & m_sTable & "].[Nr] "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE [" & m_sTable & "].[Group]= '" & Replace(shDis, "'", "''") & "' "
        sSQL = sSQL & "ORDER BY [" & m_sTable & "].[Nr]"

        Return sSQL

    End Function
    ''' <summary>
    ''' Builds the parent lookup for ShowRecord. For a Kind 1 row it selects Kind 0 rows whose
    ''' System equals shFilter; otherwise it selects rows whose Code equals shFilter, so a Kind 3
    ''' row with SubGroup B finds the Kind 2 row with code B.
    ''' </summary>
    Private Function ShowCodeFields() As String
        Dim shKind As Short = 0
        Dim sSQL As String

        On Error Resume Next

        If i_shKind = 1 Then
            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr], [" & m_sTable & "].[System] "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            ' shKind stays 0 here because the parent of a Kind 1 row is always a system.
            sSQL = sSQL & "WHERE [" & m_sTable & "].[Kind]= " & shKind & " "
            ' shFilter goes in without quotes because in this case it holds the numeric System
            ' value.
            sSQL = sSQL & "AND [" & m_sTable & "].[System]= " & shFilter & " "
            sSQL = sSQL & "ORDER BY [" & m_sTable & "].[Nr]"
            ShowCodeFields = sSQL
            Exit Function
        End If

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr] "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE [" & m_sTable & "].[Code]= '" & Replace(shFilter, "'", "''") & "' "
        sSQL = sSQL & "ORDER BY [" & m_sTable & "].[Nr]"

        ShowCodeFields = sSQL

    End Function
    ''' <summary>
    ''' Closes the dialog without saving.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        On Error Resume Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' Re-evaluates the save button when the description changes: saving needs a code and text in
    ''' the parent list whose option is checked.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        If txt0.Text <> "" Then
            If (opt3.Checked = True And cbo0.Text <> "") Then
                cmd0.Enabled = True
            ElseIf (opt4.Checked = True And cbo1.Text <> "") Then
                cmd0.Enabled = True
            ElseIf (opt5.Checked = True And cbo2.Text <> "") Then
                cmd0.Enabled = True
            Else
                cmd0.Enabled = False
            End If
        Else
            cmd0.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Here the button follows the list text alone; an empty code is caught again in cmd0_Click.
    ''' </summary>
    Private Sub cbo0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.TextChanged
        If cbo0.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If
    End Sub

    Private Sub cbo1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.TextChanged
        If cbo1.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If
    End Sub

    Private Sub cbo2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.TextChanged
        If cbo2.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If
    End Sub
End Class
