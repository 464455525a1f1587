' Seeds lookup tables with default category rows and builds the SELECT text that reads such rows
' back. Each seeding method fills the form-wide arrField array one column at a time (Code,
' Description, System, Kind and, for some tables, Group and SubGroup), then passes the whole array
' with a table name to BLLDF.AddData, so arrField is rebuilt from index 0 before every row. Table
' names come from the m_sTable fields shared with the rest of the form. CreateSQL1 and
' CreateSQL1TP return query text limited to rows with System at most 4, sorted by Kind first.
' Every method runs under On Error Resume Next, so a failing statement is skipped and the sequence
' carries on.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop.MSProject
Imports Microsoft.Office.Interop
Imports KS.Reports.frmBrowseReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports KS.Reports.ReportPreview
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Inserts the four default rows for one category table, chosen by nWhat from 1 to 6. Each row
    ''' gets Code and System equal to the loop counter k and Kind 0, so a later CreateSQL1 query
    ''' (System &lt;= 4) returns all of them. Example: nWhat = 3 writes rows '1' to '4' with
    ''' descriptions Result A to Result D into m_sTableR.
    ''' </summary>
    Private Sub AddFirstCategories(ByVal nWhat As Short)
        Dim i As Short
        Dim k As Short
        Dim l As Short
        Dim sTable As String = String.Empty
        Dim sText As String = String.Empty
        ' Errors are ignored, so a failed AddData for one row does not stop the rows after it.
        On Error Resume Next
        'Modes of Operation
        l = nWhat
        ' Maps the mode number to the table it seeds. Any value outside 1 to 6 matches no case,
        ' leaving sTable and every description empty.
        Select Case l
            Case 1  'Modes of Operation
                sTable = m_sTableM
            Case 2  'Open Items
                sTable = m_sTableO
            Case 3  'Results
                sTable = m_sTableR
            Case 4  'Tasks
                sTable = m_sTableT
            Case 5  'Tests
                sTable = m_sTableTP
            Case 6  'Cost Control
                sTable = m_sTableCC
        End Select
        ' k runs from 1 to 4 and doubles as the row's Code and System value. The exit test at the
        ' bottom can end the loop early.
        k = 1
        Do Until k > 4
            ' arrField is shared form state, so it is reset to one element before each row to drop
            ' the columns of the previous row. The ReDim Preserve calls that follow grow it one
            ' slot per column.
            ReDim arrField(0)
            i = 0
            ReDim Preserve arrField(i)
            arrField(i).Name = "Code"
            ' Text values are wrapped in single quotes so they become SQL string literals. For k =
            ' 2 the Code value is '2'.
            arrField(i).Value = "'" & k.ToString & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Description"
            ' Cleared before the lookup so an unmatched mode or counter gives an empty literal
            ' ('') rather than the previous row's text.
            sText = ""
            Select Case l
                Case 1  'Modes of Operation
                    Select Case k
                        Case 1
                            sText = "Type A"
                        Case 2
                            sText = "Type B"
                        Case 3
                            sText = "Type C"
                        Case 4
                            sText = "Type D"
                    End Select
                Case 2  'Open Items
                    Select Case k
                        Case 1
                            sText = "Open Item A"
                        Case 2
                            sText = "Open Item B"
                        Case 3
                            sText = "Open Item C"
                        Case 4
                            sText = "Open Item D"
                    End Select
                Case 3  'Results
                    Select Case k
                        Case 1
                            sText = "Result A"
                        Case 2
                            sText = "Result B"
                        Case 3
                            sText = "Result C"
                        Case 4
                            sText = "Result D"
                    End Select
                Case 4  'Tasks
                    Select Case k
                        Case 1
                            sText = "Task A"
                        Case 2
                            sText = "Task B"
                        Case 3
                            sText = "Task C"
                        Case 4
                            sText = "Task D"
                    End Select
                Case 5  'Tests
                    Select Case k
                        Case 1
                            sText = "Test A"
                        Case 2
                            sText = "Test B"
                        Case 3
                            sText = "Test C"
                        Case 4
                            sText = "Test D"
                    End Select
                ' The cost-control set has only three names. k = 4 never reaches this point,
                ' because of the exit test below.
                Case 6  'Cost Control
                    Select Case k
                        Case 1
                            sText = "Project"
                        Case 2
                            sText = "Phase"
                        Case 3
                            sText = "Category"
                    End Select
            End Select
            ' The column values are fixed text, so no label or textbox is attached and Validate
            ' stays off.
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "System"
            ' System is stored without quotes, so it goes in as a bare number (1 to 4), unlike
            ' Code, which gets the same digit quoted.
            arrField(i).Value = k.ToString
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Kind"
            ' Every row seeded here gets Kind 0. AddResults uses Kind 1, so the Kind-first
            ' ordering in CreateSQL1 lists these rows ahead of those.
            arrField(i).Value = 0
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            ' Sends the finished four-column array for one row. The meaning of the leading 1 comes
            ' from BLLDF.
            BLLDF.AddData(1, arrField, sTable)
            ' For cost control (mode 6) the loop stops after Project, Phase and Category, so only
            ' three rows are written. Example: l = 6, k = 3 exits before k becomes 4.
            If l = 6 And k = 3 Then Exit Do
            k = k + 1
        Loop
    End Sub
    ''' <summary>
    ''' Seeds m_sTableCC with a three-level hierarchy: Project (code 1), Phase (1.1) and Category
    ''' (1.1.1). Each row's Kind is its depth from 0 to 2, and Group and SubGroup record its
    ''' ancestors.
    ''' </summary>
    Private Sub AddFirstCatCC()
        Dim k As Short
        Dim i As Short
        Dim sText As String = String.Empty
        Dim sSystem As String = String.Empty
        Dim sTable As String = String.Empty
        On Error Resume Next
        sTable = m_sTableCC
        ' k selects both the dotted code and the level. k = 2 gives Code '1.1', Description
        ' 'Phase' and Kind '1'.
        For k = 1 To 3
            Select Case k
                Case 1
                    sText = "1"
                Case 2
                    sText = "1.1"
                Case 3
                    sText = "1.1.1"
            End Select
            ReDim arrField(0)
            i = 0
            ReDim Preserve arrField(i)
            arrField(i).Name = "Code"
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Description"
            sSystem = ""
            Select Case k
                Case 1
                    sSystem = "Project"
                Case 2
                    sSystem = "Phase"
                Case 3
                    sSystem = "Category"
            End Select
            arrField(i).Value = "'" & sSystem & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "System"
            ' Every row in this hierarchy belongs to System 1.
            arrField(i).Value = "1"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Kind"
            ' Unlike AddFirstCategories, Kind is sent quoted here, as '0', '1' or '2'.
            sText = ""
            Select Case k
                Case 1
                    sText = "0"
                Case 2
                    sText = "1"
                Case 3
                    sText = "2"
            End Select
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Group"
            ' The top row (k = 1) has no parent group and gets ''. The two lower rows both point
            ' to group 1.1.
            sText = ""
            If k > 1 Then
                sText = "1.1"
            Else
                sText = ""
            End If
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "SubGroup"
            sText = ""
            ' Only the deepest row (k = 3) names a subgroup, its own code 1.1.1. The other two
            ' rows get ''.
            If k = 3 Then
                sText = "1.1.1"
            End If
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            ' One insert per level, so three rows are written in order from top to bottom.
            BLLDF.AddData(1, arrField, sTable)
        Next k
    End Sub
    ''' <summary>
    ''' Builds the same three-level rows as AddFirstCatCC, but level 1.1 is Category and 1.1.1 is
    ''' Phase. The rows go to the literal table MainCostControl2 instead of m_sTableCC.
    ''' </summary>
    Private Sub AddFirstCatCC2()
        Dim k As Short
        Dim i As Short
        Dim sText As String = String.Empty
        Dim sSystem As String = String.Empty
        Dim sTable As String = String.Empty
        On Error Resume Next
        sTable = m_sTableCC
        For k = 1 To 3
            Select Case k
                Case 1
                    sText = "1"
                Case 2
                    sText = "1.1"
                Case 3
                    sText = "1.1.1"
            End Select
            ReDim arrField(0)
            i = 0
            ReDim Preserve arrField(i)
            arrField(i).Name = "Code"
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Description"
            sSystem = ""
            ' The descriptions of the last two levels are in the reverse order of AddFirstCatCC.
            ' Codes, Kind, Group and SubGroup are the same.
            Select Case k
                Case 1
                    sSystem = "Project"
                Case 2
                    sSystem = "Category"
                Case 3
                    sSystem = "Phase"
            End Select
            arrField(i).Value = "'" & sSystem & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "System"
            arrField(i).Value = "1"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Kind"
            sText = ""
            Select Case k
                Case 1
                    sText = "0"
                Case 2
                    sText = "1"
                Case 3
                    sText = "2"
            End Select
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Group"
            sText = ""
            If k > 1 Then
                sText = "1.1"
            Else
                sText = ""
            End If
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "SubGroup"
            sText = ""
            If k = 3 Then
                sText = "1.1.1"
            End If
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            ' The target table is named directly here rather than taken from sTable.
            BLLDF.AddData(1, arrField, "MainCostControl2")
        Next k
    End Sub
    ''' <summary>
    ''' Adds two result rows to m_sTableR: Change Request with code 1.1 and Deliverable with code
    ''' 1.2. Both have System 1 and Kind 1, and each row's Group equals its own code.
    ''' </summary>
    Private Sub AddResults()
        Dim k As Short
        Dim i As Short
        Dim sTable As String = String.Empty
        Dim sText As String = String.Empty
        On Error Resume Next
        sTable = m_sTableR
        ' k = 1 produces the Change Request row and k = 2 produces the Deliverable row.
        For k = 1 To 2
            ReDim arrField(0)
            i = 0
            ReDim Preserve arrField(i)
            arrField(i).Name = "Code"
            If k = 1 Then
                arrField(i).Value = "'1.1'"
            Else
                arrField(i).Value = "'1.2'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Description"
            sText = ""
            If k = 1 Then
                sText = "Change Request"
            Else
                sText = "Deliverable"
            End If
            arrField(i).Value = "'" & sText & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "System"
            ' System and Kind are bare numbers here. Kind 1 places these rows after the Kind 0
            ' rows from AddFirstCategories when sorted by CreateSQL1.
            arrField(i).Value = 1
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "Kind"
            arrField(i).Value = 1
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            i = i + 1
            ReDim Preserve arrField(i)
            ' Group repeats the row's own code, so each result row heads its own group.
            arrField(i).Name = "Group"
            If k = 1 Then
                arrField(i).Value = "'1.1'"
            Else
                arrField(i).Value = "'1.2'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = Nothing
            arrField(i).Textbox = Nothing
            ' Two inserts in total, one per result row.
            BLLDF.AddData(1, arrField, sTable)
        Next k
    End Sub
    ''' <summary>
    ''' Returns SELECT text for the given table, listing its rows with System at most 4. The rows
    ''' are sorted by Kind, System, Group, Subgroup, Element and Code, so Kind 0 rows come before
    ''' Kind 1 rows.
    ''' </summary>
    Private Function CreateSQL1(ByVal m_sTable As String) As String
        Dim bBlnOk As Boolean
        Dim sError As String = String.Empty
        On Error Resume Next
        ' Doubles each closing bracket so the name stays inside one bracketed identifier. Example:
        ' a table named A]B becomes [A]]B].
        m_sTable = Replace(m_sTable, "]", "]]")
        ' Every column is qualified with the escaped table name. The result is only text, and
        ' running it is left to the caller.
        CreateSQL1 = "SELECT [" & m_sTable & "].[System], [" & m_sTable & "].[Element], [" & m_sTable & "].[Group], [" & m_sTable & "].[Subgroup], [" & m_sTable & "].[Kind], " & _
            "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr] " & _
            "From [" & m_sTable & "] Where ((([" & m_sTable & "].[System]) <= 4)) " & _
            "ORDER BY [" & m_sTable & "].[Kind], [" & m_sTable & "].[System], [" & m_sTable & "].[Group], [" & m_sTable & "].[Subgroup], [" & m_sTable & "].[Element], [" & m_sTable & "].[Code];"
        bBlnOk = True
    End Function
    ''' <summary>
    ''' Same query as CreateSQL1 with one extra filter, Nr greater than 4, applied together with the
    ''' System limit.
    ''' </summary>
    Private Function CreateSQL1TP(ByVal m_sTable As String) As String
        Dim bBlnOk As Boolean
        Dim sError As String = String.Empty
        On Error Resume Next
        m_sTable = Replace(m_sTable, "]", "]]")
        ' Both conditions must hold, so a row with System 2 and Nr 3 is left out.
        CreateSQL1TP = "SELECT [" & m_sTable & "].[System], [" & m_sTable & "].[Element], [" & m_sTable & "].[Group], [" & m_sTable & "].[Subgroup], [" & m_sTable & "].[Kind], " & _
            "[" & m_sTable & "].[Code], [" & m_sTable & "].[Description], [" & m_sTable & "].[Nr] " & _
            "From [" & m_sTable & "] Where ((([" & m_sTable & "].[System]) <= 4) AND (([" & m_sTable & "].[Nr]) > 4)) " & _
            "ORDER BY [" & m_sTable & "].[Kind], [" & m_sTable & "].[System], [" & m_sTable & "].[Group], [" & m_sTable & "].[Subgroup], [" & m_sTable & "].[Element], [" & m_sTable & "].[Code];"
        bBlnOk = True
    End Function

End Class
