' Builds the SQL text used to print open items from the form's current filter state.
' CreateSQLPrint2 reads a saved sort choice and picks a full or short column list by bFlag. It
' joins the item table to MainOI, adding Employees when sorting by person, then appends a WHERE
' clause built from nTCode, the type combo and the sChckCbo selection strings, and ends with an
' ORDER BY. Selections held as descriptions become Nr keys through lookup queries run by BLLDF
' before they go into IN lists. m_nSort is set at the start and cleared in Finally, so each call
' takes its sort from the INI value again.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Public Class frmOpenItem
  Inherits System.Windows.Forms.Form

#Region "Print"
  ''' <summary>
  ''' Returns the SQL built so far even when a step throws, because the Catch is empty; a failure
  ''' part way leaves a statement without its closing parenthesis or ORDER BY.
  ''' </summary>
  Private Function CreateSQLPrint2(ByVal bFlag As Boolean) As String
    Dim SQL As String = String.Empty
    Dim t_cStr As String
    Dim sInList As String = String.Empty
    Dim tStr As String = ""      ' String used to get & store data
    Dim sCode As String
    Dim vFlag As Boolean

    Dim sValues() As String
    Dim dView As DataView
    Dim i As Short
    Dim g_nSort As Integer
    Dim tCode As Double
    Try
      ' Only sort codes 1 to 10 are kept; anything else, such as 0 or 11, becomes 0 and later
      ' falls to the default ordering.
      g_nSort = GetSortINI("SortOI")
      If g_nSort > 0 And g_nSort < 11 Then
        m_nSort = g_nSort
      Else
        m_nSort = 0
      End If

      ' bFlag True selects every column with explicit aliases; False selects only the ten columns
      ' listed below.
      If bFlag = True Then
        SQL = "SELECT [" & m_sTable & "].Nr AS Nr, "
        SQL &= "[" & m_sTable & "].MeetingType AS MeetingType, "
        SQL &= "[" & m_sTable & "].RefNr AS RefNr, "
        SQL &= "[" & m_sTable & "].Category AS Category, "
        SQL &= "[" & m_sTable & "].Show AS Show, "
        SQL &= "[" & m_sTable & "].EntryDate AS EntryDate, "
        SQL &= "[" & m_sTable & "].DueDate AS DueDate, "
        SQL &= "[" & m_sTable & "].DateDone AS DateDone, "
        SQL &= "[" & m_sTable & "].Title AS Title, "
        SQL &= "[" & m_sTable & "].Comments AS Comments, "
        SQL &= "[" & m_sTable & "].Responsible AS Responsible, "
        SQL &= "[" & m_sTable & "].Priority AS Priority, "
        SQL &= "[" & m_sTable & "].OriginalDDate AS OriginalDDate, "
        SQL &= "[" & m_sTable & "].OpenItem AS OpenItem, "
        SQL &= "[" & m_sTable & "].DateEntered AS DateEntered, "
        SQL &= "[" & m_sTable & "].DateEdited AS DateEdited, "
        SQL &= "[" & m_sTable & "].EnteredBy AS EnteredBy, "
        SQL &= "[" & m_sTable & "].EditedBy AS EditedBy, "
        SQL &= "[" & m_sTable & "].Code AS Code, "
        SQL &= "[" & m_sTable & "].Documents AS Documents, "

        SQL &= "[" & m_sTable & "].Initials AS Initials, "
        SQL &= "[" & m_sTable & "].Phase AS Phase, "
        SQL &= "[" & m_sTable & "].MeetingDNr AS MeetingDNr, "
        SQL &= "[" & m_sTable & "].CRNumber AS CRNumber, "
        SQL &= "[" & m_sTable & "].Requestor AS Requestor, "
        SQL &= "[" & m_sTable & "].Status AS Status, "
        SQL &= "[" & m_sTable & "].Version AS Version "
        ' The Employees join exists only so that sort case 5 can order by LastName and FirstName,
        ' so it must be added under the same m_nSort test. The first join is wrapped in
        ' parentheses to chain it with the second.
        If m_nSort = 5 Then
          SQL &= "FROM ([" & m_sTable & "] "
          SQL &= "INNER JOIN MainOI ON [Open Item].Code = MainOI.Code) LEFT JOIN Employees ON [Open Item].Responsible = Employees.Nr "
        Else
          SQL &= "FROM [" & m_sTable & "] "
          SQL &= "INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
        End If
      Else
        SQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, " _
                           & "[" & m_sTable & "].RefNr, [" & m_sTable & "].Title, " _
                           & "[" & m_sTable & "].Initials, [" & m_sTable & "].EntryDate, [" & m_sTable & "].DueDate, "
        SQL &= "[" & m_sTable & "].DateDone, [" & m_sTable & "].Documents, [" & m_sTable & "].OpenItem "
        If m_nSort = 5 Then
          SQL &= "FROM ([" & m_sTable & "] INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code) LEFT JOIN Employees ON [" & m_sTable & "].Responsible = Employees.Nr "
        Else
          SQL &= "FROM [" & m_sTable & "] INNER JOIN MainOI ON [" & m_sTable & "].Code = MainOI.Code "
        End If
      End If

      ' Single quotes are doubled so a code such as O'B becomes O''B inside the quoted literals
      ' below.
      sCode = Replace(nTCode, "'", "''")
      ' The codes 1 to 4 are also compared numerically against MainOI.System, in addition to the
      ' text matches on Code, Group and SubGroup.
      If nTCode = "1" Or nTCode = "2" Or nTCode = "3" Or nTCode = "4" Then
        tCode = CDbl(nTCode)
        ' The clause opens three parentheses and closes two, so one stays open for the AND filters
        ' and is closed after the last of them.
        SQL = SQL & "WHERE (((MainOI.System = " &
                    tCode & ") OR (MainOI.Code = '" &
                    sCode & "') OR (MainOI.Group = '" &
                    sCode & "') OR (MainOI.SubGroup = '" &
                    sCode & "')) "
      Else
        SQL = SQL & "WHERE (((MainOI.Code = '" &
                    sCode & "') OR (MainOI.Group = '" &
                    sCode & "') OR (MainOI.SubGroup = '" &
                    sCode & "') OR ([" & m_sTable & "].Code = '" &
                    sCode & "')) "
      End If

      ' An empty combo or the first entry means no type filter. Get100Code turns the shown text
      ' into the MeetingType value, and an empty result also skips the filter.
      If Not Trim(cbo0.Text) = "" And Not cbo0.SelectedIndex = 0 Then
        tStr = Get100Code(Trim(cbo0.Text))      ' Get Type Code
        ' Find Type Code
        If Not tStr = "" Then
          ' Add Type to query
          SQL = SQL & "AND ([" & m_sTable & "].MeetingType = " & tStr & ") "
        End If
      End If

      ' This field is read without a Nothing check, unlike the others; if it is Nothing the
      ' exception ends the method through the empty Catch.
      If sChckCbo1.Length > 0 Then
        If Not sChckCbo1 = "" Then
          ' The list is wrapped only when it neither starts with "(" nor ends with ")". Because
          ' the field itself is rewritten, a later call finds the parentheses and does not wrap it
          ' twice.
          vFlag = Not F.Left(sChckCbo1, 1) = "(" And Not F.Right(sChckCbo1, 1) = ")"
          If vFlag Then
            sChckCbo1 = "(" & sChckCbo1 & ")"
          End If
          ' Add to query
          SQL = SQL & "AND ([" & m_sTable & "].Responsible IN " & sChckCbo1 & ") "
        End If
      End If

      If Not IsNothing(sChckCbo0) Then
        If sChckCbo0.Length > 0 Then
          If Not sChckCbo0 = "" Then
            vFlag = Not F.Left(sChckCbo0, 1) = "(" And Not F.Right(sChckCbo0, 1) = ")"
            If vFlag Then
              sChckCbo0 = "(" & sChckCbo0 & ")"
            End If
            ' Add to query
            SQL = SQL & "AND ([" & m_sTable & "].Requestor IN " & sChckCbo0 & ") "
          End If
        End If
      End If

      ' Each selected category description is looked up in Category and the first matching row's
      ' Nr is collected. For example, "A, B" with Nr 3 and 7 gives "(3,7)".
      If Not IsNothing(sChckCbo2) Then
        If sChckCbo2.Length > 0 Then
          sInList = ""
          ' Splitting on ", " means a description that itself contains ", " is looked up as two
          ' separate values.
          sValues = Split(sChckCbo2, ", ")
          If sValues.Length > 0 Then
            For i = 0 To sValues.Length - 1
              ' Loop around Groups
              tStr = sValues(i)
              t_cStr = "SELECT * FROM Category WHERE Description = '" & Replace(tStr, "'", "''") & "'"
              dView = Nothing : dView = New DataView
              dView = BLLDF.ExecuteDataTable(1, t_cStr).DefaultView
              If dView.Count > 0 Then
                If sInList.Length = 0 Then
                  sInList = dView(0).Item("Nr").ToString()
                Else
                  sInList = sInList & "," & dView(0).Item("Nr").ToString()
                End If
              End If
            Next
          End If
          ' Descriptions with no match are dropped. If none match, no Category filter is added at
          ' all, so every category passes.
          If Not sInList = "" Then
            sInList = "(" & sInList & ")"
            SQL = SQL & "AND ([" & m_sTable & "].Category IN " & sInList & ") "
          End If
        End If
      End If

      If Not IsNothing(sChckCbo3) Then
        If sChckCbo3.Length > 0 Then
          sInList = ""
          ' Works like the category filter, but maps phase descriptions through the Phase table.
          sValues = Split(sChckCbo3, ", ")
          If sValues.Length > 0 Then
            For i = 0 To sValues.Length - 1
              ' Loop around Groups
              tStr = sValues(i)
              t_cStr = "SELECT * FROM Phase WHERE Description = '" & Replace(tStr, "'", "''") & "'"
              dView = Nothing : dView = New DataView
              dView = BLLDF.ExecuteDataTable(1, t_cStr).DefaultView
              If dView.Count > 0 Then
                If sInList.Length = 0 Then
                  sInList = dView(0).Item("Nr").ToString()
                Else
                  sInList = sInList & "," & dView(0).Item("Nr").ToString()
                End If
              End If
            Next
          End If
          If Not sInList = "" Then
            sInList = "(" & sInList & ")"
            SQL = SQL & "AND ([" & m_sTable & "].Phase IN " & sInList & ") "
          End If
        End If
      End If

      If Not IsNothing(sChckCbo4) Then
        If sChckCbo4.Length > 0 Then
          sInList = ""
          sValues = Split(sChckCbo4, ", ")
          If sValues.Length > 0 Then
            For i = 0 To sValues.Length - 1
              ' Loop around Groups
              tStr = sValues(i)
              t_cStr = "SELECT * FROM MVersion WHERE Description = '" & Replace(tStr, "'", "''") & "'"
              dView = Nothing : dView = New DataView
              dView = BLLDF.ExecuteDataTable(1, t_cStr).DefaultView
              If dView.Count > 0 Then
                If sInList.Length = 0 Then
                  ' Version Nr values are quoted, giving for example "('2', '5')", because they
                  ' are compared as text.
                  sInList = "'" & dView(0).Item("Nr").ToString() & "'"
                Else
                  sInList = sInList & ", '" & dView(0).Item("Nr").ToString() & "'"
                End If
              End If
            Next
          End If
          If Not sInList = "" Then
            sInList = "(" & sInList & ")"
            SQL = SQL & "AND ([" & m_sTable & "].Version IN " & sInList & ") "
          End If
        End If
      End If

      ' The filter applies only when exactly one value is selected: "0" keeps rows with DateDone
      ' null and "1" keeps rows with a DateDone. A list of both, or any other single value, adds
      ' no condition.
      If Not IsNothing(sChckCbo5) Then
        If sChckCbo5.Length > 0 Then
          sValues = Split(sChckCbo5, ", ")
          If sValues.Length = 1 Then
            tStr = sValues(0)
            If tStr = "0" Then
              SQL = SQL & "AND ([" & m_sTable & "].DateDone IS NULL) "
            ElseIf tStr = "1" Then
              SQL = SQL & "AND ([" & m_sTable & "].DateDone IS NOT NULL) "
            End If
          End If
        End If
      End If

      If Not IsNothing(sChckCbo6) Then
        If sChckCbo6.Length > 0 Then
          sInList = ""
          sValues = Split(sChckCbo6, ", ")
          If sValues.Length > 0 Then
            For i = 0 To sValues.Length - 1
              ' Loop around Groups
              tStr = sValues(i)
              ' A status matches on either Description or Description2, and the first matching
              ' row's Nr is used.
              t_cStr = "SELECT * FROM StatusDefinition WHERE ((Description = '" & Replace(tStr, "'", "''") & "') OR (Description2 = '" & Replace(tStr, "'", "''") & "'))"
              dView = Nothing : dView = New DataView
              dView = BLLDF.ExecuteDataTable(1, t_cStr).DefaultView
              If dView.Count > 0 Then
                If sInList.Length = 0 Then
                  sInList = dView(0).Item("Nr").ToString()
                Else
                  sInList = sInList & ", " & dView(0).Item("Nr").ToString()
                End If
              End If
            Next
          End If
          If Not sInList = "" Then
            sInList = "(" & sInList & ")"
            SQL = SQL & "AND ([" & m_sTable & "].Status IN " & sInList & ") "
          End If
        End If
      End If

      ' Priorities need no lookup; each selected text goes into the IN list as an escaped, quoted
      ' literal.
      If Not IsNothing(sChckCbo7) Then
        If sChckCbo7.Length > 0 Then
          sInList = ""
          sValues = Split(sChckCbo7, ", ")
          If sValues.Length > 0 Then
            For i = 0 To sValues.Length - 1
              ' Loop around Groups
              tStr = sValues(i)
              If sInList.Length = 0 Then
                sInList = "'" & Replace(tStr, "'", "''") & "'"
              Else
                sInList = sInList & ", '" & Replace(tStr, "'", "''") & "'"
              End If
            Next
          End If
          If Not sInList = "" Then
            sInList = "(" & sInList & ")"
            SQL = SQL & "AND ([" & m_sTable & "].Priority IN " & sInList & ") "
          End If
        End If
      End If

      ' Closes the outer parenthesis that the WHERE clause left open, after all optional AND
      ' filters.
      SQL = SQL & ") "

      ' m_Desc flips each ordering to descending. Codes 1, 3, 7 and 9, and 0, have no case of
      ' their own and use the default ordering.
      Select Case m_nSort
        Case 2
          If m_Desc Then
            SQL = SQL & "ORDER By [" & m_sTable & "].Nr desc;"
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].Nr;"
          End If

        Case 4      'Title
          If m_Desc Then
            SQL = SQL & "ORDER By [" & m_sTable & "].Title desc;"
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].Title;"
          End If

        Case 5      'Responsible
          If m_Desc Then
            ' Nr is the final key, so items of the same person keep a stable order.
            SQL = SQL & "ORDER By Employees.LastName desc, Employees.FirstName desc, [" & m_sTable & "].Nr desc;"
          Else
            SQL = SQL & "ORDER By Employees.Lastname, Employees.FirstName, [" & m_sTable & "].Nr;"
          End If

        Case 6      'Entry Date
          If m_Desc Then
            SQL = SQL & "ORDER By [" & m_sTable & "].EntryDate desc;"
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].EntryDate;"
          End If

        Case 8      'Due Date
          If m_Desc Then
            SQL = SQL & "ORDER By [" & m_sTable & "].DueDate desc;"
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].DueDate;"
          End If

        Case 10      'Date Done
          If m_Desc Then
            SQL = SQL & "ORDER By [" & m_sTable & "].DateDone desc;"
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].DateDone;"
          End If

        ' With the full column list and the SortbyPriority setting equal to the text "True", rows
        ' are ordered by Priority then Responsible. Otherwise they are grouped by Code with the
        ' newest Nr first.
        Case Else
          If bFlag = True Then
            If My.Settings.SortbyPriority = "True" Then
              SQL = SQL & "ORDER By [" & m_sTable & "].Priority, [" & m_sTable & "].Responsible, [" & m_sTable & "].Responsible;"
            Else
              SQL = SQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
            End If
          Else
            SQL = SQL & "ORDER By [" & m_sTable & "].Code, [" & m_sTable & "].Nr desc;"
          End If
      End Select

    Catch ex As Exception
    Finally
      ' Clearing m_nSort here, even after an exception, means no sort choice carries over to the
      ' next call without the INI being read again.
      m_nSort = 0
    End Try
    Return SQL
  End Function

#End Region
End Class
