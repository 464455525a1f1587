''' <summary>
''' Brings the [Open Item] table up to the expected schema on connection 1 by probing each column
''' with a SELECT and adding any column whose probe fails. Column type depends on g_nDatabaseType:
''' Access gets LONG and ADD COLUMN, and SQL Server 2000 gets INT under dbo. After the additions,
''' the Status column's .NET data type is read and, if it is not Int32, the column is rebuilt as an
''' integer through a temporary Dummy column. Everything runs under On Error Resume Next, so
''' failures are detected through Nothing values and Err.Number, and the function returns True on
''' every path.
''' </summary>
Module modMain
    Public Function CheckOpenItem() As Boolean

        Dim strSQL As String = String.Empty
        Dim myView As DataView = Nothing
        Dim bAdd As Boolean = False
        ' Every failing statement falls through to the next one; the missing-column probes below
        ' depend on this instead of a Try block.
        On Error Resume Next

        strSQL = "SELECT [Open Item].[MeetingDNr] FROM [Open Item] "
        ' If the column is missing, either the call throws or .DefaultView is taken on Nothing; in
        ' both cases the assignment is skipped and myView keeps its prior value.
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        ' The column counts as missing only when the probe left myView as Nothing, so the variable
        ' must be Nothing before each probe.
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        ' Clears the error raised by a failed probe so it cannot be mistaken for a failure of a
        ' later statement.
        Err.Clear()

        If bAdd Then
            ' Only the Access and SQL Server 2000 types get this column; any other database type
            ' is left unchanged.
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN MeetingDNr LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                strSQL = "ALTER TABLE dbo.[Open Item] ADD MeetingDNr INT"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            End If
        End If

        ' Reset before the next probe; otherwise the view from the MeetingDNr probe would survive
        ' a failed CRNumber probe and hide the missing column.
        myView = Nothing
        strSQL = "SELECT [Open Item].[CRNumber] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN CRNumber LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                strSQL = "ALTER TABLE dbo.[Open Item] ADD CRNumber INT"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            End If
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[EmailSent] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        ' Unlike the integer columns, EmailSent uses the Access syntax for every database type
        ' other than SQL Server 2000.
        If bAdd Then
            If g_nDatabaseType = DatabaseType.SQLServer2000 Then
                strSQL = "ALTER TABLE dbo.[Open Item] ADD EmailSent BIT"
            Else
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN EmailSent BIT;"
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err.Clear()
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[TPNumber] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN TPNumber LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then

                strSQL = "ALTER TABLE dbo.[Open Item] ADD TPNumber INT"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            End If
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[Requestor] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN Requestor LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                strSQL = "ALTER TABLE dbo.[Open Item] ADD Requestor INT"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            End If
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[Status] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        ' Status and Version also use Else, so any non-Access type gets the dbo form.
        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN Status LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            Else
                strSQL = "ALTER TABLE dbo.[Open Item] ADD Status INT;"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[Version] FROM [Open Item] "
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bAdd = (myView Is Nothing)
        strSQL = String.Empty

        Err.Clear()

        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN Version VARCHAR(30);"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
            Else
                strSQL = "ALTER TABLE dbo.[Open Item] ADD Version VARCHAR(30);"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
        End If

        myView = Nothing
        strSQL = "SELECT [Open Item].[Status] FROM [Open Item];"
        myView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        ' The .NET type name reflects how the provider maps the column; for example, a SMALLINT
        ' column reports Int16. If this line fails, strType stays Nothing.
        Dim strType As String = myView.Table.Columns("Status").DataType.Name
        ' Any name other than Int32 triggers the rebuild, including Nothing from a failed read.
        bAdd = IIf(strType = "Int32", False, True)

        If bAdd Then
            If g_nDatabaseType = DatabaseType.Access Then
                ' Values are copied into Dummy before Status is dropped and copied back after
                ' Status is re-added as LONG. Reordering these steps would lose the data.
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN [Dummy] LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "UPDATE DISTINCTROW [Open Item] SET [Open Item].Dummy = [Open Item].[Status];"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE [Open Item] DROP COLUMN [Status];"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE [Open Item] ADD COLUMN [Status] LONG;"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "UPDATE DISTINCTROW [Open Item] SET [Open Item].[Status] = [Open Item].Dummy;"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE [Open Item] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, strSQL)
            Else
                ' The SQL Server path clears Err first so that the check below reflects only the
                ' copy into Dummy.
                strSQL = "ALTER TABLE [Open Item] ADD [Dummy] INT;"
                BLLDF.ExecuteSQL(1, strSQL)
                Err.Clear()
                strSQL = "UPDATE [Open Item] SET [Open Item].Dummy = [Open Item].[Status];"
                BLLDF.ExecuteSQL(1, strSQL)
                ' If the copy failed, Dummy is removed and the original Status column is kept as
                ' it is, because dropping it would discard values that were not saved.
                If Err.Number <> 0 Then
                    strSQL = "ALTER TABLE [Open Item] DROP COLUMN [Dummy];"
                    BLLDF.ExecuteSQL(1, strSQL)
                    Return True
                End If
                ' Reached only after a successful copy, so Status can be recreated as INT and
                ' refilled from Dummy.
                strSQL = "ALTER TABLE [Open Item] DROP COLUMN [Status];"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE [Open Item] ADD [Status] INT;"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "UPDATE [Open Item] SET [Open Item].[Status] = [Open Item].Dummy;"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE [Open Item] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
        End If

        ' The result does not report whether any column was added or converted.
        Return True
    End Function

End Module
