''' <summary>
''' Runs SQL through ADO.NET provider factories, with the provider chosen by enum and one connection
''' used by every instance and shared method. Factory must be set first: it resolves the provider
''' factory and creates the connection. Each Execute method copies the shared connection string into
''' that connection while it is closed, opens it on first use and leaves it open. Non-query and
''' scalar calls wrap the command in their own transaction, while table, data set, row and reader
''' calls go through PrepareCommand without one. ExecuteAdapter saves a DataTable's changes in a
''' transaction and reads back the last identity value.
''' </summary>
Public Class DbTempHelperDA
    ' Type the Database supported
    Enum Providers
        ''' <summary>
        ''' The numeric values matter because DBTempToolDA casts a plain Integer to this enum:
        ''' passing 3 selects SqlClient, and a number outside 1 to 5 maps to no factory name.
        ''' </summary>
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum
    ' Shared fields
    Shared _factory As Providers
    ''' <summary>
    ''' These fields are Shared, so the instance properties below write class-wide state. Every
    ''' object and every shared method sees the last connection string and provider set by any
    ''' instance.
    ''' </summary>
    Shared _connectionString As String
    Shared oProviderFactory As System.Data.Common.DbProviderFactory
    ''' <summary>
    ''' A single connection is reused by every call and nothing in the class closes it. After the
    ''' first command it stays open until Factory is set again and disposes it.
    ''' </summary>
    Shared Con As System.Data.Common.DbConnection
    ' Common Properties
    Public Property ConnectionString() As String
        Set(ByVal Value As String)
            ' The value is only stored here. An already open connection keeps its old string,
            ' because the Execute methods copy this value only while the connection is not open.
            _connectionString = Value
        End Set
        Get
            Return _connectionString
        End Get
    End Property ' Property ConnectionString

    Public Property Factory() As Providers
        Set(ByVal Value As Providers)
            _factory = Value
            oProviderFactory = System.Data.Common.DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
            If Con IsNot Nothing Then Con.Dispose()
            ' The previous connection is disposed before a new, unconfigured one is created; its
            ' connection string is applied later by the Execute methods.
            Con = oProviderFactory.CreateConnection
        End Set
        Get
            Return _factory
        End Get
    End Property ' Property Factory

    Private Shared Function GetFactoryByProvider(ByVal oProvider As Providers) As String
        ' Starts empty, so a provider value outside the five cases returns an empty name instead
        ' of failing here.
        Dim sFactory As String = ""
        Select Case oProvider
            Case Providers.Odbc
                sFactory = "System.Data.Odbc"
            Case Providers.OleDb
                sFactory = "System.Data.OleDb"
            Case Providers.SqlClient
                sFactory = "System.Data.SqlClient"
            Case Providers.OracleClient
                sFactory = "System.Data.OracleClient"
            Case Providers.MySql
                sFactory = "CorLab.MySql.MySqlClient"
        End Select
        Return sFactory
    End Function 'GetFactoryByProvider() 

    Public Function CreateParameter(ByVal name As String, ByVal type As System.Data.DbType, _
                                    ByVal value As Object) As System.Data.IDataParameter
        ' Defaults the direction to Input. The result is typed IDataParameter, so callers cast it
        ' to DbParameter before passing it to the ParamArray overloads.
        Return CreateParameter(name, type, value, _
                               ParameterDirection.Input)
    End Function

    Public Shared Function CreateParameter(ByVal name As String, ByVal type As System.Data.DbType, _
                                          ByVal value As Object, ByVal direction As System.Data.ParameterDirection) As System.Data.IDataParameter

        Dim cmd As System.Data.Common.DbCommand
        Dim parm As Data.Common.DbParameter = Nothing
        ' A throwaway command on the shared connection is used only to get a parameter of the
        ' active provider's concrete type. Factory must have been set first, or Con is Nothing.
        cmd = Con.CreateCommand()
        parm = cmd.CreateParameter

        If Not (parm Is Nothing) Then
            parm.ParameterName = name
            parm.DbType = type
            parm.Direction = direction
            parm.Value = value
        End If
        Return parm

    End Function

    Public Function ExecuteNonQuery(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As Integer
        ' Passing Nothing makes cmdParms itself Nothing rather than an empty array, which the
        ' shared overload checks before adding parameters.
        Return ExecuteNonQuery(cmdType, cmdText, Nothing)
    End Function 'ExecuteNonQuery 

    Public Shared Function ExecuteNonQuery(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, _
                                            ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As Integer
        Dim cmd As System.Data.Common.DbCommand = Con.CreateCommand
        Dim trans As System.Data.Common.DbTransaction = Nothing
        Try
            ' A connection string can be assigned only while the connection is closed, so an
            ' already open connection keeps the string it was opened with.
            If (Con.State = ConnectionState.Open) = False Then
                Con.ConnectionString = _connectionString
            End If
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType
            If Not (IsNothing(cmdParms)) Then
                Dim parm As System.Data.Common.DbParameter
                For Each parm In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If
            If (Con.State = ConnectionState.Open) = False Then
                Con.Open()
            End If

            ' Each call commits its own transaction right after the command, so separate calls are
            ' not grouped together. BeginTransaction relies on the connection opened just above.
            trans = Con.BeginTransaction
            cmd.Transaction = trans
            Dim val As Integer = cmd.ExecuteNonQuery()
            ' Clearing detaches the caller's parameters, because a provider parameter can belong
            ' to only one command's collection at a time.
            cmd.Parameters.Clear()
            trans.Commit()
            Return val

        Catch sqlEx As System.Data.Common.DbException
            ' On a provider error the work is rolled back and a plain Exception is thrown that
            ' carries only the provider's message text, so callers cannot catch DbException from
            ' here.
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception " & sqlEx.Message)
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            ' Other failures, including a failed Open before any transaction began, are rethrown
            ' with the original as the inner exception.
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

    Public Function ExecuteScalar(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As Object
        Return ExecuteScalar(cmdType, cmdText, Nothing)
    End Function 'ExecuteScalar 

    Public Shared Function ExecuteScalar(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, _
                                           ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As Object
        Dim cmd As System.Data.Common.DbCommand = Con.CreateCommand
        Dim trans As System.Data.Common.DbTransaction = Nothing
        Try
            If (Con.State = ConnectionState.Open) = False Then
                Con.ConnectionString = _connectionString
            End If
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType
            If Not (IsNothing(cmdParms)) Then
                Dim parm As System.Data.Common.DbParameter
                For Each parm In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If
            If (Con.State = ConnectionState.Open) = False Then
                Con.Open()
            End If
            trans = Con.BeginTransaction()
            cmd.Transaction = trans
            ' ExecuteScalar returns the first column of the first row. With no rows the result is
            ' Nothing, and a SQL NULL comes back as DBNull, so callers check both.
            Dim val As Object = cmd.ExecuteScalar()
            cmd.Parameters.Clear()
            trans.Commit()
            Return val
        Catch sqlEx As System.Data.Common.DbException
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("DB Exception " & sqlEx.Message)
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function


    Public Shared Function ExecuteTable(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As DataTable
        Return ExecuteTable(cmdType, cmdText, Nothing)
    End Function
    Public Shared Function ExecuteTable(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, _
                                                                       ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As DataTable
        Dim cmd As System.Data.Common.DbCommand
        Dim da As System.Data.Common.DbDataAdapter
        Try
            If (Con.State = ConnectionState.Open) = False Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
            ' PrepareCommand opens the shared connection and binds text, type and parameters;
            ' unlike the non-query path, no transaction is started.
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            da = oProviderFactory.CreateDataAdapter()
            Dim dt As New DataTable
            da.SelectCommand = cmd
            da.Fill(dt)
            cmd.Parameters.Clear()
            Return dt
        Catch sqlEx As System.Data.Common.DbException
            Throw New Exception("DB Exception ", sqlEx)
        Catch ex As Exception
            Throw New Exception("ExecuteTable Exception :", ex)
        Finally
            cmd = Nothing
            da = Nothing

        End Try
    End Function

    Public Function ExecuteDataSet(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As DataSet
        Return ExecuteDataSet(cmdType, cmdText, Nothing)
    End Function

    Public Shared Function ExecuteDataSet(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As DataSet
        Dim da As System.Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As System.Data.Common.DbCommand = Con.CreateCommand
        Try
            If (Con.State = ConnectionState.Open) = False Then
                Con.ConnectionString = _connectionString
            End If
            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            da = oProviderFactory.CreateDataAdapter()
            Dim ds As New DataSet
            da.SelectCommand = cmd
            ' Fill on a DataSet adds one table per result set, named Table, Table1 and so on, so a
            ' batch of two SELECTs yields two tables.
            da.Fill(ds)
            cmd.Parameters.Clear()
            Return ds
        Catch sqlEx As System.Data.Common.DbException
            Throw New Exception("SQL Exception ", sqlEx)
        Catch ex As Exception
            Throw New Exception("Execute DataSet", ex)
        Finally
            cmd = Nothing
            da = Nothing
        End Try
    End Function
    Public Function ExecuteReader(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As System.Data.Common.DbDataReader
        Return ExecuteReader(cmdType, cmdText, Nothing)
    End Function
    Public Shared Function ExecuteReader(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As System.Data.Common.DbDataReader

        Dim da As System.Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter
        Dim cmd As System.Data.Common.DbCommand
        Dim dr As System.Data.Common.DbDataReader

        Try
            If (Con.State = ConnectionState.Open) = False Then
                Con.ConnectionString = _connectionString
            End If

            cmd = Con.CreateCommand
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            ' The reader is returned open on the shared connection and nothing here closes it, so
            ' the caller must dispose it before reusing that connection.
            dr = cmd.ExecuteReader()
            cmd.Parameters.Clear()
            Return dr
        Catch sqlEx As System.Data.Common.DbException
            Throw New Exception("SQL Exception ", sqlEx)
        Catch ex As Exception
            Throw New Exception("ExecuteReader", ex)
        Finally
            cmd = Nothing
        End Try
    End Function
    Public Function ExecuteRow(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String) As System.Data.DataRow
        Return ExecuteRow(cmdType, cmdText, Nothing)
    End Function

    Public Shared Function ExecuteRow(ByVal cmdType As System.Data.CommandType, ByVal cmdText As String, _
                                     ByVal ParamArray cmdParms As System.Data.Common.DbParameter()) As System.Data.DataRow


        If (Con.State = ConnectionState.Open) = False Then
            Con.ConnectionString = _connectionString
        End If
        Dim cmd As System.Data.Common.DbCommand
        Dim da As System.Data.Common.DbDataAdapter
        cmd = Con.CreateCommand
        da = oProviderFactory.CreateDataAdapter

        Dim dt As New DataTable
        Try
            PrepareCommand(cmd, Con, cmdType, cmdText, cmdParms)
            da.SelectCommand = cmd
            da.Fill(dt)
            cmd.Parameters.Clear()
            ' Only the first row is returned, or Nothing when the query yields none. The row still
            ' belongs to its DataTable through its Table property.
            If (dt.Rows.Count = 0) Then
                Return Nothing
            Else
                Return dt.Rows(0)
            End If
        Catch sqlEx As System.Data.Common.DbException
            Throw New Exception("DB Exception ", sqlEx)
        Catch ex As Exception
            Throw New Exception("ExecuteRow", ex)
        Finally
            dt = Nothing
            cmd = Nothing
            da = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the pending inserts, updates and deletes of oTable using commands a DbCommandBuilder
    ''' derives from cmdText, which must be a single-table SELECT that includes a key. It returns
    ''' True on success, and every failure throws instead.
    ''' </summary>
    Public Shared Function ExecuteAdapter(ByVal oTable As Data.DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean
        If (Con.State = ConnectionState.Open) = False Then
            Con.ConnectionString = _connectionString
        End If
        Dim cmd As System.Data.Common.DbCommand = Con.CreateCommand
        Dim da As System.Data.Common.DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim ocBuilder As System.Data.Common.DbCommandBuilder = oProviderFactory.CreateCommandBuilder
        Dim oTrans As System.Data.Common.DbTransaction = Nothing
        Try
            'Provide support for Transation
            If (Con.State <> ConnectionState.Open) Then
                Con.Open()
            End If
            oTrans = Con.BeginTransaction
            cmd.Transaction = oTrans
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.CommandType = CommandType.Text
            da.SelectCommand = cmd
            ocBuilder.DataAdapter = da
            ' Asking for all three commands up front makes the builder generate them now, so a
            ' select it cannot derive commands from fails before any row is written.
            ocBuilder.GetUpdateCommand()
            ocBuilder.GetInsertCommand()
            ocBuilder.GetDeleteCommand()
            ' Update sends one command per changed row according to its RowState and marks each
            ' successfully saved row Unchanged.
            da.Update(oTable)
            ' The select command is reused inside the same transaction to read @@IDENTITY, the
            ' last identity generated on this connection. After inserting rows that got identities
            ' 41 and 42, lngMaxID becomes 42.
            da.SelectCommand.CommandText = "SELECT @@IDENTITY"
            Dim oID As Object = da.SelectCommand.ExecuteScalar()
            ' When nothing produced an identity the query yields NULL, and lngMaxID keeps the
            ' value the caller passed in.
            If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then
                lngMaxID = CLng(oID)
            End If
            oTrans.Commit()
            Return True
        Catch sqlEx As System.Data.Common.DbException
            If oTrans IsNot Nothing Then oTrans.Rollback()
            Throw New Exception("DB Exception ", sqlEx)
        Catch ex As Exception
            If oTrans IsNot Nothing Then oTrans.Rollback()
            Throw New Exception("ExeculateAdapter", ex)
        Finally
            cmd = Nothing
            da = Nothing
            ocBuilder = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Binds cmd to the shared connection, opening it if needed, and loads the type, text and any
    ''' parameters. The connection string must already be set on the closed connection, since Open
    ''' uses whatever string it holds.
    ''' </summary>
    Public Shared Function PrepareCommand(ByRef cmd As System.Data.Common.DbCommand, ByRef conn As System.Data.Common.DbConnection, _
                                          ByRef cmdType As System.Data.CommandType, ByRef cmdText As String, ByRef cmdParms As System.Data.Common.DbParameter()) As Boolean

        If (Con.State = ConnectionState.Open) = False Then
            Con.Open()
        End If
        Try

            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType
            If Not (IsNothing(cmdParms)) Then
                Dim parm As System.Data.Common.DbParameter
                For Each parm In cmdParms
                    cmd.Parameters.Add(parm)
                Next
            End If
        Catch sqlEx As System.Data.Common.DbException
            Throw New Exception("DB Exception ", sqlEx)
        Catch ex As Exception
            Throw New Exception("PrepareCommand : ", ex)
        End Try
    End Function
End Class
