' Part of the stand-in for the Jet OLE DB provider (see JetProvider.vb): turns the Jet SQL that the
' program sends, and that SQLite would refuse or read otherwise, into SQLite SQL. Text in quotes
' is left as it is.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace Global.Jet

    Friend NotInheritable Class JetSql

        Private Const I As RegexOptions = RegexOptions.IgnoreCase

        Friend Shared Function Rewrite(ByVal sql As String) As String
            ' SELECT TOP n ... becomes SELECT ... LIMIT n.
            Dim m As Match = Regex.Match(sql, "^\s*SELECT\s+(DISTINCTROW\s+|DISTINCT\s+)?TOP\s+(\d+)\s+", I)
            If m.Success Then
                sql = "SELECT " & m.Groups(1).Value & sql.Substring(m.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & m.Groups(2).Value
            End If
            Dim bTable As Boolean = Regex.IsMatch(sql, "^\s*(CREATE|ALTER)\s+TABLE\b", I)
            Dim bUpdate As Boolean = Regex.IsMatch(sql, "^\s*UPDATE\b", I)
            Dim parts() As String = Regex.Split(sql, "('(?:[^']|'')*')")
            For n As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = parts(n)
                s = Regex.Replace(s, "#([^#]+)#", AddressOf DateLiteral)
                s = Regex.Replace(s, "\bDISTINCTROW\s+", "", I)
                s = Regex.Replace(s, "\bDELETE\s+\*\s*FROM\b", "DELETE FROM", I)
                ' Jet's True is -1.
                s = Regex.Replace(s, "\bTRUE\b", "-1", I)
                s = Regex.Replace(s, "\bFALSE\b", "0", I)
                ' Jet names an index within its table, SQLite within the database.
                s = Regex.Replace(s, "\bINDEX\s+(\w+)\s+ON\s+(\[([^\]]+)\]|(\w+))", "INDEX [$3$4_$1] ON $2", I)
                s = Regex.Replace(s, "\s+WITH\s+PRIMARY\b", "", I)
                ' Jet takes the reserved word Group after a table name (MainResult.Group), SQLite only in brackets.
                s = Regex.Replace(s, "\.Group\b", ".[Group]", I)
                ' UPDATE [T] SET [T].[a] = ...: SQLite names the column alone.
                If bUpdate Then s = Regex.Replace(s, "(\bSET\s+|,\s*)(?:\[[^\]]+\]|\w+)\.(\[[^\]]+\]|\w+)(\s*=)", "$1$2$3", I)
                If bTable Then
                    s = Regex.Replace(s, "\b(AUTOINCREMENT|COUNTER)\b", "INTEGER PRIMARY KEY AUTOINCREMENT", I)
                    ' Jet compares text without regard to case and stores a missing Yes/No as No.
                    s = Regex.Replace(s, "\b((?:TEXT|VARCHAR)\s*\(\s*\d+\s*\)|MEMO)", "$1 COLLATE NOCASE", I)
                    s = Regex.Replace(s, "\bBIT\b", "BIT DEFAULT 0", I)
                End If
                parts(n) = s
            Next
            Return String.Concat(parts)
        End Function

        ''' <summary>
        ''' #MM/dd/yyyy [time]# becomes 'yyyy-MM-dd HH:mm:ss', the text that DATE columns hold:
        ''' it sorts and compares as a date and reads back as one.
        ''' </summary>
        Private Shared Function DateLiteral(ByVal m As Match) As String
            Dim d As Date
            If Not Date.TryParse(m.Groups(1).Value, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, d) AndAlso
               Not Date.TryParse(m.Groups(1).Value, d) Then Return m.Value
            Return "'" & d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
        End Function

    End Class

End Namespace
