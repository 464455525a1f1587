' Edits the single Activities record that belongs to a result, identified by the number in
' lblRefNr.Text. On load, ShowData reads the matching row into the text boxes, masked date boxes
' and memo, and keeps the row's Nr in lblRefNr.Tag. SaveData turns each control into a column name
' plus SQL literal in the arrField array, which is not local to this class. It then calls BLLDF to
' update that Nr if the Tag is set, or to insert a new row if not. sBLMSK must be captured at load
' before any save, because it is what marks a date box as empty.
Imports inntactDeclares.innGlobal
Imports fenmeTia.innFunc01

Public Class frmActivities

#Region "Declarations"
    ''' <summary>
    ''' Text of an empty mask, copied from mskBlank when the form loads. SaveData writes NULL for
    ''' any date box whose text still equals it.
    ''' </summary>
    Private sBLMSK As String
    ''' <summary>
    ''' Table name used in every SQL string built here and passed to BLLDF.
    ''' </summary>
    Private m_sTable As String = "Activities"

#End Region

#Region "Form Events"

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmd1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves four buttons and routes each by name to its date box: lkp1 to msk0, lkp2
    ''' to msk1, lkp3 to msk2, lkp4 to msk3. There is no Case Else, so a renamed button does
    ''' nothing.
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles lkp1.Click, lkp2.Click, lkp3.Click, lkp4.Click
        Dim tmpCheck As String = CType(sender, Button).Name
        Select Case tmpCheck
            Case "lkp1"
                DateLookup(msk0)

            Case "lkp2"
                DateLookup(msk1)

            Case "lkp3"
                DateLookup(msk2)

            Case "lkp4"
                DateLookup(msk3)
        End Select
    End Sub

    ''' <summary>
    ''' Keys in the allowed set return early and every other key is suppressed. Period and Decimal
    ''' are allowed so fractional amounts can be typed.
    ''' </summary>
    Private Sub NumericMasks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txt1.KeyDown, txt2.KeyDown, txt3.KeyDown, txt4.KeyDown, txt5.KeyDown, txt6.KeyDown, _
            msk0.KeyDown, msk1.KeyDown, msk2.KeyDown, msk3.KeyDown
        If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) _
        Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
        Or e.KeyCode = Keys.End _
        Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left _
        Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete _
        Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Then
            Exit Sub
        End If
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Selects the whole content on click or focus, so typing replaces the existing date.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles msk3.Click, msk2.Click, msk0.Click, msk1.Click, msk3.GotFocus, msk2.GotFocus, msk0.GotFocus, msk1.GotFocus
        Dim tmpM As New MaskedTextBox
        tmpM = CType(sender, MaskedTextBox)
        tmpM.SelectAll()
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, a failing statement is skipped and the method carries on.
    ''' Err is cleared only just before the update call.
    ''' </summary>
    Public Sub SaveData()
        Dim bError As Boolean, bMostSevere As Boolean, bSaved As Boolean
        Dim sRequestVal As String = String.Empty
        Dim lC As Integer
        Dim sString As String = String.Empty
        Dim sSource As String
        Dim sMessage As String

        On Error Resume Next

        ' arrField is erased here and again at the end, so no entries from an earlier save remain.
        ' It is then grown one element at a time with ReDim Preserve.
        Erase arrField
        lC = 0

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "ResultNr"
        ' Val reads leading numeric text and stops at the first non-numeric character, so "12abc"
        ' gives 12, "1.5" gives 1.5 and an empty box gives 0.
        arrField(lC).Value = Val(Trim(txt0.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl1
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "DurationIS"
        arrField(lC).Value = Val(Trim(txt4.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt4
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "DurationTarget"
        arrField(lC).Value = Val(Trim(txt1.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt1
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "ManhoursIS"
        arrField(lC).Value = Val(Trim(txt6.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt6
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "ManhoursTarget"
        arrField(lC).Value = Val(Trim(txt3.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt3
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "BudgetIS"
        arrField(lC).Value = Val(Trim(txt5.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt5
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "BudgetTarget"
        arrField(lC).Value = Val(Trim(txt2.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt2
        lC = lC + 1

        ReDim Preserve arrField(lC)
        ' OINr comes from the same lblRefNr.Text that CreateSQL filters on, which keeps the saved
        ' row linked to its result. Label and Textbox here only say where errors are shown.
        arrField(lC).Name = "OINr"
        arrField(lC).Value = Val(Trim(lblRefNr.Text))
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "StartDateTarget"
        ' An unchanged mask writes NULL. Access gets a #MM/dd/yyyy# literal, where the escaped
        ' slashes stay slashes whatever the culture's separator. SQL2000 gets
        ' CONVERT(DATETIME,'...') in g_sDateFormat. Any other database type, or a Date.Parse
        ' failure skipped by Resume Next, leaves sString as "NULL".
        If msk0.Text <> sBLMSK Then
            sString = "NULL"
            If g_nDatabaseType = enm_nDatabaseType.ACCESS Then
                sString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = enm_nDatabaseType.SQL2000 Then
                sString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
            End If
            arrField(lC).Value = sString
        Else
            arrField(lC).Value = "NULL"
        End If
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "EndDateTarget"
        If msk1.Text <> sBLMSK Then
            sString = "NULL"
            If g_nDatabaseType = enm_nDatabaseType.ACCESS Then
                sString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = enm_nDatabaseType.SQL2000 Then
                sString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
            End If
            arrField(lC).Value = sString
        Else
            arrField(lC).Value = "NULL"
        End If
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "StartDateIS"
        If msk2.Text <> sBLMSK Then
            sString = "NULL"
            If g_nDatabaseType = enm_nDatabaseType.ACCESS Then
                sString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = enm_nDatabaseType.SQL2000 Then
                sString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
            End If
            arrField(lC).Value = sString
        Else
            arrField(lC).Value = "NULL"
        End If
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "EndDateIS"
        If msk3.Text <> sBLMSK Then
            sString = "NULL"
            If g_nDatabaseType = enm_nDatabaseType.ACCESS Then
                sString = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
            ElseIf g_nDatabaseType = enm_nDatabaseType.SQL2000 Then
                sString = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
            End If
            arrField(lC).Value = sString
        Else
            arrField(lC).Value = "NULL"
        End If
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl2
        arrField(lC).Textbox = txt0
        lC = lC + 1

        ReDim Preserve arrField(lC)
        arrField(lC).Name = "ProgressMemo"
        ' Each Value holds ready-made SQL text: numbers unquoted, dates pre-wrapped and the memo
        ' quoted after CheckForQuote. After this last field lC is reset to 0 rather than
        ' incremented, so it can index arrWhere.
        arrField(lC).Value = "'" & F.CheckForQuote(Trim(rtf0.Text)) & "'"
        arrField(lC).Validate = False
        arrField(lC).bNum = False
        arrField(lC).Label = lbl1
        arrField(lC).Textbox = txt0
        lC = 0

        ' ShowData sets the Tag to the loaded row's Nr. A non-empty Tag updates that row; an empty
        ' one inserts.
        If lblRefNr.Tag <> "" Then
            ' if refnr was set then update
            ReDim Preserve arrWhere(lC)
            arrWhere(lC).Name = "Nr"
            arrWhere(lC).Value = " = " & Val(Trim(lblRefNr.Tag))
            ' Query that selects the row being updated, passed to UpdateDataWithValidation
            ' together with the Nr condition in arrWhere.
            sSource = "SELECT "
            sSource = sSource & "[" & m_sTable & "].[Nr] "
            sSource = sSource & "FROM [" & m_sTable & "] "
            sSource = sSource & "WHERE (([" & m_sTable & "].[Nr]=" & Val(Trim(lblRefNr.Tag)) & ")) "
            Err.Clear()
            bSaved = BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSource)
            ' Success needs both a True return and no runtime error since the Err.Clear above.
            If bSaved And Err.Number = 0 Then
                sMessage = ShowMessage(385)
                MsgBox(sMessage, MsgBoxStyle.Information, Me.Text)
                Me.Close()
            Else
                ' All labels go back to black first, so only fields failing this attempt turn red.
                ' Most fields share lbl2 and txt0, so an error in any of them reddens lbl2 and
                ' focuses txt0. Err = 2 adds message 191.
                bError = False
                For lC = 0 To UBound(arrField)
                    arrField(lC).Label.ForeColor = System.Drawing.Color.Black
                Next
                For lC = 0 To UBound(arrField)
                    If arrField(lC).Err Then
                        If arrField(lC).Err = 2 Then bMostSevere = True
                        arrField(lC).Label.ForeColor = System.Drawing.Color.Red
                        If bError = False Then
                            arrField(lC).Textbox.focus()
                        End If
                        bError = True
                    End If
                Next

                If bError Then
                    If bMostSevere Then
                        sMessage = ShowMessage(192) & ShowMessage(191)
                    Else
                        sMessage = ShowMessage(192)
                    End If
                    MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                ElseIf Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Else
            ' Inserts use no validation pass. On failure, whatever Err holds is shown.
            If BLLDF.AddData(1, arrField, m_sTable) Then
                Me.Close()
            Else
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If

        ' Clears both arrays so the next save starts empty.
        Erase arrField
        Erase arrWhere
    End Sub

#End Region

#Region "Form Routines"
    ''' <summary>
    ''' sBLMSK is read before ShowData fills the date boxes, so it holds the blank mask and not a
    ''' loaded date.
    ''' </summary>
    Private Sub frmActivities_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sBLMSK = mskBlank.Text() 'set mask variable to blank mask
        Call ShowLabels(Me)
        Call ShowData()
    End Sub
#End Region

#Region "Private Routines"
    ''' <summary>
    ''' lblRefNr.Text must be set before the form loads; Val of an empty label gives 0. Rows come
    ''' back ordered by Nr, and ShowData uses only the first one.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty
        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (OINr = " & Val(Trim(lblRefNr.Text)) & ") "
            sSQL = sSQL & "ORDER By Nr;"

        Catch ex As Exception

        End Try
        Return sSQL
    End Function
    ''' <summary>
    ''' Any exception is swallowed, which can leave the form partly filled. ClearForm does not reset
    ''' lblRefNr.Tag, so when no row is found the Tag keeps its earlier value.
    ''' </summary>
    Private Sub ShowData()
        Dim dv As DataView = Nothing
        Dim sSQL As String
        Dim sMessage As String = String.Empty
        Try
            Call ClearForm()
            sSQL = CreateSQL()
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count <> 0 Then
                With dv.Item(0)
                    ' Setting txt0 here raises TextChanged, which enables the save button.
                    Me.txt0.Text = .Item("ResultNr").ToString
                    lblDesc.Text = ShowTitle("Result", .Item("ResultNr").ToString)
                    Me.lblRefNr.Tag = .Item("Nr").ToString
                    ' Each date goes through CDate and is then formatted with g_sDateFormat, the
                    ' same format SaveData uses when writing to SQL2000.
                    If .Item("StartDateTarget").ToString <> "" Then msk0.Text = Format(CDate(.Item("StartDateTarget").ToString), g_sDateFormat)
                    If .Item("EndDateTarget").ToString <> "" Then msk1.Text = Format(CDate(.Item("EndDateTarget").ToString), g_sDateFormat)
                    If .Item("StartDateIS").ToString <> "" Then msk2.Text = Format(CDate(.Item("StartDateIS").ToString), g_sDateFormat)
                    If .Item("EndDateIS").ToString <> "" Then msk3.Text = Format(CDate(.Item("EndDateIS").ToString), g_sDateFormat)
                    If .Item("ProgressMemo").ToString <> "" Then rtf0.Text = .Item("ProgressMemo").ToString
                    ' A value of zero is left blank. Saving a blank box writes 0 again through
                    ' Val, so the value makes the round trip unchanged.
                    If .Item("DurationIS").ToString <> "" And .Item("DurationIS").ToString <> "0" Then txt4.Text = .Item("DurationIS").ToString
                    If .Item("DurationTarget").ToString <> "" And .Item("DurationTarget").ToString <> "0" Then txt1.Text = .Item("DurationTarget").ToString
                    If .Item("ManhoursIS").ToString <> "" And .Item("ManhoursIS").ToString <> "0" Then txt6.Text = .Item("ManhoursIS").ToString
                    If .Item("ManhoursTarget").ToString <> "" And .Item("ManhoursTarget").ToString <> "0" Then txt3.Text = .Item("ManhoursTarget").ToString
                    If .Item("BudgetIS").ToString <> "" And .Item("BudgetIS").ToString <> "0" Then txt5.Text = .Item("BudgetIS").ToString
                    If .Item("BudgetTarget").ToString <> "" And .Item("BudgetTarget").ToString <> "0" Then txt2.Text = .Item("BudgetTarget").ToString
                    If .Item("ProgressMemo").ToString <> "" Then rtf0.Text = .Item("ProgressMemo").ToString
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' cmd0 stays disabled until txt0 gets text through txt0_TextChanged.
    ''' </summary>
    Private Sub ClearForm()
        txt0.Text = ""
        txt1.Text = ""
        txt2.Text = ""
        txt3.Text = ""
        txt4.Text = ""
        txt5.Text = ""
        txt6.Text = ""
        msk0.Text = ""
        msk1.Text = ""
        msk2.Text = ""
        msk3.Text = ""
        lblDesc.Text = ""
        rtf0.Text = ""
        cmd0.Enabled = False
        txt0.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' Enables save once txt0 has text. Clearing txt0 again does not disable it.
    ''' </summary>
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
        If txt0.Text <> "" Then cmd0.Enabled = True
    End Sub

    Private Sub lblDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDesc.Click

    End Sub

    ''' <summary>
    ''' Opens the search modally and tells it the caller through m_sWhat. Disposing the default
    ''' instance makes My.Forms build a new one next time, so the appended title suffix does not
    ''' pile up.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Try
            My.Forms.frmSearch.m_sWhat = "frmActivities"
            My.Forms.frmSearch.Text = My.Forms.frmSearch.Text & " - Link Results"
            My.Forms.frmSearch.ShowDialog()
            My.Forms.frmSearch.Dispose()
        Catch ex As Exception

        End Try
    End Sub


End Class
