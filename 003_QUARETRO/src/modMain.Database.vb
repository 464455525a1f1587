' Creates, opens and upgrades the program's company database through connection 1 of BLLDF.
' ChangeCompany1 and OpenDatabase resolve a .mdb path, create the file with CreateDatabase when
' needed, point connection 1 at it with InitDB and test it with CheckCompanyTables(30). On
' rejection they point connection 1 back at g_sCompanyCatalog. That only works because the globals
' g_sCompanyCatalog and g_sCompanyName are overwritten after every check has passed.
' CheckLinkTechPerson and CheckCostControl alter the PlanSchedule and CostControl schema in place,
' with SQL chosen by g_nDatabaseType.
Option Strict Off
Option Explicit On

Imports ADOX

Partial Module modMain

    Public Function CheckLinkTechPerson() As Boolean
        Dim m_iData As System.Data.DataView = Nothing
        Dim bErr As Boolean = False
        Dim sSQL As String = ""
        ' With Resume Next, a failing query skips the assignment to m_iData, or the .DefaultView
        ' access that follows it, so m_iData stays Nothing. That Nothing is what bErr uses to
        ' detect a missing column.
        On Error Resume Next

        sSQL = "SELECT [PlanSchedule].[LinkNr] FROM [PlanSchedule] "
        m_iData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bErr = m_iData Is Nothing
        sSQL = ""
        Err.Clear()
        ' The column is added only when the probe failed, so repeated calls leave an existing
        ' LinkNr alone.
        If bErr = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "ALTER TABLE PlanSchedule ADD COLUMN LinkNr LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.PlanSchedule ADD LinkNr INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        sSQL = "SELECT [PlanSchedule].[LinkRec] FROM [PlanSchedule] "
        ' Resetting m_iData is required, otherwise a failed LinkRec probe would keep the LinkNr
        ' result and the missing column would go undetected.
        m_iData = Nothing
        m_iData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bErr = m_iData Is Nothing
        sSQL = ""
        Err.Clear()
        If bErr = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "ALTER TABLE PlanSchedule ADD COLUMN LinkRec INT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.PlanSchedule ADD LinkRec INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        ' Always True; failures of the ALTER statements are cleared and not reported.
        Return True
    End Function

    ''' <summary>
    ''' Uses ADOX with the Jet 4.0 provider to create an empty .mdb at the given path. Any
    ''' exception, such as an existing file or a bad folder, yields False.
    ''' </summary>
    Public Function CreateDatabase(ByVal sWhatCatalog As String) As Boolean
        Try
            Dim cat As Catalog = New Catalog
            cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sWhatCatalog & ";")
            cat = Nothing
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    Public Function ChangeCompany1() As Boolean
        Dim sAppPath As String, sError As String, sFilename As String, sCatalog As String
        Dim bOK As Boolean, bNewOK As Boolean, b_Db As Boolean, b_Table As Boolean
        Dim sComp As String = String.Empty

        sAppPath = String.Empty
        sFilename = String.Empty
        sCatalog = String.Empty
        sError = String.Empty
        bNewOK = False
        bOK = False
        b_Db = False
        On Error Resume Next

        ' After the dialog closes, g_bCancel, g_sPathT and g_sCompanyNameT are read as the user's
        ' choice.
        frmCreateDatabase.txt0.Tag = "1"
        frmCreateDatabase.ShowDialog()
        frmCreateDatabase.Dispose()

        If g_bCancel = True Then
            Return False
        End If

        sAppPath = Trim(g_sPathT)
        If Not sAppPath = "" Then
            ' Builds the full path, for example path "C:\Data" and name "Sales" give
            ' "C:\Data\Sales.mdb". A name that already ends in .mdb, in any case, is not extended
            ' again.
            If Not Right(sAppPath, 1) = "\" Then
                sAppPath = sAppPath & "\"
            End If
            sFilename = Trim(g_sCompanyNameT)
            If Not sFilename.EndsWith(".mdb", StringComparison.OrdinalIgnoreCase) Then
                sFilename = sFilename & ".mdb"
            End If
            sCatalog = sAppPath & sFilename
            ' An existing file is opened as it is; only a missing one is created.
            If System.IO.File.Exists(sCatalog) = True Then
                b_Db = True
            Else
                If CreateDatabase(sCatalog) = True Then
                    b_Db = True
                Else
                    sError = ShowMessage(522)
                End If
            End If
        Else
            sError = ShowMessage(522)
        End If
        If b_Db Then
            bOK = BLLDF.InitDB(1, Factory, g_sServer, sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
            If bOK = False Then
                sError = ShowMessage(522, sCatalog, "100100", "Invalid Catalog setup")
            Else
                'Check the table
                b_Table = CheckCompanyTables(30)
                If b_Table = False Then
                    sError = ShowMessage(522, sCatalog, "100100", "Invalid Catalog setup")
                    ' The rejected catalog gives the connection back to the company still in use.
                    BLLDF.InitDB(1, Factory, g_sServer, g_sCompanyCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
                End If
            End If
        End If

        ' Exit Function returns the default False, and the settings and globals keep the previous
        ' company.
        If Not sError = "" Then
            MsgBox(sError, MsgBoxStyle.Exclamation, g_sAppTitle)
            bNewOK = False
            Exit Function
        Else
            bNewOK = True
        End If

        My.Settings.Path = Trim(g_sPathT)
        sComp = Trim(g_sCompanyNameT)
        ' Strips the last four characters when ".mdb" or ".MDB" appears anywhere, so "Sales.mdb"
        ' is stored as "Sales".
        If sComp.Contains(".mdb") = True Or sComp.Contains(".MDB") = True Then
            My.Settings.CompanyName = sComp.Substring(0, sComp.Length - 4)
        Else
            My.Settings.CompanyName = sComp
        End If

        g_sCompanyName = Trim(My.Settings.CompanyName.ToString)
        ' Set last, so a later rejection can still restore this catalog.
        g_sCompanyCatalog = sCatalog

        Return True

    End Function

    Public Function OpenDatabase(ByVal sWhatProject As String, ByVal bCreate As Boolean) As Boolean
        Dim sError As String, sCatalog() As String
        Dim bOK As Boolean, bNewOK As Boolean, bTable As Boolean

        sError = String.Empty
        sCatalog = Nothing
        On Error Resume Next

        ' When bCreate is True the file must not exist yet. Otherwise it must already exist.
        If bCreate Then
            If System.IO.File.Exists(sWhatProject) = True Then
                sError = ShowMessage(388)
                bNewOK = False
            Else
                If CreateDatabase(sWhatProject) = True Then
                    bNewOK = True
                Else
                    ' The suffixes "-- 1 --" to "-- 4 --" tell which of the four checks failed.
                    sError = ShowMessage(522) & " -- 1 --"
                    bNewOK = False
                End If
            End If
        Else
            If System.IO.File.Exists(sWhatProject) = True Then
                bNewOK = True
            Else
                sError = ShowMessage(522) & " -- 2 --"
            End If
        End If

        If bNewOK Then
            bOK = BLLDF.InitDB(1, Factory, g_sServer, sWhatProject, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
            If bOK = False Then
                sError = ShowMessage(522, sWhatProject, "100100", "Invalid Catalog setup") & " -- 3 --"
            Else
                bTable = CheckCompanyTables(30)
                If bTable = False Then
                    sError = ShowMessage(522, sWhatProject, "100100", "Invalid Catalog setup") & " -- 4 --"
                    ' The rejected project gives the connection back to the project still in use.
                    BLLDF.InitDB(1, Factory, g_sServer, g_sCompanyCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
                End If
            End If
        End If

        If Not sError = "" Then
            MsgBox(sError, MsgBoxStyle.Exclamation, g_sAppTitle)
            Return False
        End If

        ' The company name is the last path segment with its extension, for example
        ' "C:\Proj\Plan.mdb" gives "Plan.mdb". ChangeCompany1 strips the extension instead.
        sCatalog = sWhatProject.Split("\"c)
        g_sCompanyName = sCatalog(sCatalog.Length - 1)
        g_sCompanyCatalog = sWhatProject
        ' The temp database and report variables are prepared only after the new catalog has been
        ' accepted and recorded.
        Call OpenTempDB()
        Call PrepReportVars()

        Return True

    End Function


    Public Function CheckCostControl() As Boolean
        Dim m_iData, m_iUpdate As System.Data.DataView
        Dim bErr As Boolean = False
        Dim sSQL As String = ""
        m_iData = Nothing
        m_iUpdate = Nothing

        On Error Resume Next

        sSQL = "SELECT [CostControl].[Effort] FROM [CostControl] "
        m_iData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bErr = m_iData Is Nothing
        sSQL = ""
        Err.Clear()
        ' Runs when the Effort column exists, so its type is reset to DOUBLE or FLOAT on every
        ' call. A table without Effort is left unchanged.
        If bErr = False Then
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "ALTER TABLE CostControl ALTER COLUMN Effort DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.CostControl ALTER COLUMN Effort FLOAT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        Return True
    End Function

End Module
