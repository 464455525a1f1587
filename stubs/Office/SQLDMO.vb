' Stand-in for SQL Server's management objects (SQLDMO: SQLServer, Application), as far as
' modFunctions and modServiceDeclares use them. No SQL Server runs here, so Connect finds none and
' fails, as it does on a machine without one; there is never a connection to end.
Namespace SQLDMO

    Public Class Application
    End Class

    Public Class SQLServer
        Public Property LoginSecure As Boolean

        Public Sub Connect(ByVal ServerName As String, ByVal Login As String, ByVal Password As String)
            Throw New InvalidOperationException("SQL Server '" & ServerName & "' cannot be reached: no SQL Server is installed on this machine.")
        End Sub

        Public Sub DisConnect()
        End Sub
    End Class

End Namespace
