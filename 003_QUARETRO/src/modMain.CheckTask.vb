' Brings the Task and ProjectLink tables up to the column set the program reads. Each group of
' columns has one marker column, which is probed with a SELECT. If the probe fails, ALTER TABLE
' statements in the dialect chosen by g_nDatabaseType add the group. Both functions run under On
' Error Resume Next, so a failed probe leaves its DataView variable at Nothing, and that Nothing
' means the column is absent. Once the columns exist, a repeat run only repeats the probes.
Partial Module modMain

    ''' <summary>
    ''' Only the first column of each group is probed, so a group is added whole or not at all. For
    ''' example, a Task table that has StartBudget but lacks EndRev is left unchanged. The function
    ''' returns True in every case.
    ''' </summary>
    Function CheckTask() As Boolean
        Dim sSQL As String = String.Empty
        Dim dvCheck As DataView = Nothing
        Dim dvDupYN As DataView = Nothing
        Dim bool As Boolean = False

        ' Without this, a probe SELECT against a missing column would raise and end the function
        ' instead of signalling that the column must be added.
        On Error Resume Next


        sSQL = "SELECT [Task].[Requestor] FROM [Task]"

        ' If the query raises, the assignment is skipped and dvCheck keeps its initial Nothing. A
        ' returned table always yields a DataView, so an empty Task table still counts as having
        ' the column.
        dvCheck = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        bool = dvCheck Is Nothing

        sSQL = String.Empty
        ' Clears the error left by a failed probe so it does not carry into the ALTER statements
        ' below.
        Err.Clear()

        ' Database types other than Access and SQL Server 2000 match neither branch here, so
        ' nothing is added for them.
        If bool = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "ALTER TABLE Task ADD COLUMN Requestor LONG;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.[Task] ADD Requestor INT"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        sSQL = "SELECT [Task].[StartBudget] FROM [Task]"

        dvDupYN = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        bool = dvDupYN Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bool = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                ' Only StartBudget was probed, yet all six date columns are added here. Each is a
                ' separate call, so one failing does not stop the rest.
                sSQL = "ALTER TABLE Task ADD COLUMN [StartBudget] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN [StartActual] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN [StartRev] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN [EndBudget] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN [EndActual] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN [EndRev] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.Task ADD [StartBudget] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.Task ADD [StartActual] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.Task ADD [StartRev] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.Task ADD [EndBudget] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.Task ADD [EndActual] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.Task ADD [EndRev] DATE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        ' A failed probe leaves the variable untouched. Without this reset, the view from the
        ' StartBudget probe would remain and make a missing Category column look present.
        dvDupYN = Nothing

        sSQL = "SELECT [Task].[Category] FROM [Task] "
        dvDupYN = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        bool = dvDupYN Is Nothing
        sSQL = String.Empty
        Err.Clear()

        If bool = True Then
            If g_nDatabaseType = DatabaseType.Access Then

                sSQL = "ALTER TABLE Task ADD COLUMN Category LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Task ADD COLUMN Phase LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            Else
                ' Unlike the first two groups, this branch is a plain Else, so every non-Access
                ' database type gets the SQL Server syntax.
                sSQL = "ALTER TABLE dbo.[Task] ADD Category INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Task] ADD Phase INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        dvDupYN = Nothing
        ' The earlier reset to Nothing matters here for the same reason as before the Category
        ' probe.
        sSQL = "SELECT [Task].[Predecessor] FROM [Task] "
        dvDupYN = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bool = dvDupYN Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bool = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                ' Predecessor is this group's only probe, so PercentDone and GanttStatus are added
                ' only when Predecessor is also missing.
                sSQL = "ALTER TABLE Task ADD COLUMN Predecessor Varchar(100);"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN PercentDone DOUBLE;"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Task ADD COLUMN  GanttStatus varchar(20);"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

            Else
                sSQL = "ALTER TABLE dbo.[Task] ADD Predecessor Varchar(100)"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Task] ADD PercentDone FLOAT"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                'Above Is for the ProjectGanttchart
                sSQL = "ALTER TABLE dbo.[Task] ADD GanttStatus VARCHAR(30);"

                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        Return True

    End Function
    '=====================================================================================
    '   CheckProjectLink()
    '   Adds PrjUserNr (Code execute after every exe change)
    '=====================================================================================
    Function CheckProjectLink() As Boolean
        Dim sSQL As String = String.Empty
        Dim dvCheck As DataView = Nothing
        Dim dvDupYN As DataView = Nothing
        Dim bool As Boolean = False


        On Error Resume Next

        sSQL = "SELECT [ProjectLink].[PrjUserNr] FROM [ProjectLink] "
        ' This is the same probe pattern as in CheckTask. A failure leaves dvCheck at Nothing, and
        ' the four user columns below are keyed on PrjUserNr alone.
        dvCheck = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bool = dvCheck Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bool = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                sSQL = "ALTER TABLE ProjectLink ADD COLUMN PrjUserNr LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE ProjectLink ADD COLUMN PrjUserFName Varchar(30);"
                BLLDF.ExecuteSQL(1, sSQL)
                sSQL = "ALTER TABLE ProjectLink ADD COLUMN PrjUserLName Varchar(30);"
                BLLDF.ExecuteSQL(1, sSQL)
                sSQL = "ALTER TABLE ProjectLink ADD COLUMN PrjUserINI Varchar(6);"
                BLLDF.ExecuteSQL(1, sSQL)
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                sSQL = "ALTER TABLE dbo.ProjectLink ADD PrjUserNr INT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.ProjectLink ADD PrjUserFName Varchar(30);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.ProjectLink ADD PrjUserLName Varchar(30);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.ProjectLink ADD PrjUserINI Varchar(6);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If


        ' True is returned whether or not any ALTER statement succeeded.
        Return True

    End Function
End Module
