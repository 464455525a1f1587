''' <summary>
''' Edits one employee record and the list of project database links kept for that employee.
''' ShowData loads the row whose number is in m_nNr into the text boxes, the rich text memo and the
''' check box, and the Load handler builds grd0 and fills it with the ProjectLink rows for the same
''' number. Saving first checks the initials for duplicates through ValidateTxt1, then SaveData
''' either updates the row named by txt0 or adds a new one, refreshes the frmTables grid and
''' reselects a row there. Link rows are added from a file dialog and deleted under a lock taken
''' with IsItOkayToEnter and released with ExitOpenForms. A changed user cell is written back when
''' the grid selection moves, and the arrField and arrWhere arrays carry column names, quoted values
''' and WHERE parts to the BLLDF calls.
''' </summary>
Public Class frmTablesEmp

    ''' <summary>
    ''' Index of the frmTables grid row that SaveData reselects after updating an existing record;
    ''' SaveData copies it at the start.
    ''' </summary>
    Public m_nRow As Integer
    ''' <summary>
    ''' Employee number that CreateSQL uses to pick the record for ShowData and that ShowData1 uses
    ''' to filter ProjectLink rows by EmpNr, so it has to be set before the form loads or ShowData
    ''' runs.
    ''' </summary>
    Public m_nNr As Integer
    ''' <summary>
    ''' Title given to the form by the Load handler.
    ''' </summary>
    Public m_sTextEmp As String
    Public m_sBtnNameEmp As String
    ''' <summary>
    ''' Table written by SaveData and read by CreateSQL; ValidateTxt1 and UpdateLink name Employees
    ''' directly instead.
    ''' </summary>
    Dim m_sTable As String = "Employees"
    ''' <summary>
    ''' Initials as last loaded by ShowData. ValidateTxt1 skips the duplicate check when txt1
    ''' matches them ignoring case, and puts them back into txt1 after a rejected entry.
    ''' </summary>
    Dim m_sTemp1 As String
    ''' <summary>
    ''' Set by any key pressed in txt1 and cleared by ValidateTxt1.
    ''' </summary>
    Dim bflagTxt0 As Boolean
    ''' <summary>
    ''' Combo box column for the link user, configured in InitializeButtons and placed at index 3 of
    ''' grd0 on each ShowDataLink call.
    ''' </summary>
    Private gCo As DataGridViewComboBoxColumn = New DataGridViewComboBoxColumn
    ''' <summary>
    ''' Row under the last mouse press in grd0; cmd3 deletes the link in this row.
    ''' </summary>
    Dim nLinkRow As Short
    ''' <summary>
    ''' True once a grd0 cell value changes. SelectionChanged then writes the row through
    ''' UpdateLink, and SaveData clears it as well.
    ''' </summary>
    Dim bChanged As Boolean
    ''' <summary>
    ''' Row of the last changed grd0 cell, stored by CellValueChanged through CShort and read by
    ''' UpdateLink.
    ''' </summary>
    Dim nRow As Short


#Region " Controls "
    ''' <summary>
    ''' Closes the form without calling SaveData.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds fifteen column entries for the Employees row, then updates the record named by txt0
    ''' or inserts a new one, and refreshes frmTables afterwards. Each text value is trimmed, passed
    ''' through F.CheckForQuote and wrapped in single quotes so it can go straight into SQL; Company
    ''' and Inactive are unquoted literals.
    ''' </summary>
    Private Sub SaveData()
        Dim nSaveRow As Integer = 0
        Dim bErrors As Boolean
        Dim result As Boolean

        ' A failing statement ends the save and its error is reported.
        On Error GoTo SaveError
        nSaveRow = m_nRow

        '-----------------------------
        Erase arrField
        '-----------------------------

        ReDim Preserve arrField(0)
        ' Every entry's Label and Textbox are lbl2 and txt1, so the error pass below colours lbl2
        ' and focuses txt1 whichever column the data layer marks.
        arrField(0).Name = "Initials"
        arrField(0).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
        arrField(0).Validate = False
        arrField(0).bNum = False
        arrField(0).Label = lbl2
        arrField(0).Textbox = txt1
        ReDim Preserve arrField(1)
        arrField(1).Name = "Company"
        ' Company is always written as the literal 1, without quotes.
        arrField(1).Value = "1"
        arrField(1).Validate = False
        arrField(1).bNum = False
        arrField(1).Label = lbl2
        arrField(1).Textbox = txt1
        ReDim Preserve arrField(2)
        arrField(2).Name = "Title"
        arrField(2).Value = "'" & F.CheckForQuote(Trim(txt2.Text)) & "'"
        arrField(2).Validate = False
        arrField(2).bNum = False
        arrField(2).Label = lbl2
        arrField(2).Textbox = txt1
        ReDim Preserve arrField(3)
        arrField(3).Name = "LastName"
        arrField(3).Value = "'" & F.CheckForQuote(Trim(txt3.Text)) & "'"
        arrField(3).Validate = False
        arrField(3).bNum = False
        arrField(3).Label = lbl2
        arrField(3).Textbox = txt1
        ReDim Preserve arrField(4)
        arrField(4).Name = "FirstName"
        arrField(4).Value = "'" & F.CheckForQuote(Trim(txt4.Text)) & "'"
        arrField(4).Validate = False
        arrField(4).bNum = False
        arrField(4).Label = lbl2
        arrField(4).Textbox = txt1
        ReDim Preserve arrField(5)
        arrField(5).Name = "Address1"
        arrField(5).Value = "'" & F.CheckForQuote(Trim(txt5.Text)) & "'"
        arrField(5).Validate = False
        arrField(5).bNum = False
        arrField(5).Label = lbl2
        arrField(5).Textbox = txt1
        ReDim Preserve arrField(6)
        arrField(6).Name = "Address2"
        arrField(6).Value = "'" & F.CheckForQuote(Trim(txt6.Text)) & "'"
        arrField(6).Validate = False
        arrField(6).bNum = False
        arrField(6).Label = lbl2
        arrField(6).Textbox = txt1
        ReDim Preserve arrField(7)
        arrField(7).Name = "ZipCode"
        arrField(7).Value = "'" & F.CheckForQuote(Trim(txt7.Text)) & "'"
        arrField(7).Validate = False
        arrField(7).bNum = False
        arrField(7).Label = lbl2
        arrField(7).Textbox = txt1
        ReDim Preserve arrField(8)
        arrField(8).Name = "Place"
        arrField(8).Value = "'" & F.CheckForQuote(Trim(txt8.Text)) & "'"
        arrField(8).Validate = False
        arrField(8).bNum = False
        arrField(8).Label = lbl2
        arrField(8).Textbox = txt1
        ReDim Preserve arrField(9)
        arrField(9).Name = "Phone"
        arrField(9).Value = "'" & F.CheckForQuote(Trim(txt9.Text)) & "'"
        arrField(9).Validate = False
        arrField(9).bNum = False
        arrField(9).Label = lbl2
        arrField(9).Textbox = txt1
        ReDim Preserve arrField(10)
        arrField(10).Name = "Cell"
        arrField(10).Value = "'" & F.CheckForQuote(Trim(txt10.Text)) & "'"
        arrField(10).Validate = False
        arrField(10).bNum = False
        arrField(10).Label = lbl2
        arrField(10).Textbox = txt1
        ReDim Preserve arrField(11)
        arrField(11).Name = "Email"
        arrField(11).Value = "'" & F.CheckForQuote(Trim(txt11.Text)) & "'"
        arrField(11).Validate = False
        arrField(11).bNum = False
        arrField(11).Label = lbl2
        arrField(11).Textbox = txt1

        Dim sTemp4, sPwd As String
        ' The password box text goes through F.GetPassChars with True before it is stored;
        ' ShowData calls the same helper with False on the stored value when loading.
        sPwd = F.GetPassChars(txt12.Text, True)
        ReDim Preserve arrField(12)
        arrField(12).Name = "Pword"
        arrField(12).Value = "'" & F.CheckForQuote(Trim(sPwd)) & "'"
        arrField(12).Validate = False
        arrField(12).bNum = False
        arrField(12).Label = lbl2
        arrField(12).Textbox = txt1

        ReDim Preserve arrField(13)
        arrField(13).Name = "Comments"
        ' The memo is stored as its RTF markup, not as plain text, which is why ShowData checks
        ' for braces when reading it back.
        arrField(13).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"
        arrField(13).Validate = False
        arrField(13).bNum = False
        arrField(13).Label = lbl2
        arrField(13).Textbox = txt1

        ' Inactive is written as -1 or 0, the numeric forms of True and False that CBool in
        ' ShowData reads back.
        If chk0.Checked Then
            sTemp4 = "-1"
        Else
            sTemp4 = "0"
        End If
        ReDim Preserve arrField(14)
        arrField(14).Name = "Inactive"
        arrField(14).Value = sTemp4
        arrField(14).Validate = False
        arrField(14).bNum = False
        arrField(14).Label = lbl2
        arrField(14).Textbox = txt1


        Dim sSql As String
        Dim sMsg As String
        Dim nTemp As Integer
        nTemp = 0

        ' A record number in txt0 means the record was loaded by ShowData and is updated; an empty
        ' txt0 means a new record is inserted.
        If txt0.Text <> "" Then
            ReDim Preserve arrWhere(nTemp)
            arrWhere(nTemp).Name = "Nr"
            ' Val reads the leading number, so a txt0 of " 12 " gives " = 12", and text without
            ' leading digits gives " = 0".
            arrWhere(nTemp).Value = " = " & CInt(Val(Trim(txt0.Text)))

            ' This SELECT naming the same Nr is passed to UpdateDataWithValidation together with
            ' the field and WHERE arrays.
            sSql = "SELECT "
            sSql = sSql & "[" & m_sTable & "].[Nr] "
            sSql = sSql & "FROM [" & m_sTable & "] "
            sSql = sSql & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(txt0.Text))) & ")) "


            ' On False, each entry's Err value is read below to show which fields were rejected.
            result = BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSql)

            If result Then

                frmTables.ShowDataEmp()

                ' With a single row in the refreshed view, row 0 is selected; otherwise the row
                ' saved from m_nRow is reselected.
                If frmTables.m_dvTemp.Count = 1 Then
                    frmTables.grd.Rows(0).Selected = True
                Else
                    frmTables.grd.ClearSelection()
                    frmTables.grd.Rows(nSaveRow).Selected = True
                End If


                ' cmd3 and cmd4 on frmTables are enabled only when its grid has rows.
                frmTables.cmd3.Enabled = frmTables.grd.RowCount > 0
                frmTables.cmd4.Enabled = frmTables.grd.RowCount > 0
                Me.Close()
            Else
                Dim bNoFocus1 As Boolean
                bNoFocus1 = False
                bErrors = False
                ' Any nonzero Err marks the field: its label turns red and the first such field
                ' gets focus. An Err of 2 also appends message 191 after 192.
                For nTemp = 0 To UBound(arrField)

                    ' Labels are reset to black first so that marks from an earlier failed save do
                    ' not linger.
                    arrField(nTemp).Label.ForeColor = Color.Black
                    If arrField(nTemp).Err Then
                        If arrField(nTemp).Err = 2 Then
                            bErrors = True
                        End If
                        arrField(nTemp).Label.ForeColor = Color.Red
                        If Not bNoFocus1 Then
                            arrField(nTemp).Textbox.focus()
                        End If
                        bNoFocus1 = True
                    End If

                Next
                If bNoFocus1 Then
                    If bErrors Then
                        sMsg = ShowMessage(192) & ShowMessage(191)
                    Else
                        sMsg = ShowMessage(192)
                    End If
                    MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                End If

            End If
        Else
            ' An insert that returns False jumps to SaveError, which shows whatever
            ' Err.Description holds at that point.
            If Not BLLDF.AddData(1, arrField, m_sTable) Then GoTo SaveError


            frmTables.ShowDataEmp()

            If frmTables.m_dvTemp.Count = 1 Then
                frmTables.grd.Rows(0).Selected = True
            Else
                frmTables.grd.ClearSelection()
                ' The last grid row is selected as the newly added record.
                frmTables.grd.Rows(frmTables.grd.RowCount - 1).Selected = True
            End If
            ' Clearing txt0 keeps the form in insert mode for the next entry, and ClearForm below
            ' then empties the rest.
            txt0.Text = ""
            txt1.Text = ""
            cmd1.Enabled = False
        End If
        ' Both arrays are emptied so that no entries carry over into the next build of arrField or
        ' arrWhere.
        Erase arrField
        Erase arrWhere

        If bChanged Then
            bChanged = False
        End If

        ' After an update txt0 still holds the number, so only the insert path clears the form.
        If txt0.Text = "" Then ClearForm()
        Exit Sub

SaveError:
        ' Shows Err.Description for any statement that failed after On Error, and also for an
        ' AddData call that returned False.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)

    End Sub

    ''' <summary>
    ''' The save runs only when ValidateTxt1 accepts the initials. After a rejection the button
    ''' stays disabled until another edit enables it.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            If ValidateTxt1() Then
                SaveData()
                txt1.Focus()
            Else
                cmd1.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' txt3 also has the shared TextChanged handler further down; both handlers only enable cmd1.
    ''' </summary>
    Private Sub txt3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt3.TextChanged
        cmd1.Enabled = True
    End Sub

#End Region

    ''' <summary>
    ''' Builds the query for the single Employees row whose Nr equals m_nNr; for example, an m_nNr
    ''' of 5 gives WHERE (Nr = 5).
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSql As String = String.Empty
        Try
            sSql = "SELECT * FROM [" & m_sTable & "] "
            sSql = sSql & "WHERE (Nr = " & m_nNr & ") "
            sSql = sSql & "ORDER By Nr;"
        Catch ex As Exception

        End Try
        Return sSql
    End Function

    ''' <summary>
    ''' Fills the form from the record picked by CreateSQL; when no row matches, the controls keep
    ''' their values. Assigning the text boxes raises their TextChanged handlers, which enable cmd1.
    ''' </summary>
    Public Sub ShowData()
        Dim dv As DataView = Nothing
        Dim sSql1 As String

        Try
            Dim sSql As String = CreateSQL()
            dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' Count is used as a Boolean here, so any nonzero count loads row 0.
            If dv.Count Then
                txt0.Text = dv.Item(0).Item("Nr").ToString
                txt1.Text = dv.Item(0).Item("Initials").ToString
                ' The loaded initials are kept so ValidateTxt1 can compare against them.
                m_sTemp1 = dv.Item(0).Item("Initials").ToString
                txt2.Text = dv.Item(0).Item("Title").ToString
                txt3.Text = dv.Item(0).Item("LastName").ToString
                txt4.Text = dv.Item(0).Item("FirstName").ToString
                txt5.Text = dv.Item(0).Item("Address1").ToString
                txt6.Text = dv.Item(0).Item("Address2").ToString
                txt7.Text = dv.Item(0).Item("ZipCode").ToString
                txt8.Text = dv.Item(0).Item("Place").ToString
                txt9.Text = dv.Item(0).Item("Phone").ToString
                txt10.Text = dv.Item(0).Item("Cell").ToString
                txt11.Text = dv.Item(0).Item("Email").ToString

                txt12.Text = F.GetPassChars(dv.Item(0).Item("Pword").ToString, False)

                sSql1 = dv.Item(0).Item("Comments").ToString
                sSql1 = Trim(sSql1)
                Dim b1 As Boolean
                Dim b2 As Boolean
                Dim b3 As Boolean
                ' Memos shorter than three characters after trimming skip the brace test and are
                ' loaded as plain text.
                If Len(sSql1) >= 3 Then
                    b1 = sSql1.Substring(0, 1) = "{"
                    ' Stored memos are treated as RTF only when they start with "{" and end with "}"
                    ' before the trailing line break (CR LF on Windows, LF under Mono). Anything
                    ' else is plain text and is converted through frmMain.rtf.
                    b2 = sSql1.TrimEnd().EndsWith("}")
                    If b1 And b2 Then
                        rtf0.Rtf = dv.Item(0).Item("Comments").ToString
                    Else
                        ' Setting Text on frmMain.rtf and reading back its Rtf turns plain text
                        ' into the RTF markup that rtf0.Rtf takes.
                        frmMain.rtf.Text = dv.Item(0).Item("Comments").ToString
                        rtf0.Rtf = frmMain.rtf.Rtf
                    End If
                Else
                    frmMain.rtf.Text = dv.Item(0).Item("Comments").ToString
                    rtf0.Rtf = frmMain.rtf.Rtf
                End If
                ' CBool reads the stored -1 or 0 written by SaveData; a null value would make
                ' CBool throw, ending the load at this point.
                b3 = CBool(dv.Item(0).Item("Inactive"))
                If b3 Then
                    chk0.Checked = True
                Else
                    chk0.Checked = False
                End If
            End If
        Catch ex As Exception

        Finally
            ' Focus returns to txt1 whether or not the load succeeded.
            Me.txt1.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' Each activation puts the caret back in txt1.
    ''' </summary>
    Private Sub frmTablesEmp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txt1.Focus()
    End Sub

    ''' <summary>
    ''' Labels come from ShowLabels before the title is set, then the link grid is built. cmd1
    ''' starts disabled until a text box changes.
    ''' </summary>
    Private Sub frmTablesEmp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ShowLabels(Me)
            Me.Text = m_sTextEmp

            'Load Link Project Data
            ShowDataLink()

            ' Clears the grid's default selection of the first link row.
            If grd0.RowCount > 0 Then
                grd0.Rows(0).Selected = False
            End If
            cmd1.Enabled = False
            txt1.Focus()

            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' F4 in the memo opens frmTextRTF with the current RTF and copies its sText back after the
    ''' dialog closes.
    ''' </summary>
    Private Sub rtf0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtf0.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                frmTextRTF.sText = rtf0.Rtf
                frmTextRTF.ShowDialog()
                rtf0.Rtf = frmTextRTF.sText
                rtf0.Focus()
                ' Disposing the default instance makes the next use of frmTextRTF start with a new
                ' form.
                frmTextRTF.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub rtf0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtf0.LostFocus
        ' Restores Enter as the Save key once the memo is left.
        Me.AcceptButton = cmd1
    End Sub

    Private Sub rtf0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtf0.TextChanged
        ' While the memo is being edited, Enter has to add a line break instead of pressing cmd1,
        ' so the form's AcceptButton is removed.
        Me.AcceptButton = Nothing
    End Sub

    ''' <summary>
    ''' Empties txt0 to txt12 and the memo after an insert; chk0 and grd0 are left as they are.
    ''' </summary>
    Private Sub ClearForm()
        Dim nCount As Short

        For nCount = 0 To 12
            ' Boxes are found by name inside GroupBox1, so all thirteen must be direct children of
            ' it; a name not found there gives Nothing and the Text assignment throws.
            GroupBox1.Controls("txt" & nCount).Text = ""
        Next nCount
        rtf0.Text = ""
        cmd1.Enabled = False
        txt1.Focus()
    End Sub
    ''' <summary>
    ''' Returns True when txt1 holds initials that are unchanged from the loaded ones, ignoring
    ''' case, or that no Employees row already uses. Empty initials and duplicates show a message
    ''' and return False.
    ''' </summary>
    Private Function ValidateTxt1() As Boolean
        Dim sSql As String
        Dim dv As DataView
        Dim sTemp, sTemp1 As String

        Try
            ' Compare the initials in upper case
            sTemp = UCase(txt1.Text)
            sTemp1 = UCase(m_sTemp1)
            ' Loaded "jd" and typed "JD" compare equal here, so a record can keep its own initials
            ' without matching itself in the query.
            If (sTemp1 <> sTemp) Then
                If sTemp.Length <> 0 Then
                    sSql = "SELECT * FROM Employees WHERE Initials = '" & F.CheckForQuote(sTemp) & "' "
                    dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                    If dv.Count > 0 Then
                        MsgBox(ShowMessage(447), MsgBoxStyle.Exclamation, Me.Text)
                        ' A duplicate puts back the initials loaded by ShowData.
                        txt1.Text = m_sTemp1
                        txt1.Focus()
                        ValidateTxt1 = False
                    Else
                        ValidateTxt1 = True
                    End If
                Else
                    MsgBox(ShowMessage(446), MsgBoxStyle.Exclamation, Me.Text)
                    ValidateTxt1 = False
                    txt1.Focus()
                End If
                If (IsNothing(sTemp) Or sTemp = "") And ValidateTxt1 Then
                    MsgBox(ShowMessage(446), MsgBoxStyle.Exclamation, Me.Text)
                    ValidateTxt1 = False
                    txt1.Focus()
                End If
            Else
                'Same initials as before, so they cannot be a duplicate
                bflagTxt0 = False
                If bflagTxt0 Then
                    MsgBox(ShowMessage(447), MsgBoxStyle.Exclamation, Me.Text)
                    txt1.Text = m_sTemp1
                    txt1.Focus()
                    bflagTxt0 = False
                    ValidateTxt1 = False
                Else
                    ValidateTxt1 = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' This button opens the same frmTextRTF editor as F4 in the memo.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click
        frmTextRTF.sText = rtf0.Rtf
        frmTextRTF.ShowDialog()
        rtf0.Rtf = frmTextRTF.sText
        rtf0.Focus()
        frmTextRTF.Dispose()
    End Sub

    Dim sText As String
    Private Sub txt1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt2.GotFocus, txt3.GotFocus, txt4.GotFocus, txt5.GotFocus, txt6.GotFocus, txt7.GotFocus, txt8.GotFocus, txt9.GotFocus, txt10.GotFocus, txt11.GotFocus, txt12.GotFocus
        Try
            ' Keeps the text a box held when it was entered, for any of txt1 to txt12.
            sText = CType(sender, TextBox).Text
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyDown
        Try
            ' Any key in txt1 sets bflagTxt0 and enables Save, even a key that leaves the text
            ' unchanged.
            bflagTxt0 = True
            cmd1.Enabled = True
        Catch ex As Exception

        End Try

    End Sub
#Region " Link Project "
    ''' <summary>
    ''' Rebuilds grd0's columns from scratch and then reloads its rows. Columns 0 to 4 hold Nr, file
    ''' name, path, user and user number; index 3 is the combo column gCo, and columns 0 and 4 are
    ''' hidden.
    ''' </summary>
    Public Sub ShowDataLink()
        Dim sSql As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim oCol As DataGridViewTextBoxColumn = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Columns and rows are cleared so a repeat call does not add a second set; removing
            ' the columns also takes gCo out, so it can be added again.
            If grd0.Columns.Count > 0 Then
                grd0.Columns.Clear()
            End If
            If grd0.Rows.Count > 0 Then
                grd0.Rows.Clear()
            End If

            ' LoadGridNames has to run before InitializeButtons, which reads arrGrdCol(3) and
            ' arrGrdCol(4).
            LoadGridNames()    'fill grid column names array

            InitializeButtons()

            Dim nCount As Short
            For nCount = 0 To 4
                If nCount <> 3 Then
                    'create a text box column 
                    oCol = New DataGridViewTextBoxColumn
                    'text box column properties 
                    With oCol
                        ' A header text from the form's language file wins; an empty result falls
                        ' back to the column name from arrGrdCol.
                        sTemp = profile.ReadProfileString(Me.Name, "grd0_col" & nCount, g_sFrmLngFile)
                        If sTemp = "" Then
                            sTemp = arrGrdCol(nCount).ColumnName
                        End If

                        .Name = arrGrdCol(nCount).ColumnName
                        .HeaderText = sTemp
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nCount).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nCount).ColumnAlignment
                        .Width = CInt(arrGrdCol(nCount).ColumnWidth)
                    End With
                    'add the text box column to the datagridview 
                    grd0.Columns.Add(oCol)

                    ' Column indexes match nCount here because every pass adds exactly one column.
                    If nCount = 0 Or nCount = 4 Then
                        grd0.Columns(nCount).Visible = False
                    End If
                Else
                    grd0.Columns.Add(gCo)
                End If
            Next

            ' Rows are loaded only after all five columns exist, since ShowData1 adds five values
            ' per row.
            ShowData1()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills arrGrdCol with five column definitions, indexes 0 to 4, which ShowDataLink and
    ''' InitializeButtons read. On Error Resume Next skips a failing step without stopping the rest.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next

        Erase arrGrdCol

        Dim nCount As Integer = 0
        'ID
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Nr"
        arrGrdCol(nCount).ColumnDatafield = "Nr"
        arrGrdCol(nCount).ColumnWidth = 100
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount += 1

        'Name ProjectName
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Name"
        arrGrdCol(nCount).ColumnDatafield = "Name"
        arrGrdCol(nCount).ColumnWidth = 200
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount += 1

        'ProjectPath
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Path"
        arrGrdCol(nCount).ColumnDatafield = "Path"
        arrGrdCol(nCount).ColumnWidth = 350
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount += 1

        'Person
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "User"
        arrGrdCol(nCount).ColumnDatafield = "User"
        arrGrdCol(nCount).ColumnWidth = 150
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount += 1

        'Person Nr
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "User Nr"
        arrGrdCol(nCount).ColumnDatafield = "User Nr"
        arrGrdCol(nCount).ColumnWidth = 80
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    ''' <summary>
    ''' Configures gCo with a header from the language file key grd_col3 or from arrGrdCol(3), a
    ''' name from arrGrdCol(4) and a fixed width of 150, then passes it to ShowDatagridviewCombo
    ''' with 1 and True. arrGrdCol has to be filled first.
    ''' </summary>
    Private Sub InitializeButtons()
        Try

            Dim sTemp As String
            'Initialize Combobox complex Column
            With gCo
                'name, header, etc. are initialized here, but it is also possible
                'to make these settings programamtically 
                sTemp = profile.ReadProfileString(Me.Name, "grd_col" & 3, g_sFrmLngFile)
                If sTemp = "" Then
                    sTemp = arrGrdCol(3).ColumnName
                End If

                .Name = arrGrdCol(4).ColumnName
                .HeaderText = sTemp
                .DefaultHeaderCellType.BaseType.GetType()
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 150
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None

            End With

            ShowDatagridviewCombo(gCo, 1, True)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads grd0 with the ProjectLink rows whose EmpNr equals m_nNr, one grid row per link, in
    ''' the order the query returns them.
    ''' </summary>
    Private Sub ShowData1()
        Dim sSql As String
        Dim dvTemp As DataView
        Dim sData() As String
        Dim nRow, nCount, nGrd0 As Integer
        Dim sDatabase As String
        Dim sPath As String
        Dim sPerson As String

        Try
            If grd0.RowCount > 0 Then
                grd0.Rows.Clear()
            End If

            sSql = "SELECT * FROM ProjectLink WHERE EmpNr = " & m_nNr & ""
            dvTemp = BLLDF.executedatatable(1, sSql).defaultview

            If dvTemp.Count > 0 Then
                For nCount = 0 To dvTemp.Count - 1
                    With dvTemp.Item(nCount)

                        ' The user cell's text comes from Get4Combo applied to the stored
                        ' PrjUserNr; UpdateLink later parses the number back out of column 3.
                        sPerson = Get4Combo(.Item("PrjUserNr").ToString, 1)
                        ' The hidden User Nr column is always filled with 0.
                        nGrd0 = 0

                        sDatabase = .Item("LinkDatabase").ToString
                        sPath = .Item("LinkPath").ToString


                        ' Values follow the column order built in ShowDataLink: Nr, LinkDatabase,
                        ' LinkPath, user text, 0.
                        sData = New String() {CStr(.Item("Nr")), sDatabase, sPath, sPerson, CStr(nGrd0)}
                        nRow = grd0.Rows.Add(sData)
                        ' The context menu is attached only when at least one link row is added.
                        grd0.ContextMenuStrip = MenuStrip

                    End With
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Lets the user pick an .mdb file, stores it as a new ProjectLink row split into file name and
    ''' folder, and reloads the grid.
    ''' </summary>
    Private Sub OpenProjectLink()
        Dim bCatchError As Boolean = False
        Dim nDataCount As Short = 0
        Dim result As DialogResult
        Dim oFile As System.IO.FileInfo
        Dim sFile As String
        Dim sPath As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            With openFile
                .AddExtension = True
                .Multiselect = False
                .FileName = ""
                .Filter = "Microsoft Access Documents (*.mdb)|*.mdb"
                result = .ShowDialog()
                ' Was the OK button pressed?
                If result = DialogResult.OK Then



                    ' Use the file that was selected by the user.
                    If .CheckFileExists And .CheckPathExists Then
                        '' 
                        ''Remove File Name from Path
                        oFile = New System.IO.FileInfo(.FileName)
                        sFile = oFile.Name
                        ' For D:\Work\a.mdb the name a.mdb is removed, leaving D:\Work\ with its
                        ' trailing separator as the path.
                        If .FileName.Contains(sFile) Then
                            sPath = Trim(.FileName.Replace(sFile, ""))
                        End If
                        ' The grid is reloaded after saving so that the new link shows with its
                        ' database Nr.
                        SaveLink(sFile, sPath)
                        ShowData1()

                    End If


                End If
            End With
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd3.Click
        '------------------------------
        'Handles Open Project Link (cmd2)
        'and Delete Link (cmd3)  
        '------------------------------
        Dim nCount As Short
        Try
            nCount = F.Right(CType(sender, Button).Name, 1)

            ' A value of 2 (cmd2) picks a file and links it; 3 (cmd3) deletes the link in
            ' nLinkRow, the row last pressed with the mouse.
            If nCount = 2 Then
                OpenProjectLink()
            ElseIf nCount = 3 Then
                DeleteLink(nLinkRow)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one ProjectLink row with the employee number, file name and folder. The employee
    ''' number is set only when txt0 holds one, and failures are shown as a message.
    ''' </summary>
    Private Sub SaveLink(ByVal sFile As String, ByVal sPath As String)
        Dim nTemp As Integer
        Dim sSql As String = String.Empty
        Try
            nTemp = 0

            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "EmpNr"
            If txt0.Text <> "" Then
                ' The employee number is sent quoted, as text.
                arrField(nTemp).Value = "'" & F.CheckForQuote(txt0.Text) & "'"
            End If
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False
            arrField(nTemp).Label = lbl1
            arrField(nTemp).Textbox = txt0

            nTemp += 1
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "LinkDatabase"
            arrField(nTemp).Value = "'" & F.CheckForQuote(sFile) & "'"
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False
            arrField(nTemp).Label = lbl1
            arrField(nTemp).Textbox = txt0

            nTemp += 1
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "LinkPath"
            arrField(nTemp).Value = "'" & F.CheckForQuote(sPath) & "'"
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False
            arrField(nTemp).Label = lbl1
            arrField(nTemp).Textbox = txt0

            If Not BLLDF.AddData(1, arrField, "ProjectLink") Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the user chosen in the changed row nRow back to that row's ProjectLink record: the
    ''' user number plus that employee's first name, last name and initials. Rows whose Nr is 0 or
    ''' less are not written.
    ''' </summary>
    Private Sub UpdateLink()
        Dim sTemp, sArr() As String
        Dim nTemp As Integer
        Dim nPrjUserNr As Integer = 0
        Dim nNr As Integer = 0
        Dim sIni As String = String.Empty
        Dim sLastName As String = String.Empty
        Dim sFirstName As String = String.Empty
        Dim sSql As String = String.Empty
        Dim dv As DataView

        Try
            '-----------------------------
            Erase arrField
            '-----------------------------
            nTemp = 0
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "PrjUserNr"
            If grd0.Item(3, nRow).Value.ToString <> "" Then
                ' The cell text is split on a run of 100 spaces, so "Smith" & Space(100) & "7"
                ' gives two parts and user number 7; any other shape gives 0.
                sArr = Split(grd0.Item(3, nRow).Value.ToString, Space(100))
                If sArr.Length = 2 Then
                    nPrjUserNr = CInt(sArr(1))
                Else
                    nPrjUserNr = 0
                End If
                arrField(nTemp).Value = CStr(nPrjUserNr)
            Else
                arrField(nTemp).Value = "0"
            End If

            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False
            arrField(nTemp).Label = lbl2

            ' With no matching Employees row, the names stay empty and are written as empty quoted
            ' strings.
            sTemp = "SELECT * FROM Employees Where Nr = " & nPrjUserNr & ""
            dv = BLLDF.Executedatatable(1, sTemp).defaultview

            If dv.Count > 0 Then
                sIni = dv.Item(0).Item("Initials").ToString
                sFirstName = dv.Item(0).Item("FirstName").ToString
                sLastName = dv.Item(0).Item("LastName").ToString
            End If
            nTemp += 1
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "PrjUserFName"
            arrField(nTemp).Value = "'" & F.CheckForQuote(Trim(sFirstName)) & "'"
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False

            nTemp += 1
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "PrjUserLName"
            arrField(nTemp).Value = "'" & F.CheckForQuote(Trim(sLastName)) & "'"
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False

            nTemp += 1
            ReDim Preserve arrField(nTemp)
            arrField(nTemp).Name = "PrjUserINI"
            arrField(nTemp).Value = "'" & F.CheckForQuote(Trim(sIni)) & "'"
            arrField(nTemp).Validate = False
            arrField(nTemp).bNum = False

            ' The row's own link number in the Nr column selects which ProjectLink row is updated.
            nNr = CInt(grd0.Item("Nr", CInt(nRow)).Value)
            If nNr > 0 Then
                Erase arrWhere
                ReDim Preserve arrWhere(0)
                arrWhere(0).Name = "Nr"
                arrWhere(0).Value = " = " & nNr

                sSql = "SELECT * FROM ProjectLink "
                sSql = sSql & "WHERE ProjectLink.[Nr]=" & nNr & " "

                BLLDF.UpdateData(1, arrField, "ProjectLink", arrWhere)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the link in grid row nRow after a Yes to message 56, holding the record lock from
    ''' IsItOkayToEnter while deleting; a row with Nr 0 is only removed from the grid.
    ''' </summary>
    Public Sub DeleteLink(ByVal nRow As Integer)
        Dim bContinue As Boolean
        Dim bLocked As Boolean = False

        Dim sData As String = String.Empty
        Dim nCtr As Short = 0

        Try

            Dim nNr As Integer = CInt(grd0.Item("Nr", nRow).Value)

            If nRow >= 0 And nNr <> 0 Then
                ' DefaultButton2 makes No the default answer.
                If MsgBox(ShowMessage(56), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    sData = nNr.ToString
                    bContinue = IsItOkayToEnter("ProjectLink", sData)
                    ' bLocked records that the lock is held, so Finally can release it if a later
                    ' step throws.
                    bLocked = bContinue
                    If bContinue Then
                        Erase arrWhere
                        nCtr = 0
                        ReDim Preserve arrWhere(nCtr)
                        arrWhere(nCtr).Name = "Nr"
                        arrWhere(nCtr).Value = " = " & nNr

                        BLLDF.DeleteData(1, "ProjectLink", arrWhere)

                        ' This removes row nRow, whose link was just deleted.
                        grd0.Rows.RemoveAt(nRow)

                        If grd0.Rows.Count - 1 > 0 Then
                            ' With rows left, the row above the deleted one is selected, or the
                            ' first row when the first row was deleted.
                            grd0.Rows(Math.Max(nRow - 1, 0)).Selected = True
                            grd0.SelectedCells(1).Selected = True

                        End If

                        ' Releases the lock on the normal path; clearing bLocked stops Finally
                        ' from releasing it a second time.
                        bContinue = ExitOpenForms("ProjectLink", sData)
                        bLocked = False

                    End If
                End If
            ElseIf nNr = 0 Then

                ' Nr 0 marks a row with no stored link, so it is only removed from the grid;
                ' CurrentRow is used here rather than nRow.
                grd0.Rows.Remove(grd0.CurrentRow)
            End If
        Catch ex As Exception

        Finally
            If bLocked Then bContinue = ExitOpenForms("ProjectLink", sData)
        End Try

    End Sub

    Private Sub grd0_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd0.CellMouseDown
        Try
            ' Remembers the row that was pressed, including -1 for the header row, for cmd3 to
            ' use.
            nLinkRow = CShort(e.RowIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd0_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd0.CellValueChanged
        Try
            ' Marks the row as needing a write; the write happens when the selection next changes.
            bChanged = True
            nRow = CShort(e.RowIndex)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub grd0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd0.MouseDown
        Try

        Catch ex As Exception

        End Try


    End Sub

    Private Sub grd0_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd0.SelectionChanged
        Try

            ' A pending cell change is written once, then the flag is cleared so later selection
            ' moves do not write it again.
            If bChanged Then
                UpdateLink()
                bChanged = False
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any change to txt1 through txt12 enables Save.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, txt5.TextChanged, txt6.TextChanged, txt7.TextChanged, txt8.TextChanged, txt9.TextChanged, txt10.TextChanged, txt11.TextChanged, txt12.TextChanged
        Try
            cmd1.Enabled = True
        Catch ex As Exception

        End Try
    End Sub


#End Region

End Class
