' Provider-neutral data-access helper: a provider number picks an ADO.NET DbProviderFactory, which
' builds one connection held in Shared fields, so every instance and Shared method works on the
' same connection and connection string. Factory must be set before any other call, since its
' setter creates the connection that CreateParameter and each Execute method use. Each Execute
' method applies the connection string while the connection is closed, opens it if needed, runs
' the command and wraps failures in a new Exception. ExecuteNonQuery, ExecuteScalar and
' ExecuteAdapter run inside their own transaction, while the fill and reader methods do not, and
' nothing here closes the connection.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.VisualBasic

Public Class DbMainHelperDA

#Region "Declare and get"
    ''' <summary>
    ''' Shared, so the provider and connection string set through one instance apply to every other
    ''' instance in the process.
    ''' </summary>
    Private Shared _factory As Providers
    Private Shared _connectionString As String
    ''' <summary>
    ''' Resolved from _factory; creates the connection, the data adapters and the command builders,
    ''' so all of them come from the same provider.
    ''' </summary>
    Private Shared oProviderFactory As DbProviderFactory
    ''' <summary>
    ''' The single connection used by every method; it is replaced each time Factory is set.
    ''' </summary>
    Private Shared Con As DbConnection
    ''' <summary>
    ''' The numeric values matter, because DBMainToolDA passes a plain integer that is taken as one
    ''' of these members.
    ''' </summary>
    Public Enum Providers As Integer
        Odbc = 1
        OleDb = 2
        SqlClient = 3
        OracleClient = 4
        MySql = 5
    End Enum
    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property
    Public Property Factory() As Providers
        Get
            Return _factory
        End Get
        Set(ByVal value As Providers)
            _factory = value
            ' GetFactoryByProvider yields an empty name for a value outside the enumeration, which
            ' GetFactory rejects with an exception before Con is touched; a named provider must
            ' also be registered for GetFactory to find it.
            oProviderFactory = System.Data.Common.DbProviderFactories.GetFactory(GetFactoryByProvider(_factory))
            ' Disposing the old connection closes it if it was open, so it does not linger once
            ' Con points to the new provider's connection.
            If Con IsNot Nothing Then Con.Dispose()
            Con = oProviderFactory.CreateConnection()
            End Set
    End Property
    ''' <summary>
    ''' Maps the enumeration to an ADO.NET provider invariant name, e.g. Providers.OleDb (2) gives
    ''' System.Data.OleDb.
    ''' </summary>
    Private Shared Function GetFactoryByProvider(ByVal oProvider As Providers) As String
        Select Case oProvider
            Case Providers.Odbc : Return "System.Data.Odbc"
            Case Providers.OleDb : Return "System.Data.OleDb"
            Case Providers.OracleClient : Return "System.Data.OracleClient"
            Case Providers.SqlClient : Return "System.Data.SqlClient"
            Case Providers.MySql : Return "CorLab.MySql.MySqlClient"
            Case Else : Return ""
        End Select
    End Function
#End Region

#Region "Create Parameter"
    Public Overloads Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object) As IDataParameter
        Return CreateParameter(name, type, value, ParameterDirection.Input)
    End Function
#End Region

    ''' <summary>
    ''' A command is created only to obtain a parameter object of the provider chosen by Factory, so
    ''' Con must already exist. The parameter is filled with name, type, direction and value, and
    ''' can then be passed in the cmdParms array of the Shared Execute methods.
    ''' </summary>
    Public Overloads Shared Function CreateParameter(ByVal name As String, ByVal type As DbType, ByVal value As Object, ByVal direction As ParameterDirection) As IDataParameter
        Dim cmd As DbCommand
        Dim p As DbParameter = Nothing
        cmd = Con.CreateCommand

        p = cmd.CreateParameter()
        If Not p Is Nothing Then
            p.ParameterName = name
            p.DbType = type
            p.Direction = direction
            p.Value = value
        End If
        Return p
    End Function

#Region "Execute InSert Or Update Query."
    'IF you have return value or out parameter from procedure need to use the ref
    Public Overloads Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String) As Integer

        ' Passing Nothing as the parameter array means the command runs with no parameters.
        Return ExecuteNonQuery(cmdType, cmdText, Nothing)
    End Function
#End Region

    ''' <summary>
    ''' Runs one statement inside its own transaction and returns the provider's affected-row count.
    ''' On any failure the transaction is rolled back and a new Exception is thrown; for a
    ''' DbException only its message text is carried over, not the exception itself.
    ''' </summary>
    Public Overloads Shared Function ExecuteNonQuery(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As Integer
        'Get The Command Object
        Dim m_cmd As DbCommand = Con.CreateCommand
        Dim m_tran As DbTransaction = Nothing
        Try
            ' A connection string can only be changed while the connection is closed, so it is
            ' applied only then; an already open connection keeps the string it was opened with.
            If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
            m_cmd.Connection = Con
            m_cmd.CommandText = cmdText
            m_cmd.Parameters.Clear()
            m_cmd.CommandType = cmdType
            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    m_cmd.Parameters.Add(parm)
                Next parm
            End If

            ' BeginTransaction needs an open connection, so opening has to come first.
            If Con.State <> ConnectionState.Open Then Con.Open()
            'Begin Transcation
            m_tran = Con.BeginTransaction()
            m_cmd.Transaction = m_tran
            'Execute Query
            Dim val As Integer = m_cmd.ExecuteNonQuery()
            ' Clearing after execution detaches the caller's parameter objects, so the same
            ' objects can be added to another command in a later call.
            m_cmd.Parameters.Clear()
            'Commit Transcation 
            m_tran.Commit()
            Return val
        Catch DbEx As DbException
            'rollback Transcation in case any error occured
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("DB Exception " + DbEx.Message)

        Catch ex As Exception
            ' The guard is needed because a failure before BeginTransaction leaves m_tran as
            ' Nothing.
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            m_cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

#Region "Execute SelectQuery Function "
    Public Overloads Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String) As Object
        Return ExecuteScalar(cmdType, cmdText, Nothing)
    End Function
#End Region

    ''' <summary>
    ''' Same flow as ExecuteNonQuery, but returns the first column of the first row: Nothing when
    ''' the query returns no rows, and DBNull when that value is NULL.
    ''' </summary>
    Public Overloads Shared Function ExecuteScalar(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As Object
        'Get The  Command Object
        Dim m_cmd As DbCommand = Con.CreateCommand
        Dim m_tran As DbTransaction = Nothing
        Try
            If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
            m_cmd.Connection = Con
            m_cmd.CommandText = cmdText
            m_cmd.Parameters.Clear()
            m_cmd.CommandType = cmdType
            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    m_cmd.Parameters.Add(parm)
                Next parm
            End If
            If Con.State <> ConnectionState.Open Then Con.Open()

            'Begin Transcation
            m_tran = Con.BeginTransaction()
            m_cmd.Transaction = m_tran
            'Execute Query
            Dim val As Object = m_cmd.ExecuteScalar
            m_cmd.Parameters.Clear()
            'Commit Transcation 
            m_tran.Commit()
            Return val
        Catch DbEx As DbException
            'rollback Transcation in case any error occured
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("DB Exception " + DbEx.Message)

        Catch ex As Exception
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("ExecuteNonQuery Function", ex)
        Finally
            m_cmd = Nothing
            cmdParms = Nothing
        End Try
    End Function

#Region "Execute Fill A DataTable"
    Public Overloads Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String) As DataTable
        Return ExecuteTable(cmdType, cmdText, Nothing)
    End Function
#End Region

    ''' <summary>
    ''' Fills a new DataTable through a provider data adapter, without a transaction. PrepareCommand
    ''' opens the connection first, and because Fill finds it already open, the connection stays
    ''' open afterwards.
    ''' </summary>
    Public Overloads Shared Function ExecuteTable(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As DataTable
        Dim m_cmd As DbCommand
        Dim m_da As DbDataAdapter
        Try
            If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
            m_cmd = Con.CreateCommand
            PrepareCommand(m_cmd, Con, cmdType, cmdText, cmdParms)

            'First ,Get the Provider Factory to create the command
            m_da = oProviderFactory.CreateDataAdapter()
            Dim oDT As New DataTable
            m_da.SelectCommand = m_cmd
            m_da.Fill(oDT)
            m_cmd.Parameters.Clear()
            Return oDT
        Catch DbEx As DbException
            Throw New Exception("DB Exception ", DbEx)
        Catch ex As Exception
            Throw New Exception("ExecuteTable Exception :", ex)
        Finally
            m_cmd = Nothing
            m_da = Nothing
        End Try
    End Function
#Region "Execute Fill A DataSet"
    Public Overloads Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String) As DataSet

        Return ExecuteDataSet(cmdType, cmdText, Nothing)

    End Function
#End Region

    ''' <summary>
    ''' Same flow as ExecuteTable but fills a DataSet, so a batch that returns several result sets
    ''' yields one table per result set, named Table, Table1 and so on.
    ''' </summary>
    Public Overloads Shared Function ExecuteDataSet(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As DataSet
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim m_cmd As DbCommand = Con.CreateCommand()
        Try
            If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
            'Get The Command Object
            m_cmd = Con.CreateCommand
            PrepareCommand(m_cmd, Con, cmdType, cmdText, cmdParms)

            'First ,Get the Provider Factory to create the command
            m_da = oProviderFactory.CreateDataAdapter()
            Dim oDT As New DataSet
            m_da.SelectCommand = m_cmd
            m_da.Fill(oDT)
            m_cmd.Parameters.Clear()
            Return oDT
        Catch DbEx As DbException
            Throw New Exception("SQL Exception ", DbEx)
        Catch ex As Exception
            Throw New Exception("Execute DataSet", ex)
        Finally
            m_cmd = Nothing
            m_da = Nothing
        End Try
    End Function
#Region "Execute Select Query And Return DataReader"

    Public Overloads Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String) As DbDataReader
        Return ExecuteReader(cmdType, cmdText, Nothing)
    End Function

#End Region

    ''' <summary>
    ''' Returns an open reader on the shared connection, run outside any transaction. The caller
    ''' must read and close it, and while it stays open, some providers refuse further commands on
    ''' the same connection.
    ''' </summary>
    Public Overloads Shared Function ExecuteReader(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As DbDataReader
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim m_cmd As DbCommand
        Try
            If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
            'Get The Command Object
            m_cmd = Con.CreateCommand
            PrepareCommand(m_cmd, Con, cmdType, cmdText, cmdParms)
            Dim _Val As DbDataReader = m_cmd.ExecuteReader()
            m_cmd.Parameters.Clear()
            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    m_cmd.Parameters.Add(parm)
                Next parm
            End If
            Return _Val
        Catch DbEx As DbException
            Throw New Exception("SQL Exception ", DbEx)
        Catch ex As Exception
            Throw New Exception("ExecuteReader", ex)
        Finally
            m_cmd = Nothing
        End Try
    End Function
#Region "Execute Select Query And return one row and one parameter "
    Public Overloads Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String) As DataRow
        Return ExecuteRow(cmdType, cmdText, Nothing)
    End Function
#End Region

    ''' <summary>
    ''' Fills a DataTable and returns its first row, or Nothing when the query returns no rows; any
    ''' further rows are dropped. The returned row still belongs to that table.
    ''' </summary>
    Public Overloads Shared Function ExecuteRow(ByVal cmdType As CommandType, ByVal cmdText As String, ByVal cmdParms As DbParameter()) As DataRow
        ' This runs outside the Try, so a failure while setting the connection string reaches the
        ' caller unwrapped.
        If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString
        'Get The Command Object
        Dim m_cmd As DbCommand = Con.CreateCommand
        'First ,Get the Provider Factory to create the command
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim oDT As New DataTable
        Try
            PrepareCommand(m_cmd, Con, cmdType, cmdText, cmdParms)
            m_da.SelectCommand = m_cmd
            m_da.Fill(oDT)
            m_cmd.Parameters.Clear()
            If oDT.Rows.Count = 0 Then
                Return Nothing
            End If
            Return oDT.Rows(0)
        Catch ex As DbException
            Throw New Exception("DB Exception ", ex)

        Catch ex As Exception
            Throw New Exception("ExecuteRow", ex)
        Finally
            oDT = Nothing
            m_cmd = Nothing
            m_da = Nothing
        End Try
    End Function

#Region "Update or Insert or Delete in one row "
    Public Overloads Shared Function ExecuteAdapter(ByVal oTable As DataTable, ByVal cmdText As String, Optional ByRef lngMaxID As Long = 0) As Boolean

        If Con.State <> ConnectionState.Open Then Con.ConnectionString = _connectionString

        'Get The Command Object
        Dim m_cmd As DbCommand = Con.CreateCommand
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim m_cb As DbCommandBuilder = oProviderFactory.CreateCommandBuilder()
        Dim m_tran As DbTransaction = Nothing
        Try
            ' The transaction needs an open connection, and the select command is enlisted in it
            ' because the builder and the adapter run their commands through it.
            If Con.State <> ConnectionState.Open Then Con.Open()
            'Begin Transcation
            m_tran = Con.BeginTransaction()
            m_cmd.Transaction = m_tran
            m_cmd.Connection = Con
            m_cmd.CommandText = cmdText
            m_cmd.CommandType = CommandType.Text
            m_da.SelectCommand = m_cmd
            m_cb.DataAdapter = m_da
            ' Requesting all three commands makes the builder read the select's schema now, inside
            ' the transaction. The select must include a primary key or unique column, or the
            ' builder cannot generate the update and delete commands.
            m_cb.GetUpdateCommand()
            m_cb.GetInsertCommand()
            m_cb.GetDeleteCommand()
            m_da.Update(oTable)
            ' Reusing the select command keeps the same connection and transaction, so the
            ' identity read comes from this session, normally from the last row inserted by
            ' Update.
            m_da.SelectCommand.CommandText = "SELECT @@IDENTITY"
            Dim oID As Object = m_da.SelectCommand.ExecuteScalar()
            ' lngMaxID stays as passed when the query yields Nothing or DBNull, e.g. when no
            ' insert has run on this connection.
            If oID IsNot Nothing AndAlso Not IsDBNull(oID) Then lngMaxID = CLng(oID)
            m_tran.Commit()
            Return True
        Catch DbEx As DbException
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("DB Exception ", DbEx)
        Catch ex As System.Exception
            If m_tran IsNot Nothing Then m_tran.Rollback()
            Throw New Exception("ExeculateAdapter", ex)
        Finally
            m_cmd = Nothing
            m_da = Nothing
            m_cb = Nothing
        End Try
    End Function
#End Region

#Region "Prepare Command"
    ''' <summary>
    ''' Opens the shared connection if needed and loads cmd with the text, type and parameters. It
    ''' always binds Con rather than the conn argument and sets no transaction, which suits the
    ''' non-transactional read methods that call it. The Open call sits before the Try, so an open
    ''' failure propagates unwrapped.
    ''' </summary>
    Public Overloads Shared Function PrepareCommand(ByRef cmd As DbCommand, ByRef conn As DbConnection, ByRef cmdType As CommandType, ByRef cmdText As String, ByRef cmdParms As DbParameter()) As Boolean
        If Con.State <> ConnectionState.Open Then Con.Open()
        Try
            cmd.Connection = Con
            cmd.CommandText = cmdText
            cmd.Parameters.Clear()
            cmd.CommandType = cmdType
            ' Nothing means no parameters; otherwise each one is added in array order, which
            ' matters for providers that bind parameters by position.
            If Not IsNothing(cmdParms) Then
                For Each parm As DbParameter In cmdParms
                    cmd.Parameters.Add(parm)
                Next parm
            End If
        Catch DbEx As DbException
            Throw New Exception("DB Exception ", DbEx)
        Catch ex As Exception
            Throw New Exception("PrepareCommand : ", ex)
        End Try
    End Function 'PrepareCommand
#End Region
End Class
