' Loads the open-item filter form and builds the SQL text that selects filtered open items. The
' Load handler fills every filter combo, preselects an employee taken from the main window or from
' sEmpTemp, checks the default sort entry and then switches main-window buttons; the shared flag
' bLoading marks that phase so change handlers can tell programmatic changes from user ones. The
' combo event handlers keep combo text unselected, and for the main filter combos they reload the
' data for the checked employee and store that employee's number in frmMain.EmpNrMain.
' CreateSQLPrint reads the same combo texts, maps each one through Get100Code and adds the sort
' order from the SortOI setting and m_Desc.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills all filter combos, preselects an employee and the default sort, then sets the main
    ''' window buttons. Any exception ends loading and is reported.
    ''' </summary>
    Private Sub frmOpenItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' nScreenWidth picks the anchoring mode and nCounter drives the uncheck loop when no
        ' employee is preselected.
        Dim nCounter, nScreenWidth As Integer
        ' Stays empty unless one of the employee branches below fills it, and empty means every
        ' employee entry is left unchecked.
        Dim sLastEmployee As String = String.Empty
        Dim nIsLstAct As Integer
        ' Receives the two halves of an employee item text: the name before the 100-space gap and
        ' the number after it.
        Dim sEmpNr() As String
        ' True when an employee was passed in through sEmpTemp, which then takes precedence over
        ' the main window's employee.
        Dim bLoadLastEnteredEmployee As Boolean
        Dim sSortTemp As String = String.Empty

        Try
            ' Must be cleared again both at the end of the Try and in the Catch, or the change
            ' handlers would keep treating later user changes as loading.
            bLoading = True 'set to True for ChackCbo_SelectedIndexChanged
            nScreenWidth = My.Computer.Screen.Bounds.Width

            ' Screens wider than 1280 pixels anchor these combos to the left edge; for example
            ' 1920 gives Left, while exactly 1280 gives None, so the combos keep their relative
            ' position when the form resizes.
            If nScreenWidth > 1280 Then
                cbo1.Anchor = AnchorStyles.Left
                cbo2.Anchor = AnchorStyles.Left
                cbo3.Anchor = AnchorStyles.Left
                cbo4.Anchor = AnchorStyles.Left
                cbo12.Anchor = AnchorStyles.Left
                cbo14.Anchor = AnchorStyles.Left
            Else
                cbo3.Anchor = AnchorStyles.None
                cbo12.Anchor = AnchorStyles.None
                cbo14.Anchor = AnchorStyles.None

                cbo1.Anchor = AnchorStyles.None
                cbo2.Anchor = AnchorStyles.None
                cbo4.Anchor = AnchorStyles.None
            End If

            ShowToolStripMenuItemss()
            Exp0Language()
            grd1.AllowDrop = True

            ' Any non-empty sEmpTemp selects the third branch below, unless bMeetingS is set.
            If sEmpTemp.Length > 0 Then
                bLoadLastEnteredEmployee = True
            Else
                bLoadLastEnteredEmployee = False
            End If

            'NEU 27.1.2012

            sSortTemp = My.Settings.FOpenItem.ToString

            'NEW 23.02.2012
            If frmMain.EmpNrMain > 0 Then
                ' Runs only when the main window holds an employee number above 0; otherwise
                ' sLastEmployee stays empty. With no meeting flag and no passed employee, the main
                ' window's employee is used; with the meeting flag, nothing is preselected;
                ' otherwise the sEmpTemp employee is used.
                If bMeetingS = False And bLoadLastEnteredEmployee = False Then
                    ' Get4Combo returns the item text in the combo's own format, name plus
                    ' Space(100) plus number, which the Split and the CheckBoxItems lookup below
                    ' depend on.
                    sLastEmployee = Get4Combo(frmMain.EmpNrMain, 1)
                    nIsLstAct = 1 'allways 1 : open items, otherwise 9
                ElseIf bMeetingS = True Then
                    sLastEmployee = ""
                    nIsLstAct = 0
                Else
                    sLastEmployee = Get4Combo(sEmpTemp, 1)
                    nIsLstAct = 0
                End If
            End If

            ' All combos are filled before any preselection, because the employee and sort entries
            ' below are found by their item text and must already exist.
            ShowLabels(Me)

            ' The second argument picks the list each combo is filled from; chckCbo0 and chckCbo1
            ' share list 1, and cbo0 and cbo6 share list 2.
            ShowCombo(cbo0, 2, True)
            ShowCheckCombo(chckCbo1, 1, True)
            ShowCheckCombo(chckCbo0, 1, True)
            ShowCheckCombo(chckCbo2, 3, True)
            ShowCheckCombo(chckCbo3, 4, True)
            ShowCheckCombo(chckCbo4, 5, True)
            ShowCheckCombo(chckCbo6, 8, True)
            ShowOtherCombo2(chckCbo5, 1)
            ShowOtherCombo2(chckCbo7, 2)

            ShowCombo(cbo5, 1, True)
            ShowCombo(cbo6, 2, True)
            ShowCombo(cbo7, 3, True)
            ShowCombo(cbo8, 4, True)
            ShowCombo(cbo10, 1, True)
            ShowOtherCombo(cbo9, 2)
            ShowCombo(cbo11, 6, False)
            ' cbo11 and cbo13 are filled with False as third argument; cbo13 also gets the extra
            ' argument "OI".
            ShowCombo(cbo13, 5, False, "OI")

            ' Keeps the empty text of the mask control in sBLMSK.
            sBLMSK = mskBlank.Text

            ' Rows.Count must exceed 1 before the current row's details are shown, so a grid with
            ' one row or fewer leaves the detail fields as they are.
            If Me.grd.Rows.Count > 1 Then
                ClearDetails()
                ShowDetails(Val(Me.grd.CurrentRow.Index))
            End If

            DisableMainKeys()

            If sLastEmployee <> "" Then
                ' Splitting on Space(100) separates the name from the number; for example "Name" +
                ' Space(100) + "7" gives sEmpNr(0) = "Name" and sEmpNr(1) = "7", and sChckCbo1
                ' keeps "7".
                sEmpNr = Split(sLastEmployee, Space(100))
                ' The full item text, not the name alone, is the key into CheckBoxItems.
                Me.chckCbo1.CheckBoxItems(sLastEmployee).Checked = True
                sChckCbo1 = String.Empty
                sChckCbo1 = sEmpNr(1)

                If sChckCbo1.Length >= 0 Then
                    ' ShowData is called right after sChckCbo1 is set, so the grid is loaded for
                    ' the preselected employee during load.
                    ShowData()
                End If
            Else
                ' With no employee to preselect, every entry of the employee combo is unchecked so
                ' no leftover selection filters the data.
                For nCounter = 0 To chckCbo1.Items.Count - 1
                    chckCbo1.CheckBoxItems(nCounter).Checked = False
                Next
            End If

            Dim sSort As String = String.Empty

            ' The sort item key is built in the same name-gap-number format, here the text of
            ' message 404 with number "0", so the matching chckCbo5 entry can be checked by its
            ' text.
            sSort = ShowMessage(404) + Space(100) + "0"
            chckCbo5.CheckBoxItems(sSort).Checked = True
            ' CheckedCodes turns the checked entries into sChckCbo5, and m_Desc set next makes
            ' CreateSQLPrint sort descending.
            sChckCbo5 = CheckedCodes(chckCbo5)
            m_Desc = True

            rtf0.ContextMenuStrip = MenuStrip1
            ' Cleared only after all programmatic checks and selections above, so their change
            ' events are still seen as part of loading.
            bLoading = False

            ' Open item is disabled while the form is open, and cmd22, cmd6, cmd7, cmd8 and cbo0
            ' of the main window are enabled.
            frmMain.cmd20.Enabled = False 'open item
            frmMain.cmd22.Enabled = True  'advanced filter is created but not shoon yet
            frmMain.cmd6.Enabled = True
            frmMain.cmd7.Enabled = True
            frmMain.cmd8.Enabled = True
            frmMain.cbo0.Enabled = True

        Catch ex As Exception
            ' Reset here as well so a failed load does not leave the form stuck in loading mode
            ' before the message is shown.
            bLoading = False
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Select(0, 0) removes any text highlight and puts the caret at the start after a click; the
    ''' list covers cbo0 to cbo15 but not cbo16.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.Click, _
                                                                                                cbo1.Click, _
                                                                                                cbo2.Click, _
                                                                                                cbo3.Click, _
                                                                                                cbo4.Click, _
                                                                                                cbo5.Click, _
                                                                                                cbo6.Click, _
                                                                                                cbo7.Click, _
                                                                                                cbo8.Click, _
                                                                                                cbo9.Click, _
                                                                                                cbo10.Click, _
                                                                                                cbo11.Click, _
                                                                                                cbo12.Click, _
                                                                                                cbo13.Click, _
                                                                                                cbo14.Click, _
                                                                                                cbo15.Click

        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)

    End Sub

    ''' <summary>
    ''' Same clearing of the text selection on focus; this list leaves out cbo7 and includes cbo16.
    ''' </summary>
    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, _
                                                                                                   cbo1.GotFocus, _
                                                                                                   cbo2.GotFocus, _
                                                                                                   cbo3.GotFocus, _
                                                                                                   cbo4.GotFocus, _
                                                                                                   cbo5.GotFocus, _
                                                                                                   cbo6.GotFocus, _
                                                                                                   cbo8.GotFocus, _
                                                                                                   cbo9.GotFocus, _
                                                                                                   cbo10.GotFocus, _
                                                                                                   cbo11.GotFocus, _
                                                                                                   cbo12.GotFocus, _
                                                                                                   cbo13.GotFocus, _
                                                                                                   cbo14.GotFocus, _
                                                                                                   cbo15.GotFocus, _
                                                                                                   cbo16.GotFocus

        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)

    End Sub

    ''' <summary>
    ''' Also clears the selection when mouse capture changes, as happens when the dropdown opens or
    ''' closes; this list covers cbo0 to cbo16.
    ''' </summary>
    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, _
                                                                                                      cbo1.MouseCaptureChanged, _
                                                                                                      cbo2.MouseCaptureChanged, _
                                                                                                      cbo3.MouseCaptureChanged, _
                                                                                                      cbo4.MouseCaptureChanged, _
                                                                                                      cbo5.MouseCaptureChanged, _
                                                                                                      cbo6.MouseCaptureChanged, _
                                                                                                      cbo7.MouseCaptureChanged, _
                                                                                                      cbo8.MouseCaptureChanged, _
                                                                                                      cbo9.MouseCaptureChanged, _
                                                                                                      cbo10.MouseCaptureChanged, _
                                                                                                      cbo11.MouseCaptureChanged, _
                                                                                                      cbo12.MouseCaptureChanged, _
                                                                                                      cbo13.MouseCaptureChanged, _
                                                                                                      cbo14.MouseCaptureChanged, _
                                                                                                      cbo15.MouseCaptureChanged, _
                                                                                                      cbo16.MouseCaptureChanged

        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)

    End Sub

    Private Sub cbo5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo5.SelectedIndexChanged, _
                                                                                                     cbo6.SelectedIndexChanged, _
                                                                                                     cbo7.SelectedIndexChanged, _
                                                                                                     cbo8.SelectedIndexChanged, _
                                                                                                     cbo9.SelectedIndexChanged, _
                                                                                                     cbo10.SelectedIndexChanged, _
                                                                                                     cbo11.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Handles the main filter combos that CreateSQLPrint reads for MeetingType, Responsible,
    ''' Category, DateDone, Phase, Version, Requestor, Status and Priority.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, _
                                                                                                              cbo1.SelectedIndexChanged, _
                                                                                                              cbo2.SelectedIndexChanged, _
                                                                                                              cbo3.SelectedIndexChanged, _
                                                                                                              cbo4.SelectedIndexChanged, _
                                                                                                              cbo12.SelectedIndexChanged, _
                                                                                                              cbo14.SelectedIndexChanged, _
                                                                                                              cbo15.SelectedIndexChanged, _
                                                                                                              cbo16.SelectedIndexChanged
        Dim sTemp As String

        Try

            ' Nothing happens while bShowcombo is True, so filling the combos does not trigger a
            ' reload.
            If bShowcombo = False Then
                ' sTPNum is cleared once the counter has passed 2 before it is increased; starting
                ' from 0, the first three changes keep sTPNum and the fourth clears it.
                If nTempTPNum > 2 Then
                    sTPNum = ""
                End If

                nTempTPNum += 1

                ' Reloading needs a checked employee; with an empty employee combo the change is
                ' counted but no data is shown.
                If chckCbo1.Text.Length > 0 Then
                    ' GetEmpNr takes the name alone, without the Space(100) and number of the item.
                    sTemp = Split(chckCbo1.Text, Space(100))(0)
                    ' GetEmpNr maps the name to its number; only a non-empty result replaces
                    ' frmMain.EmpNrMain, yet ShowData still runs when the lookup finds nothing.
                    sTemp = GetEmpNr(sTemp)
                    If sTemp.Length > 0 Then
                        frmMain.EmpNrMain = sTemp
                    End If
                    ShowData()
                End If
            End If


        Catch ex As Exception
            ' Errors from the lookup or from ShowData are shown and the event ends without
            ' rethrowing.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the SELECT for the filtered open items: columns by bFlag, the scope from nTCode, one
    ''' AND per set filter combo, then ORDER BY from the SortOI setting. An exception is passed
    ''' on to the caller.
    ''' </summary>
    Private Function CreateSQLPrint(ByVal bFlag As Boolean) As String

        ' dC holds nTCode as a number so it can be compared unquoted with MainOI.System.
        Dim dC As Double
        Dim sSQL As String = String.Empty
        Dim sSQL1 As String = String.Empty
        Dim nCode As Integer

        Dim sDummy As String = String.Empty

        Try

            ' Only sort codes 1 to 10 are kept; any other value becomes 0 and falls to the Case
            ' Else ordering.
            nCode = GetSortINI("SortOI")
            If nCode > 0 And nCode < 11 Then
                m_nSort = nCode
            Else

                m_nSort = 0
            End If

            ' True gives the full column list under stable aliases; False gives only the ten
            ' columns Nr, Responsible, RefNr, Title, Initials, EntryDate, DueDate, DateDone,
            ' Documents and OpenItem.
            If bFlag Then
                sSQL = "SELECT [" & m_sTable & "].Nr AS Nr, "                'Number of the entry
                sSQL = sSQL & "[" & m_sTable & "].MeetingType AS MeetingType, "      'OI or no
                sSQL = sSQL & "[" & m_sTable & "].RefNr AS RefNr, "                'Meeting Nr.
                sSQL = sSQL & "[" & m_sTable & "].Category AS Category, "
                sSQL = sSQL & "[" & m_sTable & "].Show AS Show, "
                sSQL = sSQL & "[" & m_sTable & "].EntryDate AS EntryDate, "
                sSQL = sSQL & "[" & m_sTable & "].DueDate AS DueDate, "
                sSQL = sSQL & "[" & m_sTable & "].DateDone AS DateDone, "
                sSQL = sSQL & "[" & m_sTable & "].Title AS Title, "
                sSQL = sSQL & "[" & m_sTable & "].Comments AS Comments, "
                sSQL = sSQL & "[" & m_sTable & "].Responsible AS Responsible, "
                sSQL = sSQL & "[" & m_sTable & "].Priority AS Priority, "
                sSQL = sSQL & "[" & m_sTable & "].OriginalDDate AS OriginalDDate, "
                sSQL = sSQL & "[" & m_sTable & "].OpenItem AS OpenItem, "
                sSQL = sSQL & "[" & m_sTable & "].DateEntered AS DateEntered, "
                sSQL = sSQL & "[" & m_sTable & "].DateEdited AS DateEdited, "
                sSQL = sSQL & "[" & m_sTable & "].EnteredBy AS EnteredBy, "
                sSQL = sSQL & "[" & m_sTable & "].EditedBy AS EditedBy, "
                sSQL = sSQL & "[" & m_sTable & "].Code AS Code, "
                sSQL = sSQL & "[" & m_sTable & "].Documents AS Documents, "
                sSQL = sSQL & "[" & m_sTable & "].Initials AS Initials, "
                sSQL = sSQL & "[" & m_sTable & "].Phase AS Phase, "
                sSQL = sSQL & "[" & m_sTable & "].MeetingDNr AS MeetingDNr, "
                sSQL = sSQL & "[" & m_sTable & "].CRNumber AS CRNumber, "
                sSQL = sSQL & "[" & m_sTable & "].Requestor AS Requestor, "
                sSQL = sSQL & "[" & m_sTable & "].Status AS Status, "
                sSQL = sSQL & "[" & m_sTable & "].Version AS Version "

                ' Sort code 5 orders by employee name, so Employees is joined on Responsible; a
                ' LEFT JOIN keeps items whose Responsible has no matching employee, and the INNER
                ' JOIN is parenthesised because a second join follows it.
                If m_nSort = 5 Then
                    sSQL = sSQL & "FROM ([" & m_sTable & "] "
                    sSQL = sSQL & "INNER JOIN MainOI ON [Open Item].Code = MainOI.Code) LEFT JOIN Employees ON [Open Item].Responsible = Employees.Nr "
                Else
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                    sSQL = sSQL & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
                End If

            Else
                sSQL = "SELECT [" & m_sTable & "].Nr, [" _
                       & m_sTable & "].Responsible, [" _
                       & m_sTable & "].RefNr, [" _
                       & m_sTable & "].Title, [" _
                       & m_sTable & "].Initials, [" _
                       & m_sTable & "].EntryDate, [" _
                       & m_sTable & "].DueDate, "

                sSQL = sSQL & "[" & m_sTable & "].DateDone, [" _
                       & m_sTable & "].Documents, [" _
                       & m_sTable & "].OpenItem FROM [" _
                       & m_sTable & "] INNER JOIN MainOI ON [" _
                       & m_sTable & "].Code = MainOI.Code "
            End If

            ' Codes "1" to "4" are also matched as a MainOI.System number; for example nTCode "3"
            ' gives MainOI.System = 3 OR MainOI.Code = '3' OR MainOI.Group = '3' OR
            ' MainOI.SubGroup = '3'.
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then


                dC = nTCode
                ' The WHERE opens three parentheses and closes two, so all AND filters below fall
                ' inside the outer one that is closed after the last filter. Quotes in nTCode are
                ' doubled so the text stays one SQL literal.
                sSQL = sSQL & "WHERE (((MainOI.System = " & dC & ") OR " & "(MainOI.Code = '" & Replace(nTCode, "'", "''") & "') OR " & "(MainOI.Group = '" & Replace(nTCode, "'", "''") & "') OR " & "(MainOI.SubGroup = '" & Replace(nTCode, "'", "''") & "')) "

            Else

                ' Other codes are compared as text with MainOI's Code, Group and SubGroup and with
                ' the item table's own Code.
                sSQL = sSQL & "WHERE (((MainOI.Code = '" & Replace(nTCode, "'", "''") & "') OR " & _
                                       "(MainOI.Group = '" & Replace(nTCode, "'", "''") & "') OR " & _
                                       "(MainOI.SubGroup = '" & Replace(nTCode, "'", "''") & "') OR " & _
                                       "([" & m_sTable & "].Code = '" & Replace(nTCode, "'", "''") & "')) "

            End If

            ' A blank combo or its entry at index 0 adds no condition, and so does a text that
            ' Get100Code cannot map to a code. The code is inserted unquoted, so it is compared as
            ' a number.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo0.Text))
                If sDummy <> "" Then
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].MeetingType = " & sDummy & ") "
                End If
            End If

            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo1.Text))
                If sDummy <> "" Then
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Responsible = " & sDummy & ") "
                End If
            End If

            If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo2.Text))
                If sDummy <> "" Then
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Category = " & sDummy & ") "
                End If
            End If

            ' cbo3 has no index-0 check, and only codes "0" and "1" add a condition: "0" keeps
            ' items with no DateDone and "1" keeps items that have one, while any other code
            ' leaves DateDone unfiltered.
            If Trim(cbo3.Text) <> "" Then
                sDummy = Get100Code(Trim(cbo3.Text))
                If sDummy <> "" Then
                    If sDummy = "0" Then 'made 0 means inactive
                        sSQL = sSQL & "AND (" & "[" & m_sTable & "].DateDone IS NULL) "
                    ElseIf sDummy = "1" Then
                        sSQL = sSQL & "AND (" & "[" & m_sTable & "].DateDone IS NOT NULL) "
                    End If
                End If
            End If


            If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo4.Text))
                If sDummy <> "" Then
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Phase = " & sDummy & ") "
                End If
            End If

            If Trim(cbo12.Text) <> "" And cbo12.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo12.Text))
                If sDummy <> "" Then
                    ' Version is compared as text, so the code is quoted with its quotes doubled.
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Version = '" & Replace(sDummy, "'", "''") & "') "
                End If
            End If

            If Trim(cbo14.Text) <> "" And cbo14.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo14.Text))
                If sDummy <> "" Then
                    ' Val makes the Requestor code numeric, so a non-numeric code becomes 0 rather
                    ' than breaking the SQL.
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Requestor = " & Val(sDummy) & ") "
                End If
            End If

            If Trim(cbo15.Text) <> "" And cbo15.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo15.Text))
                If sDummy <> "" Then
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Status = " & Val(sDummy) & ") "
                End If
            End If

            If Trim(cbo16.Text) <> "" And cbo16.SelectedIndex <> 0 Then
                sDummy = Get100Code(Trim(cbo16.Text))
                If sDummy <> "" Then
                    ' Priority is compared as quoted text, unlike the numeric Status filter above.
                    sSQL = sSQL & "AND (" & "[" & m_sTable & "].Priority = '" & Replace(sDummy, "'", "''") & "') "
                End If
            End If


            ' Closes the outer WHERE parenthesis opened before the filters.
            sSQL = sSQL & ") "

            ' m_Desc picks descending or ascending order for each sort code; for code 5 the
            ' Employees names are used together with Nr as the last key.
            Select Case m_nSort
                Case 2 'Nr
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 4 'Subject
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 5 'Descending für Responsible 
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 6
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate;"
                    End If
                Case 8
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].DueDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].DueDate;"
                    End If
                Case 10
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].DateDone desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].DateDone;"
                    End If
                ' Codes 0, 1, 3, 7 and 9 land here. With bFlag and the SortbyPriority setting
                ' equal to the text "True", items are ordered by Priority and then Responsible;
                ' otherwise by Code and then by Nr descending.
                Case Else 'Original: 0 ODER mehr als 4 = 3 (means Meeting)
                    If bFlag Then 'means if from Open Item screen
                        If My.Settings.SortbyPriority = "True" Then
                            sSQL = sSQL & "ORDER By [" & m_sTable & "].Priority, [" & m_sTable & "].Responsible, [" & m_sTable & "].Responsible;"
                        Else
                            sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
                        End If
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
                    End If
            End Select

        Catch ex As Exception
            ' Throw rethrows the same exception with its stack intact, so the caller decides how
            ' to report it.
            Throw
        Finally
            ' m_nSort is reset whether or not building fails, so the sort code read here does not
            ' carry over to other code that reads m_nSort.
            m_nSort = 0
        End Try

        ' The caller gets the SELECT, WHERE and ORDER BY text built above and is responsible for
        ' running it.
        Return sSQL

    End Function

End Class
