Imports System.Data
Imports System.Data.Common
Imports Microsoft.VisualBasic

''' <summary>
''' The company database's helper. Unlike DbMainHelperDA and DbTempHelperDA its connection belongs
''' to the instance, so opening the main or the temporary database does not replace it, and BLLDF1
''' can open a linked project while BLLDF keeps the current one.
''' </summary>
Public Class DbCompanyHelperDA
    Private _connectionString As String
    Private oProviderFactory As DbProviderFactory
    Private Con As DbConnection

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

    ''' <summary>
    ''' The command on the open connection; each value fills the next ? of the text in turn.
    ''' </summary>
    Private Function PrepareCommand(ByVal cmdText As String, ByVal ParamArray values() As Object) As DbCommand
        If Con.State <> ConnectionState.Open Then
            Con.ConnectionString = _connectionString
            Con.Open()
        End If
        Dim cmd As DbCommand = Con.CreateCommand()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = cmdText
        For Each value As Object In values
            Dim parm As DbParameter = cmd.CreateParameter()
            parm.Value = value
            cmd.Parameters.Add(parm)
        Next
        Return cmd
    End Function

    Public Function ExecuteNonQuery(ByVal cmdText As String, ByVal ParamArray values() As Object) As Integer
        Return PrepareCommand(cmdText, values).ExecuteNonQuery()
    End Function

    Public Function ExecuteReader(ByVal cmdText As String) As DbDataReader
        Return PrepareCommand(cmdText).ExecuteReader()
    End Function

    Public Function ExecuteDataSet(ByVal cmdText As String, ByVal ParamArray values() As Object) As DataSet
        Dim m_da As DbDataAdapter = oProviderFactory.CreateDataAdapter()
        Dim oDS As New DataSet
        m_da.SelectCommand = PrepareCommand(cmdText, values)
        m_da.Fill(oDS)
        Return oDS
    End Function
End Class
