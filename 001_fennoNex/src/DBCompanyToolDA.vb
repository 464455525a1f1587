Imports System.Data
Imports System.Data.Common

''' <summary>
''' The company database (slot 1 of DatabaseFunctionDA), through its own helper.
''' </summary>
Public Class DBCompanyToolDA
    ''' <summary>
    ''' The helper is created with the instance, but it has no provider until the constructor sets
    ''' Factory.
    ''' </summary>
    Private DB As New DbCompanyHelperDA

    Public Sub New(ByVal Factory As Integer, ByVal sConn As String)
        ' Setting Factory closes any earlier connection and creates a new unopened one; the
        ' connection string is applied only when the first command opens it.
        DB.Factory = CType(Factory, DbMainHelperDA.Providers)
        DB.ConnectionString = sConn
    End Sub
    Public Sub ExecuteSQL(ByVal sSQL As String, ByVal ParamArray values() As Object)
        ' Each value fills the next ? parameter of sSQL in order.
        DB.ExecuteNonQuery(sSQL, values)
    End Sub
    ''' <summary>
    ''' The reader runs on the helper's connection, which stays open after the call.
    ''' </summary>
    Public Function ReadData(ByVal sSQL As String) As DbDataReader
        Return DB.ExecuteReader(sSQL)
    End Function
    Public Function FindADORecord(ByVal sSQL As String) As DbDataReader
        Return ReadData(sSQL)
    End Function
    Public Function ExecuteDataSet(ByVal sSQL As String, ByVal ParamArray values() As Object) As DataSet
        Return DB.ExecuteDataSet(sSQL, values)
    End Function
    Public Function TableExists(ByVal sTable As String) As Boolean
        Try
            ' WHERE 1=0 returns no rows, so only a failing statement tells the answer; any
            ' exception, including a connection failure, gives False.
            DB.ExecuteDataSet("SELECT * FROM [" & sTable & "] WHERE 1=0")
            Return True
        Catch
            Return False
        End Try
    End Function
End Class
