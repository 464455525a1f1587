' Switches the application to another company and adds missing columns to company tables.
' SelectCompany takes a company number from the saved "Default Company" profile entry or from the
' frmCompanies dialog, and reads that company's row from MLB001 on connection 0. It then opens
' connection 2 to check the login and connection 1 to check the tables, and only after both
' succeed does it publish the company globals and call OpenTempDB. On failure it puts the previous
' company number back. Each Check function probes one column on connection 1 and, if the probe
' yields no view, adds the column with Access or SQL Server DDL.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Module modMain
    ''' <summary>
    ''' bWhat True tries the saved default company first, and False always shows the dialog. Returns
    ''' True only after a successful login. Reselecting the current company returns False because
    ''' the function exits before any work.
    ''' </summary>
    Public Function SelectCompany(ByVal bWhat As Boolean) As Boolean
        Dim iResult As Boolean = False
        Dim dView As DataView
        Dim lngUserNr As Long
        Dim iLastCompanyNr As Long
        Dim sTemp As String
        Dim sCatalog As String
        Dim sCompanyCatalog As String
        Dim sCompanyName As String
        Dim sCompanyCurrency As String
        Dim sNoAccessToCompany As String = ""
        Dim lLastUserNr As Long
        Dim sLastDBUser As String

        iLastCompanyNr = 0

' Failing statements are skipped. For example, CLng on a non-numeric profile value leaves
' g_lSelectedCompanyNr unchanged.
On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' These three values are kept so that a failed switch can put them back.
        iLastCompanyNr = g_lSelectedCompanyNr
        lLastUserNr = g_lUserNr
        sLastDBUser = g_sDBUser
        If bWhat Then
            sTemp = (VB.Trim(profile.ReadProfileString("Default Company", "Nr", "")))
            ' An empty Nr keeps whatever company number was selected before.
            If sTemp <> "" Then g_lSelectedCompanyNr = CLng(sTemp)
            If g_lSelectedCompanyNr > 0 Then
                ' For a stale default, message 515 asks whether to clear the saved entry. Either
                ' answer resets the selection to 0, so the dialog is shown further down.
                If Not DefaultCompanyExist(g_lSelectedCompanyNr) Then
                    Beep()
                    If MsgBox(modLanguage.ShowMessage(515),  _
                     MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                     g_sAppTitle) = MsgBoxResult.Yes Then
                        profile.SaveProfileString("Default Company", "Nr", "", "")
                        g_lSelectedCompanyNr = 0
                    Else
                        g_lSelectedCompanyNr = 0
                    End If
                    ' Answering No exits at once with False and the selection left at 0.
                    If MsgBox(modLanguage.ShowMessage(512), MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                     g_sAppTitle) = MsgBoxResult.Yes Then
                        Call frmCompanies.LoadCompanies()
                    Else
                        g_lSelectedCompanyNr = 0
                        Exit Function
                    End If
                End If
            Else
                Call frmCompanies.LoadCompanies()
            End If
        Else
            Call frmCompanies.LoadCompanies()
        End If

        If frmAbout Is Nothing Then

        Else
            frmAbout.Hide()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The dialog runs when no company is resolved or a choice was explicitly requested.
        ' Afterwards the selection is read again from g_lSelectedCompanyNr.
        If g_lSelectedCompanyNr = 0 Or (Not bWhat) Then
            frmCompanies.ShowDialog()
            frmCompanies.Dispose()
        End If

        If g_lSelectedCompanyNr = iLastCompanyNr Then Exit Function

        ' The company number is concatenated into the WHERE clause. If no row matches, iResult
        ' stays False.
        sTemp = "SELECT [MLB001].[Cpynum],[MLB001].[Cpymdb],[MLB001].[Cpyname],[MLB001].[Cpycurr] "

        sTemp = sTemp & "FROM [MLB001] "
        sTemp = sTemp & "WHERE (([MLB001].[Cpynum]=" & g_lSelectedCompanyNr & ")) "

        dView = BLLDF.ExecuteDataTable(0, sTemp).DefaultView
        If dView IsNot Nothing AndAlso dView.Count > 0 Then

            sCompanyName = dView.Item(0)("Cpyname").ToString
            sCatalog = dView.Item(0)("Cpymdb").ToString

            ' For Access, a catalog with no colon and no leading \\ counts as relative, so the
            ' F.GetPath result for g_sInntactCatalog is prefixed to it. Drive-qualified and UNC
            ' paths are used unchanged.
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                sTemp = F.GetPath(modServiceDeclares.g_sInntactCatalog)
                If sCatalog <> "" And InStr(sCatalog, ":") = 0 And Not (F.Left(sCatalog, 2) = "\\") Then
                    sCompanyCatalog = sTemp & sCatalog
                Else
                    sCompanyCatalog = sCatalog
                End If
            Else
                sCatalog = F.GetFilename(sCatalog)
                ' Left drops the last four characters, so "Company7.mdb" becomes the catalog name
                ' "Company7".
                sCompanyCatalog = Left(sCatalog, Len(sCatalog) - 4)
            End If

            ' version 21
            sCompanyCurrency = dView.Item(0)("Cpycurr").ToString

            ' Connection 2 is opened on the company catalog before CheckLogin. Its result is
            ' overwritten by the login outcome on the following lines.
            iResult = BLLDF.InitDB(2, Factory, g_sServer, sCompanyCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
            lngUserNr = modDataExclussion.CheckLogin(g_lSelectedCompanyNr, sCompanyName)
            iResult = (lngUserNr <> 0)

            ' if logg in successful
            If lngUserNr <> 0 Then
                ' On a successful login the user number and database user switch to the new
                ' company's values.
                g_lUserNr = lngUserNr
                g_sDBUser = g_sTempDBUser

            End If

            ' If not exist we need to create all tables
            If iResult And (g_lCompanyNr <> g_lSelectedCompanyNr) Then

                iResult = BLLDF.InitDB(1, Factory, g_sServer, sCompanyCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

                If Not iResult Then
                    sNoAccessToCompany = modLanguage.ShowMessage(522, sCompanyCatalog, "100100", "Invalid Catalog setup")
                Else
                    ' A catalog that opens but fails CheckCompanyTables(30) gets the same message
                    ' 522 as one that cannot be opened.
                    If Not modCreateTable.CheckCompanyTables(30) = True Then

                        sNoAccessToCompany = modLanguage.ShowMessage(522, sCompanyCatalog, "100100", "Invalid Catalog setup")
                    End If
                End If

                ' Restores the selection, user number and database user saved at entry, so the
                ' previous company stays active.
                If sNoAccessToCompany <> "" Then
                    Call MsgBox(sNoAccessToCompany, MsgBoxStyle.Exclamation, g_sAppTitle)
                    iResult = False
                    g_lSelectedCompanyNr = iLastCompanyNr
                    g_lUserNr = lLastUserNr
                    g_sDBUser = sLastDBUser
                    Exit Function
                End If

                ' The globals are published only after every check has passed, and OpenTempDB runs
                ' last with them in place.
                g_lCompanyNr = g_lSelectedCompanyNr
                g_sCompanyName = sCompanyName
                g_sCompanyCurrency = sCompanyCurrency


                g_sCompanyCatalog = sCompanyCatalog

                Call OpenTempDB()
            End If

        End If

        ' After a failed login or a missing MLB001 row, only the company number is restored here.
        If Not iResult Then g_lSelectedCompanyNr = iLastCompanyNr
        SelectCompany = iResult

    End Function
    ''' <summary>
    ''' Queries MLB001 on connection 0. If the query throws, dView stays Nothing, the Count access
    ''' raises and is skipped, and the result remains False.
    ''' </summary>
    Public Function DefaultCompanyExist(ByVal lTemp As Long) As Boolean
        Dim iResult As Boolean
        Dim dView As DataView
        Dim sTemp As String = String.Empty


On Error Resume Next

        sTemp = "SELECT [MLB001].[Cpynum],[MLB001].[Cpymdb],[MLB001].[Cpyname],[MLB001].[Cpycurr] "

        sTemp = sTemp & "FROM [MLB001] "
        sTemp = sTemp & "WHERE (([MLB001].[Cpynum]=" & lTemp & ")) "

        dView = BLLDF.ExecuteDataTable(0, sTemp).DefaultView
        iResult = (dView.Count > 0)

        DefaultCompanyExist = iResult
    End Function

    ''' <summary>
    ''' Always returns True, whether or not the column was added.
    ''' </summary>
    Public Function CheckMLOBJ01SerialNo() As Boolean

        Dim sSQL As String = String.Empty
        Dim dView As DataView = Nothing
        Dim bResult As Boolean = False

On Error Resume Next

        sSQL = "SELECT [MLOBJ01].[ObjSerialNo] " & _
        "FROM [MLOBJ01] "

        ' dView starts as Nothing. If the query or the DefaultView access raises, the assignment
        ' is skipped and dView stays Nothing, which marks the column as missing.
        dView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = dView Is Nothing

        sSQL = String.Empty
        ' Clears the error left by a failed probe so it does not mix with errors from the ALTER
        ' statement.
        Err.Clear()
        If bResult = True Then
            ' Only Access2000 and SQLServer2000 get DDL. For any other database type the probe
            ' result is ignored.
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                sSQL = "ALTER TABLE MLOBJ01 ADD COLUMN ObjSerialNo TEXT (50);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            ElseIf g_nDatabaseType = enumDatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.MLOBJ01 ADD ObjSerialNo VARCHAR(50)"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        CheckMLOBJ01SerialNo = True

    End Function

    ''' <summary>
    ''' Same probe-and-add pattern for PlanSchedule.AddressNr: the Access LONG maps to an SQL Server
    ''' INT.
    ''' </summary>
    Public Function CheckPlanScheduleAddressNr() As Boolean

        Dim sSQL As String = String.Empty
        Dim dView As DataView = Nothing
        Dim bResult As Boolean = False


On Error Resume Next

        sSQL = "SELECT [PlanSchedule].[AddressNr] " & _
        "FROM [PlanSchedule] "


        ' A missing PlanSchedule table makes the probe fail too. The ALTER then also fails
        ' silently.
        dView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = dView Is Nothing

        sSQL = String.Empty
        Err.Clear()
        If bResult = True Then
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                sSQL = "ALTER TABLE PlanSchedule ADD COLUMN AddressNr LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            ElseIf g_nDatabaseType = enumDatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.PlanSchedule ADD AddressNr INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If

        CheckPlanScheduleAddressNr = True

    End Function

    ''' <summary>
    ''' Adds PlanSchedule.PhoneIns as VARCHAR(20) on both database types when the probe returns no
    ''' view.
    ''' </summary>
    Public Function CheckPlanSchedulePhoneIns() As Boolean

        Dim sSQL As String = String.Empty
        Dim dView As DataView = Nothing
        Dim bResult As Boolean = False


On Error Resume Next

        sSQL = "SELECT [PlanSchedule].[PhoneIns] " & _
        "FROM [PlanSchedule] "


        dView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = dView Is Nothing

        sSQL = String.Empty
        Err.Clear()
        If bResult = True Then
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                sSQL = "ALTER TABLE PlanSchedule ADD COLUMN PhoneIns VARCHAR(20);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            ElseIf g_nDatabaseType = enumDatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.PlanSchedule ADD PhoneIns VARCHAR(20)"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If

        CheckPlanSchedulePhoneIns = True

    End Function

    ''' <summary>
    ''' The table name contains a space, so it is bracketed in both the probe and both ALTER
    ''' statements.
    ''' </summary>
    Public Function CheckPerformanceTypeColor() As Boolean

        Dim sSQL As String = String.Empty
        Dim dView As DataView = Nothing
        Dim bResult As Boolean = False


On Error Resume Next

        sSQL = "SELECT [Performance TypeS].[Color] " & _
        "FROM [Performance TypeS] "


        dView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = dView Is Nothing

        sSQL = String.Empty
        Err.Clear()
        If bResult = True Then
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                ' Color is a two-character VARCHAR on both database types.
                sSQL = "ALTER TABLE [Performance TypeS] ADD COLUMN Color VARCHAR(2);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            ElseIf g_nDatabaseType = enumDatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.[Performance TypeS] ADD Color VARCHAR(2)"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If

        CheckPerformanceTypeColor = True

    End Function

    Private Sub KillTemp()

    End Sub

    ''' <summary>
    ''' Adds PlanSchedule.OrderNr, LONG in Access and INT in SQL Server. It returns True regardless
    ''' of the outcome.
    ''' </summary>
    Public Function CheckPlanScheduleOrderNr() As Boolean

        Dim sSQL As String = String.Empty
        Dim dView As DataView = Nothing
        Dim bResult As Boolean = False


On Error Resume Next

        sSQL = "SELECT [PlanSchedule].[OrderNr] " & _
        "FROM [PlanSchedule] "


        dView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        ' As in the other checks, a failed probe leaves dView as Nothing and triggers the ALTER.
        bResult = dView Is Nothing

        sSQL = String.Empty
        Err.Clear()
        If bResult = True Then
            If g_nDatabaseType = enumDatabaseType.Access2000 Then
                sSQL = "ALTER TABLE PlanSchedule ADD COLUMN OrderNr LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            ElseIf g_nDatabaseType = enumDatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.PlanSchedule ADD OrderNr INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If

        CheckPlanScheduleOrderNr = True

    End Function

End Module
