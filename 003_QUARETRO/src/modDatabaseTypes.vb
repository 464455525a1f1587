''' <summary>
''' The backend database type that g_nDatabaseType holds (0 Access/Jet, 1 SQL Server, 2 ADODB) and
''' the database slot that the BLLDF data functions take first (0 main, 1 company, 2 temporary).
''' The forms name them in several ways; each enum below the first gives the same numbers.
''' </summary>
Module modDatabaseTypes
    Public Enum DatabaseType
        Access = 0
        SQLServer2000 = 1
        ADODB = 2
    End Enum
    Public Enum eDatabaseType
        None = DatabaseType.Access
        ADO = DatabaseType.SQLServer2000
        ADODB = DatabaseType.ADODB
    End Enum
    Public Enum enumDatabaseType
        Access2000 = DatabaseType.Access
        SQLServer2000 = DatabaseType.SQLServer2000
    End Enum
    Public Enum enm_nDatabaseType
        ACCESS = DatabaseType.Access
        SQL2000 = DatabaseType.SQLServer2000
    End Enum
    Public Enum eWorkDatabase
        DATABASE_TYPE_ACCESS = DatabaseType.Access
        DATABASE_TYPE_SQLSERVER = DatabaseType.SQLServer2000
    End Enum
    Public Enum DATABASE_TYPE
        ACCESS = DatabaseType.Access
        MSSQL = DatabaseType.SQLServer2000
    End Enum
    Public Enum SQLDMO_SERVER_TYPE
        SQL_MDB = DatabaseType.Access
        SQL_SERVER = DatabaseType.SQLServer2000
    End Enum

    Public Enum eDatabase
        MainDB = 0
        Company = 1
        TemporaryDB = 2
    End Enum
    ''' <summary>
    ''' Reads and inserts go to the open company database.
    ''' </summary>
    Public Enum TransactionType
        [Select] = eDatabase.Company
        Insert = eDatabase.Company
    End Enum
End Module
