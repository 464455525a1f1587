''' <summary>
''' Adds or edits one row of a code hierarchy stored in the table named by m_sTable and scoped to
''' meeting m_MeetingNr. Rows have Kind 0 to 3 and are linked through their System, Group and
''' SubGroup columns. The caller sets the public m_ fields and may call ShowRecord to load the row
''' numbered m_lNr. On Load, ShowCombo fills cbo0, cbo1 and cbo2 with candidate parents of Kind 0, 1
''' and 2, and ShowDefaultCombo can preselect them. The pairs opt0/opt3, opt1/opt4 and opt2/opt5 tie
''' each new kind to the combo that supplies its parent, and opt6 switches to a root entry.
''' cmd0_Click validates the input, then calls AddRoot or AddLeiferumfangDel, which fill the shared
''' arrField/arrWhere lists and insert or update the row through BLLDF.
''' </summary>
Public Class frmtvGroup1
    ''' <summary>
    ''' Name of the table every query and write uses. It is placed between square brackets without
    ''' escaping, so it must be a plain table name set before the form loads.
    ''' </summary>
    Public m_sTable As String = ""
    ''' <summary>
    ''' Code of the record that was loaded for editing. cmd0_Click compares it with txt0 to decide
    ''' whether a found code is a duplicate, and passes it to ReturnKind and AddRoot when updating.
    ''' </summary>
    Public m_sCode As String = ""
    ''' <summary>
    ''' Nr of the record being edited. A value above 0 selects the edit path in cmd0_Click and
    ''' ShowRecord, and a value of 0 or less means a new record is being added.
    ''' </summary>
    Public m_lNr As Integer
    ''' <summary>
    ''' When non-zero, this overrides the System value that AddLeiferumfangDel derives from the
    ''' parent row.
    ''' </summary>
    Public m_nSys As Short
    ''' <summary>
    ''' When set, ShowRecord locks grp0 and txt0, so the code and the parent choice cannot be
    ''' changed.
    ''' </summary>
    Public m_bDisable As Boolean
    ''' <summary>
    ''' Code used to preselect the parent combos for a new record. Load uses it only when it is
    ''' non-empty and m_lNr is 0 or less.
    ''' </summary>
    Public m_sCombo As String = ""
    Public m_sKind As String = ""
    ''' <summary>
    ''' Meeting number that scopes every query and is written into the Meeting column of each saved
    ''' row.
    ''' </summary>
    Public m_MeetingNr As Integer
    ''' <summary>
    ''' Parent key of the loaded record, filled by ShowRecord from System, Group or SubGroup
    ''' depending on its Kind. ShowCodeFields reads it.
    ''' </summary>
    Dim shFilter As String
    ''' <summary>
    ''' Set to 1 only when ShowRecord loads a Kind 1 record. Because it is a form field it keeps its
    ''' value across calls, and it chooses the branch taken in ShowCodeFields.
    ''' </summary>
    Dim i_shKind As Short
    ''' <summary>
    ''' Group column of the loaded record, read by ShowCodeDisabled.
    ''' </summary>
    Dim shDis As String
    ''' <summary>
    ''' Set by AddRoot and by the new-record path of cmd0_Click. cmd0_Click checks it, resets it and
    ''' then closes the form.
    ''' </summary>
    Dim bCloseFlag As Boolean
    ''' <summary>
    ''' Returns a query for every row of m_sTable whose Nr is 0 or greater, with no meeting filter.
    ''' </summary>
    Private Function CreateSQL() As String

        Dim sCode As String
        Dim sSQL As String = String.Empty
        Dim bCode As Boolean

        On Error Resume Next

        sCode = "SELECT "
        sCode = sCode & "[" & m_sTable & "].* "
        sCode = sCode & "FROM [" & m_sTable & "] "
        sCode = sCode & "WHERE (([" & m_sTable & "].[Nr]>=0))"
        bCode = True


        Return sCode

    End Function

    ''' <summary>
    ''' CheckedChanged fires both when opt3 is set and when it is cleared. Each time, opt0 is forced
    ''' on and the kind label shows opt0's caption.
    ''' </summary>
    Private Sub opt3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt3.CheckedChanged
        opt0.Checked = True
        lblKindD.Text = opt0.Text
    End Sub

    Private Sub opt4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4.CheckedChanged
        opt1.Checked = True
        lblKindD.Text = opt1.Text
    End Sub

    Private Sub opt5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt5.CheckedChanged
        opt2.Checked = True
        lblKindD.Text = opt2.Text
    End Sub

    ''' <summary>
    ''' Clicking a combo or changing its selection checks its paired parent option (opt3/4/5) and
    ''' the matching new-kind option (opt0/1/2). This keeps the two option rows in step with the
    ''' combo in use.
    ''' </summary>
    Private Sub cbo0_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo0.MouseClick
        opt3.Checked = True
        opt0.Checked = True
    End Sub

    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged
        opt3.Checked = True
        opt0.Checked = True
    End Sub

    Private Sub cbo1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo1.MouseClick
        opt4.Checked = True
        opt1.Checked = True
    End Sub

    Private Sub cbo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo1.SelectedIndexChanged
        opt4.Checked = True
        opt1.Checked = True
    End Sub

    Private Sub cbo2_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbo2.MouseClick
        opt5.Checked = True
        opt2.Checked = True
    End Sub

    Private Sub cbo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo2.SelectedIndexChanged
        opt5.Checked = True
        opt2.Checked = True
    End Sub

    ''' <summary>
    ''' ShowCombo runs before ShowDefaultCombo so that the combos are filled before their Text is
    ''' set. The default is applied only for new records (m_lNr of 0 or less) that have a m_sCombo
    ''' code.
    ''' </summary>
    Private Sub frmtvDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ShowCombo()

        modLanguage.ShowLabels(Me)

        If m_sCombo <> "" And Val(m_lNr) <= 0 Then
            ShowDefaultCombo(m_sCombo)
        End If

        lblKind.Text = Me.grp1.Text

    End Sub

    ''' <summary>
    ''' Fills the parent combos from a known code according to that code's Kind in the meeting. For
    ''' Kind 0 the code itself goes into cbo0. For Kind 1, cbo0 gets the entry for its System and
    ''' cbo1 the code. For Kind 2, cbo0 and cbo1 get its System and Group entries and cbo2 the code.
    ''' Any other kind, or any exception, leaves the combos as they are.
    ''' </summary>
    Private Sub ShowDefaultCombo(ByVal sWhatCode As String)

        Dim sCode As String
        Dim sKind As String
        sKind = String.Empty
        sCode = String.Empty

        Try
            sCode = modMiscFunction01.GetCode(sWhatCode)

            sKind = modMiscFunction01.ReturnKindM(sCode, m_MeetingNr)
            Select Case sKind
                Case "0"
                    Me.cbo0.Text = sWhatCode
                Case "1"
                    sKind = modMiscFunction01.ReturnSystemM(sCode, m_MeetingNr)
                    sKind = modMiscFunction01.ReturnFilterM(sKind, m_MeetingNr)
                    Me.cbo0.Text = sKind
                    Me.cbo1.Text = sWhatCode
                Case "2"
                    sKind = modMiscFunction01.ReturnSystemM(sCode, m_MeetingNr)
                    sKind = modMiscFunction01.ReturnFilterM(sKind, m_MeetingNr)
                    Me.cbo0.Text = sKind

                    sKind = modMiscFunction01.ReturnGroupM(sCode, m_MeetingNr)
                    sKind = modMiscFunction01.ReturnFilterM(sKind, m_MeetingNr)
                    Me.cbo1.Text = sKind
                    Me.cbo2.Text = sWhatCode
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ClearData()

        Me.txt0.Text = ""
        Me.txt1.Text = ""
        Me.txt2.Text = ""

    End Sub
    ''' <summary>
    ''' Fills cbo0, cbo1 and cbo2 in turn with the rows of Kind 0, 1 and 2 for this meeting. Each
    ''' combo thus offers only parents for the next level down.
    ''' </summary>
    Private Sub ShowCombo()

        Dim cbo As ComboBox = Nothing
        Dim rsDataView As DataView
        Dim i As Integer
        Dim x As Integer
        Dim sSQL As String
        Dim sCode As String

        Try
            For x = 0 To 2
                Select Case x
                    Case 0
                        cbo = cbo0
                    Case 1
                        cbo = cbo1
                    Case 2
                        cbo = cbo2
                End Select

                ' The list is cleared before refilling, so calling this again does not duplicate
                ' entries.
                cbo.Items.Clear()

                sSQL = "SELECT "
                sSQL = sSQL & "[" & m_sTable & "].* "
                sSQL = sSQL & "FROM [" & m_sTable & "] "
                sSQL = sSQL & "WHERE [" & m_sTable & "].[Kind]= " & x
                sSQL = sSQL & " AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
                sSQL = sSQL & "ORDER BY [" & m_sTable & "].Kind, "
                ' Ordering by Kind, System, Group, Subgroup and Element lists the entries in
                ' hierarchy order within each combo.
                sSQL = sSQL & "[" & m_sTable & "].System" & ", [" & m_sTable & "].Group" & ", "
                sSQL = sSQL & "[" & m_sTable & "].[Subgroup]" & ", [" & m_sTable & "].Element" & ";"

                rsDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If rsDataView.Count <> 0 Then
                    For i = 0 To rsDataView.Count - 1
                        sCode = rsDataView(i)("Code").ToString
                        ' When txt0 already holds a code, as ShowRecord sets it, that row is left
                        ' out of every combo.
                        If sCode <> Me.txt0.Text Then
                            ' An entry is the bare Code when the Description is empty, otherwise
                            ' "Code - Description". Later code looks for "-" to tell these two
                            ' forms apart.
                            If (rsDataView(i)("Description").ToString = "") Then
                                cbo.Items.Add(rsDataView(i)("Code").ToString)
                            Else
                                cbo.Items.Add(rsDataView(i)("Code").ToString & " - " & rsDataView(i)("Description").ToString)
                            End If
                        End If
                    Next i
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads the Kind 0 rows of the meeting ordered by Nr. When sWhatCode compares equal to 0, it
    ''' appends every Kind 0 code to cbo0 and returns the first code. Otherwise it returns the first
    ''' row as "Code - Description". With no rows it returns an empty string.
    ''' </summary>
    Private Function ReturnFilter1(ByVal sWhatCode As String) As String

        Dim sSQL As String
        Dim sCode As String
        Dim rsDataView As DataView
        Dim i As Short

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE [" & m_sTable & "].[Kind]= 0 "
        sSQL = sSQL & "AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
        sSQL = sSQL & "ORDER BY [" & m_sTable & "].[Nr]"

        rsDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If rsDataView.Count <> 0 Then
            If sWhatCode = 0 Then
                sCode = rsDataView(0)("Code")

                For i = 0 To rsDataView.Count - 1
                    Me.cbo0.Items.Add(rsDataView(i)("Code").ToString)
                Next i
            Else
                sCode = rsDataView(0)("Code") & " - " & rsDataView(0)("Description")

            End If
            ReturnFilter1 = sCode
        Else
            ReturnFilter1 = ""
        End If

    End Function
    ''' <summary>
    ''' Builds a query for the row with the given code in this meeting. Apostrophes are doubled, so
    ''' O'Neil becomes 'O''Neil' inside the literal.
    ''' </summary>
    Private Function ReturnSQL(ByVal sWhatCode As String) As String

        Dim sSQL As String

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].* "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE (([" & m_sTable & "].[Code]='" & Replace(sWhatCode, "'", "''") & "')"
        sSQL = sSQL & " AND ([" & m_sTable & "].[Meeting]=" & m_MeetingNr & ")) "

        ReturnSQL = sSQL

    End Function

    ''' <summary>
    ''' Inserts (bAdd True) or updates (bAdd False) a non-root row. Its System, Group, SubGroup and
    ''' Element columns are derived from the parent row named in the chosen combo. There is no error
    ''' handler here, so exceptions reach the Catch in cmd0_Click.
    ''' </summary>
    Private Sub AddLeiferumfangDel(ByVal bAdd As Boolean)

        Dim dvParent As DataView
        Dim x As Short
        Dim sCode As String
        Dim sSQL As String
        Dim nSys As Integer
        Dim shNewKind As Short
        Dim shOldKind As Short
        Dim sGroup As String
        Dim sSubGroup As String
        Dim sElement As String
        Dim sName As String
        Dim i As Short

        Dim sDsc As String = String.Empty
        Dim sFilter As String = String.Empty
        sElement = String.Empty
        sSubGroup = String.Empty
        sGroup = String.Empty

        ' The new kind is one level below the parent: opt0 gives 1, opt1 gives 2 and opt2 gives 3.
        ' If none is checked, shNewKind stays 0.
        If Me.opt0.Checked Then
            shNewKind = 1
        Else
            If Me.opt1.Checked Then
                shNewKind = 2
            Else
                If Me.opt2.Checked Then
                    shNewKind = 3
                End If
            End If
        End If

        ' The parent is taken from the combo paired with the checked option among opt3, opt4 and
        ' opt5.
        If Me.opt3.Checked Then
            sFilter = Me.cbo0.Text
        Else
            If Me.opt4.Checked Then
                sFilter = Me.cbo1.Text
            Else
                If Me.opt5.Checked Then
                    sFilter = Me.cbo2.Text
                End If
            End If
        End If

        ' A "-" marks the "Code - Description" form built by ShowCombo, so GetCode is applied
        ' before the text is used as a code. This is also why txt0_LostFocus rejects codes that
        ' contain "-".
        If sFilter.Contains("-") Then
            sFilter = GetCode(sFilter)
        End If

        sName = Trim(Me.txt0.Text)

        sDsc = ReturnSQL(Trim(sFilter))
        dvParent = BLLDF.ExecuteDataTable(1, sDsc).DefaultView

        ' The parent row supplies the higher levels, and the new name is then placed at the level
        ' of the new kind. For example, a Kind 1 parent with code A1 and System 5, plus a new Kind
        ' 2 row named B7, gives System 5, Group A1 and SubGroup B7. If no parent row is found, the
        ' System value i stays 0 and all three levels stay empty.
        If dvParent.Count <> 0 Then
            shOldKind = Val(dvParent(0)("Kind"))
            nSys = Val(dvParent(0)("System"))
            Select Case shOldKind
                Case 0
                    i = nSys
                    sGroup = ""
                    sSubGroup = ""
                    sElement = ""
                Case 1
                    i = Val(dvParent(0)("System"))
                    sGroup = Trim(dvParent(0)("Code").ToString)
                    sSubGroup = ""
                    sElement = ""
                Case 2
                    i = Val(dvParent(0)("System"))
                    sGroup = Trim(dvParent(0)("Group").ToString)
                    sSubGroup = Trim(dvParent(0)("Code").ToString)
                    sElement = ""
            End Select
            If shNewKind = 1 Then
                sGroup = sName
            ElseIf shNewKind = 2 Then
                sSubGroup = sName
            ElseIf shNewKind = 3 Then
                sElement = sName
            End If
        End If

        ' arrField is shared outside this method and is erased first. The ReDim Preserve calls
        ' below then build it from index 0 with no fields left over from an earlier save.
        Erase arrField

        'Set up the database with data.

        x = 0
        ReDim Preserve arrField(x)
        arrField(x).Name = "Code"
        arrField(x).Value = "'" & F.CheckForQuote(sName) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Description"
        arrField(x).Value = "'" & F.CheckForQuote(Trim(Me.txt1.Text)) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "System"

        If m_nSys <> 0 Then
            i = m_nSys
        End If
        arrField(x).Value = CStr(i)
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Kind"
        arrField(x).Value = CStr(shNewKind)
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Meeting"
        arrField(x).Value = m_MeetingNr
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        ' Group, SubGroup and Element are appended only when non-empty, so the length of the field
        ' list varies with the depth of the row.
        If Len(sGroup) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "Group"
            arrField(x).Value = "'" & F.CheckForQuote(sGroup) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        If Len(sSubGroup) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "SubGroup"
            arrField(x).Value = "'" & F.CheckForQuote(sSubGroup) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        If Len(sElement) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "Element"
            arrField(x).Value = "'" & F.CheckForQuote(sElement) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        'set up the database with filter (where).

        x = 0

        'we add a record here

        If bAdd = True Then
            BLLDF.AddData(1, arrField, m_sTable)
        Else
            ' The update targets the row Nr = m_lNr. The same condition is passed both as arrWhere
            ' and as the SELECT that UpdateDataWithValidation receives.
            ReDim Preserve arrWhere(x)
            arrWhere(x).Name = "Nr"
            arrWhere(x).Value = " = " & CInt(Val(Trim(m_lNr)))

            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].[Nr] "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(m_lNr))) & ")) "

            'if we update a record here

            If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
            Else
                MsgBox("Error while saving.", MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
            End If
        End If

        Erase arrField
        Erase arrWhere

    End Sub

    ''' <summary>
    ''' Works like AddLeiferumfangDel, but the higher levels come from the texts of cbo0, cbo1 and
    ''' cbo2 rather than from the parent row's columns. shOldKind is also preset from the checked
    ''' option before the parent lookup replaces it. Because of On Error Resume Next, a failing step
    ''' is skipped and the save continues.
    ''' </summary>
    Private Sub AddLeiferumfangDelEdit(ByVal bAdd As Boolean)

        Dim dvParent As DataView
        Dim x As Short
        Dim sCode As String
        Dim sSQL As String
        Dim nSys As Integer
        Dim shNewKind As Short
        Dim shOldKind As Short
        Dim sGroup As String
        Dim sSubGroup As String
        Dim sElement As String
        Dim sName As String
        Dim i As Short

        Dim sDsc As String = String.Empty
        Dim sFilter As String = String.Empty
        sElement = String.Empty
        sSubGroup = String.Empty
        sGroup = String.Empty

        On Error Resume Next

        If Me.opt0.Checked Then
            shNewKind = 1
            shOldKind = 0
        Else
            If Me.opt1.Checked Then
                shNewKind = 2
                shOldKind = 1
            Else
                If Me.opt2.Checked Then
                    shNewKind = 3
                    shOldKind = 2
                End If
            End If
        End If

        If Me.opt3.Checked Then
            sFilter = Me.cbo0.Text
        Else
            If Me.opt4.Checked Then
                sFilter = Me.cbo1.Text
            Else
                If Me.opt5.Checked Then
                    sFilter = Me.cbo2.Text
                End If
            End If
        End If

        If sFilter.Contains("-") Then
            sFilter = GetCode(sFilter)
        End If

        sName = Trim(Me.txt0.Text)

        sDsc = ReturnSQL(Trim(sFilter))
        dvParent = BLLDF.ExecuteDataTable(1, sDsc).DefaultView

        If dvParent.Count <> 0 Then
            sFilter = dvParent(0)("Code") & " - " & dvParent(0)("Description")
            shOldKind = Val(dvParent(0)("Kind"))
            nSys = Val(dvParent(0)("System"))
            ' The levels are read from the combos up to the parent's kind. For example, a Kind 1
            ' parent takes System from cbo0 and Group from cbo1, and the new name then fills the
            ' level of the new kind.
            Select Case shOldKind
                Case 0
                    i = GetCode(Me.cbo0.Text)
                    sGroup = ""
                    sSubGroup = ""
                    sElement = ""
                Case 1
                    i = GetCode(Me.cbo0.Text)
                    sGroup = GetCode(Me.cbo1.Text)
                    sSubGroup = ""
                    sElement = ""
                Case 2
                    i = GetCode(Me.cbo0.Text)
                    sGroup = GetCode(Me.cbo1.Text)
                    sSubGroup = GetCode(Me.cbo2.Text)
                    sElement = ""
            End Select
            If shNewKind = 1 Then
                sGroup = sName
            ElseIf shNewKind = 2 Then
                sSubGroup = sName
            ElseIf shNewKind = 3 Then
                sElement = sName
            End If
        End If

        Erase arrField

        x = 0
        ReDim Preserve arrField(x)
        arrField(x).Name = "Code"
        arrField(x).Value = "'" & F.CheckForQuote(sName) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Description"
        arrField(x).Value = "'" & F.CheckForQuote(Trim(Me.txt1.Text)) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "System"

        If m_nSys <> 0 Then
            i = m_nSys
        End If
        arrField(x).Value = CStr(i)
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Kind"
        arrField(x).Value = CStr(shNewKind)
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Meeting"
        arrField(x).Value = m_MeetingNr
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        If Len(sGroup) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "Group"
            arrField(x).Value = "'" & F.CheckForQuote(sGroup) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        If Len(sSubGroup) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "SubGroup"
            arrField(x).Value = "'" & F.CheckForQuote(sSubGroup) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        If Len(sElement) > 0 Then
            x += 1
            ReDim Preserve arrField(x)
            arrField(x).Name = "Element"
            arrField(x).Value = "'" & F.CheckForQuote(sElement) & "'"
            arrField(x).Validate = False
            arrField(x).bNum = False
            arrField(x).Label = Nothing
            arrField(x).Textbox = Nothing
        End If

        'set up the database with filter (where).

        x = 0

        'we add a record here

        If bAdd = True Then
            BLLDF.AddData(1, arrField, m_sTable)
        Else
            ReDim Preserve arrWhere(x)
            arrWhere(x).Name = "Nr"
            arrWhere(x).Value = " = " & CInt(Val(Trim(m_lNr)))

            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].[Nr] "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(m_lNr))) & ")) "

            'if we update a record here

            If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
            Else
                MsgBox("Error while saving.", MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
            End If
        End If

        Erase arrField
        Erase arrWhere

    End Sub
    ''' <summary>
    ''' Inserts (bAdd True) or updates (bAdd False) a Kind 0 row whose code is txt0. Its System is
    ''' the numeric value of that code. Because of On Error Resume Next, a failing step is skipped,
    ''' so bCloseFlag is still set after a failed write.
    ''' </summary>
    Private Sub AddRoot(ByVal bAdd As Boolean, ByVal sWhatCode As String)

        Dim bExists As Boolean
        Dim rsDataView As DataView
        Dim x As Short
        Dim lNr As Long
        Dim sSQL As String
        Dim sCode As String
        Dim sMsg As String

        Dim sDsc As String = String.Empty
        sCode = String.Empty

        On Error Resume Next

        If bAdd = True Then
            rsDataView = Nothing
            rsDataView = New DataView
            ' The duplicate check matches the code either as typed or as its numeric value, so
            ' "007" also finds a stored "7". This check reads the MDetails table, while the write
            ' goes to m_sTable.
            sDsc = "SELECT * FROM MDetails WHERE (Meeting =" & m_MeetingNr & ") AND ((Code = '" & Replace(Me.txt0.Text, "'", "''") & "') OR (Code = '" & Val(Me.txt0.Text) & "'));"
            rsDataView = BLLDF.ExecuteDataTable(1, sDsc).DefaultView

            If rsDataView.Count > 0 Then
                bExists = True
            Else
                bExists = False
            End If

            ' A duplicate blocks the insert only while grp0 is enabled.
            If bExists = True And Me.grp0.Enabled = True Then
                sMsg = ShowMessage(3)
                MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
                Me.txt0.Focus()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.txt0.Focus()
                Exit Sub
            End If

            sCode = Me.txt0.Text
        Else
            sCode = Me.txt0.Text
        End If

        Erase arrField

        'Set up the database with data.

        x = 0
        ReDim Preserve arrField(x)
        arrField(x).Name = "Code"
        arrField(x).Value = "'" & F.CheckForQuote(sCode) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Description"
        arrField(x).Value = "'" & F.CheckForQuote(Trim(Me.txt1.Text)) & "'"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "System"
        ' Val reads the leading number of the code, so "12" gives "12", "3A" gives "3" and a code
        ' with no leading digits gives "0". The invariant culture keeps a decimal point from being
        ' written as a comma.
        arrField(x).Value = Val(sCode).ToString(System.Globalization.CultureInfo.InvariantCulture)
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1 ' Add one to U Bound of Array

        ReDim Preserve arrField(x)
        arrField(x).Name = "Kind"
        arrField(x).Value = "0"
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x += 1

        ReDim Preserve arrField(x)
        arrField(x).Name = "Meeting"
        arrField(x).Value = m_MeetingNr
        arrField(x).Validate = False
        arrField(x).bNum = False
        arrField(x).Label = Nothing
        arrField(x).Textbox = Nothing

        x = 0

        If bAdd = True Then
            BLLDF.AddData(1, arrField, m_sTable)
        Else
            ' For an update the row is found through the Nr that ReturnNrM returns for the old
            ' code, so changing the code in txt0 still updates the same row.
            lNr = Val(ReturnNrM(sWhatCode, m_MeetingNr))
            ReDim Preserve arrWhere(x)
            arrWhere(x).Name = "Nr"
            arrWhere(x).Value = " = " & CInt(Val(Trim(lNr)))

            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].[Nr] "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(lNr))) & ")) "

            If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
            Else
                MsgBox("Error while saving.", MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
            End If
        End If

        bCloseFlag = True

        Erase arrField
        Erase arrWhere

    End Sub
    ''' <summary>
    ''' A code that contains "-" would be split by the "Code - Description" handling in the save
    ''' methods, so the user is warned and focus returns to txt0.
    ''' </summary>
    Private Sub txt0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.LostFocus

        On Error Resume Next

        Dim iPos As Short
        Dim sMsg As String

        Dim sCode As String = txt0.Text

        iPos = InStr(1, sCode, "-")

        If iPos > 0 Then
            sMsg = ShowMessage(382)
            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
            Me.txt0.Focus()
        Else
        End If

    End Sub

    ''' <summary>
    ''' Returns the code when a row with exactly that code exists in this meeting, otherwise an
    ''' empty string. cmd0_Click uses it as an existence check before saving a new or renamed code.
    ''' </summary>
    Private Function ReturnFilterCode(ByVal sWhatCode As String) As String

        Dim rsDataView As DataView

        Dim sSQL As String
        Dim sCode As String

        On Error Resume Next

        sSQL = "SELECT "
        sSQL = sSQL & "[" & m_sTable & "].[Code] "
        sSQL = sSQL & "FROM [" & m_sTable & "] "
        sSQL = sSQL & "WHERE (([" & m_sTable & "].[Code]='" & Replace(sWhatCode, "'", "''") & "')"
        sSQL = sSQL & " AND ([" & m_sTable & "].[Meeting]=" & m_MeetingNr & ")) "

        rsDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If rsDataView.Count <> 0 Then
            sCode = rsDataView(0)("Code")
            ReturnFilterCode = sCode
        Else
            ReturnFilterCode = ""
        End If

    End Function
    ''' <summary>
    ''' Query for the single row Nr = m_lNr in this meeting. ShowRecord runs it.
    ''' </summary>
    Private Function ShowEditFields() As String
        Dim sCode As String

        On Error Resume Next

        sCode = "SELECT "
        sCode = sCode & "[" & m_sTable & "].* "
        sCode = sCode & "FROM [" & m_sTable & "] "
        sCode = sCode & "WHERE [" & m_sTable & "].[Nr]= " & m_lNr & " "
        sCode = sCode & "AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
        sCode = sCode & "ORDER BY [" & m_sTable & "].[Nr]"

        Return sCode

    End Function
    ''' <summary>
    ''' Loads the row m_lNr into the controls and selects its parent. The caller must set m_sTable,
    ''' m_MeetingNr and m_lNr before calling it. Under On Error Resume Next, each statement that
    ''' fails, for example indexing a missing row, is skipped and the next one runs.
    ''' </summary>
    Public Sub ShowRecord()

        Dim sCode As String
        Dim rsDataView As DataView
        Dim rsDataView1 As DataView
        Dim shKind As Short

        On Error Resume Next

        If m_lNr > 0 Then

            sCode = ShowEditFields()
            rsDataView = BLLDF.ExecuteDataTable(1, sCode).DefaultView

            If rsDataView.Count >= 0 Then
                ' The DropDown style lets the combos show Text values that are not among their
                ' items, which the parent texts set below rely on.
                Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                Me.txt2.Text = rsDataView(0)("Nr").ToString
                shKind = CShort(rsDataView(0)("Kind").ToString)
                Me.txt0.Text = (rsDataView(0)("Code").ToString)
                Me.txt1.Text = (rsDataView(0)("Description").ToString)
                shDis = (rsDataView(0)("Group").ToString)
                ' shFilter takes the parent key that matches the row's kind: System for Kind 1,
                ' Group for Kind 2 and SubGroup for Kind 3. A Kind 0 row leaves it empty.
                shFilter = ""
                If shKind = 1 Then
                    shFilter = (rsDataView(0)("System").ToString)
                    i_shKind = shKind
                ElseIf shKind = 2 Then
                    shFilter = (rsDataView(0)("Group").ToString)
                ElseIf shKind = 3 Then
                    shFilter = (rsDataView(0)("SubGroup").ToString)
                End If

                If m_bDisable Then
                    Me.grp0.Enabled = False
                    Me.txt0.Enabled = False
                Else
                    Me.grp0.Enabled = True
                    Me.txt0.Enabled = True
                End If

                ' ShowCodeFields uses shFilter and i_shKind to find the parent row, whose code and
                ' description go into the matching combo.
                sCode = ShowCodeFields()
                rsDataView1 = BLLDF.ExecuteDataTable(1, sCode).DefaultView

                ' A Kind 0 row has no parent, so the parent group is disabled. For deeper rows,
                ' the parent goes into its own combo, and the higher combos are filled through the
                ' modMiscFunction01 lookups on the row's own code.
                If shKind = 0 Then
                    Me.grp0.Enabled = False
                ElseIf shKind = 1 Then
                    Me.opt0.Checked = True
                    If rsDataView1(0)("Description").ToString = "" Then
                        Me.cbo0.Text = CStr(rsDataView1(0)("Code"))
                    Else
                        Me.cbo0.Text = rsDataView1(0)("Code") & " - " & rsDataView1(0)("Description")
                    End If
                ElseIf shKind = 2 Then
                    Me.opt1.Checked = True
                    Me.cbo1.Text = rsDataView1(0)("Code") & " - " & rsDataView1(0)("Description")
                    sCode = Me.txt0.Text
                    sCode = modMiscFunction01.ReturnSystemM(sCode, m_MeetingNr)
                    sCode = modMiscFunction01.ReturnFilterM(sCode, m_MeetingNr)
                    Me.cbo0.Text = sCode
                ElseIf shKind = 3 Then
                    Me.opt2.Checked = True
                    Me.cbo2.Text = rsDataView1(0)("Code") & " - " & rsDataView1(0)("Description")
                    sCode = Me.txt0.Text
                    sCode = modMiscFunction01.ReturnSystemM(sCode, m_MeetingNr)
                    sCode = modMiscFunction01.ReturnFilterM(sCode, m_MeetingNr)
                    Me.cbo0.Text = sCode
                    sCode = Me.txt0.Text
                    sCode = modMiscFunction01.ReturnGroupM(sCode, m_MeetingNr)
                    sCode = modMiscFunction01.ReturnFilterM(sCode, m_MeetingNr)
                    Me.cbo1.Text = sCode
                End If

                ' Each new-kind option is mirrored onto its paired parent option and the kind
                ' label, so that a save without further changes reads the same combo.
                If opt0.Checked Then
                    lblKindD.Text = opt0.Text
                    opt3.Checked = True
                ElseIf opt1.Checked Then
                    opt4.Checked = True
                    lblKindD.Text = opt1.Text
                ElseIf opt2.Checked Then
                    opt5.Checked = True
                    lblKindD.Text = opt2.Text
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Query for the rows in this meeting whose Group equals shDis, with apostrophes doubled,
    ''' ordered by Nr.
    ''' </summary>
    Private Function ShowCodeDisabled() As String
        Dim X As Short

        On Error Resume Next

        Dim sCode As String = "SELECT "
        sCode = sCode & "[" & m_sTable & "].[Group], [" & m_sTable & "].[Kind], [" & m_sTable & "].[Nr] "
        sCode = sCode & "FROM [" & m_sTable & "] "
        sCode = sCode & "WHERE [" & m_sTable & "].[Group]= '" & Replace(shDis, "'", "''") & "' "
        sCode = sCode & "AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
        sCode = sCode & "ORDER BY [" & m_sTable & "].[Nr]"

        Return sCode

    End Function
    ''' <summary>
    ''' When i_shKind is 1, the parent is the Kind 0 row whose System equals shFilter. X keeps its
    ''' default of 0 here, and shFilter is inserted unquoted, so it must be numeric. Otherwise the
    ''' parent is the row whose Code equals shFilter.
    ''' </summary>
    Private Function ShowCodeFields() As String
        Dim X As Short
        Dim sCode As String

        On Error Resume Next

        If i_shKind = 1 Then
            sCode = "SELECT "
            sCode = sCode & "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr], [" & m_sTable & "].[System] "
            sCode = sCode & "FROM [" & m_sTable & "] "
            sCode = sCode & "WHERE [" & m_sTable & "].[Kind]= " & X & " AND [" & m_sTable & "].[System]= " & shFilter & " "
            sCode = sCode & "AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
            sCode = sCode & "ORDER BY [" & m_sTable & "].[Nr]"
            ShowCodeFields = sCode
        Else
            sCode = "SELECT "
            sCode = sCode & "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr] "
            sCode = sCode & "FROM [" & m_sTable & "] "
            sCode = sCode & "WHERE [" & m_sTable & "].[Code]= '" & Replace(shFilter, "'", "''") & "' "
            sCode = sCode & "AND [" & m_sTable & "].[Meeting]=" & m_MeetingNr & " "
            sCode = sCode & "ORDER BY [" & m_sTable & "].[Nr]"
            ShowCodeFields = sCode
        End If

    End Function

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

        On Error Resume Next

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saving needs a description: cmd0 is enabled only while txt1 is non-empty.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        If Me.txt1.Text <> "" Then
            Me.cmd0.Enabled = True
        Else
            Me.cmd0.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Root mode (opt6) disables parent selection, because a root row takes no parent. The label
    ''' then shows text from ShowMessage, and clearing opt6 enables the controls again.
    ''' </summary>
    Private Sub opt6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt6.CheckedChanged
        If opt6.Checked Then
            Me.lbl1.Enabled = False
            Me.cbo0.Enabled = False
            Me.cbo1.Enabled = False
            Me.cbo2.Enabled = False
            lblKindD.Text = ShowMessage(428)
        Else
            Me.lbl1.Enabled = True
            Me.cbo0.Enabled = True
            Me.cbo1.Enabled = True
            Me.cbo2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the input, then saves through AddRoot or AddLeiferumfangDel. Each failed check
    ''' shows a message from ShowMessage, resets the cursor and exits without saving.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click

        Dim bFound2 As Boolean
        Dim sDsc As String
        Dim sCode As String
        Dim sParent As String
        Dim sKind As String
        Dim sMsg As String
        Dim rsDataView As DataView
        Dim dName As String

        Try
            ' The description is copied to frmMeetingS before any check, so it is copied even when
            ' validation later stops the save.
            My.Forms.frmMeetingS.txt2.Text = Me.txt1.Text
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            If opt6.Checked Then
                AddRoot(True, "")
            Else
                ' A non-root save needs a code.
                If Me.txt0.Text = "" Then
                    sMsg = ShowMessage(383)
                    MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                    Me.txt0.Focus()
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                rsDataView = Nothing
                rsDataView = New DataView
                sDsc = "SELECT * FROM MDetails WHERE (Meeting =" & m_MeetingNr & ") AND (Code = '" & Replace(txt0.Text, "'", "''") & "');"
                rsDataView = BLLDF.ExecuteDataTable(1, sDsc).DefaultView

                ' A match counts as a duplicate when its code differs from m_sCode. If it carries
                ' the loaded code and no record is loaded, it counts as a duplicate when its stored
                ' description differs from txt1.
                If rsDataView.Count > 0 Then
                    dName = rsDataView(0)("Description").ToString
                    If m_sCode <> Me.txt0.Text Then
                        bFound2 = True
                    Else
                        bFound2 = False
                    End If
                    If Not bFound2 Then
                        If Not dName = Me.txt1.Text And Val(m_lNr) <= 0 Then
                            bFound2 = True
                        Else
                            bFound2 = False
                        End If
                    End If
                Else
                    bFound2 = False
                End If

                ' The duplicate result is ignored while grp0 is disabled, for example for a Kind 0
                ' record or when m_bDisable is set.
                If (bFound2 = True And Me.grp0.Enabled = True) Then
                    sMsg = ShowMessage(3)
                    MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                    Me.txt0.Focus()
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If


                ' When parent selection is available, one of opt3, opt4 or opt5 must be checked.
                If grp0.Enabled Then
                    If opt3.Checked = False And opt4.Checked = False And opt5.Checked = False Then
                        sMsg = ShowMessage(384)
                        MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End If


                If Val(m_lNr) > 0 Then

                    ' A renamed code must not already exist in this meeting. An unchanged code
                    ' skips this check.
                    If m_sCode <> Trim(Me.txt0.Text) Then
                        'Check if the individual element may enter child elements
                        sCode = Trim(Me.txt0.Text)
                        sParent = ReturnFilterCode(sCode)
                        If sParent <> "" Then
                            sMsg = ShowMessage(381)
                            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                            Me.txt0.Focus()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If

                    ' In the edit path the parent code taken from the combo must be non-empty and
                    ' must differ from the record's own code, so a row cannot become its own
                    ' parent.
                    If opt4.Checked = True Then
                        sKind = Me.cbo1.Text
                        sKind = modMiscFunction01.GetCode(sKind)
                        If sKind <> "" Then
                            If sKind = Me.txt0.Text Then
                                sMsg = ShowMessage(1368)
                                MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                                Me.txt0.Focus()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Else
                            sMsg = ShowMessage(1369)
                            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If

                    If opt5.Checked = True Then
                        sKind = Me.cbo2.Text
                        sKind = modMiscFunction01.GetCode(sKind)
                        If sKind <> "" Then
                            If sKind = Me.txt0.Text Then
                                sMsg = ShowMessage(1368)
                                MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                                Me.txt0.Focus()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                                Exit Sub
                            End If
                        Else
                            sMsg = ShowMessage(1369)
                            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If

                    ' The stored kind of the original code decides the update method: root rows go
                    ' through AddRoot, which finds the row by m_sCode, and all other rows go
                    ' through AddLeiferumfangDel with m_lNr.
                    If ReturnKind(m_sCode, m_sTable) = "0" Then
                        AddRoot(False, m_sCode)
                    Else
                        AddLeiferumfangDel(False)
                    End If

                Else
                    ' The new-record path blocks any code that already exists, checks only that
                    ' the chosen parent combo is non-empty, and then inserts.
                    sCode = Trim(Me.txt0.Text)
                    sParent = ReturnFilterCode(sCode)
                    If sParent <> "" Then
                        sMsg = ShowMessage(381)
                        MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                        Me.txt0.Focus()
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If

                    If opt4.Checked = True Then
                        sKind = Me.cbo1.Text
                        If sKind = "" Then
                            sMsg = ShowMessage(1369)
                            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If

                    If opt5.Checked = True Then
                        sKind = Me.cbo2.Text
                        If sKind = "" Then
                            sMsg = ShowMessage(1369)
                            MsgBox(sMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Text)
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                    End If

                    'new add
                    AddLeiferumfangDel(True)
                    ' After an insert the form closes. In the edit path only AddRoot sets this
                    ' flag, so after updating a non-root row the form stays open with cmd0
                    ' disabled.
                    bCloseFlag = True
                End If
            End If

            cmd0.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' The flag is reset before Close, so it does not carry over into a later use of this
            ' form instance.
            If bCloseFlag Then
                bCloseFlag = False
                Close()
            End If
        Catch ex As Exception
            ' Exceptions from the save methods end up here, and their message is added to the
            ' error text.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Error while saving." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.ApplicationModal, Me.Text)
        End Try
    End Sub
End Class
