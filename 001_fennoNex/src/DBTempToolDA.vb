''' <summary>
''' Thin wrapper that sends raw SQL text to DbTempHelperDA without parameters. The constructor picks
''' the provider by integer and sets the connection string, and the helper keeps both in shared
''' fields, so each new instance reconfigures the connection every other instance uses.
''' </summary>
Public Class DBTempToolDA

    Private DB As New DbTempHelperDA
    Public Sub ExecuteSQL(ByVal sSQL As String)
        DB.ExecuteNonQuery(CommandType.Text, sSQL)
    End Sub

    Public Function ReadData(ByVal sSQL As String) As System.Data.Common.DbDataReader
        Return DB.ExecuteReader(CommandType.Text, sSQL)
    End Function
    Public Sub New(ByVal Factory As Integer, ByVal sConn As String)
        DB.Factory = CType(Factory, DbTempHelperDA.Providers)
        DB.ConnectionString = sConn
    End Sub

    Public Function FindADORecord(ByVal sSQL As String) As System.Data.Common.DbDataReader
        Return Me.ReadData(sSQL)
    End Function

    Public Function ExecuteDataSet(ByVal sSQL As String) As DataSet
        Return DB.ExecuteDataSet(CommandType.Text, sSQL)
    End Function
    ''' <summary>
    ''' Probes with a WHERE 1=0 query that returns no rows, so any exception (not only a missing
    ''' table) yields False.
    ''' </summary>
    Public Function TableExists(ByVal sTable As String) As Boolean
        Try
            DB.ExecuteDataSet(CommandType.Text, "SELECT * FROM [" & sTable & "] WHERE 1=0")
            Return True
        Catch
            Return False
        End Try
    End Function


End Class
