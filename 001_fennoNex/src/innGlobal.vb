Namespace Global.inntactDeclares

    ''' <summary>
    ''' Declares shared by the data access part and the program: the table definitions that
    ''' modCreateTable fills, the field lists handed to DatabaseFunctionDA and the grid columns.
    ''' </summary>
    Public Class innGlobal

        Public Structure IndexFieldType
            Public Name As String
        End Structure

        Public Structure IndexType
            Public Name As String
            Public PrimaryKey As Boolean
            Public Fields() As IndexFieldType
        End Structure

        Public Structure FieldType
            Public Name As String
            Public Type As Integer
            Public Len As Integer
            Public AutoInc As Boolean
        End Structure

        Public Structure TableType
            Public Name As String
            Public SetDefault As Boolean
            Public Fields() As FieldType
            Public Indexes() As IndexType
        End Structure

        ''' <summary>
        ''' One column of an SQL statement: Value is the SQL text of the value (quoted, a #date#
        ''' literal or a number), or in a where list the comparison with its value.
        ''' </summary>
        Public Structure utField
            Public Name As String
            Public Value As String
            Public Validate As Boolean
            Public bNum As Boolean
            Public AutoInc As Boolean
            Public Label As Object
            Public Textbox As Object
            Public Err As Integer
        End Structure

        Public Structure GridColumns
            Public ColumnName As String
            Public ColumnDatafield As String
            Public ColumnWidth As Integer
            Public ColumnAlignment As Integer
            Public ColumnFormat As String
        End Structure

    End Class

End Namespace
