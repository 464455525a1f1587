' Looks up reference records in the database and writes them into form controls or returns them as
' strings. The Show* lookups fill a text box and label from one row matched by number or code, the
' combo fillers load lists, and the attachment routines build and fill a document grid. Combo
' items and Get4Combo share one encoding: a caption, 100 spaces, then a key, which Get100Code
' splits back out. Queries go through BLLDF.ExecuteDataTable with 1 as first argument, and errors
' are swallowed by On Error Resume Next or empty Catch blocks, so callers get blank controls or
' default returns instead of exceptions. ShowAttachmentGrid must run before ShowDataDocs, because
' it creates the "Icon" column ShowDataDocs writes to and rebuilds the shared gIm and arrGrdCol.
Option Strict Off
Option Explicit On
Imports inntactDeclares.innGlobal
Imports System.IO
Module modShowFunctions
    ''' <summary>
    ''' Shared icon column. InitializeButtons replaces it with a new instance on every
    ''' ShowAttachmentGrid call, so each grid gets its own column object; a DataGridView column can
    ''' belong to only one grid at a time.
    ''' </summary>
    Public gIm As New DataGridViewImageColumn
    ''' <summary>
    ''' Controls are passed as Object and, with Option Strict Off, their Text and Tag are late
    ''' bound. All four outputs are cleared first, so an empty, non-numeric or unmatched number
    ''' leaves them blank. Every path returns True, so the result carries no success information.
    ''' </summary>
    Public Function ShowObject(ByVal txt As Object, ByVal lbl As Object, ByVal sWhatNr As String, ByVal txt17 As Object) As Boolean
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sWhatNr2 As String
        ' From here on, a failing statement, such as a query error or a control lacking a
        ' property, is skipped and execution carries on with the next one.
        On Error Resume Next
        txt.Text = ""
        txt17.Text = ""
        txt17.tag = ""
        lbl.Text = ""
        lbl.Tag = ""
        If sWhatNr <> "" Then
            sSQL = "SELECT [MLOBJ01].* FROM [MLOBJ01] "
            ' Err is cleared so that the check two lines down reacts only to a failed CInt
            ' conversion.
            Err.Clear()
            ' CInt rejects text such as "12a", which makes the function return early with the
            ' controls blank; it rounds fractions, so "7.6" looks up Nr 8.
            sSQL = sSQL & "WHERE (([Nr]=" & Trim(CInt(sWhatNr)) & ")) "
            If Err.Number <> 0 Then Return True
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsSearch.Count > 0 Then
                sWhatNr2 = rsSearch(0)("Nr").ToString
                ' The text box gets the caller's string as passed, not the Nr value read from the
                ' row.
                txt.Text = sWhatNr
                lbl.Text = rsSearch(0)("Objname").ToString()
                lbl.Tag = ""
                sWhatNr2 = rsSearch(0)("ObjSerialNo").ToString()
                ' The serial number goes into both Text and Tag, so the two start out equal after
                ' a successful lookup.
                txt17.text = sWhatNr2
                txt17.tag = sWhatNr2
            End If
        End If
        lbl.Tag = ""
        Return True
    End Function
    ''' <summary>
    ''' Same pattern as ShowObject, but keyed by the text column Code. Quotes are doubled for the
    ''' SQL literal, so O'Neil is sent as O''Neil. Every path returns True; the label stays empty
    ''' when no row matches.
    ''' </summary>
    Public Function ShowTechnicalPerson(ByVal txt As Object, ByVal lbl As Object, ByVal sWhatCode As String) As Boolean
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sWhatCode2 As String
        On Error Resume Next
        txt.Text = ""
        lbl.Text = ""
        lbl.Tag = ""
        If sWhatCode <> "" Then
            sSQL = "SELECT [TechnicalPersonS].* FROM [TechnicalPersonS] "
            sSQL = sSQL & "WHERE (([Code]='" & Replace(sWhatCode, "'", "''") & "')) "
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsSearch.Count > 0 Then
                sWhatCode2 = rsSearch(0)("Code").ToString
                txt.Text = sWhatCode
                lbl.Text = rsSearch(0)("Name").ToString()
                lbl.Tag = ""
            End If
        End If
        lbl.Tag = ""
        Return True
    End Function
    ''' <summary>
    ''' Only confirms that a performance type code exists: the text box gets the code when a row
    ''' matches and stays empty otherwise. The function always returns True.
    ''' </summary>
    Public Function ShowPerformanceType(ByVal txt As Object, ByVal sWhatCode As String) As Boolean
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sWhatCode2 As String
        On Error Resume Next
        txt.Text = ""
        If sWhatCode <> "" Then
            sSQL = "SELECT [Performance Types].* FROM [Performance Types] "
            sSQL = sSQL & "WHERE (([Code]='" & Replace(sWhatCode, "'", "''") & "')) "
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsSearch.Count > 0 Then
                sWhatCode2 = rsSearch(0)("Code").ToString
                txt.Text = sWhatCode
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Checks that an account code exists in MLG001, that its Chatype is allowed by sType, and that
    ''' its foreign-currency settings fit the rule chosen by nWhatType for sWhatCurrency. It returns
    ''' True only when all checks pass. When bWhatFlag is set, it also shows the code in txt and the
    ''' account text in lbl.
    ''' </summary>
    Public Function ShowAccountNr(ByVal txt As Object, ByVal lbl As Object, ByVal sWhatCode As String, ByVal bWhatFlag As Boolean, _
                                  ByVal sType As String, ByVal sWhatCurrency As String, ByVal nWhatType As Integer) As Boolean

        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sWhatCode2 As String
        Dim bHere As Boolean
        Dim bFlag As Boolean
        Dim bAllowFC As Boolean
        Dim sFCCode As String
        Dim nTypeHere As Integer
        bFlag = True
        On Error Resume Next
        ' The text box is pre-filled and the label cleared, so an unknown or rejected code stays
        ' visible with an empty label.
        If bWhatFlag = True Then
            txt.Text = sWhatCode
            lbl.Text = ""
            lbl.Tag = ""
        End If
        ' When the target currency is empty or the company currency, rule types 1 to 3 all fold to
        ' 1. For example, type 3 with sWhatCurrency equal to g_sCompanyCurrency is checked as type
        ' 1. Any other type, including 0 and values above 3, is kept unchanged.
        If sWhatCurrency = "" Or sWhatCurrency = g_sCompanyCurrency Then
            Select Case nWhatType
                Case 1, 2, 3
                    nTypeHere = 1
                Case Else
                    nTypeHere = nWhatType
            End Select
        Else
            nTypeHere = nWhatType
        End If
        ' When this module flag is off, no lookup runs and the Boolean result keeps its default of
        ' False.
        If g_bGL1ModOK = True Then
            If sWhatCode <> "" Then
                sSQL = "SELECT [MLG001].* FROM [MLG001] "
                sSQL = sSQL & "WHERE (([Chanum]='" & Replace(sWhatCode, "'", "''") & "')) "
                rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If rsSearch.Count > 0 Then
                    If sType <> "" Then
                        ' sType is a set of allowed type characters matched as a substring: sType
                        ' "AB" accepts Chatype "B" (InStr returns 2) and rejects "C" (0). An empty
                        ' Chatype always passes, because InStr with an empty search string returns
                        ' 1.
                        bFlag = InStr(sType, rsSearch(0)("Chatype").ToString()) > 0
                    End If
                Else
                    bFlag = False
                End If
                If bFlag = True Then

                    ' CBool accepts "True", "False" or numeric text. On empty text it raises an
                    ' error, which is skipped, so bAllowFC stays False.
                    bAllowFC = CBool(rsSearch(0)("ChaAllowFC").ToString())
                    sFCCode = rsSearch(0)("ChaFCCode").ToString()

                    ' Type 0 accepts any account. Types 1 and 2 accept non-foreign-currency
                    ' accounts, and accept foreign-currency accounts only when their code is
                    ' empty, the company currency or, for type 2, the target currency. For
                    ' example, with company currency EUR and target USD under type 2, an account
                    ' with code USD passes and one with GBP fails.
                    Select Case nTypeHere
                        Case 0
                            bHere = True
                        Case 1 'Company Currency Only
                            If bAllowFC = True Then
                                bHere = sFCCode = "" Or sFCCode = g_sCompanyCurrency
                            Else
                                bHere = True
                            End If
                        Case 2
                            If bAllowFC = True Then
                                bHere = sFCCode = "" Or sFCCode = sWhatCurrency Or sFCCode = g_sCompanyCurrency
                            Else
                                bHere = True
                            End If
                        Case 3
                            If sWhatCurrency = g_sCompanyCurrency Then
                                bHere = sFCCode = ""
                            Else
                                ' With a foreign target currency, only accounts that allow foreign
                                ' currency can pass, and only when their code is empty or equals
                                ' the target. bHere otherwise stays False.
                                If bAllowFC = True Then
                                    bHere = sFCCode = "" Or sFCCode = sWhatCurrency
                                End If
                            End If
                        Case Else
                            bHere = False
                    End Select
                    If bHere = True Then
                        If bWhatFlag = True Then
                            txt.Text = sWhatCode
                            ' The label shows Chatext only for an accepted account; a rejected one
                            ' keeps the label cleared at the top, when bWhatFlag is set.
                            lbl.Text = rsSearch(0)("Chatext").ToString()
                            lbl.Tag = ""
                        End If
                    End If
                    ' The result is only assigned on this path. When the module flag is off, the
                    ' code is empty or unknown, or the type test fails, the function returns False.
                    ShowAccountNr = bHere
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the Sprache text of the lowest-Nr Textbaustein row for the given table, record and
    ''' optional language, or an empty string when nothing matches. Val turns text into numbers
    ''' leniently: "12abc" becomes 12 and "abc" becomes 0.
    ''' </summary>
    Public Function ShowTextbaustein(ByVal sRecordNr As String, ByVal sTableNr As String, ByVal sLangNr As String) As String
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sReturn As String = String.Empty
        On Error Resume Next
        sSQL = "SELECT "
        sSQL = sSQL & "[Textbaustein].* FROM [Textbaustein] "
        sSQL = sSQL & "WHERE (([Textbaustein].[Nr]>=0) "
        sSQL = sSQL & "AND ([Textbaustein].[TableNr]=" & Trim(Val(sTableNr)) & ") "
        ' With an empty language number, the language filter is left out and the first row by Nr
        ' in any language is returned.
        If sLangNr.ToString <> "" Then sSQL = sSQL & "AND ([Textbaustein].[LangNr]=" & Trim(Val(sLangNr)) & ") "
        sSQL = sSQL & "AND ([Textbaustein].[RecordNr]=" & Trim(Val(sRecordNr)) & ")) "
        sSQL = sSQL & "ORDER BY [Nr]"
        rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        If rsSearch.Count > 0 Then
            sReturn = rsSearch(0)("Sprache").ToString()
            ' RTF content is loaded into frmMain.rtf and its Text property read back to get plain
            ' text. Line breaks become spaces so the result fits on one line: "a" CR LF "b" turns
            ' into "a  b" with two spaces.
            If F.Left(sReturn, 5) = "{\rtf" Then
                frmMain.rtf.Rtf = ""
                frmMain.rtf.Rtf = sReturn
                sReturn = frmMain.rtf.Text
                sReturn = sReturn.Replace(Chr(10), " ")
                sReturn = sReturn.Replace(Chr(13), " ")
            End If
        End If
        Return sReturn
    End Function
    ''' <summary>
    ''' Returns the Title of the row with the given Nr in the caller-named table, or "". A
    ''' non-numeric number makes CInt throw, which the Catch absorbs, leaving the result empty. A
    ''' negative number such as "-3" also finds nothing, because of the Nr&gt;=0 condition.
    ''' </summary>
    Public Function ShowTitle(ByVal sTable As String, ByVal sTableNr As String) As String
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sReturn As String = String.Empty
        Dim sWhatTable As String
        sWhatTable = String.Empty
        Try
            sWhatTable = sTable
            sSQL = "SELECT "
            sSQL = sSQL & "[" & sWhatTable & "].Title FROM [" & sWhatTable & "] "
            sSQL = sSQL & "WHERE (([" & sWhatTable & "].[Nr]>=0) "
            sSQL = sSQL & "AND ([" & sWhatTable & "].[Nr]=" & CInt(Trim(sTableNr)) & ")) "
            sSQL = sSQL & "ORDER BY [Nr]"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsSearch.Count > 0 Then sReturn = rsSearch(0)("Title").ToString()
        Catch ex As Exception

        End Try
        Return sReturn.ToString
    End Function
    ''' <summary>
    ''' Clears the combo and refills it from the table chosen by nTable (1 to 8), each item being a
    ''' caption, 100 spaces and the row's Nr for Get100Code. An unmatched nTable leaves the table
    ''' name empty; the query then fails and is caught, so only the optional leading entry remains.
    ''' </summary>
    Public Sub ShowCombo(ByVal cboWhat As ComboBox, ByVal nTable As Short, Optional ByVal bflag As Boolean = True, Optional ByVal sForm As String = "")
        Dim i As Short
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sCombo As String = String.Empty
        Dim sWhatTable As String
        Dim sWhatFields As String
        sWhatTable = String.Empty
        i = 0
        sWhatFields = String.Empty
        Try
            cboWhat.Items.Clear()
            ' The leading entry (ShowMessage(389)) is added unless nTable is 6, the form code is
            ' "OI" or "CRTP", or the combo is named "cbo13".
            If nTable <> 6 And sForm <> "OI" And cboWhat.Name <> "cbo13" And _
               nTable <> 6 And sForm <> "CRTP" Then
                cboWhat.Items.Add(ShowMessage(389)) 'NULL
            End If
            Select Case nTable
                Case 1
                    sWhatTable = "Employees"
                    sWhatFields = "[LastName], [FirstName]"
                Case 2
                    sWhatTable = "Meeting Type"
                    sWhatFields = "[Description]"
                Case 3
                    sWhatTable = "Category"
                    sWhatFields = "[Description]"
                Case 4
                    sWhatTable = "Phase"
                    sWhatFields = "[Description]"
                Case 5
                    sWhatTable = "MVersion"
                    sWhatFields = "[Description]"
                Case 6
                    sWhatTable = "StatusDefinition"
                    sWhatFields = "[Nr]"
                Case 7
                    sWhatTable = "PerformanceTypeS"
                    sWhatFields = "[Nr]"
                Case 8
                    sWhatTable = "StatusDefinition"
                    sWhatFields = "[Nr]"
            End Select
            sSQL = "SELECT [" & sWhatTable & "].* FROM [" & sWhatTable & "] "
            sSQL = sSQL & "WHERE ([" & sWhatTable & "].[Nr]>=0) "
            ' bflag filters out inactive rows only for the Employees table (nTable 1); for other
            ' tables it has no effect.
            If bflag = True And nTable = 1 Then
                sSQL = sSQL & "AND ([" & sWhatTable & "].[Inactive]= 0) "
            End If
            sSQL = sSQL & "ORDER BY " & sWhatFields & ";"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsSearch.Count > 0 Then
                Dim arrResults As DataView = rsSearch
                Dim r As DataRowView
                For i = 0 To rsSearch.Count - 1
                    r = arrResults(i)
                    If nTable <> 1 Then
                        ' Status tables (6 and 8) show Description2 when it is filled and fall
                        ' back to Description otherwise.
                        If nTable = 6 Or nTable = 8 Then
                            If r("Description2").ToString() <> "" Then
                                sCombo = r("Description2").ToString() & Space(100) & r("Nr").ToString
                            Else
                                sCombo = r("Description").ToString() & Space(100) & r("Nr").ToString
                            End If
                        Else
                            sCombo = r("Description").ToString() & Space(100) & r("Nr").ToString
                        End If
                    Else
                        ' Employees are shown as "LastName FirstName", the same form GetEmpNr
                        ' splits at the first space.
                        sCombo = r("LastName").ToString() & " " & r("FirstName").ToString() & Space(100) & r("Nr").ToString
                    End If
                    cboWhat.Items.Add(sCombo)
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same query rules as ShowCombo, but the leading entry is always ShowMessage(1370). Items for
    ''' every table except Employees are bare captions without the 100-space key, so Get100Code
    ''' returns "" for them; employee items keep their Nr.
    ''' </summary>
    Public Sub ShowCheckCombo(ByVal cboWhat As ComboBox, ByVal nTable As Short, ByVal bflag As Boolean, Optional ByVal sForm As String = "")
        Dim i As Short
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sCombo As String = String.Empty
        Dim sWhatTable As String
        Dim sWhatFields As String
        sWhatTable = String.Empty
        i = 0
        sWhatFields = String.Empty
        Try
            cboWhat.Items.Clear()
            cboWhat.Refresh()
            cboWhat.Items.Add(ShowMessage(1370)) 'NULL
            Select Case nTable
                Case 1
                    sWhatTable = "Employees"
                    sWhatFields = "[LastName], [FirstName]"
                Case 2
                    sWhatTable = "Meeting Type"
                    sWhatFields = "[Description]"
                Case 3
                    sWhatTable = "Category"
                    sWhatFields = "[Description]"
                Case 4
                    sWhatTable = "Phase"
                    sWhatFields = "[Description]"
                Case 5
                    sWhatTable = "MVersion"
                    sWhatFields = "[Description]"
                Case 6
                    sWhatTable = "StatusDefinition"
                    sWhatFields = "[Nr]"
                Case 7
                    sWhatTable = "PerformanceTypeS"
                    sWhatFields = "[Nr]"
                Case 8
                    sWhatTable = "StatusDefinition"
                    sWhatFields = "[Nr]"
            End Select
            sSQL = "SELECT [" & sWhatTable & "].* FROM [" & sWhatTable & "] "
            sSQL = sSQL & "WHERE ([" & sWhatTable & "].[Nr]>=0) "
            If bflag = True And nTable = 1 Then
                sSQL = sSQL & "AND ([" & sWhatTable & "].[Inactive]= 0) "
            End If
            sSQL = sSQL & "ORDER BY " & sWhatFields & ";"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsSearch.Count > 0 Then
                Dim arrResults As DataView = rsSearch
                Dim r As DataRowView
                For i = 0 To rsSearch.Count - 1
                    r = arrResults(i)
                    If nTable <> 1 Then
                        If nTable = 6 Or nTable = 8 Then
                            If r("Description2").ToString() <> "" Then
                                sCombo = r("Description2").ToString()
                            Else
                                sCombo = r("Description").ToString()
                            End If
                        Else
                            sCombo = r("Description").ToString()
                        End If
                    Else
                        sCombo = r("LastName").ToString() & " " & r("FirstName").ToString() & Space(100) & r("Nr").ToString
                    End If
                    cboWhat.Items.Add(sCombo)
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds fixed lists of caption, 100 spaces and a one-character key, chosen by nWhat. The combo
    ''' is not cleared, so a repeated call appends duplicates. With no Try, an exception from
    ''' ShowMessage or GetCTF reaches the caller. Case 7 and unknown values add nothing.
    ''' </summary>
    Public Sub ShowOtherCombo(ByVal cboWhat As ComboBox, ByVal nWhat As Short)
        Dim i As Short
        Dim sCTF As String
        i = 0
        Select Case nWhat
            Case 1
                cboWhat.Items.Add(ShowMessage(406) & Space(100) & "A") 'Abs
                cboWhat.Items.Add(ShowMessage(404) & Space(100) & "0") 'No
                cboWhat.Items.Add(ShowMessage(405) & Space(100) & "1") 'Yes

            Case 2
                cboWhat.Items.Add(ShowMessage(407) & Space(100) & "H") 'High
                cboWhat.Items.Add(ShowMessage(408) & Space(100) & "M") 'Middle
                cboWhat.Items.Add(ShowMessage(409) & Space(100) & "L") 'Low

            Case 3
                cboWhat.Items.Add(ShowMessage(389)) 'NULL
                cboWhat.Items.Add(ShowMessage(410) & Space(100) & "A") 'All
                cboWhat.Items.Add(ShowMessage(411) & Space(100) & "D") 'Difference
                cboWhat.Items.Add(ShowMessage(412) & Space(100) & "I") 'Information

            Case 4
                cboWhat.Items.Add(ShowMessage(100) & Space(100) & "A")
                cboWhat.Items.Add(ShowMessage(467) & Space(100) & "N")
                cboWhat.Items.Add(ShowMessage(468) & Space(100) & "Y")

            Case 5
                cboWhat.Items.Add(ShowMessage(471) & Space(100) & "O")
                cboWhat.Items.Add(ShowMessage(472) & Space(100) & "V")
                cboWhat.Items.Add(ShowMessage(473) & Space(100) & "N")

            Case 6
                ' Each status caption comes from GetCTF and falls back to a fixed message when
                ' GetCTF returns an empty string; the keys 0 to 4 stay the same either way.
                sCTF = GetCTF("Study", "") 'Study
                If sCTF = "" Then sCTF = ShowMessage(474)
                cboWhat.Items.Add(sCTF & Space(100) & "0")
                sCTF = GetCTF("Proc", "") 'Proc
                If sCTF = "" Then sCTF = ShowMessage(475)
                cboWhat.Items.Add(sCTF & Space(100) & "1")
                sCTF = GetCTF("Done", "") 'Done
                If sCTF = "" Then sCTF = ShowMessage(476)
                cboWhat.Items.Add(sCTF & Space(100) & "2")
                sCTF = GetCTF("Test", "") 'Test
                If sCTF = "" Then sCTF = ShowMessage(477)
                cboWhat.Items.Add(sCTF & Space(100) & "3")
                sCTF = GetCTF("Sent", "") 'Sent
                If sCTF = "" Then sCTF = ShowMessage(478)
                cboWhat.Items.Add(sCTF & Space(100) & "4")

            Case 7
        End Select
    End Sub
    ''' <summary>
    ''' Variant of ShowOtherCombo with swallowed errors. Case 1 has only the 0 and 1 entries, and
    ''' case 2 clears the combo first and starts with a ShowMessage(1370) entry. The other cases
    ''' append without clearing.
    ''' </summary>
    Public Sub ShowOtherCombo2(ByVal cboWhat As ComboBox, ByVal nWhat As Short)
        Dim i As Short
        Dim sCTF As String
        i = 0
        Try
            Select Case nWhat
                Case 1
                    cboWhat.Items.Add(ShowMessage(404) & Space(100) & "0")  'No
                    cboWhat.Items.Add(ShowMessage(405) & Space(100) & "1")  'Yes

                Case 2
                    cboWhat.Items.Clear()
                    cboWhat.Items.Add(ShowMessage(1370))
                    cboWhat.Items.Add(ShowMessage(407) & Space(100) & "H")  'High
                    cboWhat.Items.Add(ShowMessage(408) & Space(100) & "M")  'Middle
                    cboWhat.Items.Add(ShowMessage(409) & Space(100) & "L")  'Low

                Case 3
                    cboWhat.Items.Add(ShowMessage(389))                     'NULL
                    cboWhat.Items.Add(ShowMessage(410) & Space(100) & "A")  'All
                    cboWhat.Items.Add(ShowMessage(411) & Space(100) & "D")  'Difference
                    cboWhat.Items.Add(ShowMessage(412) & Space(100) & "I")  'Information

                Case 4
                    cboWhat.Items.Add(ShowMessage(100) & Space(100) & "A")
                    cboWhat.Items.Add(ShowMessage(467) & Space(100) & "N")
                    cboWhat.Items.Add(ShowMessage(468) & Space(100) & "Y")

                Case 5
                    cboWhat.Items.Add(ShowMessage(471) & Space(100) & "O")
                    cboWhat.Items.Add(ShowMessage(472) & Space(100) & "V")
                    cboWhat.Items.Add(ShowMessage(473) & Space(100) & "N")

                Case 6
                    sCTF = GetCTF("Study", "")
                    If sCTF = "" Then sCTF = ShowMessage(474)
                    cboWhat.Items.Add(sCTF & Space(100) & "0")

                    sCTF = GetCTF("Proc", "")
                    If sCTF = "" Then sCTF = ShowMessage(475)
                    cboWhat.Items.Add(sCTF & Space(100) & "1")

                    sCTF = GetCTF("Done", "")
                    If sCTF = "" Then sCTF = ShowMessage(476)
                    cboWhat.Items.Add(sCTF & Space(100) & "2")

                    sCTF = GetCTF("Test", "")
                    If sCTF = "" Then sCTF = ShowMessage(477)
                    cboWhat.Items.Add(sCTF & Space(100) & "3")

                    sCTF = GetCTF("Sent", "")
                    If sCTF = "" Then sCTF = ShowMessage(478)
                    cboWhat.Items.Add(sCTF & Space(100) & "4")

                Case 7
            End Select

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills a grid combo column in the caption, 100 spaces and key format. The numbering differs
    ''' from ShowCombo: 5 is a fixed O/V/N list with no leading entry and no query, returning at
    ''' once, and 6 is PerformanceTypeS ordered by Description.
    ''' </summary>
    Public Sub ShowDatagridviewCombo(ByVal cboWhat As DataGridViewComboBoxColumn, ByVal nTable As Short, ByVal bFlag As Boolean)
        Dim i As Short
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sCombo As String = String.Empty
        Dim sWhatTable As String
        Dim sWhatFields As String
        sWhatTable = String.Empty
        i = 0
        sWhatFields = String.Empty
        Try
            cboWhat.Items.Clear()
            If nTable <> 5 Then
                cboWhat.Items.Add(ShowMessage(389)) 'NULL
            End If
            Select Case nTable
                Case 1
                    sWhatTable = "Employees"
                    sWhatFields = "[LastName], [FirstName]"
                Case 2
                    sWhatTable = "Meeting Type"
                    sWhatFields = "[Description]"
                Case 3
                    sWhatTable = "Category"
                    sWhatFields = "[Description]"
                Case 4
                    sWhatTable = "Phase"
                    sWhatFields = "[Description]"
                Case 5
                    cboWhat.Items.Add(ShowMessage(471) & Space(100) & "O")
                    cboWhat.Items.Add(ShowMessage(472) & Space(100) & "V")
                    cboWhat.Items.Add(ShowMessage(473) & Space(100) & "N")
                    Exit Sub
                Case 6
                    sWhatTable = "PerformanceTypeS"
                    sWhatFields = "[Description]"
            End Select
            sSQL = "SELECT "
            sSQL = sSQL & "[" & sWhatTable & "].* FROM [" & sWhatTable & "] "
            sSQL = sSQL & "WHERE ([" & sWhatTable & "].[Nr]>=0) "
            If bFlag = True And nTable = 1 Then
                sSQL = sSQL & "AND ([" & sWhatTable & "].[Inactive]= 0) "
            End If
            sSQL = sSQL & "ORDER BY " & sWhatFields & ";"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsSearch.Count > 0 Then
                Dim arrResults As DataView = rsSearch
                Dim r As DataRowView
                For i = 0 To rsSearch.Count - 1
                    r = arrResults(i)
                    If nTable <> 1 Then
                        sCombo = r("Description").ToString() & Space(100) & r("Nr").ToString
                    Else
                        sCombo = r("LastName").ToString() & " " & r("FirstName").ToString() & Space(100) & r("Nr").ToString
                    End If
                    cboWhat.Items.Add(sCombo)
                Next i
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the key after the 100-space separator, trimmed. For example, "Smith John" &amp;
    ''' Space(100) &amp; "42" gives "42". A caption ending in a space still works: "X " plus 100
    ''' spaces plus "5" splits into "X" and " 5", which trims to "5". Items without a separator,
    ''' such as leading entries, and empty input give "".
    ''' </summary>
    Public Function Get100Code(ByVal sWhat As String) As String
        Dim arrGet() As String = Nothing
        Dim sReturn As String = String.Empty
        If sWhat <> "" Then
            arrGet = Split(sWhat, Space(100))
            If arrGet.Length = 2 Then
                sReturn = Trim(arrGet(1))
            End If
        Else
            sReturn = ""
        End If
        Return sReturn
    End Function
    ''' <summary>
    ''' Only builds the SQL for the row with the highest Nr and does not run it.
    ''' CreateSQLTopCostControl builds the same text.
    ''' </summary>
    Public Function CreateSQLTop(ByVal sWhatTable As String) As String
        Dim sSQL As String = String.Empty
        sSQL = "SELECT TOP 1 "
        sSQL = sSQL & "[" & sWhatTable & "].Nr FROM [" & sWhatTable & "] "
        sSQL = sSQL & "ORDER BY [" & sWhatTable & "].Nr DESC;"
        Return sSQL
    End Function
    ''' <summary>
    ''' Also returns OpenItem, but from the row with the highest Nr, not the highest OpenItem.
    ''' </summary>
    Public Function CreateSQLTopOI(ByVal sWhatTable As String) As String
        Dim sSQL As String = String.Empty
        sSQL = "SELECT TOP 1 "
        sSQL = sSQL & "[" & sWhatTable & "].Nr, [" & sWhatTable & "].OpenItem FROM [" & sWhatTable & "] "
        sSQL = sSQL & "ORDER BY [" & sWhatTable & "].Nr DESC;"
        Return sSQL
    End Function
    ''' <summary>
    ''' Orders by OpenItem, so the query yields the largest OpenItem value in the table.
    ''' </summary>
    Public Function CreateSQLTopOpenItem(ByVal sWhatTable As String) As String
        Dim sSQL As String = String.Empty
        sSQL = "SELECT TOP 1 "
        sSQL = sSQL & "[" & sWhatTable & "].OpenItem FROM [" & sWhatTable & "] "
        sSQL = sSQL & "ORDER BY [" & sWhatTable & "].OpenItem DESC;"
        Return sSQL
    End Function
    Public Function CreateSQLTopCostControl(ByVal sWhatTable As String) As String
        Dim sSQL As String = String.Empty
        sSQL = "SELECT TOP 1 "
        sSQL = sSQL & "[" & sWhatTable & "].Nr FROM [" & sWhatTable & "] "
        sSQL = sSQL & "ORDER BY [" & sWhatTable & "].Nr DESC;"
        Return sSQL
    End Function
    ''' <summary>
    ''' Rebuilds the single combo item for a stored key so that the caller can match it against the
    ''' list. Table codes 5, 8, 10 and 13 resolve from fixed lists without a query. Code 6 returns
    ''' the name only, 7 the e-mail, and 9 the description only, all without a key; the other known
    ''' codes add 100 spaces and Nr. Unknown codes or keys return "".
    ''' </summary>
    Public Function Get4Combo(ByVal nWhat As String, ByVal nTable As Short) As String
        Dim rsSearch As DataView
        Dim sSQL As String
        Dim sReturn As String = String.Empty
        Dim sWhatTable As String
        Dim sTempC As String
        sWhatTable = String.Empty

        sTempC = String.Empty

        Try
            Select Case nTable
                Case 1 : sWhatTable = "Employees"
                Case 2 : sWhatTable = "Meeting Type"
                Case 3 : sWhatTable = "Category"
                Case 4 : sWhatTable = "Phase"
                Case 6, 7 : sWhatTable = "Employees"
                Case 9 : sWhatTable = "Meeting Type"
                Case 10 : sWhatTable = "CTF"
                Case 11 : sWhatTable = "MVersion"
                Case 12 : sWhatTable = "StatusDefinition"
                Case 13 : sWhatTable = "PerformanceTypeS"
            End Select
            ' Codes 5, 8, 10 and 13 skip the query, so PerformanceTypeS, mapped for 13 above, is
            ' never read here; 13 uses the O/V/N list.
            If nTable <> 5 And nTable <> 8 And nTable <> 10 And nTable <> 13 Then
                sSQL = "SELECT "
                If nTable = 1 Or nTable = 6 Or nTable = 7 Then
                    sSQL = sSQL & "[" & sWhatTable & "].Email, [" & sWhatTable & "].FirstName, [" & sWhatTable & "].LastName, [" & sWhatTable & "].Nr  FROM [" & sWhatTable & "] "
                Else
                    If nTable = 12 Then
                        sSQL = sSQL & "[" & sWhatTable & "].Description, [" & sWhatTable & "].Description2, [" & sWhatTable & "].Nr  FROM [" & sWhatTable & "] "
                    ElseIf nTable = 13 Then
                        sSQL = sSQL & "[" & sWhatTable & "].Nr, [" & sWhatTable & "].Description  FROM [" & sWhatTable & "] "
                    Else
                        sSQL = sSQL & "[" & sWhatTable & "].Description, [" & sWhatTable & "].Nr  FROM [" & sWhatTable & "] "
                    End If
                End If
                ' Val makes the key numeric: "42abc" looks up 42, and empty text looks up 0.
                sSQL = sSQL & "WHERE (([" & sWhatTable & "].[Nr]= " & Val(nWhat) & ")) "
                sSQL = sSQL & "ORDER BY [Nr]"
                rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If rsSearch.Count > 0 Then
                    Dim arrResults As DataView = rsSearch
                    Dim r As DataRowView
                    r = arrResults(0)
                    If nTable = 1 Then
                        sReturn = r("LastName").ToString() & " " & r("FirstName").ToString() & Space(100) & r("Nr").ToString
                    ElseIf nTable = 6 Then
                        sReturn = r("LastName").ToString() & " " & r("FirstName").ToString()
                    ElseIf nTable = 7 Then
                        sReturn = r("Email").ToString()
                    ElseIf nTable = 9 Then
                        sReturn = r("Description").ToString()
                    ElseIf nTable = 12 Then
                        ' Status rows prefer Description2 and fall back to Description, matching
                        ' the captions ShowCombo builds for tables 6 and 8.
                        If r("Description2").ToString() <> "" Then
                            sReturn = r("Description2").ToString() & Space(100) & r("Nr").ToString
                        Else
                            sReturn = r("Description").ToString() & Space(100) & r("Nr").ToString
                        End If
                    Else
                        sReturn = r("Description").ToString() & Space(100) & r("Nr").ToString
                    End If
                    r = Nothing
                    arrResults = Nothing
                End If
            Else
                If nTable = 5 Then
                    ' Keys must match exactly; any other value leaves the result empty.
                    Select Case nWhat
                        Case "H"
                            sReturn = ShowMessage(407) & Space(100) & "H"
                        Case "M"
                            sReturn = ShowMessage(408) & Space(100) & "M"
                        Case "L"
                            sReturn = ShowMessage(409) & Space(100) & "L"
                    End Select
                ElseIf nTable = 8 Then
                    Select Case nWhat
                        Case "A"
                            sReturn = ShowMessage(410) & Space(100) & "A"
                        Case "D"
                            sReturn = ShowMessage(411) & Space(100) & "D"
                        Case "I"
                            sReturn = ShowMessage(412) & Space(100) & "I"
                    End Select
                ElseIf nTable = 10 Then
                    Select Case nWhat
                        Case "0"
                            ' The CTF captions follow the ShowOtherCombo rules: GetCTF text when
                            ' present, otherwise the fixed message, then the key.
                            sReturn = GetCTF("Study", "")
                            If sReturn = "" Then
                                sReturn = ShowMessage(474) & Space(100) & "0"
                            Else
                                sReturn = sReturn & Space(100) & "0"
                            End If
                        Case "1"
                            sReturn = GetCTF("Proc", "")
                            If sReturn = "" Then
                                sReturn = ShowMessage(475) & Space(100) & "1"
                            Else
                                sReturn = sReturn & Space(100) & "1"
                            End If
                        Case "2"
                            sReturn = GetCTF("Done", "")
                            If sReturn = "" Then
                                sReturn = ShowMessage(476) & Space(100) & "2"
                            Else
                                sReturn = sReturn & Space(100) & "2"
                            End If
                        Case "3"
                            sReturn = GetCTF("Test", "")
                            If sReturn = "" Then
                                sReturn = ShowMessage(477) & Space(100) & "3"
                            Else
                                sReturn = sReturn & Space(100) & "3"
                            End If
                        Case "4"
                            sReturn = GetCTF("Sent", "")
                            If sReturn = "" Then
                                sReturn = ShowMessage(478) & Space(100) & "4"
                            Else
                                sReturn = sReturn & Space(100) & "4"
                            End If
                    End Select
                ElseIf nTable = 13 Then
                    Select Case nWhat
                        Case "O"
                            sReturn = ShowMessage(471) & Space(100) & "O"
                        Case "V"
                            sReturn = ShowMessage(472) & Space(100) & "V"
                        Case "N"
                            sReturn = ShowMessage(473) & Space(100) & "N"
                    End Select
                End If
            End If
        Catch ex As Exception
        End Try
        Return sReturn
    End Function
    ''' <summary>
    ''' Rebuilds the grid: it clears columns and rows, creates a new gIm, loads the four definitions
    ''' into arrGrdCol, and then adds text columns 0, 2 and 3 with the icon column at index 1. This
    ''' order matches the four-value arrays ShowDataDocs adds, which it then calls to load the rows.
    ''' </summary>
    Public Sub ShowAttachmentGrid(ByVal grdWhat As DataGridView, ByVal nWhat As Short, ByVal nRecNr As Integer)
        Dim i As Short
        Dim sGet As String = String.Empty
        Dim sHeader As String = String.Empty
        Dim grd As DataGridViewTextBoxColumn = Nothing
        Try
            If grdWhat.Columns.Count > 0 Then
                grdWhat.Columns.Clear()
            End If
            If grdWhat.Rows.Count > 0 Then
                grdWhat.Rows.Clear()
            End If
            InitializeButtons()
            LoadGridNamesDocs()

            For i = 0 To 3
                If i <> 1 Then
                    grd = New DataGridViewTextBoxColumn()
                    With grd
                        ' Header text comes from the language profile, section frmDocument, key
                        ' "grd_col" plus the index (for example "grd_col2"), and falls back to the
                        ' column name when it is empty.
                        sHeader = modServiceDeclares.profile.ReadProfileString("frmDocument", "grd_col" & CStr(i), g_sFrmLngFile)
                        If sHeader = "" Then sHeader = modServiceDeclares.arrGrdCol(i).ColumnName
                        .Name = modServiceDeclares.arrGrdCol(i).ColumnName
                        .HeaderText = sHeader
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = modServiceDeclares.arrGrdCol(i).ColumnFormat
                        .DefaultCellStyle.Alignment = modServiceDeclares.arrGrdCol(i).ColumnAlignment
                        ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                        .Width = Math.Max(modServiceDeclares.arrGrdCol(i).ColumnWidth, .MinimumWidth)
                    End With
                    grdWhat.Columns.Add(grd)
                    ' The first column holds the record Nr and is hidden. The grid's headers are
                    ' turned off further down in any case.
                    If i = 0 Then
                        grdWhat.Columns(i).Visible = False
                    End If
                Else
                    Select Case i
                        Case 1 ' Icon column
                            ' The icon column is created by InitializeButtons and named "Icon",
                            ' which is the name ShowDataDocs uses to set each row's image.
                            grdWhat.Columns.Add(gIm)
                    End Select
                End If
            Next i

            grdWhat.ColumnHeadersVisible = False
            ' Rows are loaded only after all four columns exist, because each added array must
            ' match the column count and order.
            ShowDataDocs(grdWhat, nWhat, nRecNr)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Appends one grid row per Documents record matching Type and TypeNr, ordered by Nr. The rows
    ''' hold Nr, an empty icon slot, the file name and the path. Existing rows are not removed here;
    ''' ShowAttachmentGrid clears them first.
    ''' </summary>
    Public Sub ShowDataDocs(ByVal grdWhat As DataGridView, ByVal nWhat As Short, ByVal nRecNr As Integer)
        Dim rsSearch As DataView = Nothing
        Dim j As Integer = 0
        Dim i As Short = 0
        Dim nRow As Integer = 0
        Dim sTabName As String
        Dim sSQL As String
        Dim sGet As String = String.Empty
        Dim arrWork() As String

        sTabName = "Documents"
        Try
            sSQL = "SELECT * FROM [" & sTabName & "] "
            sSQL = sSQL & "WHERE (Type = " & nWhat & ") AND (TypeNr = " & nRecNr & ") "
            sSQL = sSQL & "ORDER By Nr;"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsSearch.Count <> 0 Then
                For j = 0 To rsSearch.Count - 1
                    With rsSearch
                        arrWork = {.Item(j)("Nr").ToString, Nothing, .Item(j)("Document").ToString, .Item(j)("DocumentPath").ToString}
                        nRow = grdWhat.Rows.Add(arrWork)
                        sGet = .Item(j)("Document").ToString
                        ' The icon index comes from the last four characters, compared in upper
                        ' case: "a.doc" gives ".DOC" and index 1. "report.docx" gives "DOCX",
                        ' which has no dot, so it falls to index 0, as do unknown types.
                        sGet = Right(sGet, 4)
                        Select Case UCase(sGet)
                            Case ".DOC"
                                i = 1
                            Case ".XLS"
                                i = 2
                            Case ".PPT"
                                i = 3
                            Case ".MDB"
                                i = 4
                            Case ".TXT"
                                i = 5
                            Case ".EML", ".MSG"
                                i = 6
                            Case Else
                                i = 0
                        End Select
                        ' Needs a column named "Icon"; without it, the exception is caught and
                        ' loading stops after the row already added.
                        grdWhat("Icon", nRow).Value = frmMain.img.Images(i)
                    End With
                Next j
            End If
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new 50-pixel, centred, non-autosizing image column named "Icon" in gIm, which
    ''' ShowAttachmentGrid adds at index 1.
    ''' </summary>
    Private Sub InitializeButtons()
        Try
            gIm = Nothing
            gIm = New DataGridViewImageColumn()
            With gIm
                .HeaderText = ""
                .Name = "Icon"
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 50
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Discards the previous arrGrdCol contents and builds four entries (Nr, Icon, Document Name,
    ''' Path) whose index order must match the columns built in ShowAttachmentGrid. ColumnFormat is
    ''' not set here, so the grid columns get whatever default the element type holds.
    ''' </summary>
    Private Sub LoadGridNamesDocs()
        On Error Resume Next
        Dim iX As Integer = 0
        ' Setting the array to Nothing first makes the following ReDim Preserve start from an
        ' empty array instead of keeping earlier entries.
        arrGrdCol = Nothing
        ReDim Preserve arrGrdCol(iX)
        arrGrdCol(iX).ColumnName = "Nr"
        arrGrdCol(iX).ColumnDatafield = "Nr"
        arrGrdCol(iX).ColumnWidth = 0
        arrGrdCol(iX).ColumnAlignment = 16
        iX = iX + 1
        ReDim Preserve arrGrdCol(iX)
        arrGrdCol(iX).ColumnName = "Icon"
        arrGrdCol(iX).ColumnDatafield = "Icon"
        arrGrdCol(iX).ColumnWidth = 50
        arrGrdCol(iX).ColumnAlignment = 16
        iX = iX + 1
        ReDim Preserve arrGrdCol(iX)
        arrGrdCol(iX).ColumnName = "Document Name"
        arrGrdCol(iX).ColumnDatafield = "Document Name"
        arrGrdCol(iX).ColumnWidth = 250
        arrGrdCol(iX).ColumnAlignment = 16
        iX = iX + 1
        ReDim Preserve arrGrdCol(iX)
        arrGrdCol(iX).ColumnName = "Path"
        arrGrdCol(iX).ColumnDatafield = "Path"
        arrGrdCol(iX).ColumnWidth = 450
        arrGrdCol(iX).ColumnAlignment = 16
    End Sub
    ''' <summary>
    ''' Returns False when a document with exactly this file name already exists among all Documents
    ''' of the given Type, and True otherwise. The filter is on Type only, so a name attached to any
    ''' record of that type counts. If the query throws, the Catch leaves the Boolean default of
    ''' False.
    ''' </summary>
    Public Function FilterDataDocs(ByVal sFileName As String, ByVal nWhat As Short, ByVal nRecNr As Integer) As Boolean
        Dim rsSearch As DataView = Nothing
        Dim j As Integer = 0
        Dim sTabName As String
        Dim sSQL As String
        Dim sGet As String = String.Empty

        sTabName = "Documents"

        Try
            sSQL = "SELECT * FROM [" & sTabName & "] "
            sSQL = sSQL & "WHERE (Type = " & nWhat & ") "
            sSQL = sSQL & "ORDER By Nr;"
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rsSearch.Count <> 0 Then
                For j = 0 To rsSearch.Count - 1
                    With rsSearch
                        ' m_NrDoc is set for every row visited, so on a match it holds that
                        ' document's Nr, and otherwise the Nr of the last row.
                        frmMain.m_NrDoc = CLng(.Item(j)("Nr").ToString)
                        sGet = .Item(j)("Document").ToString
                        If sGet = sFileName Then
                            FilterDataDocs = False
                            Exit Function
                        Else
                            FilterDataDocs = True
                        End If
                    End With
                Next j
            Else
                FilterDataDocs = True
            End If
        Catch ex As Exception
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Deletes Documents rows identified by Type and file name through BLLDF.DeleteData. Each
    ''' arrWhere entry pairs a column name with an operator and literal, for example Type with " =
    ''' 3", and the quotes in the file name are doubled.
    ''' </summary>
    Public Sub DeleteDupDoc(ByVal sFileName As String, ByVal nWhat As Short)
        Dim i As Short
        Dim rsSearch As DataView = Nothing
        Dim sTabName As String
        Dim sSQL As String
        sTabName = "Documents"
        Try
            i = 0
            modServiceDeclares.arrWhere = Nothing
            ReDim Preserve modServiceDeclares.arrWhere(i)
            arrWhere(i).Name = "Type"
            arrWhere(i).Value = " = " & CInt(Val(Trim(nWhat)))
            i = i + 1
            ReDim Preserve arrWhere(i)
            arrWhere(i).Name = "Document"
            arrWhere(i).Value = " = '" & Replace(sFileName, "'", "''") & "'"
            BLLDF.DeleteData(1, sTabName, arrWhere)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds an employee's Nr from a "LastName FirstName" caption and returns it as an Integer in
    ''' an Object, or 0 when no row matches or the query fails. The name is split at the first
    ''' space: "Smith John Paul" searches for last name "Smith" and first name "John Paul". A full
    ''' combo item with its 100 spaces and key would put the key into the first name and find
    ''' nothing.
    ''' </summary>
    Public Function GetEmpNr(ByVal sName As String) As Object
        Dim rsSearch As DataView
        Dim lRetValue As Integer
        Dim sSQL As String
        Dim sFirstName As String = String.Empty
        Dim sLastName As String = String.Empty

        Try
            lRetValue = InStr(sName, " ")
            If lRetValue > 0 Then
                sLastName = Left(sName, lRetValue - 1)
                ' Mid with the whole length as the count simply takes the rest of the string after
                ' the space.
                sFirstName = Mid(sName, lRetValue + 1, sName.Length)
            End If
            ' No such employee, or a failed query: 0, not the position of the space.
            lRetValue = 0

            ' With no space in the name, both parts stay empty and the query looks for an employee
            ' with empty last and first names.
            sSQL = "SELECT * FROM Employees WHERE LastName = '" & Replace(sLastName, "'", "''") & "' AND FirstName = '" & Replace(sFirstName, "'", "''") & "'"
            rsSearch = Nothing
            rsSearch = New DataView
            rsSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsSearch.Count > 0 Then
                lRetValue = CInt(rsSearch.Item(0)("Nr"))
            End If
        Catch ex As Exception
        End Try
        Return lRetValue
    End Function
End Module
