' Stand-in for ADOX.Catalog (Microsoft ADO Ext. for DDL), as modMain.CreateDatabase uses it:
' Create makes a new, empty project database for the Jet stand-in (JetProvider.vb).
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Class Catalog

        ''' <summary>
        ''' Makes the empty database file named by Data Source in a Jet connection string. An
        ''' existing file is an error.
        ''' </summary>
        Public Sub Create(ByVal ConnectString As String)
            Dim sFile As String = Jet.JetConnection.FilePath(ConnectString)
            If IO.File.Exists(sFile) Then Throw New IO.IOException("Database already exists: " & sFile)
            SqliteConnection.CreateFile(sFile)
        End Sub

    End Class

End Namespace
