Partial Module modMain
    ''########################################################################################################################################
    ''Function: CheckTestProcess
    ''Purpose:  Checks to see if new fields were added to TestProcess table
    ''Modification history:
    '' Date      Reason
    '' 09/17/18  Add/remove tests without update all documents from IPC - TR6871
    '' 07/18/18  QPL Test Sequence Should be to OI and All NOK Test Steps Must Be Assigned to TStatusNOK - TR6872
    ''######################################################################################################################################## 
    Public Function CheckTestProcess() As Boolean
        Dim szSQL As String = String.Empty
        Dim oDV As DataView = Nothing
        Dim bConverted As Boolean = False

        ' Every failed statement is skipped, so a missing column or a failed ALTER never stops
        ' startup.
        On Error Resume Next

        'If errors then check for new fields added 06/05/2017
        szSQL = "SELECT [TestProcess].[NOK] FROM [TestProcess]"
        oDV = BLLDF.ExecuteDataTable(1, szSQL).DefaultView

        ' Under Resume Next a throwing call leaves oDV at its prior value, so Nothing here means
        ' the probe query failed and the columns are taken as missing.
        bConverted = (oDV Is Nothing)
        szSQL = String.Empty
        ' Clear the probe error so it does not look like a failure of the statements that follow.
        Err.Clear()

        'If true then users database not updated.  Add records
        If bConverted Then
            'Check for TStatusNOK field
            szSQL = "ALTER TABLE TestProcess ADD COLUMN TStatusNOK Bit;"
            ' Each ALTER runs and clears on its own, so a column that already exists does not
            ' block adding the next one.
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
            szSQL = "ALTER TABLE dbo.[TestProcess] ADD TStatusNOK BIT;"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
            'Check for TStatusOKV field
            szSQL = "ALTER TABLE TestProcess ADD COLUMN TStatusOKV Bit;"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
            szSQL = "ALTER TABLE dbo.[TestProcess] ADD TStatusOKV BIT;"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
        End If

        'Check if Category field was added
        oDV = Nothing
        'if errors then check for new fields added 08/18/2017
        szSQL = "SELECT [TestProcess].[Category] FROM [TestProcess] "
        ' Like the other probes, this relies on oDV being reset to Nothing just before; otherwise
        ' an earlier result would hide a failure.
        oDV = BLLDF.ExecuteDataTable(1, szSQL).DefaultView

        bConverted = (oDV Is Nothing)
        szSQL = String.Empty
        Err.Clear()

        'If true then users database not updated.  Add records
        If bConverted Then
            ' Access and SQL Server need different ALTER syntax and type names.
            If g_nDatabaseType = DatabaseType.Access Then
                'Check for Category field
                szSQL = "ALTER TABLE TestProcess ADD COLUMN Category LONG;"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
                'Check for Phase field
                szSQL = "ALTER TABLE TestProcess ADD COLUMN Phase LONG;"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
                'Check for Version field
                szSQL = "ALTER TABLE [TestProcess] ADD COLUMN Version VARCHAR(30);"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
            Else        'sql
                'Check for Category field
                szSQL = "ALTER TABLE dbo.[TestProcess] ADD Category INT"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
                'Check for Phase field
                szSQL = "ALTER TABLE dbo.[TestProcess] ADD Phase INT"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
                'Check for Version field
                szSQL = "ALTER TABLE dbo.[TestProcess] ADD Version VARCHAR(30);"
                BLLDF.ExecuteSQL(1, szSQL)
                Err.Clear()
            End If
        End If

        'Check if OIOK field was added
        oDV = Nothing
        'if errors then check for new fields added 02/15/2019
        szSQL = "SELECT [TestProcess].[OIOK] FROM [TestProcess]"
        oDV = BLLDF.ExecuteDataTable(1, szSQL).DefaultView

        bConverted = (oDV Is Nothing)
        szSQL = String.Empty
        Err.Clear()

        'If true then users database not updated.  Add records
        If bConverted Then
            'Check for OIOK field
            szSQL = "ALTER TABLE TestProcess ADD COLUMN OIOK Bit;"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
            szSQL = "ALTER TABLE dbo.[TestProcess] ADD OIOK BIT;"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
        End If

        'Check if TStatus2 field was added
        oDV = Nothing
        szSQL = "SELECT [TestProcess].[TStatus2] FROM [TestProcess]"
        oDV = BLLDF.ExecuteDataTable(1, szSQL).DefaultView

        bConverted = (oDV Is Nothing)
        szSQL = String.Empty
        Err.Clear()

        'If true then users database not updated.  Add records
        If bConverted Then
            'Check for TStatus2 field
            szSQL = "ALTER TABLE TestProcess ADD COLUMN TStatus2 VARCHAR(10);"
            ' Both dialects are tried with no type check; whichever the engine rejects fails
            ' silently.
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
            szSQL = "ALTER TABLE dbo.[TestProcess] ADD TStatus2 VARCHAR(10);"
            BLLDF.ExecuteSQL(1, szSQL)
            Err.Clear()
        End If

        ' Always True, whatever any statement did.
        Return True

    End Function

End Module
