' Start-up code that loads settings from the INI profile into shared globals, shows the about box
' while it works, and opens the main database. Both Main and Main1 follow the same order: profile
' and path first, then regional formats, language files, the title, the business-logic database
' object and finally the catalog. Main1 also picks the database type, runs a login and
' company-selection loop, and ends the program when no company is chosen. OpenTempDB and
' ShowCompaniesA depend on BLLDF, Factory and the catalog globals that these start-up routines
' set. Every routine uses On Error Resume Next, so a failing statement is skipped and execution
' goes on.
Imports System.IO
Imports inntactDeclares
Imports fenmeTia
Imports inntactBusinessLogic

Partial Module modMain

    Public Sub Main()
        Dim sMessageText As String = ""
        Dim sSQL As String = String.Empty
        Dim sVersion As String = String.Empty
        Dim lDir As String = String.Empty
        Dim lLength As Long = 0
        Dim lPreviousCompany As Long = 0
        Dim bShowCompany As Boolean = False

        ' Show AboutBox
        On Error Resume Next

        'These following lines should always be at the top.  If the user installed a new version then
        'it would overwrite the user.config file with defaults.  In reality it should be merging the two.  MSDN says the folder structure stays the same
        'so that the user.config file will not get overwritten.  Possibly a prior MSI issue.
        'See http://stackoverflow.com/questions/1532438/probable-causes-for-settings-being-reset-on-application-upgrade
        'so added the upgrade functionality to try to preserve the settings. 
        If My.Settings.ShouldUpdateSettings = True Then
            ' Upgrade copies settings from the earlier user.config, and clearing the flag means
            ' this runs only on the first start after the flag is set.
            My.Settings.Upgrade()
            My.Settings.ShouldUpdateSettings = False
        End If

        ' The profile file name must be set before any ReadProfileString call below, because every
        ' later path, language and catalog value comes from it.
        profile.INIFilename = iniVars.GetProfileName.ToString()
        g_sAppPath = Application.StartupPath
        ' A trailing backslash is added so that file names can be joined straight onto the path,
        ' for example "C:\App" becomes "C:\App\".
        If Right$(g_sAppPath, 1) <> "\" Then g_sAppPath = g_sAppPath & "\"

        g_sLICName = iniVars.GetLicName.ToString()
        g_sDateFormat = CStr(iniVars.GetDateFormat)
        g_sYearFormat = CStr(iniVars.GetYearInfo)
        g_sDateChar = CStr(iniVars.GetDateChar)
        g_sDecimalChar = iniVars.GetDecimalChar
        g_sThousandChar = iniVars.GetThousandChar
        g_nDecimalDigits = iniVars.GetDecimalDigits

        g_sAppRootName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        g_sLNGPath = Trim$(profile.ReadProfileString("Path Settings", "LNGFiles", ""))
        If g_sLNGPath = "" Then
            g_sLNGPath = g_sAppPath
        ElseIf Right$(g_sLNGPath, 1) <> "\" Then
            g_sLNGPath = g_sLNGPath & "\"
        End If
        ' Val of an empty or non-numeric entry gives 0, and the next line turns 0 or a negative
        ' value into language 1.
        g_nLangNr = Val(profile.ReadProfileString("Language", "UserLang", ""))
        If g_nLangNr <= 0 Then g_nLangNr = 1
        ' A language-1 file in the startup folder takes priority. Only if it is absent is the
        ' numbered file in the LNG folder used, for example root "App" with language 3 gives
        ' "<LNGPath>App.3FL".
        g_sFrmLngFile = g_sAppPath & g_sAppRootName & ".1FL"
        If Not File.Exists(g_sFrmLngFile) Then g_sFrmLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "FL"
        g_sRepLngFile = g_sAppPath & g_sAppRootName & ".1RL"
        If Not File.Exists(g_sRepLngFile) Then g_sRepLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "RL"
        g_sMessLngFile = g_sAppPath & g_sAppRootName & ".1ML"
        If Not File.Exists(g_sMessLngFile) Then g_sMessLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "ML"
        g_bLngFileOK = True
        g_sDBUser = ""

        frmAbout.Show()
        frmAbout.Update()
        sVersion = ""

        'Get the Version
        If Len(sVersion) = 0 Then
            sVersion = "Alpha Project Workbench.net"
        End If
        If g_bNetFlag Then
            g_sAppTitle = sVersion & " v1.0 Network"
        Else
            g_sAppTitle = sVersion & " v1.0"
        End If

        ' Main always uses Access and creates two separate business-logic database objects, BLLDF
        ' and BLLDF1.
        g_nDatabaseType = DatabaseType.Access
        BLLDF = New DatabaseFunctionBL(g_nDatabaseType)
        BLLDF1 = New DatabaseFunctionBL(g_nDatabaseType)

        Factory = 2  'inntact Factory

        'Open the main catalog
        g_sInntactCatalog = profile.ReadProfileString("General", "sMainMDB3", "")
        ' The main catalog path comes straight from the profile, and the server, login and
        ' password globals are passed as they currently stand.
        BLLDF.InitDB(eDatabase.MainDB, Factory, g_sServer, g_sInntactCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

        Call PrepReportVars()

        ' The about box is disposed only after the database is open and the report variables are
        ' prepared, so it stays visible for all of the start-up work.
        frmAbout.Dispose()
        frmAbout = Nothing
        If Not frmAbout Is Nothing Then
            frmAbout.Hide()
        End If


    End Sub

    Public Sub Main1()
        Dim bOpen, bOpenOK, bShowCompany As Boolean
        Dim lScreenMode, in_userlevel, lPreviousCompany As Integer
        Dim vUserFunction As Object
        Dim dvCompany As DataView
        Dim sMessageText As String = ""
        Dim sSQL As String = ""

        ' Show AboutBox
        On Error Resume Next

        profile.INIFilename = iniVars.GetProfileName.ToString()
        g_sAppPath = Application.StartupPath
        If Right$(g_sAppPath, 1) <> "\" Then g_sAppPath = g_sAppPath & "\"

        g_sLICName = iniVars.GetLicName.ToString()
        g_sDateFormat = CStr(iniVars.GetDateFormat)
        g_sYearFormat = CStr(iniVars.GetYearInfo)
        g_sDateChar = CStr(iniVars.GetDateChar)
        g_sDecimalChar = iniVars.GetDecimalChar
        g_sThousandChar = iniVars.GetThousandChar
        g_nDecimalDigits = iniVars.GetDecimalDigits

        g_sAppRootName = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        g_sLNGPath = Trim$(profile.ReadProfileString("Path Settings", "LNGFiles", ""))
        If g_sLNGPath = "" Then
            g_sLNGPath = g_sAppPath
        ElseIf Right$(g_sLNGPath, 1) <> "\" Then
            g_sLNGPath = g_sLNGPath & "\"
        End If

        g_nLangNr = Val(profile.ReadProfileString("Language", "UserLang", ""))
        If g_nLangNr <= 0 Then g_nLangNr = 1
        ' Unlike Main, Main1 does not check the startup folder first, so the language files always
        ' come from the LNG folder with the user's language number.
        g_sFrmLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "FL"
        g_sRepLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "RL"
        g_sMessLngFile = g_sLNGPath & g_sAppRootName & "." & g_nLangNr & "ML"
        g_bLngFileOK = True
        g_sDBUser = ""

        ' The about box is kept on top during start-up and released at the end with TopMost =
        ' False.
        frmAbout.TopMost = True

        frmAbout.Show()
        frmAbout.Update()
        Dim sVersion As String = ""

        'Get the Version
        If Len(sVersion) = 0 Then
            sVersion = "Alpha Project Workbench.net"
        End If
        If g_bNetFlag Then
            g_sAppTitle = sVersion & " v1.0 Network"
        Else
            g_sAppTitle = sVersion & " v1.0"
        End If

        'use setting
        sVersion = (profile.ReadProfileString("Options", "SQL_Ready", g_sLICName))
        ' The SQL_Ready option counts as set only when it reads "-1". Otherwise the database type
        ' falls back to None, and the Database entry is ignored.
        If sVersion = "-1" Then
            g_bSQLReady = "True"
        Else
            g_bSQLReady = "False"
        End If
        If g_bSQLReady Then
            sVersion = profile.ReadProfileString("Inntact Database Settings", "Database", "")
            If sVersion = "1" Then
                ' A Database entry of "1" selects ADO, "2" selects ADODB, and any other value
                ' selects None.
                g_nDatabaseType = eDatabaseType.ADO
            ElseIf sVersion = "2" Then
                g_nDatabaseType = eDatabaseType.ADODB
            Else
                g_nDatabaseType = eDatabaseType.None
            End If
        Else
            g_nDatabaseType = eDatabaseType.None
        End If

        BLLDF = New DatabaseFunctionBL(g_nDatabaseType)

        Factory = 2  'inntact Factory

        Do
            If g_nDatabaseType = eDatabaseType.ADO Then
                ' Only ADO needs a login: if CheckWindowsLogin fails, the login dialog is shown
                ' with the about box hidden. Every other type marks the attempt as OK directly.
                If CheckWindowsLogin() = False Then
                    frmAbout.Hide()
                    frmLogin.ShowDialog()
                    frmLogin.Dispose()
                    frmAbout.Show()
                    frmAbout.Update()
                Else
                    g_bWindowsAuthentication = True
                    frmAbout.cmd0.Tag = "OK"
                End If
            Else
                frmAbout.cmd0.Tag = "OK"
            End If

            ' The cmd0 tag decides whether this pass opens the database or counts as a failed
            ' login.
            If frmAbout.cmd0.Tag = "OK" Then

                'Open the database
                g_sInntactCatalog = profile.ReadProfileString("General", "sMainMDB3", "")
                If g_nDatabaseType = eDatabaseType.None Then

                Else

                    ' For a server database, the last four characters of the profile catalog value
                    ' are cut off, for example "Main.mdb" becomes "Main", and the server name is
                    ' read from the profile.
                    sVersion = F.GetFilename(g_sInntactCatalog)
                    g_sInntactCatalog = Left$(sVersion, Len(sVersion) - 4)  '.mdb
                    ' and to pick up the server Name

                    g_sServer = profile.ReadProfileString("inntact Database Settings", "Server", "")

                End If
                bOpenOK = BLLDF.InitDB(eDatabase.MainDB, Factory, g_sServer, g_sInntactCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
                If bOpenOK = False Then
                    If g_nDatabaseType = eDatabaseType.ADO Then
                        ' ADO failures show message 522 with the catalog name. Other types show
                        ' message 31 when the open fails, or 523 when the main tables are missing.
                        sMessageText = ShowMessage(522, g_sInntactCatalog, "100100", "Invalid Catalog setup")
                    Else
                        sMessageText = ShowMessage(31)
                    End If
                    'Inntact isn't correctly setup
                Else
                    If CheckMainTables(eDatabase.TemporaryDB) = False Then
                        If g_nDatabaseType = eDatabaseType.ADO Then
                            sMessageText = ShowMessage(522, g_sInntactCatalog, "100100", "Invalid Catalog setup")
                        Else
                            sMessageText = ShowMessage(523)
                        End If
                    End If
                End If
                ' Any message text here means the database could not be used, so the program shows
                ' it and terminates with End.
                If sMessageText <> "" Then
                    MsgBox(sMessageText, MsgBoxStyle.Exclamation, g_sAppTitle)
                    F = Nothing
                    BLLDF = Nothing
                    End
                End If

                'Check, if any company is defined. If not show only company maintenance
                'MainDB is open....

                sSQL = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
                sSQL += "FROM MLB001 "
                sSQL += "ORDER BY [Cpyname] "
                ' The company list is only counted here. The choice itself is made in
                ' ShowCompaniesA.
                dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                If dvCompany.Count > 0 Then
                    bShowCompany = ShowCompaniesA
                Else
                    bShowCompany = False
                End If
                ' The loop ends without a selection when none was made and no company number is
                ' already set. Otherwise it repeats until a company is chosen.
                If Not bShowCompany And g_lCompanyNr = 0 Then Exit Do
            Else
                frmLogin.Close()
                bShowCompany = False
                ' lScreenMode counts failed passes. When it reaches 4, message 29 is shown and the
                ' loop ends.
                lScreenMode = lScreenMode + 1
                If lScreenMode = 4 Then  '3 failed logins to be tolerated
                    sMessageText = ShowMessage(29)
                    Beep()
                    MsgBox(sMessageText, MsgBoxStyle.OkOnly, g_sAppTitle)
                    Exit Do
                End If
            End If
        Loop Until bShowCompany

        PrepReportVars()
        frmAbout.Show()
        frmAbout.Update()
        frmAbout.TopMost = False

        ' Without a chosen company the program terminates here, so the checks below run only after
        ' a successful selection.
        If Not bShowCompany Then
            F = Nothing
            BLLDF = Nothing
            End
        End If
        ' ICE 61
        Dim bResult As Boolean
        ' Each check function runs once per start-up, and none of their results decide the flow.
        bResult = CheckMLOBJ01SerialNo()
        ' TR 4782
        bResult = CheckPlanSchedulePhoneIns()
        ' TR 5641
        bResult = CheckPlanScheduleAddressNr()
        ' TR 5746
        bResult = CheckPerformanceTypeColor()
        ' TR 6551
        bResult = CheckPlanScheduleOrderNr()
        ' TR 6729
        bResult = CheckLinkTechPerson()

EndMain:
        frmAbout.Dispose()
        frmAbout = Nothing
        If Not frmAbout Is Nothing Then
            frmAbout.Hide()
        End If

    End Sub

    Public Sub OpenTempDB()
        On Error Resume Next

        Dim sFileName As String
        Dim bCheckAuth As Boolean

        If g_nDatabaseType = eDatabaseType.None Then
            ' In file mode the temporary database is a copy of the main catalog. GetTempFileName
            ' gives a unique name such as "tmp1A2.tmp", which becomes "tmp1A2.tmpado.mdb".
            sFileName = System.IO.Path.GetTempFileName
            ' The wildcard "*TMPado.*" matches names built the same way, so copies left over from
            ' earlier runs are deleted. Windows file matching ignores case.
            Kill(F.GetPath(sFileName) & "*TMPado.*")    'Kill any backup-tempdb files
            ' A trailing null character is removed so that the name can be deleted and extended
            ' correctly.
            If Right(sFileName, 1) = Chr(0) Then sFileName = Left(sFileName, Len(sFileName) - 1)
            ' The empty placeholder from GetTempFileName is deleted, since only its unique name is
            ' needed.
            Kill(sFileName)     'Kill the temporary file

            sFileName = Trim$(sFileName) & "ado.mdb"    'new filename
            ' The copy is opened as TemporaryDB, and then a table-existence check is run on it.
            FileCopy(g_sInntactCatalog, sFileName)   'copy empty template-file
            'Now open tempDB and see if any table exists and use as TemporaryDB
            bCheckAuth = BLLDF.InitDB(eDatabase.TemporaryDB, Factory, g_sServer, sFileName, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
            BLLDF.TableExists(eDatabase.TemporaryDB, "rolly")
        Else
            ' For OLE databases
            bCheckAuth = BLLDF.InitDB(eDatabase.TemporaryDB, Factory, g_sServer, "tempdb", g_sLoginName, g_sPassword, g_bWindowsAuthentication)
        End If
    End Sub

    Private Function ShowCompaniesA() As Boolean
        On Error Resume Next
        ' To show all available companies and vote for one or guide to CompanyMaintenance
        ' If no company is defined
        Dim sSQL As String
        Dim dvCompany As DataView

        sSQL = "SELECT [MLB001].[Cpynum] "
        sSQL += "FROM [MLB001] "
        ' The query result is checked only for Nothing, not for row count. The selection and the
        ' Boolean result both come from SelectCompany(True).
        dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

        If Not dvCompany Is Nothing Then
            ShowCompaniesA = SelectCompany(True)
        Else
            ShowCompaniesA = False
        End If


    End Function



End Module
