' Guards data entry with a table of open records and with per-user access levels. IsItOkayToEnter
' uses SearchForEntry to look for conflicting rows in the Open Forms table; it refuses entry when
' one exists and otherwise inserts its own row. ExitOpenForms deletes that row, so each successful
' enter call needs a matching exit call. AccessRight compares a user's level for a module (MLB003,
' connection 2) with the read and write levels a process requires (MLB005, connection 0).
' CheckLogin first confirms that both tables hold data for module 21 before it shows the login
' dialog. Every routine runs under On Error Resume Next, so failing database calls do not raise.
Imports inntactDeclares.innGlobal.dbVariable
Imports inntactDeclares.innGlobal.FieldDataType

Module modDataExclussion

    ''' <summary>
    ''' Returns False and warns when Open Forms already holds a conflicting row for sWhatID;
    ''' otherwise it registers sWhatID with sWhatRecord and returns True. The record value picks the
    ''' rule: 0 or more is a single record, while -1, -2 and -3 are special markers. Val turns a
    ''' non-numeric record into 0, and other negative values match no case, so they are registered
    ''' without a check.
    ''' </summary>
    Public Function IsItOkayToEnter(sWhatID As String, sWhatRecord As String) As Boolean
        Dim sFound As Boolean = False
        Dim sMsg As String = ""

        On Error Resume Next

        IsItOkayToEnter = True

        ' For record "12", an existing -1 row for the ID blocks entry with message 605; otherwise
        ' an existing "12" row blocks it with 607.
        Select Case Val(sWhatRecord)
            Case Is >= 0
                sFound = SearchForEntry(sWhatID, "-1", 0)
                If sFound = True Then
                    sMsg = ShowMessage(605)
                Else
                    sFound = SearchForEntry(sWhatID, sWhatRecord, 0)
                    If sFound = True Then sMsg = ShowMessage(607)
                End If

            Case -1
                ' A -1 entry is refused only when a -3 row exists for the ID; operation 1 ignores
                ' the empty record argument.
                sFound = SearchForEntry(sWhatID, "", 1)
                If sFound = True Then sMsg = ShowMessage(608)
 
            Case -2
                sFound = SearchForEntry(sWhatID, "-1", 0)
                If sFound = True Then
                    sMsg = ShowMessage(605)
                Else
                    sFound = SearchForEntry(sWhatID, sWhatRecord, 0)
                    ' A -2 entry is refused when -2 or -3 is already registered for the ID.
                    If sFound = False Then sFound = SearchForEntry(sWhatID, "-3", 0)
                    If sFound = True Then sMsg = ShowMessage(606)
                End If

            Case -3
                sFound = SearchForEntry(sWhatID, "-1", 0)
                If sFound = True Then
                    sMsg = ShowMessage(605)
                Else
                    ' A -3 entry is refused only by an existing -1 or -2 row, not by another -3
                    ' row.
                    sFound = SearchForEntry(sWhatID, "-2", 0)
                    If sFound = True Then sMsg = ShowMessage(606)
                End If
        End Select

        ' Any message means refusal, and the function returns before inserting, so a refused call
        ' leaves no row to clean up.
        If Len(sMsg) > 0 Then
            Call Beep()
            Call MsgBox(sMsg, MsgBoxStyle.Exclamation, g_sAppTitle)
            IsItOkayToEnter = False
            Exit Function

        End If

        ' The two fields use indexes 0 and 1, and their values are wrapped in single quotes as SQL
        ' string literals for AddData.
        ReDim arrField(1)
        Dim lOffset = 0
        arrField(lOffset).Name = "ID Nr"
        arrField(lOffset).Value = "'" & sWhatID & "'"
        lOffset += 1
        arrField(lOffset).Name = "Record Nr"
        arrField(lOffset).Value = "'" & sWhatRecord & "'"

        ' ExitOpenForms later deletes the row inserted here.
        Call BLLDF.AddData(1, arrField, "Open Forms")

    End Function

    ''' <summary>
    ''' Operation 0 matches the given ID and record. Operation 1 ignores sWhatRecord and matches
    ''' record -3. Any other operation returns False.
    ''' </summary>
    Private Function SearchForEntry(sWhatID As String, sWhatRecord As String, nWhatOp As Integer) As Boolean
        Dim DV As DataView
        Dim rows As Integer = 0
        Dim lOffset As Integer
        Dim sSQL As String
        Dim sFound As String = ""

        On Error Resume Next

        Select Case nWhatOp
            Case 0
                sSQL = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & Replace(sWhatID, "'", "''") & "')) "
                sSQL += "AND (([Record Nr]='" & Replace(sWhatRecord, "'", "''") & "')) "

                DV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If Not IsNothing(DV) Then
                    If DV.Count > 0 Then
                        SearchForEntry = True
                    End If

                Else
                    SearchForEntry = False

                End If

            Case 1
                sSQL = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & Replace(sWhatID, "'", "''") & "')) "
                sSQL += "AND (([Record Nr]='-3')) "

                DV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If Not IsNothing(DV) Then
                    If DV.Count > 0 Then
                        SearchForEntry = True
                    End If

                Else
                    SearchForEntry = False

                End If

        End Select

        ' A hit is checked again against the first row with a VB string comparison. A row the
        ' database matched that differs from sWhatID under that comparison, such as by letter case
        ' when Option Compare is Binary, counts as not found.
        If SearchForEntry = True Then
            SearchForEntry = (DV(0)("ID Nr").ToString = sWhatID)
        End If

    End Function

    ''' <summary>
    ''' Deletes the Open Forms row with exactly this ID and record, which undoes IsItOkayToEnter.
    ''' True means DeleteData raised no error, not that a row was removed.
    ''' </summary>
    Public Function ExitOpenForms(sWhatID As String, sWhatRecord As String) As Boolean
        On Error Resume Next

        ReDim arrWhere(1)
        Dim lCriteria = 0
        arrWhere(lCriteria).Name = "ID Nr"
        arrWhere(lCriteria).Value = "='" & sWhatID & "'"
        lCriteria += 1
        arrWhere(lCriteria).Name = "Record Nr"
        arrWhere(lCriteria).Value = "='" & sWhatRecord & "'"

        ' Clears earlier errors so that only the delete decides the result.
        Err.Clear()
        Call BLLDF.DeleteData(1, "Open Forms", arrWhere)

        ExitOpenForms = (Err.Number = 0)

    End Function

    ''' <summary>
    ''' Checks a user's module level against the read or write level a process requires and shows
    ''' any denial or warning. bRead and bHasWrite are treated as flags where nonzero means true.
    ''' </summary>
    Public Function AccessRight(lUser As Long, sProcess As String, bRead As Integer, bHasWrite As Integer) As Boolean
        Dim DV As DataView
        Dim lOffset As Integer
        Dim bAccessOk As Boolean
        Dim lModuleID As Integer
        Dim sSQL As String
        Dim lRet As Integer
        Dim lUserModuleAccessRigth As Integer
        Dim sErr As String = ""
        Dim lReadNeeds As Integer
        Dim lWriteNeeds As Integer

        On Error Resume Next
        lRet = 0

        ' Do not check if user is Administrator, read or write
        If lUser < 1 Then
            AccessRight = True
            Exit Function

        End If

        ' The module number is the part of sProcess before the first dot; for example, "21.05"
        ' gives 21.
        lOffset = InStr(sProcess, ".")
        lModuleID = Val(Left(sProcess, lOffset - 1))

        sSQL = "SELECT [MLB003].* FROM [MLB003] WHERE (([UserPModNr]=" & lModuleID & ")) "
        sSQL += "AND (([UserPNr]=" & lUser & ")) "

        ' The user's level comes from connection 2, as at login, and the process needs from
        ' connection 0.
        DV = BLLDF.ExecuteDataTable(2, sSQL).DefaultView

        ' If no level row exists for this user and module, message 601 is shown and access is
        ' denied.
        If DV.Count() > 0 Then
            lUserModuleAccessRigth = Val(DV(0)("UserPAccess").ToString)

        Else
            sErr = ShowMessage(601)
            lRet = -1
        End If

        ' Does the User have access to do anything on the Module?

        If lRet <> -1 Then
            sSQL = "SELECT [MLB005].* FROM [MLB005] WHERE (([AcrProCode]='" & Replace(sProcess, "'", "''") & "')) "

            DV = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            ' An unknown process code shows message 602 and denies access.
            If DV.Count() > 0 Then
                lReadNeeds = Val(DV(0)("AcrRead").ToString)
                lWriteNeeds = Val(DV(0)("AcrWrite").ToString)

            Else
                sErr = ShowMessage(602)
                lRet = -1
            End If

        End If

        If lRet <> -1 Then
            ' On the read path, a user with level 3, a read need of 2, a write need of 5 and
            ' bHasWrite set is granted access but sees 604 as a warning that writing is not
            ' allowed.
            If bRead Then
                If lUserModuleAccessRigth >= lReadNeeds Then
                    bAccessOk = True
                    If lUserModuleAccessRigth < lWriteNeeds And bHasWrite Then
                        sErr = ShowMessage(604)
                    End If
                   
                Else
                    sErr = ShowMessage(603)
                End If

            Else
                ' Without bRead, only the write level decides access.
                If lUserModuleAccessRigth >= lWriteNeeds Then
                    bAccessOk = True
                Else
                    sErr = ShowMessage(604)
                End If

            End If

        End If

        If sErr <> "" Then
            Call Beep()
            Call MsgBox(sErr, MsgBoxStyle.Information, g_sAppTitle)
        End If

        AccessRight = bAccessOk

    End Function

    ''' <summary>
    ''' True only if MLB003 exists on connection 2 and holds at least one user row for module 21.
    ''' </summary>
    Private Function CheckUserModule() As Boolean

        On Error Resume Next

        CheckUserModule = BLLDF.TableExists(2, "MLB003")

        If CheckUserModule = True Then

            Dim sSQL As String
            Dim DV As DataView
            Dim lCount As Long

            sSQL = "SELECT Count(MLB003.[UserPNr]) AS CountOfUserPNr "
            sSQL += "FROM MLB003 "
            sSQL += "WHERE (((MLB003.UserPModNr)=" & Format(21, "") & ")) "

            DV = BLLDF.ExecuteDataTable(2, sSQL).DefaultView

            ' Reset after TableExists so that an empty or failed count gives False.
            CheckUserModule = False
            If DV.Count > 0 Then
                lCount = Val(DV(0)("CountOfUserPNr").ToString)
                CheckUserModule = (lCount > 0)
            End If

        End If

    End Function

    ''' <summary>
    ''' True only if MLB005 exists on connection 0 and lists at least one process of module 21 that
    ''' requires a write level above 0.
    ''' </summary>
    Private Function CheckModuleAccess() As Boolean

        On Error Resume Next

        CheckModuleAccess = BLLDF.TableExists(0, "MLB005")

        If CheckModuleAccess = True Then

            Dim sSQL As String
            Dim DV As DataView
            Dim lCount As Long

            sSQL = "SELECT Count(MLB005.AcrProCode) AS CountOfAcrProCode "
            sSQL += "FROM MLB005 "
            sSQL = sSQL & "WHERE ((MLB005.AcrModNr=" & Format(21, "") & "))"
            sSQL += "AND ((MLB005.AcrWrite>0));"

            DV = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            CheckModuleAccess = False
            If DV.Count > 0 Then
                lCount = Val(DV(0)("CountOfAcrProCode").ToString)
                CheckModuleAccess = (lCount > 0)
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns -2 and clears g_sDBUser when the user or process tables have nothing for module 21.
    ''' Otherwise it shows the login dialog modally and returns g_lTempUserNr as it stands once the
    ''' dialog closes.
    ''' </summary>
    Public Function CheckLogin(lWhatCompany As Long, sWhatCompany As String) As Long
        Dim bHasAccess As Boolean

        On Error Resume Next

        bHasAccess = CheckUserModule()

        ' The process check runs only when the user check has passed.
        If bHasAccess = True Then bHasAccess = CheckModuleAccess()
        If bHasAccess = False Then
            g_sDBUser = ""
            CheckLogin = -2
        Else
            ' The company number is handed to the form and the company name is appended to its
            ' title before showing; cmd1 starts disabled.
            With frmUserLogIn
                .lCompanyNr = lWhatCompany
                .cmd1.Enabled = False
                .Text = .Text & " - [ " & sWhatCompany & " ]"
                Call .ShowDialog()
                CheckLogin = g_lTempUserNr
            End With
            ' The default form instance is disposed after the dialog returns.
            Call frmUserLogIn.Dispose()
        End If

    End Function

End Module
