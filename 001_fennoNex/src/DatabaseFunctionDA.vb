Imports inntactDeclares
Imports inntactDeclares.innGlobal
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' Routes every database call through one of three connection objects chosen by an index: 0 for
''' main, 1 for company and 2 for temp. Each public method first copies the chosen object into the
''' shared field DB, then builds SQL text from field arrays or passes SQL through. InitDB must have
''' run for an index before the other methods use it. Until then that field stays Nothing, and
''' because every method runs under On Error Resume Next, calls against it fail without any error
''' reaching the caller.
''' </summary>
Public Class DatabaseFunctionDA
    ''' <summary>
    ''' The fields are typed Object, so calls such as ExecuteSQL, TableExists, ReadData and
    ''' ExecuteDataSet are resolved at run time. DB is a scratch slot that each method overwrites
    ''' through its Select Case. An nWhat outside 0 to 2 leaves DB as the previous call set it, so
    ''' the statement goes to that earlier database.
    ''' </summary>
    Dim DBMain, DBCompany, DBTemp, DB As Object
    ' *****************************************************
    ' *****************************************************
    Public Function SetInntactAppRole(ByVal DB As Object) As Boolean
        ' Every failure below is swallowed. Only the role activation step is checked through
        ' Err.Number.
        On Error Resume Next

        Dim sqlQ, sAppRole, sAppRolePassword As String

        sAppRole = "inntact"
        sAppRolePassword = "YOUR_APP_ROLE_PASSWORD"

        ' The method starts by assuming success, and only a failed sp_setapprole turns it to
        ' False. The results of the revoke and grant steps are ignored.
        SetInntactAppRole = True

        ' Uses the ODBC canonical {Encrypt N'...'} form together with @encrypt='Odbc', so the
        ' driver encrypts the role password before it is sent.
        sqlQ = "EXEC sp_setapprole @rolename='" & sAppRole & _
                "', @password={Encrypt N'" & sAppRolePassword & "'}, @encrypt='Odbc'"

        ' Err is cleared first, so the check after the call sees only an error raised by this
        ' statement and not one left over from earlier work.
        Err.Clear()
        DB.ExecuteSQL(sqlQ)
        If Err.Number <> 0 Then
            SetInntactAppRole = False
        End If

        ' Removes the database user named by GetInntactUserInfo(0) and then re-adds it. The revoke
        ' fails when no such user exists, and that error is cleared before the grant runs. The
        ' revoke must come first so the grant starts from a state with no existing user.
        sqlQ = "exec sp_revokedbaccess N'" & GetInntactUserInfo(0) & "'"
        Err.Clear()
        DB.ExecuteSQL(sqlQ)

        ' sp_grantdbaccess takes the login name and then the user name inside the database. Both
        ' arguments here are the same string.
        sqlQ = "EXEC sp_grantdbaccess N'" & GetInntactUserInfo(0) & "', N'" & GetInntactUserInfo(0) & "'"
        Err.Clear()
        DB.ExecuteSQL(sqlQ)

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Sub CheckOpenFormsTable()
        On Error Resume Next
        Dim sql As String

        ' Adds an ID identity column to [Open Forms] in the company database. If the column
        ' already exists, the statement fails and the error is cleared, so repeated calls leave
        ' the table unchanged. DeleteDataParticular matches rows on [ID], and this column supplies
        ' it for that table.
        sql = "ALTER TABLE dbo.[Open Forms] ADD "
        sql = sql & "ID int NOT NULL IDENTITY (1, 1) "

        DBCompany.ExecuteSQL(sql)

        Err.Clear()
    End Sub
    ' *****************************************************
    ' *****************************************************
    Public Function CreateTable(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Integer, ByVal Table As innGlobal.TableType) As Boolean
        On Error Resume Next
        ' Only indexes 0 to 2 are mapped. Any other value keeps whatever DB the previous call
        ' selected.
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' The result is False as soon as the CREATE TABLE statement or any CREATE INDEX statement
        ' fails.
        CreateTable = CreateTableSQL(nWhatDatabaseType, DB, Table)
    End Function
    ' *****************************************************
    ' *****************************************************
    Private Function CreateTableSQL(ByVal nWhatDatabaseType As Integer, ByVal DB As Object, ByVal WhatTable As innGlobal.TableType) As Boolean
        Dim sql As String
        Dim i As Integer
        Dim nIndex As Integer

        i = 0
        nIndex = 0

        ' The function's own return variable also serves as the "separator needed" flag. It is
        ' False before the first column and True after it, so ", " is added only from the second
        ' column on. Example with type 1, table T, fields A (type 3, not AutoInc) and B (type 130,
        ' Len 50): the result is "CREATE TABLE [dbo].[T] ( [A] [int] NULL , [B] [nvarchar] (50)
        ' COLLATE ... NULL  ) ON [PRIMARY] ". The final result comes from the explicit Return True
        ' or Return False, not from this flag.
        CreateTableSQL = False
        On Error Resume Next

        ' A database type of 1 produces SQL Server DDL. Any other value produces Jet/Access DDL,
        ' which matches the Jet connection string that InitDB builds for non-1 types.
        If nWhatDatabaseType = 1 Then

            sql = "CREATE TABLE [dbo].[" & WhatTable.Name & "] ( "

            For i = 0 To UBound(WhatTable.Fields)
                If CreateTableSQL Then sql = sql & ", "
                CreateTableSQL = True

                ' The numeric type codes follow the labels beside them. An unrecognized code only
                ' beeps and adds no column definition.
                Select Case WhatTable.Fields(i).Type
                    Case 130  ' Text
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] [nvarchar] (" & WhatTable.Fields(i).Len & ") "
                        sql = sql & "COLLATE SQL_Latin1_General_CP1_CI_AS NULL  "
                    Case 7  ' Date
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] [datetime] NULL "
                    Case 11  ' Boolean
                        ' Boolean is the only type created as NOT NULL. Every other type allows
                        ' nulls.
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] [bit] NOT NULL "
                    Case 5  ' Double
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] [float] NULL "
                    Case 2  ' Integer
                        ' IDENTITY without arguments uses SQL Server's default seed and increment
                        ' of 1.
                        If WhatTable.Fields(i).AutoInc = True Then
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] [smallint]  IDENTITY "
                        Else
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] [smallint] NULL "

                        End If
                    Case 3  ' Long
                        If WhatTable.Fields(i).AutoInc = True Then
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] [int]  IDENTITY "
                        Else
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] [int] NULL "
                        End If
                    Case 203  ' Memo
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] [ntext] "
                        sql = sql & "COLLATE SQL_Latin1_General_CP1_CI_AS NULL "
                    Case Else
                        Beep()
                End Select

            Next i
            ' Places the table on the PRIMARY filegroup. The SQL Server index statements below do
            ' the same.
            sql = sql & ") ON [PRIMARY] "
            Err.Clear()
            DB.ExecuteSQL(sql)
            If Err.Number <> 0 Then Return False

            ' nIndex is set to -1 before calling UBound. If Indexes was never dimensioned, UBound
            ' raises an error that Resume Next skips, so -1 remains and no index is built. A
            ' zero-length array also yields -1.
            nIndex = -1
            nIndex = UBound(WhatTable.Indexes)
            If nIndex >= 0 Then
                'Create Indexes 
                For i = 0 To UBound(WhatTable.Indexes)
                    ' PrimaryKey only makes the index UNIQUE NONCLUSTERED here. No PRIMARY KEY
                    ' constraint is declared on SQL Server.
                    If WhatTable.Indexes(i).PrimaryKey = True Then
                        sql = "CREATE UNIQUE NONCLUSTERED "
                    Else
                        sql = "CREATE NONCLUSTERED "
                    End If


                    sql = sql & "INDEX " & WhatTable.Indexes(i).Name & " ON dbo.[" & WhatTable.Name & "] "
                    sql = sql & "("

                    ' The flag is reset for each index so that its column list gets its own
                    ' separators.
                    CreateTableSQL = False
                    For nIndex = 0 To UBound(WhatTable.Indexes(i).Fields)
                        If CreateTableSQL Then sql = sql & ", "
                        CreateTableSQL = True
                        sql = sql & "[" & WhatTable.Indexes(i).Fields(nIndex).Name & "] "
                    Next nIndex
                    sql = sql & ") ON [PRIMARY] "

                    Err.Clear()
                    DB.ExecuteSQL(sql)
                    ' The first failing index stops the method. The table and any indexes already
                    ' created remain in place.
                    If Err.Number <> 0 Then Return False
                Next i
            End If

        Else
            ' The Jet form has no schema prefix, no collation and no filegroup.
            sql = "CREATE TABLE [" & WhatTable.Name & "] ( "

            For i = 0 To UBound(WhatTable.Fields)
                If CreateTableSQL Then sql = sql & ", "
                CreateTableSQL = True


                Select Case WhatTable.Fields(i).Type
                    Case 130  ' Text
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] TEXT(" & WhatTable.Fields(i).Len & ") "
                    Case 7  ' Date
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] DATE "
                    Case 11  ' Boolean
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] BIT "
                    Case 5  ' Double
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] DOUBLE "
                    Case 2  ' Integer
                        If WhatTable.Fields(i).AutoInc = True Then
                            ' Both Integer and Long with AutoInc become Jet's AUTOINCREMENT type,
                            ' so the width chosen by the type code is not kept in this branch.
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] AUTOINCREMENT "
                        Else
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] SMALLINT "
                        End If
                    Case 3  ' Long
                        If WhatTable.Fields(i).AutoInc = True Then
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] AUTOINCREMENT "
                        Else
                            sql = sql & "[" & WhatTable.Fields(i).Name & "] LONG "
                        End If
                    Case 203  ' Memo
                        sql = sql & "[" & WhatTable.Fields(i).Name & "] MEMO "
                    Case Else
                        Beep()
                End Select
            Next i
            sql = sql & ")"
            Err.Clear()
            DB.ExecuteSQL(sql)
            If Err.Number <> 0 Then Return False
            ' Same guard as in the SQL Server branch: an undimensioned or empty Indexes array
            ' leaves -1 and skips index creation.
            nIndex = -1
            nIndex = UBound(WhatTable.Indexes)
            If nIndex >= 0 Then
                'Create Indexes 
                For i = 0 To UBound(WhatTable.Indexes)
                    If WhatTable.Indexes(i).PrimaryKey = True Then
                        sql = "CREATE UNIQUE "
                    Else
                        sql = "CREATE "
                    End If


                    sql = sql & "INDEX " & WhatTable.Indexes(i).Name & " ON [" & WhatTable.Name & "] "

                    sql = sql & "("

                    CreateTableSQL = False
                    For nIndex = 0 To UBound(WhatTable.Indexes(i).Fields)
                        If CreateTableSQL Then sql = sql & ", "
                        CreateTableSQL = True
                        sql = sql & "[" & WhatTable.Indexes(i).Fields(nIndex).Name & "] "
                    Next nIndex
                    sql = sql & ") "
                    ' WITH PRIMARY makes this index the table's primary key in Jet. The SQL Server
                    ' branch only makes it unique.
                    If WhatTable.Indexes(i).PrimaryKey = True Then sql = sql & "WITH PRIMARY "

                    Err.Clear()
                    DB.ExecuteSQL(sql)
                    If Err.Number <> 0 Then Return False
                Next i
            End If
        End If

        ' This point is reached only when every statement succeeded, including the case where no
        ' indexes were defined.
        Return True
    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function TableExists(ByVal nWhat As Integer, ByVal sTable As String) As Boolean
        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' The existence check is left to the chosen connection object. If that call raises, the
        ' error is skipped and the result stays False.
        TableExists = DB.TableExists(sTable)
    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function ExecuteDataSet(ByVal nWhat As Integer, ByVal sWhatSQL As String) As DataSet
        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' If the call raises, the assignment is skipped and the function returns Nothing, so
        ' callers must test the result for Nothing.
        ExecuteDataSet = DB.ExecuteDataSet(sWhatSQL)
    End Function
    ' *****************************************************
    ' *****************************************************
    Public Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sWhatSQL As String)
        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select
        ' Nothing is returned and errors are discarded, so the caller cannot tell whether the
        ' statement ran.
        DB.ExecuteSQL(sWhatSQL)
    End Sub
    ' *****************************************************
    ' The same two with values for the ? parameters of the text, in their order.
    ' *****************************************************
    Public Function ExecuteDataSet(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal values() As Object) As DataSet
        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' The values array is forwarded unchanged, and its order must match the order of the ?
        ' markers in the text.
        ExecuteDataSet = DB.ExecuteDataSet(sWhatSQL, values)
    End Function
    Public Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal values() As Object)
        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' As with the text-only form, any error from the parameterized call is discarded.
        DB.ExecuteSQL(sWhatSQL, values)
    End Sub
    ' *****************************************************
    ' *****************************************************
    Public Function GetInntactUserInfo(ByVal nWhat As Integer) As String
        On Error Resume Next
        ' nWhat 0 gives the database user name that both SetInntactAppRole overloads revoke and
        ' re-grant. Every other value returns the second string constant.
        If nWhat = 0 Then
            GetInntactUserInfo = "inntactrptuser"
        Else
            GetInntactUserInfo = "YOUR_APP_ROLE_PASSWORD"
        End If

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function InitDB(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Integer, ByVal Factory As Integer, ByVal sServer As String, ByVal sCatalog As String, ByVal sUser As String, ByVal sPass As String, ByVal bWinAuthentication As Boolean) As Boolean
        On Error Resume Next
        Dim sConnection As String

        ' Empty credentials are replaced by fixed defaults. These defaults matter only in the SQL
        ' login branches; Windows authentication and Jet do not use them.
        If sUser = "" Then sUser = "demo.user"
        If sPass = "" Then sPass = "YOUR_DB_PASSWORD"

        ' Factory picks the connection string form. The OleDb provider gets a SQLOLEDB Provider
        ' keyword, while any other factory value gets a string without one, which is the form
        ' SqlClient expects.
        If nWhatDatabaseType = 1 Then
            If Factory = DbMainHelperDA.Providers.OleDb Then
                If bWinAuthentication Then
                    ' SSPI signs in with the current Windows account. Persist Security Info=False
                    ' keeps credentials from being read back from the connection once it is open.
                    sConnection = "Provider=SQLOLEDB.1;"
                    sConnection = sConnection & "Integrated Security=SSPI;"
                    sConnection = sConnection & "Persist Security Info=False;"
                    sConnection = sConnection & "Initial Catalog=" & sCatalog & ";"
                    sConnection = sConnection & "Data Source=" & sServer & ";"
                Else
                    sConnection = "Provider=SQLOLEDB.1;"
                    sConnection = sConnection & "Persist Security Info=False;"
                    sConnection = sConnection & "User ID=" & sUser & ";"
                    sConnection = sConnection & "Password=" & sPass & ";"
                    sConnection = sConnection & "Initial Catalog=" & sCatalog & ";"
                    sConnection = sConnection & "Data Source=" & sServer

                End If
            Else
                If bWinAuthentication Then
                    ' Connect Timeout=30 is set only in this branch. The other strings leave the
                    ' provider's default timeout.
                    sConnection = "Integrated Security=SSPI;" & _
                        "Persist Security Info=False;Initial Catalog=" & sCatalog & ";" & _
                        "Data Source=" & sServer & ";Connect Timeout=30"

                Else

                    sConnection = "Data Source=" & sServer & ";Initial Catalog=" & sCatalog & _
                                            ";User ID=" & sUser & ";Password=" & sPass & ""
                End If
            End If
        Else
            ' For Jet, sCatalog is the database file path. The server, user, password and
            ' authentication arguments are not used.
            sConnection = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sCatalog & ";"
        End If

        ' Each slot is replaced by a new object of its own tool class, built from the same factory
        ' and connection string. An nWhat outside 0 to 2 creates nothing, yet the method still
        ' returns True.
        Select Case nWhat
            Case 0
                DBMain = Nothing
                DBMain = New DBMainToolDA(Factory, sConnection)
                ' On SQL Server, the application role is activated as soon as the object exists.
                ' Its success flag is not checked.
                If nWhatDatabaseType = 1 Then SetInntactAppRole(DBMain)

            Case 1
                DBCompany = Nothing
                DBCompany = New DBCompanyToolDA(Factory, sConnection)
                If nWhatDatabaseType = 1 Then SetInntactAppRole(DBCompany)

            Case 2
                DBTemp = Nothing
                DBTemp = New DBTempToolDA(Factory, sConnection)
                If nWhatDatabaseType = 1 Then SetInntactAppRole(DBTemp)

        End Select
        ' Because errors are resumed past, True is returned even when building the connection
        ' object failed.
        Return True
    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function SetInntactAppRole(ByVal nWhat As Integer) As Boolean
        On Error Resume Next
        ' Works like the object overload, but selects the connection by index, so the role can be
        ' applied again to an already initialised slot.
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        Dim sqlQ, sAppRole, sAppRolePassword As String

        sAppRole = "inntact"
        sAppRolePassword = "YOUR_APP_ROLE_PASSWORD"

        SetInntactAppRole = True

        sqlQ = "EXEC sp_setapprole @rolename='" & sAppRole & _
                "', @password={Encrypt N'" & sAppRolePassword & "'}, @encrypt='Odbc'"

        Err.Clear()
        DB.ExecuteSQL(sqlQ)
        If Err.Number <> 0 Then
            SetInntactAppRole = False
        End If

        ' Uses the same revoke-then-grant order as the other overload, with the same user name for
        ' the login and the database user.
        sqlQ = "exec sp_revokedbaccess N'" & GetInntactUserInfo(0) & "'"
        Err.Clear()
        DB.ExecuteSQL(sqlQ)

        sqlQ = "EXEC sp_grantdbaccess N'" & GetInntactUserInfo(0) & "', N'" & GetInntactUserInfo(0) & "'"
        Err.Clear()
        DB.ExecuteSQL(sqlQ)

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function SelectDataReader(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DbDataReader
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String
        Dim rs As DbDataReader
        Dim nIndex, nIndex1 As Integer

        rs = Nothing
        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' Builds "SELECT [T].[a] , [T].[b] FROM [T] " with every column qualified by the table
        ' name. At least one field is needed for a valid select list.
        sSQL = "SELECT "
        bPrev = False
        For i = 0 To UBound(arrFields)
            If bPrev Then sSQL = sSQL & ", "
            bPrev = True
            sSQL = sSQL & "[" & sTable & "].[" & arrFields(i).Name & "] "
        Next i

        sSQL = sSQL & "FROM [" & sTable & "] "

        bPrev = False
        ' Each WHERE entry appends its Value verbatim after the bracketed column, so Value must
        ' carry both the operator and the literal. Entries with an empty Name are skipped.
        ' Example: table Guests, where {ID, "> 5"}, order {Name} gives "... FROM [Guests] WHERE
        ' (([Guests].[ID] > 5)) ORDER BY [Guests].[Name] ".
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True

                sSQL = sSQL & "((["
                sSQL = sSQL & sTable
                sSQL = sSQL & "].[" & arrWhere(i).Name
                sSQL = sSQL & "] " & arrWhere(i).Value & ")) "
            End If
        Next i

        bPrev = False
        For i = 0 To UBound(arrOrder)
            If arrOrder(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & ", "
                Else
                    sSQL = sSQL & "ORDER BY "
                End If
                bPrev = True
                sSQL = sSQL & "[" & sTable & "].[" & arrOrder(i).Name & "] "
            End If
        Next i
        ' The reader comes from the connection object's ReadData. If that call fails, the function
        ' returns Nothing.
        SelectDataReader = DB.ReadData(sSQL)

        Return SelectDataReader

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function SelectDataReaderA(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sFrom As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DbDataReader
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String
        Dim rs As DbDataReader
        Dim nIndex, nIndex1 As Integer

        rs = Nothing
        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' Field names are inserted raw, without brackets or a table prefix, so they may hold
        ' expressions or already-qualified names.
        sSQL = "SELECT "
        bPrev = False
        For i = 0 To UBound(arrFields)
            If bPrev Then sSQL = sSQL & ", "
            bPrev = True
            sSQL = sSQL & arrFields(i).Name & " "
        Next i
        ' sFrom is appended verbatim and must itself contain the FROM keyword and any joins.
        sSQL = sSQL & sFrom & " "
        bPrev = False
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True
                ' Unlike SelectDataReader, the code supplies "=" here, so Value is only the
                ' right-hand side. Example: Name "g.ID" and Value "5" give "((g.ID = 5))".
                sSQL = sSQL & "((" & arrWhere(i).Name & " = " & arrWhere(i).Value & ")) "
            End If
        Next i

        bPrev = False
        For i = 0 To UBound(arrOrder)
            If arrOrder(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & ", "
                Else
                    sSQL = sSQL & "ORDER BY "
                End If
                bPrev = True
                ' Order names are added raw with no trailing space. The ", " separator keeps the
                ' terms apart, and the last name ends the statement.
                sSQL = sSQL & arrOrder(i).Name
            End If
        Next i
        SelectDataReaderA = DB.ReadData(sSQL)

        Return SelectDataReaderA

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function SelectDataSet(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DataSet
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String
        Dim rs As New DataSet
        Dim nIndex, nIndex1 As Integer

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' Builds the same SQL as SelectDataReader, with the same rules for WHERE values, but runs
        ' it through ExecuteDataSet so the caller receives a DataSet instead of a reader.
        sSQL = "SELECT "
        bPrev = False
        For i = 0 To UBound(arrFields)
            If bPrev Then sSQL = sSQL & ", "
            bPrev = True
            sSQL = sSQL & "[" & sTable & "].[" & arrFields(i).Name & "] "
        Next i

        sSQL = sSQL & "FROM [" & sTable & "] "

        bPrev = False
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True

                sSQL = sSQL & "((["
                sSQL = sSQL & sTable
                sSQL = sSQL & "].[" & arrWhere(i).Name
                sSQL = sSQL & "] " & arrWhere(i).Value & ")) "
            End If
        Next i

        bPrev = False
        For i = 0 To UBound(arrOrder)
            If arrOrder(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & ", "
                Else
                    sSQL = sSQL & "ORDER BY "
                End If
                bPrev = True
                sSQL = sSQL & "[" & sTable & "].[" & arrOrder(i).Name & "] "
            End If
        Next i

        ' On failure the assignment is skipped and the function returns Nothing.
        SelectDataSet = DB.ExecuteDataSet(sSQL)

        Return SelectDataSet

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Function SelectDataSetA(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sFrom As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DataSet
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String
        Dim rs As New DataSet
        Dim nIndex, nIndex1 As Integer

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' Builds the same raw-name SQL as SelectDataReaderA: sFrom must include FROM, and each
        ' WHERE Value is the right-hand side of an "=" supplied by the code.
        sSQL = "SELECT "
        bPrev = False
        For i = 0 To UBound(arrFields)
            If bPrev Then sSQL = sSQL & ", "
            bPrev = True
            sSQL = sSQL & arrFields(i).Name & " "
        Next i

        sSQL = sSQL & sFrom & " "

        bPrev = False
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True
                sSQL = sSQL & "((" & arrWhere(i).Name & " = " & arrWhere(i).Value & ")) "
            End If
        Next i

        bPrev = False
        For i = 0 To UBound(arrOrder)
            If arrOrder(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & ", "
                Else
                    sSQL = sSQL & "ORDER BY "
                End If
                bPrev = True
                sSQL = sSQL & arrOrder(i).Name
            End If
        Next i

        ' Returns Nothing if ExecuteDataSet raises.
        SelectDataSetA = DB.ExecuteDataSet(sSQL)

        Return SelectDataSetA

    End Function
    ' *****************************************************
    ' *****************************************************
    Public Sub AddData(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String)
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        sSQL = "INSERT INTO "
        sSQL = sSQL & "[" & sTable & "]" & " ( "

        ' Both loops skip AutoInc fields and fields with an empty Name using the same test, which
        ' keeps the column list and the value list aligned. The two filters must stay identical.
        bPrev = False
        For i = 0 To UBound(arrFields)
            If (arrFields(i).AutoInc = True) Or (arrFields(i).Name = "") Then
            Else
                If bPrev Then sSQL = sSQL & ", "
                bPrev = True
                sSQL = sSQL & "[" & arrFields(i).Name & "] "
            End If
        Next i
        sSQL = sSQL & ") VALUES ( "

        bPrev = False
        For i = 0 To UBound(arrFields)
            If (arrFields(i).AutoInc = True) Or (arrFields(i).Name = "") Then
            Else
                If bPrev Then sSQL = sSQL & ", "
                bPrev = True
                ' Values are inserted verbatim, so text and dates must arrive already quoted.
                ' Example: {Code, "'A1'"} plus an AutoInc ID gives "INSERT INTO [T] ( [Code] )
                ' VALUES ( 'A1') ".
                sSQL = sSQL & arrFields(i).Value
            End If
        Next i
        sSQL = sSQL & ") "
        DB.ExecuteSQL(sSQL)

    End Sub
    ' *****************************************************
    ' *****************************************************
    Public Sub UpdateData(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String
        Dim nIndex, nIndex1 As Integer

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        sSQL = "UPDATE "
        sSQL = sSQL & "[" & sTable & "] SET "

        ' The SET list skips AutoInc fields and fields with an empty Name. Each Value is placed
        ' verbatim after "= ".
        bPrev = False
        For i = 0 To UBound(arrFields)
            If (arrFields(i).AutoInc = True) Or (arrFields(i).Name = "") Then
            Else
                If bPrev Then sSQL = sSQL & ", "
                bPrev = True
                sSQL = sSQL & "[" & arrFields(i).Name & "] = " & arrFields(i).Value & " "
            End If
        Next i

        bPrev = False
        ' WHERE Values carry their own operator, as in SelectDataReader. If no entry has a Name,
        ' no WHERE clause is written and every row in the table is updated.
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True
                sSQL = sSQL & "((["
                sSQL = sSQL & sTable
                sSQL = sSQL & "].[" & arrWhere(i).Name
                sSQL = sSQL & "] " & arrWhere(i).Value & ")) "
            End If
        Next i
        ' The statement runs with errors discarded, so a failed update is not reported.
        DB.ExecuteSQL(sSQL)

    End Sub
    ' *****************************************************
    ' *****************************************************
    Public Sub DeleteData(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        sSQL = "DELETE FROM "
        sSQL = sSQL & "[" & sTable & "] "

        bPrev = False
        ' Conditions follow the same Name-plus-verbatim-Value form. With no named entries, the
        ' statement deletes every row in the table.
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True

                sSQL = sSQL & "(([" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & ")) "
            End If
        Next i
        DB.ExecuteSQL(sSQL)

    End Sub
    ' *****************************************************
    ' *****************************************************
    Public Sub DeleteDataParticular(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim i As Integer
        Dim bPrev As Boolean
        Dim sSQL As String

        i = 0
        sSQL = ""

        On Error Resume Next
        Select Case nWhat
            Case 0 : DB = DBMain
            Case 1 : DB = DBCompany
            Case 2 : DB = DBTemp
        End Select

        ' Uses SQL Server's DELETE ... FROM form. The derived table T1 picks one matching row with
        ' TOP 1, and the outer WHERE ties the deletion to that row's [ID]. The table therefore
        ' needs an ID column. Without an ORDER BY, which matching row TOP 1 returns is not
        ' defined.
        sSQL = "DELETE "
        sSQL = sSQL & "[" & sTable & "] FROM (SELECT TOP 1 * FROM [" & sTable & "] "


        bPrev = False
        For i = 0 To UBound(arrWhere)
            If arrWhere(i).Name <> "" Then
                If bPrev Then
                    sSQL = sSQL & "AND "
                Else
                    sSQL = sSQL & "WHERE "
                End If
                bPrev = True

                ' Conditions go inside the derived table so that they limit which row TOP 1
                ' chooses. Example: [Open Forms] with {Form, "= 'Main'"} gives "... (SELECT TOP 1
                ' * FROM [Open Forms] WHERE (([Open Forms].[Form] = 'Main')) ) AS T1 WHERE (([Open
                ' Forms].[ID] = T1.[ID]))".
                sSQL = sSQL & "(([" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & ")) "
            End If
        Next i

        sSQL = sSQL & ") AS T1 "
        ' When ID values are unique, only the single row picked by T1 is removed.
        sSQL = sSQL & "WHERE (([" & sTable & "].[ID] = T1.[ID]))"


        DB.ExecuteSQL(sSQL)

    End Sub

End Class
