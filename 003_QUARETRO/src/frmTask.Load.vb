' Builds the task screen. On load it fills the employee, status, priority and filter combos, shows
' the current grid row when there is more than one row, and preselects the responsible employee
' from frmMain.EmpNrMain. The shared combo handlers keep combo text unhighlighted. When the
' employee or show combo changes, the form calls ShowData and stores the chosen employee number
' back in frmMain. TaskDetails opens frmTaskD for the current row. CreateSQLPrint assembles a
' SELECT from m_sTable and MainTask, filtered by nTCode and the combos and ordered by the saved
' sort setting.
Imports DevComponents.DotNetBar
Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    Public Sub TaskDetails() 'call without parameters becouse ShowDetails(lRow) is bug 
        Try
            ' Leaves without opening the dialog when the grid is empty or the current row has a
            ' blank Nr, so frmTaskD only opens for a numbered task.
            If grd.Rows.Count = 0 Then Exit Sub
            If grd("Nr", grd.CurrentRow.Index).Value.ToString = "" Then Exit Sub
            ' Val keeps only the leading number, so "12" becomes 12. The number reaches frmTaskD
            ' through txt0 before the modal dialog opens.
            frmTaskD.txt0.Text = Val((grd("Nr", grd.CurrentRow.Index).Value.ToString))
            frmTaskD.ShowDialog()
            ' Disposing the default instance means the next reference to frmTaskD creates a fresh
            ' form rather than reusing old field values.
            frmTaskD.Dispose()
            bChanged = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ShowToolStripMenuItemss() ' 20120418
            grd1.AllowDrop = True
            '
            Dim Responsible As String
            ' EmpNrMain above zero means an employee was chosen earlier, and Get4Combo turns that
            ' number into combo text. Otherwise Responsible stays empty and the first combo item
            ' is selected at the end of loading.
            If frmMain.EmpNrMain > 0 Then
                Responsible = Get4Combo(CInt(frmMain.EmpNrMain), 1)
            Else
                Responsible = ""
            End If
            '
            ShowLabels(Me)
            Exp0Language()

            '
            ShowCombo(cbo0, 1, True, "")
            ShowCombo(cbo2, 1, True, "")
            ShowCombo(cbo4, 1, True, "")

            ShowCombo(cbo5, 3, True, "") 'Status
            ShowCombo(cbo6, 4, True, "") 'Priority
            '
            ShowOtherCombo(cbo1, 1)
            ShowOtherCombo(cbo3, 2)
            sBLMSK = mskBlank.Text
            ' With only one row, ShowDetails is not called here.
            If grd.Rows.Count > 1 Then
                ShowDetails(CInt(Val(grd.CurrentRow.Index)))
            End If
            DisableMainKeys()
            frmMain.cmd22.Enabled = True
            '
            If Responsible <> "" Then
                cbo0.Text = Responsible
            Else
                cbo0.SelectedIndex = 0
            End If
            '
            rtf0.ContextMenuStrip = MenuStrip1

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Select(0, 0) puts the caret at the start with nothing highlighted, so a click, focus or
    ''' mouse capture change leaves the text unselected.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cbo0.Click, cbo1.Click, cbo2.Click, cbo3.Click, cbo4.Click, _
            cbo5.Click, cbo6.Click
        DirectCast(sender, ComboBox).[Select](0, 0)
    End Sub
    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cbo0.GotFocus, cbo1.GotFocus, cbo2.GotFocus, cbo3.GotFocus, cbo4.GotFocus, _
            cbo5.GotFocus, cbo6.GotFocus
        DirectCast(sender, ComboBox).[Select](0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged, cbo2.MouseCaptureChanged, cbo3.MouseCaptureChanged _
            , cbo4.MouseCaptureChanged, cbo5.MouseCaptureChanged, cbo6.MouseCaptureChanged
        DirectCast(sender, ComboBox).[Select](0, 0)
    End Sub
    Private Sub cbo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       cbo2.SelectedIndexChanged, cbo3.SelectedIndexChanged, cbo4.SelectedIndexChanged
    End Sub

    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        Try

            ' Moves focus to the next control before any data reload.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            ' While bShowcombo is True, the combo is being filled, so no reload or employee update
            ' takes place.
            If bShowcombo = True Then Exit Sub
            ShowData()
            ' Index 0 leaves EmpNrMain unchanged. If the code from Get100Code is not a valid
            ' Short, CShort throws and the exception is swallowed.
            If cbo0.SelectedIndex <> 0 Then
                Dim sI As String = Get100Code(Trim(cbo0.Text))
                frmMain.EmpNrMain = CShort(sI)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' bFlag True selects every task column plus MainTask's System, Code, Group and SubGroup, and
    ''' False selects a fixed column list. The returned string is empty if building fails before the
    ''' first assignment.
    ''' </summary>
    Private Function CreateSQLPrint(ByVal bFlag As Boolean) As String
        Dim sSQL As String = String.Empty

        Try


            '--------
            Dim nSort As Short = GetSortINI("SortT")
            ' Only sort values 1 to 9 are kept. For example, 3 adds the Employees join and a name
            ' sort, while 12 becomes 0 and sorts by Nr.
            If nSort > 0 And nSort < 10 Then
                m_nSort = nSort
            Else
                m_nSort = 0
            End If
            '
            If bFlag = True Then
                sSQL = "SELECT Task.*, Maintask.System, MainTask.Code, MainTask.Group, MainTask.SubGroup  "
                ' Sort 3 orders by employee name, so Employees must be joined. LEFT JOIN keeps
                ' tasks whose Responsible has no matching employee, and the first join is
                ' parenthesised before the second is added.
                If m_nSort = 3 Then
                    sSQL = sSQL & "FROM ([" & m_sTable & "] "
                    sSQL = sSQL & "INNER JOIN MainTask ON [" & m_sTable & "].Code = MainTask.Code) " & _
                    "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                Else
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                    sSQL = sSQL & "INNER JOIN MainTask ON [" & m_sTable & "].Code = MainTask.Code "
                End If
            Else
                sSQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].Description, [" & m_sTable & "].Initials, "
                sSQL = sSQL & "[" & m_sTable & "].EntryDate, [" & m_sTable & "].Deadline, [" & _
                m_sTable & "].ActualEndDate, [" & m_sTable & "].Documents FROM "
                If m_nSort = 3 Then
                    sSQL = sSQL & "([" & m_sTable & "] "
                    sSQL = sSQL & " INNER JOIN MainTask ON [" & m_sTable & "].Code = MainTask.Code) " & _
                    "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                Else
                    sSQL = sSQL & "[" & m_sTable & "] "
                    sSQL = sSQL & " INNER JOIN MainTask ON [" & m_sTable & "].Code = MainTask.Code "
                End If
            End If
            ' Codes "1" to "4" are matched numerically against MainTask.System and as text against
            ' Code, Group and SubGroup. For example, "2" gives System = 2 OR Code = '2' OR Group =
            ' '2' OR SubGroup = '2'.
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then 'System
                Dim dSystem As Double = CDbl(nTCode)
                sSQL = sSQL & "WHERE ((MainTask.System = " & dSystem & ") OR (MainTask.Code = '" & nTCode & "') OR " & _
                        "(MainTask.Group = '" & nTCode & "') OR (MainTask.SubGroup = '" & nTCode & "')) "
            Else
                ' Single quotes are doubled, so O'Neil becomes 'O''Neil'. This branch also matches
                ' the task's own Code.
                Dim sCode As String = Replace(nTCode, "'", "''")
                sSQL = sSQL & "WHERE ((MainTask.Code = '" & sCode & "') OR (MainTask.Group = '" & sCode & "') OR " & _
                                   "(MainTask.SubGroup = '" & sCode & "') OR ([" & m_sTable & "].Code = '" & sCode & "')) "
            End If
            '

            Dim sEmp As String = ""
            ' Index 0 adds no employee filter. A code is only appended when it is numeric, because
            ' it goes into the SQL unquoted.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                sEmp = Get100Code(Trim(cbo0.Text))
                If sEmp <> "" And IsNumeric(sEmp) Then sSQL = sSQL & "AND ([" & m_sTable & "].Responsible = " & sEmp & ") "
            End If
            '
            If Trim(cbo1.Text) <> "" Then
                ' Show code "0" matches rows whose Show is not '1' or is NULL. "1" matches '1'
                ' exactly, and any other code adds no condition.
                Dim sShow As String = Get100Code(Trim(cbo1.Text))
                If sShow <> "" Then
                    If sShow = "0" Then
                        sSQL = sSQL & "AND (([" & m_sTable & "].Show <> '1') OR ([" & m_sTable & "].Show IS NULL)) "
                    ElseIf sShow = "1" Then
                        sSQL = sSQL & "AND ([" & m_sTable & "].Show = '" & sShow & "') "
                    End If
                End If
            End If
            '
            Select Case m_nSort
                ' Sorts 1, 5, 7 and 9 fall through to Case Else, which orders by Code and then Nr
                ' descending and ignores m_Desc.
                Case 0
                    If m_Desc = True Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 2
                    If m_Desc = True Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Description desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Description;"
                    End If
                Case 3
                    If m_Desc = True Then
                        ' Nr breaks ties between tasks of the same employee.
                        sSQL = sSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc,  [" & _
                                m_sTable & "].Nr desc;"
                    Else
                        sSQL = sSQL & "ORDER By Employees.LastName, Employees.FirstName,  [" & _
                                m_sTable & "].Nr;"
                    End If
                Case 4
                    If m_Desc = True Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate;"
                    End If
                Case 6
                    If m_Desc = True Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Deadline desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Deadline;"
                    End If
                Case 8
                    If m_Desc = True Then
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].ActualEndDate desc;"
                    Else
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].ActualEndDate;"
                    End If
                Case Else
                    sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select


        Catch ex As Exception
        Finally
            ' Runs even when building fails, so m_nSort is always 0 after the call. The next call
            ' reads the sort from GetSortINI again.
            m_nSort = 0
        End Try
        '
        Return sSQL
        '--------
    End Function
End Class
