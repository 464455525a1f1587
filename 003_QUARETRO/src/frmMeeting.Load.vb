' The form lists meetings in grid grd and opens modal dialogs for the selected row, passing the
' row's Nr (and, for one dialog, its title) through fields on each dialog before showing it. On
' load it fills the four combo boxes, can preselect a meeting leader from frmMain.EmpNrMain and
' sets descending order. Changing the type or leader combo reloads the data, and choosing a real
' leader stores that employee number back on frmMain so the next load preselects it.
' CreateSQLPrint builds a query string from the stored sort setting, the code in nTCode and the
' two combo filters.
Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the document dialog for the current row. Val turns the Nr text into a number, so "12"
    ''' gives 12 and non-numeric text gives 0.
    ''' </summary>
    Private Sub ButtonX5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click
        Try
            ' Exit Sub inside Try still runs the Finally block, so bChanged is cleared even when
            ' no dialog opens or an exception is swallowed.
            If grd.Rows.Count = 0 Then Exit Sub
            If Not (grd("Nr", grd.CurrentRow.Index).Value.ToString = "") Then
                frmDocument.nType = 1                                      'Meetings
                frmDocument.nTypeNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                frmDocument.ShowDialog()
                ' Disposing the default form instance after ShowDialog returns means the next
                ' access creates a fresh instance, so no state carries over between clicks.
                frmDocument.Dispose()
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            bChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the document button, but it also passes the trimmed Agenda/Title cell, and
    ''' Finally clears bChanged on every exit path.
    ''' </summary>
    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            If grd.Rows.Count = 0 Then Exit Sub
            If Not (grd("Nr", grd.CurrentRow.Index).Value.ToString = "") Then
                frmMeetingI.sTitle = Trim(grd("Agenda/Title", grd.CurrentRow.Index).Value.ToString)
                frmMeetingI.nNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                frmMeetingI.ShowDialog()
                frmMeetingI.Dispose()
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            bChanged = False
        End Try
    End Sub

    Private Sub ButtonX4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Try
            If grd.Rows.Count = 0 Then Exit Sub
            If Not (grd("Nr", grd.CurrentRow.Index).Value.ToString = "") Then
                frmMeetingP.nNr = Val(grd("Nr", grd.CurrentRow.Index).Value.ToString)
                frmMeetingP.ShowDialog()
                frmMeetingP.Dispose()
                ' Unlike the other two buttons, bChanged is cleared only after the dialog has
                ' closed, not on an empty grid, an empty Nr or an exception.
                bChanged = False
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub frmMeeting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSearch As String
        Try
            ShowToolStripMenuItemss()
            grd1.AllowDrop = True
            m_nRow = 0
            ' The flag is consumed once. When it is set, no leader is preselected and the flag is
            ' reset, so later loads fall back to EmpNrMain.
            If Not frmMain.m_bFlagMeetStruct Then
                If frmMain.EmpNrMain > 0 Then
                    ' A stored employee number greater than zero is turned into the combo text to
                    ' preselect. Zero or negative leaves sSearch empty, which selects index 0
                    ' below.
                    sSearch = Get4Combo(frmMain.EmpNrMain, 1)
                Else
                    sSearch = ""
                End If
            Else
                sSearch = ""
                frmMain.m_bFlagMeetStruct = False
            End If

            ShowLabels(Me)

            Exp0Language()
            ShowCombo(cbo0, 2, False, "")
            ShowCombo(cbo3, 2, False, "")
            ShowCombo(cbo1, 1, True, "")
            ShowCombo(cbo2, 1, True, "")

            ' Keeps mskBlank's current text in sBLMSK for later comparison or reset.
            sBLMSK = mskBlank.Text
            ' Details are shown only when the grid has more than one row.
            If grd.Rows.Count > 1 Then
                ShowDetails(Val(grd.CurrentRow.Index))
            End If
            DisableMainKeys()
            ' True makes CreateSQLPrint append "desc" for sort settings 2 to 5.
            m_Desc = True
            SaveSortINI(5, "MeetingSort")

            ' Setting Text or SelectedIndex can raise cbo1's SelectedIndexChanged, which reloads
            ' data through ShowData unless bShowcombo is set. If cbo1 has no items, index 0 throws
            ' and the rest of Load is skipped silently.
            If sSearch <> "" Then
                cbo1.Text = sSearch
            Else
                cbo1.SelectedIndex = 0
            End If
            rtf0.ContextMenuStrip = MenuStrip1
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Select(0, 0) removes any highlighted text and puts the caret at the start. The same call
    ''' runs on click, focus and mouse-capture change for all four combos.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.Click, cbo0.Click, cbo2.Click, cbo3.Click
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.GotFocus, cbo0.GotFocus, cbo2.GotFocus, cbo3.GotFocus
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.MouseCaptureChanged, cbo0.MouseCaptureChanged, cbo2.MouseCaptureChanged, cbo3.MouseCaptureChanged
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.SelectedIndexChanged, cbo3.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Handles only the type and leader combos. Focus first moves to the next control, then data is
    ''' reloaded.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo1.SelectedIndexChanged, cbo0.SelectedIndexChanged
        Dim nEmpNr As Short
        Dim sEmpNr As String
        Try
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            If Not bShowcombo Then
                ShowData()
            End If

            ' Index 0 (the unfiltered entry) and -1 (no selection) leave EmpNrMain unchanged. A
            ' code that is not numeric, or one too large for a Short, throws and is swallowed, so
            ' EmpNrMain keeps its old value.
            If Not cbo1.SelectedIndex = 0 And Not cbo1.SelectedIndex = -1 Then
                sEmpNr = Get100Code(Trim(cbo1.Text))
                nEmpNr = CInt(sEmpNr)
                frmMain.EmpNrMain = nEmpNr
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' With bFlag True it selects the full column list, otherwise a shorter one. It then adds FROM
    ''' with joins chosen by the sort, a WHERE on the code, the optional type and leader filters,
    ''' and an ORDER BY. If an exception occurs, the partly built string is returned.
    ''' </summary>
    Private Function CreateSQLPrint(ByVal bFlag As Boolean) As String
        Dim sno As Double
        Dim sSQL As String = String.Empty
        Dim sSearch As String
        Dim sCode As String
        Dim nSort As Short
        Try
            ' Only sort values 1 to 9 are kept, anything else becomes 0. For example, 4 joins
            ' Employees and orders by leader name, while 7 falls to the default ordering.
            nSort = GetSortINI("SortM")
            If nSort > 0 And nSort < 10 Then
                m_nSort = nSort
            Else
                m_nSort = 0
            End If

            If bFlag Then
                sSQL = "SELECT [" & m_sTable & "].Nr AS Nr, "
                sSQL = sSQL & "[" & m_sTable & "].MeetingType AS MeetingType, "
                sSQL = sSQL & "[" & m_sTable & "].Title AS Title, "
                sSQL = sSQL & "[" & m_sTable & "].MeetingText AS MeetingText, "
                sSQL = sSQL & "[" & m_sTable & "].MeetingLeader AS MeetingLeader, "
                sSQL = sSQL & "[" & m_sTable & "].MeetingDate AS MeetingDate, "
                sSQL = sSQL & "[" & m_sTable & "].OILink AS OILink, "
                sSQL = sSQL & "[" & m_sTable & "].TimeM AS TimeM, "
                sSQL = sSQL & "[" & m_sTable & "].DateEntered AS DateEntered, "
                sSQL = sSQL & "[" & m_sTable & "].DateEdited AS DateEdited, "
                sSQL = sSQL & "[" & m_sTable & "].EnteredBy AS EnteredBy, "
                sSQL = sSQL & "[" & m_sTable & "].EditedBy AS EditedBy, "
                sSQL = sSQL & "[" & m_sTable & "].Code AS Code, "
                sSQL = sSQL & "[" & m_sTable & "].Documents AS Documents, "
                sSQL = sSQL & "[" & m_sTable & "].Initials AS Initials, "
                sSQL = sSQL & "[" & m_sTable & "].MinutesDate AS MinutesDate "
                ' Sorts 2, 4 and 5 need a second joined table, so the first join is wrapped in
                ' parentheses to nest as (table INNER JOIN MainMeeting) LEFT JOIN other.
                If m_nSort = 4 Or m_nSort = 2 Or m_nSort = 5 Then
                    sSQL = sSQL & "FROM ([" & m_sTable & "] "
                Else
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                End If
                If m_nSort = 4 Then
                    sSQL = sSQL & "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN Employees ON [" & m_sTable & "].MeetingLeader = Employees.Nr "
                Else
                    If m_nSort = 2 Or m_nSort = 5 Then
                        sSQL = sSQL & "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN [Meeting Type] ON [" & m_sTable & "].MeetingType = [Meeting Type].Nr "
                    Else
                        sSQL = sSQL & "INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code "
                    End If
                End If
            Else
                sSQL = "SELECT Meeting.Nr, Meeting.MeetingLeader, Meeting.MeetingType, Meeting.Title, Meeting.Initials, Meeting.MeetingDate, Meeting.Documents "
                If m_nSort = 4 Then
                    sSQL = sSQL & "FROM ([" & m_sTable & "] INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN Employees ON [" & m_sTable & "].MeetingLeader = Employees.Nr "
                ElseIf m_nSort = 2 Or m_nSort = 5 Then
                    sSQL = sSQL & "FROM ([" & m_sTable & "] INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code) LEFT JOIN [Meeting Type] ON [" & m_sTable & "].MeetingType = [Meeting Type].Nr "
                Else
                    sSQL = sSQL & "FROM [" & m_sTable & "] INNER JOIN MainMeeting ON Meeting.Code = MainMeeting.Code "
                End If
            End If

            ' Doubling single quotes keeps a code containing an apostrophe inside the quoted
            ' literals below.
            sCode = Replace(nTCode, "'", "''")
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
                ' The code text converts to a Double and goes in unquoted, so "3" compares System
                ' = 3.
                sno = nTCode                                                            'Gets SYSTEM part if LS, RRE, Contract or Bid
                sSQL = sSQL & "WHERE ((MainMeeting.System = " & sno & ") OR (MainMeeting.Code = '" & sCode & "') OR (MainMeeting.Group = '" & sCode & "') OR (MainMeeting.SubGroup = '" & sCode & "')) "
            Else
                ' Other codes also match the meeting row's own Code column, not only the
                ' MainMeeting codes.
                sSQL = sSQL & "WHERE ((MainMeeting.Code = '" & sCode & "') OR (MainMeeting.Group = '" & sCode & "') OR (MainMeeting.SubGroup = '" & sCode & "') OR ([" & m_sTable & "].Code = '" & sCode & "')) "
            End If

            ' The filter applies only when the combo has text and is not on its first entry.
            ' Get100Code's result goes in unquoted, so "7" appends AND (...MeetingType = 7).
            If Not (Trim(cbo0.Text) = "") And Not (cbo0.SelectedIndex = 0) Then
                sSearch = Get100Code(Trim(cbo0.Text))
                If Not (sSearch = "") Then
                    sSQL = sSQL & "AND ([" & m_sTable & "].MeetingType = " & sSearch & ") "
                End If
            End If

            ' The leader filter follows the same rule and adds to the type filter with AND.
            If Not (Trim(cbo1.Text) = "") And Not (cbo1.SelectedIndex = 0) Then
                sSearch = Get100Code(Trim(cbo1.Text))
                If Not (sSearch = "") Then
                    sSQL = sSQL & "AND ([" & m_sTable & "].MeetingLeader = " & sSearch & ") "
                End If
            End If

            ' Sort 2 orders by type description, 3 by title, 4 by leader last and first name then
            ' Nr, and 5 by meeting date then type. In case 5, m_Desc reverses only the date. The
            ' default orders by Code ascending then Nr descending, whatever m_Desc is.
            Select Case m_nSort
                Case 2
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [Meeting Type].Description desc;"
                    Else
                        sSQL = sSQL & "ORDER By [Meeting Type].Description;"
                    End If
                Case 3
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 4
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By Employees.LastName, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 5
                    If m_Desc Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].MeetingDate desc, [Meeting Type].Description;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].MeetingDate, [Meeting Type].Description;"
                    End If
                Case Else
                    sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select
        Catch ex As Exception
        Finally
            ' m_nSort is reset after every build, so each call must read the stored setting again.
            m_nSort = 0
        End Try
        Return sSQL

    End Function
End Class
