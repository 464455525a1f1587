' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which the program reaches through
' DbProviderFactories.GetFactory("System.Data.OleDb") with "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data
' Source=<file>;" (JetFactory.Register puts it under that invariant name). The .mdb file keeps its
' name and is an SQLite database, opened through Mono.Data.Sqlite; JetSql rewrites the Jet SQL
' that SQLite would not take. Readers, parameters, transactions, data adapters and command
' builders are Mono.Data.Sqlite's own.
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.Jet

    Public NotInheritable Class JetFactory
        Inherits DbProviderFactory

        Public Shared ReadOnly Instance As New JetFactory()

        ''' <summary>
        ''' Puts this factory under the invariant name "System.Data.OleDb". System.Data always lists
        ''' its own OleDb provider (which does not work under Mono) under that name and ignores any
        ''' App.config entry for it, so the program's start and the tests call this once, before
        ''' the first GetFactory.
        ''' </summary>
        Public Shared Sub Register()
            DbProviderFactories.GetFactoryClasses()
            Dim table As DataTable = CType(GetType(DbProviderFactories).GetField("_providerTable", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), DataTable)
            table.Columns("AssemblyQualifiedName").ReadOnly = False
            table.Rows.Find("System.Data.OleDb")("AssemblyQualifiedName") = GetType(JetFactory).AssemblyQualifiedName
        End Sub

        Public Overrides Function CreateConnection() As DbConnection
            Return New JetConnection()
        End Function

        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New SqliteDataAdapter()
        End Function

        Public Overrides Function CreateCommandBuilder() As DbCommandBuilder
            Return New SqliteCommandBuilder()
        End Function
    End Class

    Public Class JetConnection
        Inherits DbConnection

        Friend ReadOnly Inner As New SqliteConnection()
        Private m_sConnectionString As String = ""

        ''' <summary>
        ''' The file named by Data Source in a Jet connection string; '\' is a folder separator.
        ''' </summary>
        Friend Shared Function FilePath(ByVal sConnection As String) As String
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = sConnection
            If Not b.ContainsKey("Data Source") Then Return ""
            Return CStr(b("Data Source")).Replace("\"c, "/"c)
        End Function

        Public Overrides Property ConnectionString As String
            Get
                Return m_sConnectionString
            End Get
            Set(ByVal value As String)
                m_sConnectionString = If(value, "")
                ' Like Jet, opening a file that does not exist fails.
                Dim b As New SqliteConnectionStringBuilder()
                b.DataSource = FilePath(m_sConnectionString)
                b.FailIfMissing = True
                Inner.ConnectionString = b.ConnectionString
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return FilePath(m_sConnectionString)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Dim cmd As New JetCommand()
            cmd.Connection = Me
            Return cmd
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the Jet SQL it is given and runs it rewritten. Its Connection reads back as the SQLite
    ''' connection, so that a command builder makes its commands there.
    ''' </summary>
    Public Class JetCommand
        Inherits DbCommand

        Private ReadOnly Inner As New SqliteCommand()

        Public Overrides Property CommandText As String

        Public Overrides Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Inner.UpdatedRowSource = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return Inner.Connection
            End Get
            Set(ByVal value As DbConnection)
                Dim jet As JetConnection = TryCast(value, JetConnection)
                Inner.Connection = If(jet Is Nothing, CType(value, SqliteConnection), jet.Inner)
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Inner.Transaction
            End Get
            Set(ByVal value As DbTransaction)
                Inner.Transaction = CType(value, SqliteTransaction)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Function ExecuteScalar() As Object
            Inner.CommandText = JetSql.Rewrite(CommandText)
            Return Inner.ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Inner.CommandText = JetSql.Rewrite(CommandText)
            Return Inner.ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim sql As String = CommandText
            ' INSERT INTO <table> ... IN '<file>' and UPDATE <table> IN '<file>' SET ...: the table
            ' of another database file, attached for this statement.
            Dim m As Match = Regex.Match(sql, "^\s*(INSERT\s+INTO|UPDATE)\s+(\[[^\]]+\]|\w+)([^']*?)\s+IN\s+'((?:[^']|'')*)'", RegexOptions.IgnoreCase)
            Dim sFile As String = m.Groups(4).Value.Replace("''", "'").Replace("\"c, "/"c)
            If m.Success AndAlso IO.Path.GetFullPath(sFile) = IO.Path.GetFullPath(New SqliteConnectionStringBuilder(Inner.Connection.ConnectionString).DataSource) Then
                Return Run(m.Groups(1).Value & " " & m.Groups(2).Value & m.Groups(3).Value & sql.Substring(m.Length))
            ElseIf m.Success Then
                Using cmd As New SqliteCommand("ATTACH DATABASE @file AS jetin", Inner.Connection)
                    cmd.Parameters.AddWithValue("@file", sFile)
                    cmd.ExecuteNonQuery()
                End Using
                Try
                    Return Run(m.Groups(1).Value & " jetin." & m.Groups(2).Value & m.Groups(3).Value & sql.Substring(m.Length))
                Finally
                    Run("DETACH DATABASE jetin")
                End Try
            End If
            ' SELECT ... INTO <new table> FROM ...: the new table takes the selected columns with
            ' their declared types, so that dates stay dates.
            m = Regex.Match(sql, "^\s*SELECT\s+(.+?)\s+INTO\s+(\[[^\]]+\]|\w+)\s+(FROM\b.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim sSelect As String = "SELECT " & m.Groups(1).Value & " " & m.Groups(3).Value
                Dim columns As New List(Of String)
                Inner.CommandText = JetSql.Rewrite(sSelect)
                Using r As DbDataReader = Inner.ExecuteReader(CommandBehavior.SchemaOnly)
                    For i As Integer = 0 To r.FieldCount - 1
                        columns.Add("[" & r.GetName(i) & "] " & r.GetDataTypeName(i))
                    Next
                End Using
                Run("CREATE TABLE " & m.Groups(2).Value & " (" & String.Join(", ", columns) & ")")
                Return Run("INSERT INTO " & m.Groups(2).Value & " " & sSelect)
            End If
            Return Run(sql)
        End Function

        Private Function Run(ByVal sql As String) As Integer
            Inner.CommandText = JetSql.Rewrite(WithFieldList(sql))
            Return Inner.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' INSERT INTO t SELECT ... without a field list: Jet appends each selected column to the
        ''' field of the same name, SQLite by position, so the list is named from the SELECT.
        ''' </summary>
        Private Function WithFieldList(ByVal sql As String) As String
            Dim m As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+((?:\w+\.)?(?:\[[^\]]+\]|\w+))\s+(SELECT\b.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return sql
            Dim columns As New List(Of String)
            Inner.CommandText = JetSql.Rewrite(m.Groups(2).Value)
            Using r As DbDataReader = Inner.ExecuteReader(CommandBehavior.SchemaOnly)
                For i As Integer = 0 To r.FieldCount - 1
                    columns.Add("[" & r.GetName(i) & "]")
                Next
            End Using
            Return "INSERT INTO " & m.Groups(1).Value & " (" & String.Join(", ", columns) & ") " & m.Groups(2).Value
        End Function
    End Class

End Namespace
