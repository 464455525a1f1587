' Brings the Employees table up to a set of expected columns by adding whichever are missing.
' CheckEmployees works through groups of columns in a fixed order. For each group it probes one
' marker column with a SELECT, and only when that probe fails does it issue an ALTER TABLE for
' every column in the group. The global g_nDatabaseType picks between Access syntax (ADD COLUMN,
' LONG, DOUBLE) and SQL Server syntax (ADD, INT, FLOAT). On Error Resume Next swallows every
' error, so the routine never raises and the caller always gets True.
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports JalteVik.Admin

Partial Module modMain

#Region "Updates"

    ''' <summary>
    ''' Each group is judged only by its marker. If the marker exists, the other columns of that
    ''' group are never checked, so a group that was only partly added stays that way on later
    ''' calls. Calling it again after a full run does no harm, because every marker is found and no
    ''' ALTER runs.
    ''' </summary>
    Public Function CheckEmployees() As Boolean

        '******************************************************************************************************
        'Purpose: To ensure the company, date updated, performance type, entry id and inactive columns exist
        '******************************************************************************************************

        Dim l_sSQL As String = String.Empty
        ' Must start as Nothing. The first probe only writes this variable when its query
        ' succeeds, so a value still Nothing after the probe is the signal for a missing column.
        Dim l_tblDataView As DataView = Nothing
        Dim l_booResult As Boolean = False


        ' Any failing statement below is skipped and execution moves to the next line. This is
        ' what turns a failed probe into a Nothing view, and it lets an ALTER for a column that
        ' already exists fail without stopping the remaining ALTERs.
        On Error Resume Next

        'Check whether Company filed exists
        l_sSQL = "SELECT [Employees].[Company] FROM [Employees] "
        ' Probe for Company. If the query raises, or returns Nothing so that .DefaultView raises,
        ' the whole assignment is skipped and the view keeps its Nothing value.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        ' True means the probe failed, which is read as the column being absent. Any other failure
        ' of the query, such as an unreachable table, reads the same way and leads to the ALTERs
        ' being attempted.
        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        ' Clears the probe's error so the Err object doesn't carry it into the ALTER steps or the
        ' next probe.
        Err.Clear()

        ' Company stands as the marker for all seven columns of this group. When it exists, Date
        ' Updated, Updated By, Performance Type, EntryID, Inactive and Capacity are not looked at.
        If l_booResult = True Then
            'Create field
            If g_nDatabaseType = DatabaseType.Access Then
                ' Access form: the ADD COLUMN keyword with Jet types, LONG for whole numbers and
                ' DOUBLE for floating point, which pair with INT and FLOAT in the SQL Server
                ' branch.
                l_sSQL = "ALTER TABLE Employees ADD COLUMN Company LONG;"
                ' Each ALTER runs on its own. If one fails, for example because that column is
                ' already there, its error is cleared and the next column is still tried.
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                ' Names containing spaces are bracketed, a form both Access and SQL Server accept.
                l_sSQL = "ALTER TABLE Employees ADD COLUMN [Date Updated] DATE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN [Updated By] VARCHAR(10);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN [Performance Type] LONG;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN EntryID VARCHAR(250);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN Inactive BIT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN Capacity DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()

            Else
                'Create field in SQL Server
                If g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' SQL Server form: ADD without the COLUMN keyword, with the table qualified by
                    ' the dbo schema.
                    l_sSQL = "ALTER TABLE dbo.Employees ADD Company INT"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD [Date Updated] DATE;"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD [Updated By] VARCHAR(10);"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD [Performance Type] INT;"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD EntryID VARCHAR(250);"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD Inactive BIT;"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                    l_sSQL = "ALTER TABLE dbo.Employees ADD Capacity FLOAT;"
                    BLLDF.ExecuteSQL(1, l_sSQL)
                    Err.Clear()
                End If

            End If
        End If

        'New Password field
        l_tblDataView = Nothing
        l_sSQL = "SELECT [Employees].[Pword] FROM [Employees] "
        ' Same probe pattern for Pword. The view was reset to Nothing just before this, because a
        ' view left over from the successful Company probe would otherwise mask a missing column.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        ' Pword is the only column in its group, so the marker and the added column are the same.
        If l_booResult = True Then
            'Create field
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN Pword VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                l_sSQL = "ALTER TABLE dbo.Employees ADD Pword VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        ' The flag is overwritten by the next probe before it is read, so this reset doesn't
        ' change which branch runs. Resetting the view below is the step the probe depends on.
        l_booResult = False
        '-----------------------
        l_tblDataView = Nothing
        '-----------------------

        'New NavWidth field
        l_sSQL = "SELECT [Employees].[NavWidth] FROM [Employees] "
        ' Probe for NavWidth, a single floating point column: DOUBLE in Access, FLOAT otherwise.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        If l_booResult = True Then
            'Create field
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN NavWidth DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                ' This SQL Server statement names the table without the dbo prefix, so it resolves
                ' through the connection's default schema.
                l_sSQL = "ALTER TABLE Employees ADD NavWidth FLOAT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        l_booResult = False
        '-----------------------
        l_tblDataView = Nothing
        '-----------------------

        'New GrdHeightM, GrdHeightOI, GrdHeightT, GrdHeightCR fields
        l_sSQL = "SELECT [Employees].[GrdHeightM] FROM [Employees] "
        ' GrdHeightM is the marker for four grid height columns (M, OI, T, CR), each stored as a
        ' floating point number.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        If l_booResult = True Then
            'Create fields
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightM DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightOI DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightT DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightCR DOUBLE;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdHeightM FLOAT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdHeightOI FLOAT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdHeightT FLOAT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdHeightCR FLOAT;"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        l_booResult = False
        '-----------------------
        l_tblDataView = Nothing
        '-----------------------

        'New GrdWidthM, GrdWidthOI, GrdWidthT, GrdWidthCR, GrdWidthTP and SortM, SortOI, SortT, SortCR, SortTP fields
        l_sSQL = "SELECT [Employees].[GrdWidthM] FROM [Employees] "
        ' GrdWidthM is the marker for ten columns: five GrdWidth text columns of up to 100
        ' characters and five Sort text columns of up to 20, with suffixes M, OI, T, CR and TP.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        If l_booResult = True Then
            'Create fields
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthM VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthOI VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthT VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthCR VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthTP VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN SortM VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN SortOI VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN SortT VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN SortCR VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN SortTP VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthM VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthOI VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthT VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthCR VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthTP VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD SortM VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD SortOI VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD SortT VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD SortCR VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD SortTP VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        l_booResult = False
        '-----------------------
        l_tblDataView = Nothing
        '-----------------------

        'New EmpSort, MTSort, CatSort, PhaseSort, VersionSort, DefSort fields
        l_sSQL = "SELECT [Employees].[EmpSort] FROM [Employees] "
        ' EmpSort is the marker for six sort columns, each text of up to 20 characters. If EmpSort
        ' exists, MTSort, CatSort, PhaseSort, VersionSort and DefSort are assumed present.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        If l_booResult = True Then
            'Create fields
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN EmpSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN MTSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN CatSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN PhaseSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN VersionSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE Employees ADD COLUMN DefSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD EmpSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD MTSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD CatSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD PhaseSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD VersionSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
                l_sSQL = "ALTER TABLE dbo.Employees ADD DefSort VARCHAR(20);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        'New GrdWidthEmpOIs fields
        l_booResult = False
        '-----------------------
        l_tblDataView = Nothing
        '-----------------------
        l_sSQL = "SELECT [Employees].[GrdWidthEmpOIs] FROM [Employees] "
        ' GrdWidthEmpOIs is probed and added on its own, as text of up to 100 characters like the
        ' other grid width columns. The view was reset just above, as for every probe after the
        ' first.
        l_tblDataView = BLLDF.ExecuteDataTable(1, l_sSQL).DefaultView

        l_booResult = l_tblDataView Is Nothing

        l_sSQL = String.Empty
        Err.Clear()

        If l_booResult = True Then
            'Create fields
            If g_nDatabaseType = DatabaseType.Access Then
                l_sSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthEmpOIs VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            Else
                l_sSQL = "ALTER TABLE dbo.Employees ADD GrdWidthEmpOIs VARCHAR(100);"
                BLLDF.ExecuteSQL(1, l_sSQL)
                Err.Clear()
            End If
        End If

        ' Always True. Errors from probes and ALTERs were all cleared along the way, so callers
        ' cannot tell from the result whether any column was added or any statement failed.
        Return True

    End Function

#End Region

End Module
