' Builds the SQL text that fills the open-item list from the form's filter state. The inputs are
' the INI sort choice, the record selectors sEmpNumOI, sNumOI, sTPNum and nTCode, the
' checked-combo strings sChckCbo0 to sChckCbo7, the meeting-type combo and the search text.
' CreateSQL2 appends its clauses in a fixed order: columns, FROM and joins, WHERE, AND filters,
' then ORDER BY. Each later clause therefore depends on the tables joined earlier. Description
' filters are turned into numbers by lookups through BLLDF.ExecuteDataTable, and ToNumberList
' cleans comma-separated number lists.
#Region "Imports..."
Option Strict Off
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
#End Region

Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration..."
#End Region


    ''' <summary>
    ''' Builds the list query. bFlag True selects every column of the table; otherwise a fixed
    ''' column list is used. Both take the same joins. nTemp is the meeting number used when sNumOI is set. If any
    ''' step throws, the error is shown and an empty text is returned.
    ''' </summary>
    Private Function CreateSQL2(ByVal bFlag As Boolean, ByVal nTemp As Integer) As String
        'Creates the SQL statement
        Dim sSql As String = String.Empty
        Dim sTmp As String
        Dim s100Code As String = String.Empty
        Dim dvCat As DataView
        Dim sSQL2 As String = String.Empty
        Dim nEmp As Integer
        Dim plCode As Long
        Dim strCode As String = String.Empty
        Dim s100Temp As String = String.Empty
        Dim sTemp As String = String.Empty

        Try
            Dim nINISortOVV As Integer
            ' The sort choice comes from the "SortOI" INI entry. Only 1 to 10 are kept; anything
            ' else becomes 0, which falls through to the default Code-then-Nr order at the end.
            nINISortOVV = GetSortINI("SortOI")
            If nINISortOVV > 0 And nINISortOVV < 11 Then
                m_nSort = nINISortOVV
            Else
                m_nSort = 0
            End If

            If bFlag = True Then
                sSql = "SELECT [" & m_sTable & "].* "
            Else
                sSql = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].RefNr, " & _
                "[" & m_sTable & "].Title, [" & m_sTable & "].Initials, [" & m_sTable & "].EntryDate, [" & m_sTable & "].DueDate, "
                sSql = sSql & "[" & m_sTable & "].DateDone, [" & m_sTable & "].Documents, [" & m_sTable & "].OpenItem, " & _
                "[" & m_sTable & "].Status"
            End If
            ' Sort 5 orders by employee name, so it is the only case that needs the Employees
            ' join. The opening parenthesis nests the first join so a second one can be chained
            ' after it.
            If m_nSort = 5 Then
                sSql = sSql & " FROM ([" & m_sTable & "] "
            Else
                sSql = sSql & " FROM [" & m_sTable & "] "
            End If
                
            ' With no employee item number, MainOI is joined in both branches because the WHERE
            ' branches below filter on its System, Code, Group and SubGroup columns. The sort-5
            ' variant names the [Open Item] table directly in its join condition.
            If sEmpNumOI.Length = 0 Then
                If m_nSort = 5 Then
                    sSql = sSql & "INNER JOIN MainOI ON [Open Item].Code = MainOI.Code) LEFT JOIN Employees ON [Open Item].Responsible = Employees.Nr "
                Else
                    sSql = sSql & "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
                End If
            ElseIf m_nSort = 5 Then
                ' When sEmpNumOI is set, MainOI is not joined at all. Only sort 5 adds the
                ' Employees join here, and its closing parenthesis matches the one opened in the
                ' FROM clause.
                sSql = sSql & "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr) "
            End If



            ' Only the first non-empty selector applies, in the order sEmpNumOI, sNumOI, sTPNum,
            ' nTCode. CLng throws on non-numeric text, which lands in the Catch and returns an
            ' empty string.
            If sEmpNumOI.Length <> 0 Then
                plCode = CLng(sEmpNumOI)
                sSql = sSql & "WHERE ([" & m_sTable & "].OpenItem = " & plCode
                sSql = sSql & ") "

            ElseIf sNumOI.Length <> 0 Then ' No OI.Code, OI.Group, OI.SubGroup
                ' The meeting is matched by the nTemp argument, not by the sNumOI text; sNumOI
                ' only decides that this branch is taken.
                plCode = CLng(nTemp)
                sSql = sSql & "WHERE ([" & m_sTable & "].MeetingDNr = " & plCode
                sSql = sSql & ") "

            ElseIf sTPNum.Length <> 0 Then
                plCode = CLng(sTPNum)
                sSql = sSql & "WHERE ([" & m_sTable & "].TPNumber = " & plCode
                sSql = sSql & ") "

            ElseIf nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
                ' An nTCode of "1" to "4" is also tried as a numeric System value. For example,
                ' "2" gives MainOI.System = 2 OR Code, Group or SubGroup = '2'.
                Dim pnTCode As Double = CDbl(nTCode)
                sSql = sSql & "WHERE ((MainOI.System = " & pnTCode & ") OR (MainOI.Code = '" & nTCode & "') OR " & _
                        "(MainOI.Group = '" & nTCode & "') OR (MainOI.SubGroup = '" & nTCode & "')) "
            Else
                ' Any other code is matched as text against the three MainOI levels and the item's
                ' own Code. Single quotes are doubled so the value stays inside the SQL literal.
                Dim sCode As String = Replace(nTCode, "'", "''")
                sSql = sSql & "WHERE ((MainOI.Code = '" & sCode & "') OR " & _
                        "(MainOI.Group = '" & sCode & "') OR (MainOI.SubGroup = '" & sCode & "') OR " & _
                        "([" & m_sTable & "].Code = '" & sCode & "')) "
            End If

            ' Meeting Type
            If (Trim(cbo0.Text) <> "") And (cbo0.SelectedIndex <> 0) Then
                ' Index 0 of cbo0 adds no filter. Otherwise the text is mapped by Get100Code and
                ' appended unquoted; an empty result leaves the query unfiltered by meeting type.
                s100Code = Get100Code(Trim(cbo0.Text))
                If s100Code <> "" Then
                    sSql = sSql & "AND ([" & m_sTable & "].MeetingType = " & s100Code & ") "
                End If
            End If



            ' Responsible 
            If sChckCbo1.Length > 0 Then
                If sChckCbo1 <> "" Then
                    ' The parentheses are added only when both are missing, and the change stays
                    ' in the field. ToNumberList strips them again, so the IN list is the same
                    ' either way.
                    If F.Left(sChckCbo1, 1) <> "(" And F.Right(sChckCbo1, 1) <> ")" Then sChckCbo1 = "(" & sChckCbo1 & ")"
                    ' Entries that are not whole numbers are dropped, e.g. "(4, 9, abc)" gives
                    ' "4,9". If none survive, no Responsible filter is added.
                    Dim sResponsible As String = ToNumberList(Me.sChckCbo1)
                    If sResponsible.Length > 0 Then
                        sSql = sSql & "AND ([" & m_sTable & "].Responsible IN (" & sResponsible & ")) "
                    End If
                End If
            End If

            ' Requestor
            If Not IsNothing(Me.sChckCbo0) Then
                If sChckCbo0.Length > 0 Then
                    If sChckCbo0 <> "" Then
                        If F.Left(sChckCbo0, 1) <> "(" And F.Right(sChckCbo0, 1) <> ")" Then sChckCbo0 = "(" & sChckCbo0 & ")"
                        ' Same rule as for Responsible, applied to the Requestor column; unlike
                        ' sChckCbo1, this field is tested for Nothing first.
                        Dim sRequestor As String = ToNumberList(Me.sChckCbo0)
                        If sRequestor.Length > 0 Then
                            sSql = sSql & "AND ([" & m_sTable & "].Requestor IN (" & sRequestor & ")) "
                        End If
                    End If
                End If
            End If

            ' Category 
            If Not IsNothing(Me.sChckCbo2) Then
                If sChckCbo2.Length > 0 Then
                    sTemp = String.Empty
                    ' Items are separated by a comma plus a space. Each description is looked up
                    ' in Category and the Nr of the first matching row is kept. Descriptions with
                    ' no row are skipped, so "A, B" with only A found (Nr 12) gives "IN (12)".
                    Dim arrCategory() As String = Split(sChckCbo2, ", ")
                    If arrCategory.Length > 0 Then
                        For nCat As Int16 = 0 To (arrCategory.Length - 1)
                            s100Temp = Replace(arrCategory(nCat), "'", "''")
                            sTmp = "SELECT * FROM Category WHERE Description = '" & s100Temp & "'"
                            dvCat = Nothing
                            dvCat = New DataView

                            dvCat = BLLDF.ExecuteDataTable(1, sTmp).DefaultView
                            If dvCat.Count > 0 Then
                                If sTemp.Length = 0 Then
                                    sTemp = dvCat(0)("Nr").ToString
                                Else
                                    sTemp = sTemp & "," & dvCat(0)("Nr").ToString
                                End If
                            End If
                        Next
                    End If
                    ' If no description matched, no Category filter is added and items of every
                    ' category are listed.
                    If sTemp <> "" Then
                        sTemp = "(" & sTemp & ")"
                        sSql = sSql & "AND ([" & m_sTable & "].Category IN " & sTemp & ") "
                    End If
                End If
            End If


            ' Phase 
            If Not IsNothing(Me.sChckCbo3) Then
                If sChckCbo3.Length > 0 Then
                    sTemp = String.Empty
                    ' Phase uses the same lookup as Category, against the Phase table.
                    Dim arrPhase() As String = Split(sChckCbo3, ", ")
                    If arrPhase.Length > 0 Then
                        For nP As Int16 = 0 To (arrPhase.Length - 1)
                            s100Temp = Replace(arrPhase(nP), "'", "''")
                            sTmp = "SELECT * FROM Phase WHERE Description = '" & s100Temp & "'"
                            dvCat = Nothing
                            dvCat = New DataView

                            dvCat = BLLDF.ExecuteDataTable(1, sTmp).DefaultView
                            If dvCat.Count > 0 Then
                                If sTemp.Length = 0 Then
                                    sTemp = dvCat(0)("Nr").ToString
                                Else
                                    sTemp = sTemp & "," & dvCat(0)("Nr").ToString
                                End If
                            End If
                        Next
                    End If
                    If sTemp <> "" Then
                        sTemp = "(" & sTemp & ")"
                        sSql = sSql & "AND ([" & m_sTable & "].Phase IN " & sTemp & ") "
                    End If
                End If
            End If


            ' Versions 
            If Not IsNothing(Me.sChckCbo4) Then
                If sChckCbo4.Length > 0 Then
                    sTemp = String.Empty
                    Dim arrVersion() As String = Split(sChckCbo4, ", ")
                    If arrVersion.Length > 0 Then
                        For nV As Int16 = 0 To (arrVersion.Length - 1)
                            s100Temp = Replace(arrVersion(nV), "'", "''")
                            sTmp = "SELECT * FROM MVersion WHERE Description = '" & s100Temp & "'"
                            dvCat = Nothing
                            dvCat = New DataView

                            dvCat = BLLDF.ExecuteDataTable(1, sTmp).DefaultView
                            If dvCat.Count > 0 Then
                                If sTemp.Length = 0 Then
                                    ' Version numbers are quoted, so the Version column is
                                    ' compared as text, e.g. "('3', '5')".
                                    sTemp = "'" & dvCat(0)("Nr").ToString & "'"
                                Else
                                    sTemp = sTemp & ", '" & dvCat(0)("Nr").ToString & "'"
                                End If
                            End If
                        Next
                    End If
                    If sTemp <> "" Then
                        sTemp = "(" & sTemp & ")"
                        sSql = sSql & "AND ([" & m_sTable & "].Version IN " & sTemp & ") "
                    End If
                End If
            End If

            ' OI - Done / NotDone 
            If Not IsNothing(Me.sChckCbo5) Then
                If sChckCbo5.Length > 0 Then
                    Dim arrDone() As String = Split(sChckCbo5, ", ")
                    ' A filter is added only when exactly one state is checked: "0" keeps items
                    ' with no DateDone and "1" keeps completed ones. Both states, or any other
                    ' value, leave it unfiltered.
                    If arrDone.Length = 1 Then
                        s100Temp = arrDone(0)

                        If s100Temp = "0" Then ' NotDone
                            sSql = sSql & "AND ([" & m_sTable & "].DateDone IS NULL) "
                        ElseIf s100Temp = "1" Then ' Done
                            sSql = sSql & "AND ([" & m_sTable & "].DateDone IS NOT NULL) "
                        End If
                    End If

                End If
            End If

            ' Status 
            If Not IsNothing(Me.sChckCbo6) Then
                If sChckCbo6.Length > 0 Then
                    sTemp = String.Empty
                    Dim arrStatus() As String = Split(sChckCbo6, ", ")
                    If arrStatus.Length > 0 Then
                        For nS As Int16 = 0 To (arrStatus.Length - 1)
                            s100Temp = Replace(arrStatus(nS), "'", "''")
                            ' A status may match either its Description or its Description2, so
                            ' both columns are searched, and the first matching row's Nr is used.
                            sTmp = "SELECT * FROM StatusDefinition WHERE ((Description = '" & s100Temp & "') OR (Description2 = '" & s100Temp & "'))"
                            dvCat = Nothing
                            dvCat = New DataView

                            dvCat = BLLDF.ExecuteDataTable(1, sTmp).DefaultView
                            If dvCat.Count > 0 Then
                                If sTemp.Length = 0 Then
                                    sTemp = dvCat(0)("Nr").ToString
                                Else
                                    sTemp = sTemp & ", " & dvCat(0)("Nr").ToString
                                End If
                            End If
                        Next
                    End If
                    If sTemp <> "" Then
                        sTemp = "(" & sTemp & ")"
                        sSql = sSql & "AND ([" & Me.m_sTable & "].Status IN " & sTemp & ") "
                    End If
                End If
            End If

            ' priority
            If Not IsNothing(Me.sChckCbo7) Then
                If sChckCbo7.Length > 0 Then
                    sTemp = String.Empty
                    ' Priorities need no lookup: the checked texts go straight into a quoted IN
                    ' list after quotes are doubled, e.g. "High, Low" gives "('High', 'Low')".
                    Dim arrPriority() As String = Split(sChckCbo7, ", ")
                    If arrPriority.Length > 0 Then
                        For nI As Int16 = 0 To (arrPriority.Length - 1)
                            s100Temp = Replace(arrPriority(nI), "'", "''")
                            If sTemp.Length = 0 Then
                                sTemp = "'" & s100Temp & "'"
                            Else
                                sTemp = sTemp & ", '" & s100Temp & "'"
                            End If
                        Next
                    End If
                    If sTemp <> "" Then
                        sTemp = "(" & sTemp & ")"
                        sSql = sSql & "AND ([" & m_sTable & "].Priority IN " & sTemp & ") "
                    End If
                End If
            End If

            ' Text Box 3/19/09
            If bSearch Then
                ' nTemp is reused here for the search length; its meeting-number value was already
                ' consumed in the WHERE clause.
                nTemp = sTxtSearch.Length
                If nTemp > 0 Then
                    Dim sSearch As String = Replace(sTxtSearch, "'", "''")
                    Dim dvNdx As DataView = Nothing
                    ' Employees whose last or first name starts with the search text supply their
                    ' Nr for a Responsible match.
                    sTmp = "SELECT * FROM [Employees] WHERE LastName LIKE '" & sSearch & "%' OR FirstName LIKE '" & sSearch & "%'"
                    dvNdx = BLLDF.ExecuteDataTable(1, sTmp).DefaultView
                    If dvNdx.Count > 0 Then
                        For n As Int16 = 0 To (dvNdx.Count - 1)
                            ' Option Strict Off lets the Nr text convert implicitly to Integer.
                            nEmp = dvNdx(n)("Nr").ToString
                            If Len(Trim(strCode)) <> 0 Then
                                strCode = strCode & "," & CStr(nEmp)
                            Else
                                strCode = CStr(nEmp)
                            End If
                        Next n
                    End If
                    ' The search terms form one parenthesized OR group, so they combine with the
                    ' earlier AND filters as a single condition. Without matching employees the
                    ' group starts with the OpenItem test. For example, "Sm" with employees 4 and
                    ' 9 gives "AND ((… Responsible IN (4,9)) OR (… OpenItem LIKE 'Sm%') OR … (…
                    ' Title LIKE 'Sm%'))".
                    If strCode.Length > 0 Then
                        sSQL2 = "AND (([" & m_sTable & "].Responsible IN (" & strCode & ")) OR "
                    Else
                        sSQL2 = "AND ("
                    End If
                    sSQL2 = sSQL2 & "([" & m_sTable & "].OpenItem LIKE '" & sSearch & "%') OR "
                    sSQL2 = sSQL2 & "([" & m_sTable & "].CRNumber LIKE '" & sSearch & "%') OR "
                    sSQL2 = sSQL2 & "([" & m_sTable & "].Title LIKE '" & sSearch & "%')) "
                End If
            End If

            ' sSQL2 is only set by the search block, so nothing is appended when no search is
            ' active.
            If sSQL2.Length > 0 Then
                sSql = sSql & sSQL2
            End If

            ' The frmMain.m_bFlagOI flag makes the build that runs while it is False sort
            ' descending. Later builds keep whatever m_Desc holds.
            If QUARETRO.frmMain.m_bFlagOI = False Then
                m_Desc = True
                QUARETRO.frmMain.m_bFlagOI = True
            End If

            ' The INI value is offset by 2: 2 sorts by Nr, 4 by Title, 5 by employee name, 6 by
            ' EntryDate, 8 by DueDate and 10 by DateDone. For example, SortOI 6 gives case 4,
            ' EntryDate.
            Select Case m_nSort - 2
                Case 0 ' Number
                    If m_Desc = True Then
                        sSql = sSql & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        sSql = sSql & "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 2 ' Title (Description)
                    If m_Desc = True Then
                        sSql = sSql & "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        sSql = sSql & "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 3 ' Responsible
                    If m_Desc = True Then
                        ' Employees is joined only when m_nSort is 5, which is exactly the value
                        ' that reaches this case.
                        sSql = sSql & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        sSql = sSql & "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 4 ' EntryDate
                    If m_Desc = True Then
                        sSql = sSql & "ORDER By [" & m_sTable & "].EntryDate desc;"
                    Else
                        sSql = sSql & "ORDER By [" & m_sTable & "].EntryDate;"
                    End If
                Case 6 ' DueDate
                    If m_Desc = True Then
                        sSql = sSql & "ORDER By [" & m_sTable & "].DueDate desc;"
                    Else
                        sSql = sSql & "ORDER By [" & m_sTable & "].DueDate;"
                    End If
                Case 8 ' DateDone
                    If m_Desc = True Then
                        sSql = sSql & "ORDER By [" & m_sTable & "].DateDone desc;"
                    Else
                        sSql = sSql & "ORDER By [" & m_sTable & "].DateDone;"
                    End If

                ' Values 0, 1, 3, 7 and 9 land here and sort by Code with Nr descending,
                ' regardless of m_Desc.
                Case Else
                    sSql = sSql & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select

        Catch ex As Exception
            ' The message box uses the form caption as its title, and the empty return tells the
            ' caller that no query was built.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            sSql = String.Empty
        Finally
            ' Assigning Nothing resets m_nSort to its default value, so it is read again from the
            ' INI on every call rather than kept between calls.
            m_nSort = Nothing
        End Try

        Return sSql
    End Function

    Private Function ToNumberList(ByVal sList As String) As String
        'Rebuilds a list of numbers such as "(1, 2, 3)" as "1,2,3"
        Dim sResult As String = String.Empty
        Dim nValue As Long
        ' Trimming spaces first puts any outer parentheses at the very ends, where the second Trim
        ' removes them. Parentheses inside the list are not removed, so such items fail to parse
        ' and are dropped.
        For Each sItem As String In sList.Trim().Trim("("c, ")"c).Split(","c)
            If Long.TryParse(sItem.Trim(), nValue) Then
                If sResult.Length > 0 Then sResult = sResult & ","
                ' Invariant culture keeps the numbers free of local formatting in the SQL text.
                ' Empty or wholly non-numeric input returns an empty string.
                sResult = sResult & nValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
        Next
        Return sResult
    End Function

End Class
