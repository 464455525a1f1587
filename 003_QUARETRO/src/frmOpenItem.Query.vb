' Builds the SQL text that lists open items, from the form's fields, the selections in its combo
' boxes and a stored sort setting. CreateSQL first chooses the column list and joins, then adds
' one base WHERE condition, then appends AND clauses for each active combo filter and for an
' optional text search, and ends with an ORDER BY. The sort value read at the start decides both
' the ordering and whether Employees is joined. The joins and the ORDER BY therefore depend on the
' same value. m_nSort is reset to 0 in the Finally block, so its value only holds while the string
' is being built.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    'Created:   25-Mar-04

    Private Function CreateSQL(ByVal bFlag As Boolean, ByVal nTemp As Integer) As String
        '============================================================
        'Purpose: Create the SQL statement based off of selected options
        '         from combo boxes.
        '
        'Inputs:  bFlag - Flag if we are flipping table (AH)
        '         nTemp - Number used for the meeting filter
        'Returns: SQL string
        '============================================================
        Dim dValue As Double
        ' Holds whichever numeric key the base WHERE uses (open item, meeting or TP number), not
        ' only an employee number.
        Dim myEmployee As Long
        Dim sResponsible As String
        Dim i As Short
        Dim dvResponsibles As DataView
        Dim j As Integer
        Dim nRow As Integer
        Dim sSQL As String = String.Empty
        Dim sTemp1 As String
        Dim sTemp As String = String.Empty
        sResponsible = String.Empty
        Dim sOIAdditional As String = String.Empty
        Dim sSearchString As String = String.Empty

        With Me
            Try
                ' The sort is re-read on every call. Values 1 to 10 are kept and anything else
                ' becomes 0. Values 1, 3, 7 and 9 still reach Case Else, so a stored 12 or a
                ' stored 3 both order by Code.
                nRow = GetSortINI("SortOI")
                If nRow > 0 And nRow < 11 Then m_nSort = CShort(nRow) Else m_nSort = 0

                ' With bFlag every column is selected. MainOI is joined only when no number filter
                ' is set, because only the code-match WHERE further down uses MainOI columns.
                If bFlag = True Then
                    sSQL = "SELECT [" & m_sTable & "].* FROM [" & m_sTable & "] "
                    If sEmpNumOI.Length = 0 And sNumOI.Length = 0 And sTPNum.Length = 0 Then sSQL = sSQL & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
                Else
                    sSQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].RefNr, [" & m_sTable & "].Title, [" & m_sTable & "].Initials, [" & m_sTable & "].EntryDate, [" & m_sTable & "].DueDate, "
                    sSQL = sSQL & "[" & m_sTable & "].DateDone, [" & m_sTable & "].Documents, [" & m_sTable & "].OpenItem, [" & m_sTable & "].Status"
                    ' For sort 5 without an open item number, FROM opens a parenthesis so the two
                    ' joins nest as (table INNER JOIN MainOI) LEFT JOIN Employees.
                    If m_nSort = 5 And sEmpNumOI.Length = 0 Then
                        sSQL = sSQL & " FROM ([" & m_sTable & "] "
                    Else
                        sSQL = sSQL & " FROM [" & m_sTable & "] "
                    End If
                    ' MainOI is joined whenever sEmpNumOI is empty. The Employees LEFT JOIN is
                    ' added for sort 5 in both cases, so items whose Responsible matches no
                    ' employee are kept.
                    If sEmpNumOI.Length = 0 Then
                        If m_nSort = 5 Then
                            sSQL = sSQL & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code) LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                        Else
                            sSQL = sSQL & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
                        End If
                    ElseIf m_nSort = 5 Then
                        sSQL = sSQL & "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                    End If
                End If

                ' Only the first non-empty value of sEmpNumOI, sNumOI and sTPNum, in that order,
                ' sets the WHERE; otherwise the code match is used. Every later filter starts with
                ' AND and relies on this WHERE already being present.
                If sEmpNumOI.Length <> 0 Then
                    ' A non-numeric value throws here, and the exception goes to the caller.
                    myEmployee = CLng(sEmpNumOI)
                    sSQL = sSQL & "WHERE ([" & m_sTable & "].OpenItem = " & myEmployee & ") "
                Else
                    If sNumOI.Length <> 0 Then
                        ' The meeting filter uses the nTemp passed by the caller, not the text of
                        ' sNumOI.
                        myEmployee = nTemp
                        sSQL = sSQL & "WHERE ([" & m_sTable & "].MeetingDNr = " & myEmployee & ") "
                    Else
                        If sTPNum.Length <> 0 Then
                            myEmployee = CLng(sTPNum)
                            sSQL = sSQL & "WHERE ([" & m_sTable & "].TPNumber = " & myEmployee & ") "
                        Else
                            ' Apostrophes in nTCode are doubled, and Nothing becomes an empty
                            ' string. Codes "1" to "4" also match MainOI.System numerically: "3"
                            ' gives System = 3 OR Code/Group/SubGroup = '3', while "5" tests only
                            ' the code columns, including the table's own Code.
                            Dim sCode As String = If(nTCode, String.Empty).Replace("'", "''")
                            If (nTCode = "1") Or (nTCode = "2") Or (nTCode = "3") Or (nTCode = "4") Then
                                dValue = CDbl(nTCode)
                                sSQL = sSQL & "WHERE ((MainOI.System = " & dValue & ") OR (MainOI.Code = '" & sCode & "') OR (MainOI.Group = '" & sCode & "') OR (MainOI.SubGroup = '" & sCode & "')) "
                            Else
                                sSQL = sSQL & "WHERE ((MainOI.Code = '" & sCode & "') OR (MainOI.Group = '" & sCode & "') OR (MainOI.SubGroup = '" & sCode & "') OR ([" & m_sTable & "].Code = '" & sCode & "')) "
                            End If
                        End If
                    End If
                End If

                ' Index 0 of a combo means no filter, and an empty result from Get100Code also
                ' adds nothing. Numeric codes are inserted unquoted; Version and Priority are
                ' quoted with their apostrophes doubled.
                If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo0.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].MeetingType = " & sTemp & ") "
                End If
                If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                    ' When bMeetingS is True the responsible selection is ignored.
                    If bMeetingS = True Then sTemp = "" Else sTemp = Get100Code(Trim(cbo1.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Responsible = " & sTemp & ") "
                End If
                If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo2.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Category = " & sTemp & ") "
                End If
                ' This combo has no index-0 check. Code "0" keeps items without a DateDone, "1"
                ' keeps those with one, and any other code adds no clause.
                If Trim(cbo3.Text) <> "" Then
                    sTemp = Get100Code(Trim(cbo3.Text))
                    If sTemp <> "" Then
                        If sTemp = "0" Then
                            sSQL = sSQL & "AND ([" & m_sTable & "].DateDone IS NULL) "
                        ElseIf sTemp = "1" Then
                            sSQL = sSQL & "AND ([" & m_sTable & "].DateDone IS NOT NULL) "
                        End If
                    End If
                End If
                If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo4.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Phase = " & sTemp & ") "
                End If
                If (Trim(cbo12.Text) <> "") And cbo12.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo12.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Version = '" & sTemp.Replace("'", "''") & "') "
                End If
                If (Trim(cbo14.Text) <> "") And cbo14.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo14.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Requestor = " & sTemp & ") "
                End If
                If (Trim(cbo15.Text) <> "") And cbo15.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo15.Text))
                    If sTemp <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Status = " & sTemp & ") "
                End If
                If (Trim(cbo16.Text) <> "") And cbo16.SelectedIndex <> 0 Then
                    sTemp = Get100Code(Trim(cbo16.Text))
                    ' A priority code of "Z" adds no clause.
                    If (sTemp <> "" And sTemp <> "Z") Then sSQL = sSQL & "AND ([" & m_sTable & "].Priority = '" & sTemp.Replace("'", "''") & "') "
                End If
                ' nTemp is reused here because the meeting filter has already been written. The
                ' search text is matched as a prefix against employee first and last names and
                ' against the OpenItem, CRNumber and Title columns, all inside one ORed group.
                If bSearch = True Then
                    nTemp = sTxtSearch.Length
                    If nTemp > 0 Then
                        sSearchString = sTxtSearch.Replace("'", "''")
                        dvResponsibles = Nothing
                        sTemp1 = "SELECT * FROM [Employees] WHERE LastName LIKE '" & sSearchString & "%' OR FirstName LIKE '" & sSearchString & "%'"
                        dvResponsibles = BLLDF.ExecuteDataTable(1, sTemp1).DefaultView
                        If dvResponsibles.Count > 0 Then
                            ' i is a Short, so the loop bound is cast. The Nr values are joined
                            ' with commas: matches 4 and 9 give "Responsible IN (4,9)".
                            For i = 0 To CShort(dvResponsibles.Count - 1)
                                j = CInt(dvResponsibles.Item(i).Item("Nr").ToString)
                                If VB.Len(Trim(sResponsible)) <> 0 Then sResponsible = sResponsible & "," & j Else sResponsible = CStr(j)
                            Next i
                        End If
                        ' If no employee matched, the group opens without an IN test, so the
                        ' bracket count stays balanced with the closing "))" after Title.
                        If sResponsible.Length > 0 Then sOIAdditional = "AND (([" & m_sTable & "].Responsible IN (" & sResponsible & ")) OR " Else sOIAdditional = "AND ("
                        sOIAdditional = sOIAdditional & "([" & m_sTable & "].OpenItem LIKE '" & sSearchString & "%') OR "
                        sOIAdditional = sOIAdditional & "([" & m_sTable & "].CRNumber LIKE '" & sSearchString & "%') OR "
                        sOIAdditional = sOIAdditional & "([" & m_sTable & "].Title LIKE '" & sSearchString & "%')) "
                    End If
                End If
                If sOIAdditional.Length > 0 Then sSQL = sSQL & sOIAdditional
                ' On the first call, while frmMain.m_bFlagOI is False, descending order is
                ' switched on and the flag is set. Later calls leave m_Desc as it is.
                If frmMain.m_bFlagOI = False Then
                    m_Desc = True
                    frmMain.m_bFlagOI = True
                End If
                ' m_Desc chooses asc or desc for each listed sort. Sort 5 orders by last name,
                ' then first name, then Nr, which needs the Employees join added above.
                Select Case m_nSort
                    Case 2 'Number
                        If m_Desc = True Then sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr desc;" Else sSQL = sSQL & "ORDER By [" & m_sTable & "].Nr;"
                    Case 4 'Summary/Title
                        If m_Desc = True Then sSQL = sSQL & "ORDER By [" & m_sTable & "].Title desc;" Else sSQL = sSQL & "ORDER By [" & m_sTable & "].Title;"
                    Case 5 'Responsible
                        If m_Desc = True Then sSQL = sSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;" Else sSQL = sSQL & "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
                    Case 6 'Entry Date
                        If m_Desc = True Then sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate desc;" Else sSQL = sSQL & "ORDER By [" & m_sTable & "].EntryDate;"
                    Case 8 'Due Date
                        If m_Desc = True Then sSQL = sSQL & "ORDER By [" & m_sTable & "].DueDate desc;" Else sSQL = sSQL & "ORDER By [" & m_sTable & "].DueDate;"
                    Case 10 'Date Done
                        If m_Desc = True Then sSQL = sSQL & "ORDER By [" & m_sTable & "].DateDone desc;" Else sSQL = sSQL & "ORDER By [" & m_sTable & "].DateDone;"
                    Case Else 'Code
                        ' The Code ordering ignores m_Desc: Code ascending, then Nr descending.
                        sSQL = sSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
                End Select
            Catch ex As Exception
                ' The rethrow keeps the original stack trace, and the Finally block still runs
                ' before the exception reaches the caller.
                Throw
            Finally
                ' m_nSort is cleared even when building fails, so the next call always starts from
                ' the value GetSortINI returns.
                m_nSort = 0
            End Try
        End With
        ' On success the string ends with the ORDER BY clause and a semicolon.
        Return sSQL
    End Function
End Class
