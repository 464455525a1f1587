' A dialog that gathers a test process entry and inserts it as one row of the TestProcess table.
' SaveData turns each control into a name and value pair in the shared arrField array, with every
' value already written as an SQL literal, and passes the array to BLLDF.AddData. The caller fills
' nNR, sCat, sPhase, sVersion and bFlagDoc before showing the form; when bFlagDoc is set,
' AddDocuments then copies the documents attached to result nNR onto the new row. The Save button
' closes the form only when SaveData reports no error, while Cancel unchecks frmResult.chk2 and
' closes.
Imports fenmeTia.ModGrid
Imports inntactDeclares.innGlobal
Public Class frmTestProcessD
    ''' <summary>
    ''' Holds the text of mskBlank as read at load; any date box whose text still equals it counts
    ''' as empty and is saved as NULL, so Load must run before SaveData.
    ''' </summary>
    Private sBLMSK As String
    ''' <summary>
    ''' Written as ResultNr on the new row and passed to AddDocuments as the TypeNr of the Type 3
    ''' documents to copy.
    ''' </summary>
    Public nNR As Integer
    Private m_sTable As String = "TestProcess"
    ''' <summary>
    ''' When True, SaveData adds a Documents column holding True and calls AddDocuments after the
    ''' insert.
    ''' </summary>
    Public bFlagDoc As Boolean = False
    ''' <summary>
    ''' sVersion, sCat and sPhase go through Val, so a blank gives 0 and "3a" gives 3.
    ''' </summary>
    Public sVersion As String
    Public sCat As String
    Public sPhase As String
    ''' <summary>
    ''' Reset at the start of every SaveData and set only in its Catch; cmd1_Click reads it to
    ''' decide whether to close.
    ''' </summary>
    Private m_bSaveFailed As Boolean
    
    Private Sub frmTestProcessD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowLabels(Me)
        ' Captures the empty-mask text that SaveData compares against msk0 to msk3.
        sBLMSK = mskBlank.Text
        ShowCombo(cbo0, 1, True, "")
        ShowCombo(cbo1, 1, True, "")
        ShowOtherCombo(cbo2, 5)
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        frmResult.chk2.Checked = False
        Me.Close()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        SaveData()
        ' AddDocuments handles its own errors, so only failures inside SaveData itself keep the
        ' form open.
        If Not m_bSaveFailed Then Me.Close()
    End Sub

    ''' <summary>
    ''' Builds arrField from the controls and inserts one TestProcess row. An exception anywhere
    ''' stops the save, shows its message and keeps the form open.
    ''' </summary>
    Sub SaveData()
        Dim lCounter As Integer
        Dim sTemp As String
        Dim sDate As String = String.Empty
        sTemp = String.Empty
        m_bSaveFailed = False

        Try
            ' Starting from an empty array and growing it by one with ReDim Preserve per column
            ' gives 16 entries, indices 0 to 15, or 17 when the Documents column is added.
            Erase arrField
            lCounter = 0
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "PResponsible"
            ' Index 0 counts as no choice, so it and a blank text both store 0. The code from
            ' Get100Code goes through Val: "12" gives 12, and text with no leading digits gives 0.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                sTemp = Get100Code(Trim(cbo0.Text))
                arrField(lCounter).Value = Val(Trim(sTemp))
            Else
                arrField(lCounter).Value = 0
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TResponsible"
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                sTemp = Get100Code(Trim(cbo1.Text))
                arrField(lCounter).Value = Val(Trim(sTemp))
            Else
                arrField(lCounter).Value = 0
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TStatus2"
            ' Unlike the two responsible combos, the status is stored as a quoted string and item
            ' 0 is not excluded; a blank text stores the empty literal ''.
            If Trim(cbo2.Text) <> "" Then
                sTemp = Get100Code(Trim(cbo2.Text))
                arrField(lCounter).Value = "'" & Trim(sTemp) & "'"
            Else
                arrField(lCounter).Value = "''"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "Code"
            ' frmResult.nTCode is compared as a string and saved quoted, with '1' used when it is
            ' blank.
            If frmResult.nTCode <> "" Then
                arrField(lCounter).Value = "'" & frmResult.nTCode & "'"
            Else
                arrField(lCounter).Value = "'1'"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "PDueDate"
            ' A box still showing the blank mask becomes NULL; otherwise the text is parsed and
            ' written in the literal syntax of the active database.
            If msk0.Text <> sBLMSK Then
                ' The escaped slashes in "MM\/dd\/yyyy" stay slashes whatever the culture's date
                ' separator is, so month 3, day 5 becomes #03/05/ plus the four-digit year.
                If g_nDatabaseType = DatabaseType.Access Then
                    ' Date.Parse reads the text in the current culture. Text it cannot parse
                    ' throws, the Catch below shows the error, no row is written and the form
                    ' stays open.
                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' SQL Server receives the text in g_sDateFormat wrapped in
                    ' CONVERT(DATETIME,'...').
                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                End If
                arrField(lCounter).Value = sDate
            Else
                arrField(lCounter).Value = "NULL"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "PDateDone"
            ' msk1 feeds PDateDone the same way msk0 feeds PDueDate.
            If msk1.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
                arrField(lCounter).Value = sDate
            Else
                arrField(lCounter).Value = "NULL"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TDueDate"
            ' msk2 feeds TDueDate.
            If msk2.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
                arrField(lCounter).Value = sDate
            Else
                arrField(lCounter).Value = "NULL"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TDateDone"
            ' msk3 feeds TDateDone.
            If msk3.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
                End If
                arrField(lCounter).Value = sDate
            Else
                arrField(lCounter).Value = "NULL"
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "PExpenditure"
            ' Val reads only the leading number and always takes a period as the decimal point,
            ' matching the period keys that msk0_KeyDown lets through: "12.5" gives 12.5 and "abc"
            ' gives 0.
            arrField(lCounter).Value = Val(F.CheckForQuote(Trim(txt0.Text)))
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TExpenditure"
            arrField(lCounter).Value = Val(F.CheckForQuote(Trim(txt1.Text)))
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "PMemo"
            ' The memo text is wrapped in single quotes so it goes into the insert as a string
            ' literal.
            arrField(lCounter).Value = "'" & F.CheckForQuote(Trim(rtf0.Text)) & "'"
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "TMemo"
            arrField(lCounter).Value = "'" & F.CheckForQuote(Trim(rtf1.Text)) & "'"
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "ResultNr"
            arrField(lCounter).Value = nNR
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl1
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "Category"
            ' Blank category, phase and version give 0 instead of reaching Val.
            If Trim(sCat) <> "" Then
                arrField(lCounter).Value = Val(Trim(sCat))
            Else
                arrField(lCounter).Value = 0
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "Phase"
            If Trim(sPhase) <> "" Then
                arrField(lCounter).Value = Val(Trim(sPhase))
            Else
                arrField(lCounter).Value = 0
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            lCounter = lCounter + 1
            ReDim Preserve arrField(lCounter)
            arrField(lCounter).Name = "Version"
            If Trim(sVersion) <> "" Then
                arrField(lCounter).Value = Val(Trim(sVersion))
            Else
                arrField(lCounter).Value = 0
            End If
            arrField(lCounter).Validate = False
            arrField(lCounter).bNum = False
            arrField(lCounter).Label = lbl2
            arrField(lCounter).Textbox = txt0

            ' Only added when the flag is set, so a plain save leaves the Documents column out of
            ' the insert.
            If bFlagDoc Then
                lCounter = lCounter + 1
                ReDim Preserve arrField(lCounter)
                arrField(lCounter).Name = "Documents"
                arrField(lCounter).Value = bFlagDoc
                arrField(lCounter).Validate = False
                arrField(lCounter).bNum = False
                arrField(lCounter).Label = Nothing
                arrField(lCounter).Textbox = Nothing
            End If


            lCounter = 0

            ' The row is inserted once, after every column is built, so a parse error in any field
            ' writes nothing. AddDocuments runs only after this call returns, because it looks up
            ' the highest Nr as the new row's key.
            BLLDF.AddData(1, arrField, m_sTable)
            If bFlagDoc Then
                AddDocuments(nNR)
            End If
            ' Leaving here still runs the Finally block.
            Exit Sub

        Catch ex As Exception
            m_bSaveFailed = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Both shared arrays are emptied on success and on error, which also clears what
            ' AddDocuments left in arrField.
            Erase arrField
            Erase arrWhere
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves six buttons and branches on the control's Name, so renaming a button
    ''' silently drops its action. lkp1, lkp2, lkp4 and lkp5 open DateLookup for msk0, msk1, msk2
    ''' and msk3; lkp3 and lkp6 edit rtf0 and rtf1.
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp1.Click, lkp3.Click, lkp4.Click, lkp5.Click, lkp2.Click, lkp6.Click
        Dim sTemp As String = DirectCast(sender, Button).Name

        If sTemp = "lkp1" Then
            DateLookup(msk0)
        ElseIf sTemp = "lkp2" Then
            DateLookup(msk1)
        ElseIf sTemp = "lkp3" Then
            ' The memo goes to frmTextRTF through sText and is read back after the modal dialog
            ' closes.
            frmTextRTF.sText = rtf0.Text
            frmTextRTF.ShowDialog()
            rtf0.Text = frmTextRTF.sText
            rtf0.Focus()
            ' sText has already been copied back, so the dialog can be disposed.
            frmTextRTF.Dispose()
        ElseIf sTemp = "lkp4" Then
            DateLookup(msk2)
        ElseIf sTemp = "lkp5" Then
            DateLookup(msk3)
        ElseIf sTemp = "lkp6" Then
            frmTextRTF.sText = rtf1.Text
            frmTextRTF.ShowDialog()
            rtf1.Text = frmTextRTF.sText
            rtf1.Focus()
            frmTextRTF.Dispose()

        End If

    End Sub
    Private Sub msk0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown, msk3.KeyDown, msk2.KeyDown, txt0.KeyDown, txt1.KeyDown
        ' And binds tighter than Or, so the test is a list of alternatives: 48 to 57 are the
        ' top-row digit keys, 96 to 105 the keypad digits, plus the navigation, Back, Delete and
        ' period keys. Any other key is suppressed.
        If e.KeyCode >= 48 And e.KeyCode <= 57 Or e.KeyCode >= 96 And e.KeyCode <= 105 Or e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Then
            Exit Sub
        Else
            e.SuppressKeyPress = True
        End If
    End Sub
    ''' <summary>
    ''' Selecting the whole mask on focus lets the first typed digit overwrite the old date.
    ''' </summary>
    Private Sub mask_SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.GotFocus, msk1.GotFocus, msk3.GotFocus, msk2.GotFocus
        Dim TempMaskedTextBox As New MaskedTextBox
        TempMaskedTextBox = DirectCast(sender, MaskedTextBox)
        TempMaskedTextBox.SelectAll()
    End Sub
    Private Sub cbo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click
        ' Clears any text highlight in the combo. The same call runs on click, on focus and when
        ' mouse capture changes.
        DirectCast(sender, ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, cbo1.GotFocus
        DirectCast(sender, ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged
        DirectCast(sender, ComboBox).Select(0, 0)
    End Sub
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        ' After a choice, focus moves forward to the next tab stop, including nested controls and
        ' wrapping at the end.
        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub
    ''' <summary>
    ''' Copies each Documents row of Type 3 whose TypeNr is lTemp into a new row of Type 5, keeping
    ''' Document, DocumentPath and Comments.
    ''' </summary>
    Private Sub AddDocuments(ByVal lTemp As Integer)
        Dim sSQL As String, sInsert As String = String.Empty
        Dim nTCode As Integer
        Dim dvResult As DataView
        Dim dvDoc As DataView

        Try
            ' The highest Nr in TestProcess is taken as the key of the row SaveData has just
            ' inserted; if the table is empty, nTCode stays 0.
            sSQL = "SELECT TOP 1 [TestProcess].Nr FROM [TestProcess] ORDER BY [TestProcess].Nr DESC;"
            dvResult = (BLLDF.ExecuteDataTable(1, sSQL)).DefaultView
            If dvResult.Count <> 0 Then
                ' Val turns the Nr text into a number; the value is quoted again when it is
                ' written as TypeNr.
                nTCode = Val(dvResult(0)("Nr").ToString.Trim)
            End If

            sSQL = "SELECT * FROM Documents WHERE Type = 3 AND TypeNr = " & lTemp & ""
            dvDoc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dvDoc.Count > 0 Then
                For i As Integer = 0 To dvDoc.Count - 1
                    '**** Insert Documents ****
                    Erase arrField
                    Dim lCounter As Integer = 0
                    ReDim Preserve arrField(lCounter)
                    arrField(lCounter).Name = "Type"
                    ' Type is set as the bare text 5, while TypeNr below is wrapped in quotes.
                    arrField(lCounter).Value = "5"
                    arrField(lCounter).Validate = False
                    arrField(lCounter).bNum = False

                    lCounter += 1
                    ReDim Preserve arrField(lCounter)
                    arrField(lCounter).Name = "TypeNr"
                    arrField(lCounter).Value = "'" & nTCode & "'"
                    arrField(lCounter).Validate = False
                    arrField(lCounter).bNum = False

                    lCounter += 1
                    ReDim Preserve arrField(lCounter)
                    arrField(lCounter).Name = "Document"
                    arrField(lCounter).Value = "'" & F.CheckForQuote(Trim(dvDoc(i)("Document").ToString)) & "'"
                    arrField(lCounter).Validate = False
                    arrField(lCounter).bNum = False
                    arrField(lCounter).Label = Nothing
                    arrField(lCounter).Textbox = Nothing


                    lCounter += 1
                    ReDim Preserve arrField(lCounter)
                    arrField(lCounter).Name = "DocumentPath"
                    arrField(lCounter).Value = "'" & F.CheckForQuote(Trim(dvDoc(i)("DocumentPath").ToString)) & "'"
                    arrField(lCounter).Validate = False
                    arrField(lCounter).bNum = False
                    arrField(lCounter).Label = Nothing
                    arrField(lCounter).Textbox = Nothing

                    lCounter += 1
                    ReDim Preserve arrField(lCounter)
                    arrField(lCounter).Name = "Comments"
                    arrField(lCounter).Value = "'" & F.CheckForQuote(Trim(dvDoc(i)("Comments").ToString)) & "'"
                    arrField(lCounter).Validate = False
                    arrField(lCounter).bNum = False
                    arrField(lCounter).Label = Nothing
                    arrField(lCounter).Textbox = Nothing
                    ' Each document row is inserted as soon as it is built, so an error stops the
                    ' loop and leaves earlier copies in place.
                    BLLDF.addData(1, arrField, "Documents")
                Next
            End If

        Catch ex As Exception
            ' The error is shown here and does not reach SaveData or change m_bSaveFailed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
