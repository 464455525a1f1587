' Runs plain SQL text through a DbMainHelperDA, whose connection lives in Shared fields and is
' therefore shared by every instance.
Imports fennoNex.DbMainHelperDA
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Microsoft.VisualBasic

Public Class DBMainToolDA
    Private DB As DbMainHelperDA
    Sub ExecuteSQL(ByVal sSQL As String)
        DB.ExecuteNonQuery(CommandType.Text, sSQL)
    End Sub
    Function ReadData(ByVal sSQL As String) As DbDataReader
        Return DB.ExecuteReader(CommandType.Text, sSQL)
    End Function
    ''' <summary>
    ''' Factory is read as the helper's provider number, so 3 picks System.Data.SqlClient; the
    ''' connection string is applied when a call first opens the connection.
    ''' </summary>
    Sub New(ByVal Factory As Integer, ByVal sConn As String)
        DB = New DbMainHelperDA()
        DB.ConnectionString = sConn
        DB.Factory = Factory
    End Sub
    Public Function FindADORecord(ByVal sSQL As String) As DbDataReader
        Return ReadData(sSQL)
    End Function
    Public Function ExecuteDataSet(ByVal sSQL As String) As DataSet
        Return DB.ExecuteDataSet(CommandType.Text, sSQL)
    End Function
    Public Function TableExists(ByVal sTable As String) As Boolean
        Try
            ' WHERE 1=0 returns no rows, so only a query error yields False, whether from a
            ' missing table or any other failure.
            DB.ExecuteDataSet(CommandType.Text, "SELECT * FROM [" & sTable & "] WHERE 1=0")
            Return True
        Catch
            Return False
        End Try
    End Function
End Class
