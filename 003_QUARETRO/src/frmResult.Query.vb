' Builds the SQL SELECT text that loads rows of the table named by m_sTable for the result form.
' CreateSQLPrint builds it with a fixed list of named columns, and CreateSQL builds it with either
' all columns or a summary list. Both follow the same order: column list, then FROM with the
' MainResult join (plus an Employees join when sorting by person), then a WHERE on the tree code
' in nTCode or on a single record number, then AND clauses taken from the filter combo boxes, then
' an ORDER BY. The sort code is read from the SortCR setting into the shared m_nSort, used only
' during the call, and reset to 0 in Finally. Values typed or chosen by users pass through SqlText
' or SqlNumber before being spliced into the text.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

#Region "Code for Result"

    '--- textbox search variable

    Private Shared Function SqlText(ByVal sValue As String) As String
        ' Doubles every single quote so the value can sit inside a '...' literal; for example
        ' O'Neil becomes O''Neil. Use it only for quoted text; numbers go through SqlNumber.
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Parses the trimmed text with the invariant culture, so the decimal point in the SQL is
    ''' always a dot whatever the machine's culture; " 12.5 " gives 12.5. Text that does not parse,
    ''' including an empty string, yields the word NULL, so the statement stays complete instead of
    ''' holding a broken literal.
    ''' </summary>
    Private Shared Function SqlNumber(ByVal sValue As String) As String
        Dim dValue As Double
        If Double.TryParse(Trim(sValue), NumberStyles.Float, CultureInfo.InvariantCulture, dValue) Then
            Return dValue.ToString(CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function


    ''' <summary>
    ''' Returns the query for printing: bFlag True selects the full named column set and False the
    ''' ten-column summary list. bFlag is a String converted to Boolean under Option Strict Off, so
    ''' text that is neither a Boolean nor a number throws and ends in an empty result. Unlike
    ''' CreateSQL, it does not use sEmpNum or the text search, and its filter columns are not
    ''' prefixed with the table name.
    ''' </summary>
    Private Function CreateSQLPrint(ByVal bFlag As String) As String

        Dim strSQL As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim oTCode As Double
        Dim nSort As Short

        ' Only codes 1 to 13 are kept; any other value becomes 0, which sorts by Code in the Case
        ' Else below.
        nSort = GetSortINI("SortCR")
        If ((nSort > 0) And (nSort < 14)) Then
            m_nSort = nSort
        Else
            m_nSort = 0
        End If

        ' Any exception stops the building, and an empty text is returned without the error
        ' being reported.
        Try
            If bFlag Then 'Search from CR or from DB
                strSQL = "SELECT [" & m_sTable & "].Nr AS Nr, "
                strSQL = strSQL & "[" & m_sTable & "].Show AS Show, "
                strSQL = strSQL & "[" & m_sTable & "].EntryDate AS EntryDate, "
                strSQL = strSQL & "[" & m_sTable & "].Deadline AS Deadline, "
                strSQL = strSQL & "[" & m_sTable & "].DateDone AS DateDone, "
                strSQL = strSQL & "[" & m_sTable & "].Title AS Title, "
                strSQL = strSQL & "[" & m_sTable & "].Comments AS Comments, "
                strSQL = strSQL & "[" & m_sTable & "].Responsible AS Responsible, "
                strSQL = strSQL & "[" & m_sTable & "].Requestor AS Requestor, "
                strSQL = strSQL & "[" & m_sTable & "].Priority AS Priority, "
                strSQL = strSQL & "[" & m_sTable & "].Version AS Version, "
                strSQL = strSQL & "[" & m_sTable & "].DateEntered AS DateEntered, "
                strSQL = strSQL & "[" & m_sTable & "].DateEdited AS DateEdited, "
                strSQL = strSQL & "[" & m_sTable & "].EnteredBy AS EnteredBy, "
                strSQL = strSQL & "[" & m_sTable & "].EditedBy AS EditedBy, "
                strSQL = strSQL & "[" & m_sTable & "].Code AS Code, "
                strSQL = strSQL & "[" & m_sTable & "].Documents AS Documents, "
                strSQL = strSQL & "[" & m_sTable & "].Initials AS Initials, "
                strSQL = strSQL & "[" & m_sTable & "].CrOpenItem AS CrOpenItem, "
                strSQL = strSQL & "[" & m_sTable & "].Expenditure AS Expenditure, "
                strSQL = strSQL & "[" & m_sTable & "].Cost AS Cost, "
                strSQL = strSQL & "[" & m_sTable & "].OINumber AS OINumber, "
                strSQL = strSQL & "[" & m_sTable & "].Category AS Category, "
                strSQL = strSQL & "[" & m_sTable & "].Phase AS Phase "
                    ' Sort code 5 orders by Employees names, so the Employees table must be
                    ' joined. The parentheses nest the MainResult join so the LEFT JOIN applies to
                    ' its result, and LEFT keeps rows whose Responsible matches no employee.
                    If m_nSort = 5 Then
                        strSQL = strSQL & "FROM ([" & m_sTable & "] "
                        strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code) LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                    Else
                        strSQL = strSQL & "FROM [" & m_sTable & "] "
                        strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code "
                    End If

            Else
                '--select from CR for summary list
                strSQL = "SELECT "
                strSQL = strSQL & "[" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].Title, [" & m_sTable & "].Initials, "
                strSQL = strSQL & "[" & m_sTable & "].EntryDate, [" & m_sTable & "].Deadline, [" & m_sTable & "].DateDone, "
                strSQL = strSQL & "[" & m_sTable & "].Documents, [" & m_sTable & "].Version, [" & m_sTable & "].Code "
                If m_nSort = 5 Then
                    strSQL = strSQL & "FROM ([" & m_sTable & "] "
                    strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code) LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                Else
                    strSQL = strSQL & "FROM [" & m_sTable & "] "
                    strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code "
                End If
            End If

            ' Codes 1 to 4 are also matched as a numeric system number, so "3" becomes
            ' MainResult.System = 3 alongside the text matches on Code, Group and SubGroup; any
            ' other code is matched only as text. The conversion cannot fail here because only
            ' these four strings reach it. Every filter after this starts with AND, which relies
            ' on this WHERE always being written.
            If (nTCode = "1") Or (nTCode = "2") Or (nTCode = "3") Or (nTCode = "4") Then
                oTCode = CType(nTCode, System.Double)
                strSQL = strSQL & "WHERE ((MainResult.System = " & oTCode & ") OR (MainResult.Code = '" & SqlText(nTCode) & "') OR (MainResult.Group = '" & SqlText(nTCode) & "') OR (MainResult.SubGroup = '" & SqlText(nTCode) & "')) "
            Else
                strSQL = strSQL & "WHERE ((MainResult.Code = '" & SqlText(nTCode) & "') OR (MainResult.Group = '" & SqlText(nTCode) & "') OR (MainResult.SubGroup = '" & SqlText(nTCode) & "') OR (Result.Code = '" & SqlText(nTCode) & "')) "
            End If
            ' A combo with blank text or with its index-0 entry selected adds no condition;
            ' otherwise the code taken from its text is compared as a number through SqlNumber.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo0.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND (Requestor = " & SqlNumber(strTemp) & ") "
                End If
            End If
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo1.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND (Responsible = " & SqlNumber(strTemp) & ") "
                End If
            End If
            ' This combo has no index-0 check: code 0 keeps rows without a DateDone, 1 keeps rows
            ' with one, and any other code adds nothing.
            If Trim(cbo2.Text) <> "" Then
                strTemp = Get100Code(Trim(cbo2.Text))
                If strTemp <> "" Then
                    If strTemp = "0" Then
                        strSQL = strSQL & "AND (DateDone IS NULL) "
                    ElseIf strTemp = "1" Then
                        strSQL = strSQL & "AND (DateDone IS NOT NULL) "
                    End If
                End If
            End If
            If Trim(cbo8.Text) <> "" And cbo8.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo8.Text))
                ' Val turns the code into a number, and the assignment to the Short rounds it, so
                ' "3.6" becomes 4. A value beyond the Short range throws and empties the result.
                ' nSort serves only as scratch here, since the sort code already sits in m_nSort.
                nSort = Val(strTemp)
                If strTemp <> "" Then
                    strSQL = strSQL & "AND (Category = " & nSort & ") "
                End If
            End If
            If Trim(cbo9.Text) <> "" And cbo9.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo9.Text))
                nSort = Val(strTemp)
                If strTemp <> "" Then
                    strSQL = strSQL & "AND (Phase = " & nSort & ") "
                End If
            End If
            If Trim(cbo10.Text) <> "" And cbo10.SelectedIndex <> 0 Then
                strTemp = Get100Code(Trim(cbo10.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND (Version = '" & SqlText(strTemp) & "') "
                End If
            End If
            ' Code N keeps rows without an OINumber and Y keeps those with one; other codes add no
            ' condition.
            If Trim(cbo6.Text) <> "" Then
                strTemp = cbo6.Text
                strTemp = Get100Code(Trim(cbo6.Text))
                If strTemp <> "" Then
                    If strTemp = "N" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].OINumber IS NULL) "
                    ElseIf strTemp = "Y" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].OINumber IS NOT NULL) "
                    End If
                End If
            End If
            ' Codes 4, 5, 6, 8, 10 and 13 sort by Title, employee name, EntryDate, Deadline,
            ' DateDone and Nr respectively, with m_Desc choosing descending, and most of them
            ' break ties on Nr. Every other code, including 0, sorts by Code then Nr descending
            ' regardless of m_Desc.
            Select Case m_nSort
                Case 13
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 4
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 5
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By Employees.LastName, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 6
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].EntryDate desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].EntryDate, [" & m_sTable & "].Nr;"
                    End If
                Case 8
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Deadline desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Deadline, [" & m_sTable & "].Nr;"
                    End If
                Case 10
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].DateDone desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].DateDone, [" & m_sTable & "].Nr desc;"
                    End If

                Case Else
                    strSQL = strSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select

        Catch ex As Exception
            strSQL = String.Empty
        Finally
            ' Reset on success and failure alike, so a sort code read in this call never carries
            ' over into another.
            m_nSort = 0
        End Try

        Return strSQL

    End Function    'create query sql for printing

    ''' <summary>
    ''' Returns the query that fills the result list: bFlag True selects all columns of the table
    ''' and False the summary columns. A non-empty sEmpNum switches from the tree-code search to a
    ''' single record, and bSearch adds a text search over titles, item numbers, record numbers and
    ''' responsible employees. Any failure, such as a non-numeric sEmpNum or an unconvertible bFlag,
    ''' is caught and returns an empty string.
    ''' </summary>
    Private Function CreateSQL(ByVal bFlag As String) As String


        Dim oTCode As Double
        Dim dvLoad As DataView
        Dim nIndex As Short
        Dim nRows As Integer = 0
        Dim nNr As Long
        Dim nEmpNr As Integer
        Dim nSort As Short

        Dim strSQL As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim strSearchSQL As String
        Dim sSearch As String
        Dim strFilter As String = String.Empty
        Dim iListEmpNum As String = String.Empty
        'get the order for the sort
        Try
            ' Runs only while frmMain's m_bFlagCR is False. The first call after the flag is
            ' cleared forces descending order and sets the flag, so later calls keep whatever
            ' m_Desc holds.
            If My.Forms.frmMain.m_bFlagCR = False Then
                m_Desc = True
                My.Forms.frmMain.m_bFlagCR = True
            End If
            nSort = GetSortINI("SortCR")
            If ((nSort > 0) And (nSort < 14)) Then
                m_nSort = nSort
            Else
                m_nSort = 0
            End If

            If bFlag Then 'Search from CR or from DB
                strSQL = "SELECT [" & m_sTable & "].* FROM [" & m_sTable & "] "
                ' With a record number the MainResult join is left out, because the WHERE below
                ' then filters on Nr alone rather than on the tree.
                If sEmpNum.Length = 0 Then
                    strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code "
                End If

            Else
                '--select from CR for summary list
                strSQL = "SELECT "
                strSQL = strSQL & "[" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].Title, [" & m_sTable & "].Initials, "
                strSQL = strSQL & "[" & m_sTable & "].EntryDate, [" & m_sTable & "].Deadline, [" & m_sTable & "].DateDone, "
                strSQL = strSQL & "[" & m_sTable & "].Documents, [" & m_sTable & "].Version, [" & m_sTable & "].Code "
                ' The opening parenthesis is needed only when two joins follow. With a record
                ' number and sort code 5, only the Employees join is added, so no parenthesis is
                ' opened.
                If m_nSort = 5 And sEmpNum.Length = 0 Then
                    strSQL = strSQL & "FROM ([" & m_sTable & "] "
                Else
                    strSQL = strSQL & "FROM [" & m_sTable & "] "
                End If
                If sEmpNum.Length = 0 Then
                    If m_nSort = 5 Then
                        strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code) LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                    Else
                        strSQL = strSQL & "INNER JOIN MainResult ON [" & m_sTable & "].Code = MainResult.Code "
                    End If
                ElseIf m_nSort = 5 Then
                    strSQL = strSQL & "LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
                End If
            End If
            ' CType to Int64 throws on non-numeric text, which lands in the Catch and empties the
            ' result. A numeric value is written back without quotes, so " 42" gives Nr = 42.
            If (sEmpNum.Length <> 0) Then
                nNr = CType(sEmpNum, System.Int64)
                strSQL = strSQL & "WHERE [" & m_sTable & "].Nr = " & nNr & " "
            Else
                If (nTCode = "1") Or (nTCode = "2") Or (nTCode = "3") Or (nTCode = "4") Then
                    ' nTCode is one of "1" to "4" here, so the implicit conversion always yields a
                    ' whole number and prints without decimals.
                    oTCode = nTCode
                    strSQL = strSQL & "WHERE ((MainResult.System = " & oTCode & ") OR (MainResult.Code = '" & SqlText(nTCode) & "') OR (MainResult.Group = '" & SqlText(nTCode) & "') OR (MainResult.SubGroup = '" & SqlText(nTCode) & "')) "
                Else
                    strSQL = strSQL & "WHERE ((MainResult.Code = '" & SqlText(nTCode) & "') OR (MainResult.Group = '" & SqlText(nTCode) & "') OR (MainResult.SubGroup = '" & SqlText(nTCode) & "') OR (Result.Code = '" & SqlText(nTCode) & "')) "

                End If
            End If
            If Trim(cbo0.Text) <> "" And (cbo0.SelectedIndex <> 0) Then
                strTemp = Get100Code(Trim(cbo0.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND ([" & m_sTable & "].Requestor = " & SqlNumber(strTemp) & ") "
                End If
            End If
            If Trim(cbo1.Text) <> "" And (cbo1.SelectedIndex <> 0) Then
                strTemp = Get100Code(Trim(cbo1.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND ([" & m_sTable & "].Responsible = " & SqlNumber(strTemp) & ") "
                End If
            End If

            ' When a record number is given, the value in sEmpTempCR also restricts Responsible,
            ' but only when its numeric value is above zero.
            If sEmpNum.Length > 0 Then
                If CDbl(F.GVal(sEmpTempCR)) > 0 Then
                    strTemp = sEmpTempCR
                    strSQL = strSQL & "AND ([" & m_sTable & "].Responsible = " & SqlNumber(strTemp) & ") "
                End If
            End If

            If Trim(cbo2.Text) <> "" Then
                strTemp = Get100Code(Trim(cbo2.Text))
                If strTemp <> "" Then
                    If strTemp = "0" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].DateDone IS NULL) "
                    ElseIf strTemp = "1" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].DateDone IS NOT NULL) "
                    End If
                End If
            End If
            If Trim(cbo6.Text) <> "" Then
                strTemp = cbo6.Text
                strTemp = Get100Code(Trim(cbo6.Text))
                If strTemp <> "" Then
                    If strTemp = "N" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].OINumber IS NULL) "
                    ElseIf strTemp = "Y" Then
                        strSQL = strSQL & "AND ([" & m_sTable & "].OINumber IS NOT NULL) "
                    End If
                End If
            End If
            If Trim(cbo8.Text) <> "" And (cbo8.SelectedIndex <> 0) Then
                strTemp = Get100Code(Trim(cbo8.Text))
                If strTemp <> "" Then
                    ' Category and phase go through SqlNumber here, so text that does not parse
                    ' gives NULL rather than the 0 that Val would give.
                    strSQL = strSQL & "AND ([" & m_sTable & "].Category = " & SqlNumber(strTemp) & ") "
                End If
            End If
            If Trim(cbo9.Text) <> "" And (cbo9.SelectedIndex <> 0) Then
                strTemp = Get100Code(Trim(cbo9.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND ([" & m_sTable & "].Phase = " & SqlNumber(strTemp) & ") "
                End If
            End If
            If Trim(cbo10.Text) <> "" And (cbo10.SelectedIndex <> 0) Then
                strTemp = Get100Code(Trim(cbo10.Text))
                If strTemp <> "" Then
                    strSQL = strSQL & "AND ([" & m_sTable & "].Version = '" & SqlText(strTemp) & "') "
                End If
            End If

            ' The search text has its quotes doubled once and is reused in every LIKE below as a
            ' prefix match (the text followed by %).
            If bSearch Then
                nSort = sTxtSearch.Length
                If nSort > 0 Then
                    sSearch = Replace(sTxtSearch, "'", "''")
                    dvLoad = Nothing
                    strSearchSQL = "SELECT * FROM [Employees] WHERE LastName LIKE '" & sSearch & "%' OR FirstName LIKE '" & sSearch & "%'"
                    ' Employees whose last or first name starts with the text are collected. For
                    ' example, matches with Nr 7 and 12 give the list "7,12" and the clause
                    ' Responsible IN (7,12). A non-numeric Nr, or more rows than the Short loop
                    ' counter can hold, throws and empties the result.
                    dvLoad = BLLDF.ExecuteDataTable(1, strSearchSQL).DefaultView
                    If dvLoad.Count > 0 Then
                        For nIndex = 0 To CType(dvLoad.Count - 1, System.Int16)
                            nEmpNr = CType(dvLoad(nIndex).Item("Nr").ToString, Integer)
                            If Len(Trim(iListEmpNum)) <> 0 Then
                                iListEmpNum = iListEmpNum & "," & nEmpNr
                            Else
                                iListEmpNum = nEmpNr
                            End If
                        Next
                    End If
                    ' With no matching employee, the group opens directly with the Title test so
                    ' the parentheses still balance. All the tests are ORed inside one group,
                    ' which joins the WHERE through a single AND.
                    If iListEmpNum.Length > 0 Then
                        strFilter = "AND (([" & m_sTable & "].Responsible IN (" & iListEmpNum & ")) OR "
                    Else
                        strFilter = "AND ("
                    End If
                    strFilter = strFilter & "([" & m_sTable & "].Title LIKE '" & sSearch & "%') OR "
                    strFilter = strFilter & "([" & m_sTable & "].OINumber LIKE '" & sSearch & "%') OR "
                    strFilter = strFilter & "([" & m_sTable & "].Nr LIKE '" & sSearch & "%')) "

                End If
            End If
            ' strFilter stays empty unless bSearch is set and the search text is non-empty, so no
            ' search clause is added otherwise.
            If strFilter.Length > 0 Then
                strSQL = strSQL & strFilter
            End If
            ' The same sort codes as in CreateSQLPrint; sort code 5 has its Employees join only
            ' when the summary list is selected.
            Select Case m_nSort
                Case 13
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Nr;"
                    End If
                Case 4
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Title desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Title;"
                    End If
                Case 5
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By Employees.LastName, Employees.FirstName, [" & m_sTable & "].Nr;"
                    End If
                Case 6
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].EntryDate desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].EntryDate, [" & m_sTable & "].Nr;"
                    End If
                Case 8
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Deadline desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].Deadline, [" & m_sTable & "].Nr;"
                    End If
                Case 10
                    If m_Desc = True Then
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].DateDone desc, [" & m_sTable & "].Nr desc;"
                    Else
                        strSQL = strSQL & "ORDER By [" & m_sTable & "].DateDone, [" & m_sTable & "].Nr;"
                    End If

                Case Else
                    strSQL = strSQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End Select

        Catch ex As Exception
            strSQL = String.Empty
        Finally
            ' m_nSort is reset to 0 even on failure, so the sort code holds only for the length of
            ' one call.
            m_nSort = 0
        End Try

        Return strSQL
    End Function
#End Region

End Class
'end of file
