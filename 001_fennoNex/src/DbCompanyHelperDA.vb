Imports System.Data
Imports System.Data.Common
Imports Microsoft.VisualBasic

''' <summary>
''' The company database's helper. Its fields are Shared like those of DbMainHelperDA and
''' DbTempHelperDA, but its own, so the company connection is not replaced when the main or the
''' temporary database is opened.
''' </summary>
Public Class DbCompanyHelperDA
    Private Shared _connectionString As String
    Private Shared oProviderFactory As DbProviderFactory
    Private Shared Con As DbConnection

    Public Property ConnectionString() As String
        Get
            Return _connectionString
        End Get
        Set(ByVal value As String)
            _connectionString = value
        End Set
    End Property
    Public WriteOnly Property Factory() As DbMainHelperDA.Providers
        Set(ByVal value As DbMainHelperDA.Providers)
            Dim sName As String = ""
            Select Case value
                Case DbMainHelperDA.Providers.Odbc : sName = "System.Data.Odbc"
                Case DbMainHelperDA.Providers.OleDb : sName = "System.Data.OleDb"
                Case DbMainHelperDA.Providers.OracleClient : sName = "System.Data.OracleClient"
                Case DbMainHelperDA.Providers.SqlClient : sName = "System.Data.SqlClient"
            End Select
            If Not Con Is Nothing Then Con.Close()
            oProviderFactory = DbProviderFactories.GetFactory(sName)
            Con = oProviderFactory.CreateConnection()
        End Set
    End Property

    Private Function PrepareCommand(ByVal cmdText As String) As DbCommand
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
            Con.Open()
        End If
        Dim cmd As DbCommand = Con.CreateCommand()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = cmdText
        Return cmd
    End Function

    Public Function ExecuteNonQuery(ByVal cmdText As String) As Integer
        Return PrepareCommand(cmdText).ExecuteNonQuery()
    End Function

    Public Function ExecuteReader(ByVal cmdText As String) As DbDataReader
        Return PrepareCommand(cmdText).ExecuteReader()
    End Function

    Public Function ExecuteDataSet(ByVal cmdText As String) As DataSet
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim oDS As New DataSet
        m_da.SelectCommand = PrepareCommand(cmdText)
        m_da.Fill(oDS)
        Return oDS
    End Function
End Class
