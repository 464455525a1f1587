' This form lists test-process records joined to their main results and narrows them with filter
' combo boxes and an optional free-text search. On load it fills the combo boxes and preselects
' the task-responsible filter from the employee held in frmMain.EmpNrMain. Each change in a filter
' combo calls ShowData, unless bShowcombo is set, and writes the chosen employee back to
' frmMain.EmpNrMain. CreateSQL builds the query text from the same combo boxes and from the
' module-level table, code, search and sort values, and SqlNumber formats numeric codes for that
' text. On closing, the form stores the selected positions of the first three combos in a user
' setting.
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a string of three selected indexes, each followed by a semicolon, with -1 for a combo
    ''' that has no selection. For example, cbo0 at index 2, cbo1 empty and cbo2 at index 0 give
    ''' "2;-1;0;". Any exception is swallowed, so a failure here never stops the form from closing.
    ''' </summary>
    Private Sub frmTestProcess_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sFOpen As String = String.Empty
        Dim nSel As Integer
        Try
            If cbo0.SelectedIndex <> -1 Then
                nSel = cbo0.SelectedIndex : sFOpen = nSel.ToString
            Else
                sFOpen = "-1"
            End If
            sFOpen &= ";"
            If cbo1.SelectedIndex <> -1 Then
                nSel = cbo1.SelectedIndex : sFOpen &= nSel.ToString
            Else
                sFOpen &= "-1"
            End If
            sFOpen &= ";"
            If cbo2.SelectedIndex <> -1 Then
                nSel = cbo2.SelectedIndex : sFOpen &= nSel.ToString
            Else
                sFOpen &= "-1"
            End If
            sFOpen &= ";"
            My.Settings.FOpenItem = sFOpen
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Load order matters: the combos are filled before cbo1.Text is set, because setting the text
    ''' can only select an entry that is already in the list. Any exception skips the rest of the
    ''' load and is shown in a message box.
    ''' </summary>
    Private Sub frmTestProcess_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim bTemplate As Boolean
        Dim sEmp As String = String.Empty
        Dim sFOpen As String
        Dim nItem() As String
        Try
            ShowToolStripMenuItemss()
            grd1.AllowDrop = True
            If sEmpTemp.Length > 0 Then bTemplate = True Else bTemplate = False
            ' A positive employee number is turned into its combo display text by Get4Combo.
            ' Otherwise sEmp stays empty and cbo1 later falls back to its first entry, the
            ' no-filter entry.
            If frmMain.EmpNrMain > 0 Then sEmp = modShowFunctions.Get4Combo(frmMain.EmpNrMain, 1) Else sEmp = ""
            ShowLabels(Me)
            Exp0Language()
            ShowCombo(cbo0, 1, True, "")
            ShowCombo(cbo1, 1, True, "")
            ShowOtherCombo(cbo2, 5)
            ShowCombo(cbo3, 1, True, "")
            ShowCombo(cbo4, 1, True, "")
            ShowOtherCombo(cbo5, 5)
            ShowOtherCombo(cbo6, 4)
            ShowCombo(cbo12, 4, True, "")
            ShowCombo(cbo9, 4, True, "")
            ShowCombo(cbo7, 5, False, "CRTP")
            ShowCombo(cbo10, 5, False, "")
            ShowCombo(cbo11, 3, True, "")
            ShowCombo(cbo8, 3, True, "")
            cmd4.Enabled = False
            ' The mask text is kept in sBLMSK before any details are shown. Details are shown only
            ' when the grid has more than one row, and then for the current row's index.
            sBLMSK = mskBlank.Text : If grd.Rows.Count - 1 > 0 Then ShowDetails(Val(grd.CurrentRow.Index))
            sFOpen = String.Empty
            sFOpen = My.Settings.FOpenItem.ToString
            If sFOpen <> "" Then
                nItem = sFOpen.Split(";")
            End If
            ' Selecting the remembered employee, or index 0, can raise SelectedIndexChanged, which
            ' refreshes the list unless bShowcombo is set.
            If sEmp <> "" Then cbo1.Text = sEmp Else cbo1.SelectedIndex = 0

            ' Main-form keys are disabled as a group, and then cmd12 on the main form is switched
            ' back on by itself.
            DisableMainKeys()
            frmMain.cmd12.Enabled = True

            ' Both rich text boxes share one context menu, so menu handlers cannot assume which
            ' box opened it.
            rtf0.ContextMenuStrip = MenuStrip1
            rtf1.ContextMenuStrip = MenuStrip1
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "Form Controls"

    ''' <summary>
    ''' Select(0, 0) puts the caret at the start with nothing selected, so the combo text is not
    ''' left highlighted after a click, a focus change or a change in mouse capture.
    ''' </summary>
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.Click, cbo1.Click, cbo0.Click, cbo10.Click, cbo9.Click, cbo8.Click, cbo6.Click, cbo5.Click, cbo4.Click, cbo11.Click, cbo12.Click, cbo7.Click, cbo3.Click
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.GotFocus, cbo1.GotFocus, cbo0.GotFocus, cbo10.GotFocus, cbo9.GotFocus, cbo8.GotFocus, cbo6.GotFocus, cbo5.GotFocus, cbo4.GotFocus, cbo11.GotFocus, cbo12.GotFocus, cbo7.GotFocus, cbo3.GotFocus
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo2.MouseCaptureChanged, cbo1.MouseCaptureChanged, cbo0.MouseCaptureChanged, cbo10.MouseCaptureChanged, cbo9.MouseCaptureChanged, cbo8.MouseCaptureChanged, cbo6.MouseCaptureChanged, cbo5.MouseCaptureChanged, cbo4.MouseCaptureChanged, cbo11.MouseCaptureChanged, cbo12.MouseCaptureChanged, cbo7.MouseCaptureChanged, cbo3.MouseCaptureChanged
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo5.SelectedIndexChanged, cbo4.SelectedIndexChanged, cbo3.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Focus first moves forward to the next tab stop, wrapping at the end. While bShowcombo is
    ''' set, nothing else happens, which lets combos be filled without a refresh per item.
    ''' </summary>
    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo2.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo0.SelectedIndexChanged, cbo10.SelectedIndexChanged, cbo9.SelectedIndexChanged, cbo8.SelectedIndexChanged, cbo6.SelectedIndexChanged
        Dim sTmp As String
        SelectNextControl(ActiveControl, True, True, True, True)
        If Not bShowcombo Then
            ShowData()

            ' When cbo1 is on any entry other than the no-filter one, its code is written to
            ' frmMain.EmpNrMain. The load code uses that value to preselect the same employee the
            ' next time the form opens.
            If cbo1.SelectedIndex <> 0 Then
                sTmp = Get100Code(Trim(cbo1.Text))
                frmMain.EmpNrMain = sTmp
            End If
        End If
    End Sub

#End Region

#Region "Functions /Procedures"
    ''' <summary>
    ''' bFlag True selects every column; False selects only the Nr, planning (P) and task (T)
    ''' columns. The sort number from the "SortTP" setting is kept only if it lies between 1 and 14;
    ''' any other value becomes 0.
    ''' </summary>
    Private Function CreateSQL(ByVal bFlag As Boolean) As String
        Dim sSQL As String = String.Empty
        Dim sCode As String
        Dim sTmp As String = String.Empty
        Dim sName As String = String.Empty
        Dim nSort As Short
        Dim cView As DataView
        Dim sPNr As String = String.Empty
        Dim nCol As Short
        Dim nPNr As Integer
        Dim sSrc As Double
        Dim sTCode As String
        Dim sFind As String
        Try
            nSort = GetSortINI("SortTP")
            If nSort > 0 And nSort < 15 Then m_nSort = nSort Else m_nSort = 0

            If bFlag Then
                sSQL = "SELECT [" & m_sTable & "].* "
            Else
                sSQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].PResponsible, [" & m_sTable & "].PDueDate, [" & m_sTable & "].PDateDone, "
                sSQL &= "[" & m_sTable & "].PExpenditure, [" & m_sTable & "].PMemo, [" & m_sTable & "].TResponsible, [" & m_sTable & "].TDueDate, "
                sSQL &= "[" & m_sTable & "].TDateDone, [" & m_sTable & "].TExpenditure, [" & m_sTable & "].TMemo, [" & m_sTable & "].TStatus2 "
            End If
            ' For the two responsible sorts a second join to Employees is needed. Access-style SQL
            ' requires the first join to be wrapped in parentheses, so the opening bracket is
            ' added here and closed in the join text below.
            If m_nSort = 4 Or m_nSort = 9 Then     'Responsible or TResponsible
                sSQL &= "FROM ([" & m_sTable & "] "
            Else
                sSQL &= "FROM [" & m_sTable & "] "
            End If
            ' These join lines name TestProcess directly rather than m_sTable. LEFT JOIN keeps
            ' rows whose responsible person has no Employees row, so they are still listed when
            ' sorting by name.
            If m_nSort = 4 Then     'Responsible
                sSQL &= "INNER JOIN MainResult ON [TestProcess].Code = MainResult.Code) LEFT JOIN Employees ON [Testprocess].PResponsible = Employees.Nr "
            ElseIf m_nSort = 9 Then 'TResponsible
                sSQL &= "INNER JOIN MainResult ON [TestProcess].Code = MainResult.Code) LEFT JOIN Employees ON [Testprocess].TResponsible = Employees.Nr "
            Else
                sSQL &= "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code "
            End If

            ' Doubling single quotes keeps a code that contains an apostrophe inside its SQL
            ' string literal.
            sTCode = Replace(nTCode, "'", "''")
            ' The codes "1" to "4" also match MainResult.System as a number. For example, nTCode
            ' "2" gives System = 2 OR Code, Group or SubGroup = '2'. Any other code instead
            ' matches the table's own Code column as a fourth alternative.
            If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
                sSrc = CDbl(nTCode)
                sSQL &= "WHERE ((MainResult.System = " & sSrc & ") OR (MainResult.Code = '" & sTCode & "') OR (MainResult.Group = '" & sTCode & "') OR (MainResult.SubGroup = '" & sTCode & "')) "
            Else
                sSQL &= "WHERE ((MainResult.Code = '" & sTCode & "') OR (MainResult.Group = '" & sTCode & "') OR (MainResult.SubGroup = '" & sTCode & "') OR ([" & m_sTable & "].Code = '" & sTCode & "')) "
            End If

            ' Index 0 of these filter combos means no filter, so it never adds a condition; the
            ' status list (cbo2) has no such entry.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                ' Get100Code turns the display text into a code, and an empty code adds no
                ' condition. A code that is not numeric becomes NULL through SqlNumber, and "=
                ' NULL" matches no rows.
                sCode = Get100Code(Trim(cbo0.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].PResponsible = " & SqlNumber(sCode) & ") "
                End If
            End If
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then        'RESPONSIBLE for task
                sCode = Get100Code(Trim(cbo1.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].TResponsible = " & SqlNumber(sCode) & ") "
                End If
            End If
            ' The status filter is compared as quoted text and applies whenever the combo shows
            ' any text.
            If Trim(cbo2.Text) <> "" Then
                sCode = Get100Code(Trim(cbo2.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].TStatus2 = '" & Replace(sCode, "'", "''") & "') "
                End If
            End If
            If Trim(cbo6.Text) <> "" Then
                sCode = Get100Code(Trim(cbo6.Text))
                If sCode <> "" Then
                    ' Only the codes "N" (OIOK = 0) and "Y" (OIOK not 0) add a condition; any
                    ' other code leaves OIOK unfiltered.
                    If sCode = "N" Then sSQL &= "AND ([" & m_sTable & "].OIOK=0) " Else If sCode = "Y" Then sSQL &= "AND ([" & m_sTable & "].OIOK <> 0) "
                End If
            End If
            If Trim(cbo8.Text) <> "" And cbo8.SelectedIndex <> 0 Then
                sCode = Get100Code(Trim(cbo8.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].Category = " & SqlNumber(sCode) & ") "
                End If
            End If
            If Trim(cbo9.Text) <> "" And cbo9.SelectedIndex <> 0 Then
                sCode = Get100Code(Trim(cbo9.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].Phase = " & SqlNumber(sCode) & ") "
                End If
            End If
            ' Version is compared as quoted text, not through SqlNumber.
            If Trim(cbo10.Text) <> "" And cbo10.SelectedIndex <> 0 Then        'Version
                sCode = Get100Code(Trim(cbo10.Text))
                If sCode <> "" Then
                    sSQL &= "AND ([" & m_sTable & "].Version = '" & Replace(sCode, "'", "''") & "') "
                End If
            End If
            ' nSort is reused here as the search length and loop counter. That is harmless because
            ' the sort choice is already held in m_nSort.
            If bSearch Then
                nSort = sTxtSearch.Length
                If nSort > 0 Then
                    sFind = Replace(sTxtSearch, "'", "''")
                    cView = Nothing
                    ' Employees whose last or first name starts with the search text are collected
                    ' as a comma list of their Nr values, such as "3,7". That list then matches
                    ' either responsible column through IN.
                    sName = "SELECT * FROM [Employees] WHERE LastName LIKE '" & sFind & "%' OR FirstName LIKE '" & sFind & "%'"
                    cView = BLLDF.ExecuteDataTable(1, sName).DefaultView
                    If cView.Count > 0 Then
                        For nSort = 0 To cView.Count - 1
                            nPNr = cView.Item(nSort)("Nr").ToString
                            If Len(Trim(sPNr)) <> 0 Then sPNr &= "," & nPNr Else sPNr = nPNr
                        Next
                    End If
                    ' With matching employees the group reads AND ((P IN) OR (T IN) OR (ResultNr
                    ' LIKE) OR (Nr LIKE)). With no matches, only the two LIKE tests remain inside
                    ' AND ( ... ), so the brackets balance in both cases.
                    If sPNr.Length > 0 Then
                        sTmp = "AND (([" & m_sTable & "].PResponsible IN (" & sPNr & ")) OR "
                        sTmp &= "([" & m_sTable & "].TResponsible IN (" & sPNr & ")) OR "
                    Else
                        sTmp = "AND ("
                    End If
                    sTmp &= "([" & m_sTable & "].ResultNr LIKE '" & sFind & "%') OR "
                    sTmp &= "([" & m_sTable & "].Nr LIKE '" & sFind & "%')) "
                End If
            End If
            If sTmp.Length > 0 Then sSQL &= sTmp
            ' Each listed sort appends "desc" when m_Desc is set. Sorts 4 and 9 order by employee
            ' name and then Nr. Any other value from 1 to 14 falls to Case Else, which orders by
            ' Code and then Nr descending whatever m_Desc is.
            Select Case m_nSort
                Case 0
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 4      'Responsible
                    If m_Desc Then
                        sSQL &= "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL &= "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 5      'PDueDate
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].PDueDate desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].PDueDate;"
                    End If
                Case 7      'PDateDone
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].PDateDone desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].PDateDone;"
                    End If
                Case 9      'TResponsible
                    If m_Desc Then
                        sSQL &= "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSQL &= "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 10     'TDueDate
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].TDueDate desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].TDueDate;"
                    End If
                Case 12     'TDateDone
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].TDateDone desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].TDateDone;"
                    End If
                Case 14     'Status
                    If m_Desc Then
                        sSQL &= "ORDER By [" & m_sTable & "].TStatus2 desc;"
                    Else
                        sSQL &= "ORDER By [" & m_sTable & "].TStatus2;"
                    End If
                Case Else
                    sSQL &= "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select
        Catch ex As Exception
            ' Throw without an argument passes on the exception with its original stack trace.
            Throw
        Finally
            ' The Finally block always resets m_nSort to 0 and returns whatever SQL was built; an
            ' exception part way through is passed on to the caller.
            m_nSort = 0 : CreateSQL = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Accepts only an optional leading sign and a decimal point, read in the invariant culture, so
    ''' "12" gives "12" and "-3.50" gives "-3.50". Thousands separators, spaces or a comma decimal
    ''' such as "1,5" fail the parse and return "NULL".
    ''' </summary>
    Private Function SqlNumber(ByVal sValue As String) As String
        Dim nValue As Decimal
        If Decimal.TryParse(sValue, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, nValue) Then
            Return nValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function
#End Region

End Class
