Imports inntactDeclares.innGlobal

Namespace Global.inntactBusinessLogic

    ''' <summary>
    ''' The program's data calls (BLLDF, BLLDF1): each is handed on to DatabaseFunctionDA with the
    ''' database type given at creation. nWhat selects the database: 0 main, 1 company, 2 temporary.
    ''' The DA methods resume on errors and leave them in Err, which is how failures are seen here.
    ''' </summary>
    Public Class DatabaseFunctionBL
        Private DA As New fennoNex.DatabaseFunctionDA
        Private m_nDatabaseType As Integer

        Public Sub New(ByVal nDatabaseType As Integer)
            m_nDatabaseType = nDatabaseType
        End Sub

        Public Function InitDB(ByVal nWhat As Integer, ByVal Factory As Integer, ByVal sServer As String, ByVal sCatalog As String, ByVal sUser As String, ByVal sPass As String, ByVal bWinAuthentication As Boolean) As Boolean
            Return DA.InitDB(nWhat, m_nDatabaseType, Factory, sServer, sCatalog, sUser, sPass, bWinAuthentication)
        End Function

        Public Function CreateTable(ByVal nWhat As Integer, ByVal Table As TableType) As Boolean
            Return DA.CreateTable(nWhat, m_nDatabaseType, Table)
        End Function

        ''' <summary>
        ''' The first table of the query's result, or Nothing when the query fails. Values fill the
        ''' ? parameters of the text in turn (the project database only).
        ''' </summary>
        Public Function ExecuteDataTable(ByVal nWhat As Integer, ByVal sSQL As String, ByVal ParamArray values() As Object) As DataTable
            Dim ds As DataSet = If(values.Length = 0, DA.ExecuteDataSet(nWhat, sSQL), DA.ExecuteDataSet(nWhat, sSQL, values))
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return Nothing
            Return ds.Tables(0)
        End Function

        Public Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sSQL As String, ByVal ParamArray values() As Object)
            If values.Length = 0 Then DA.ExecuteSQL(nWhat, sSQL) Else DA.ExecuteSQL(nWhat, sSQL, values)
        End Sub

        ''' <summary>
        ''' Inserts one row; False when the insert failed.
        ''' </summary>
        Public Function AddData(ByVal nWhat As Integer, ByVal arrField() As utField, ByVal sTable As String) As Boolean
            Err.Clear()
            DA.AddData(nWhat, arrField, sTable)
            Return Err.Number = 0
        End Function

        ''' <summary>
        ''' Updates the rows that arrWhere selects; False when the update failed.
        ''' </summary>
        Public Function UpdateData(ByVal nWhat As Integer, ByVal arrField() As utField, ByVal sTable As String, ByVal arrWhere() As utField) As Boolean
            Err.Clear()
            DA.UpdateData(nWhat, arrField, sTable, arrWhere)
            Return Err.Number = 0
        End Function

        Public Sub DeleteData(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere() As utField)
            DA.DeleteData(nWhat, sTable, arrWhere)
        End Sub

        Public Function TableExists(ByVal nWhat As Integer, ByVal sTable As String) As Boolean
            Return DA.TableExists(nWhat, sTable)
        End Function

        Public Sub CheckOpenFormsTable()
            DA.CheckOpenFormsTable()
        End Sub

        ''' <summary>
        ''' Updates the rows that arrWhere selects (sSQL, the caller's SELECT of the same rows, is
        ''' not needed for that) when every field flagged Validate passes CheckFields.
        ''' </summary>
        Public Function UpdateDataWithValidation(ByVal nWhat As Integer, ByVal arrField() As utField, ByVal sTable As String, ByVal arrWhere() As utField, ByVal sSQL As String) As Boolean
            If Not CheckFields(nWhat, arrField, sTable, arrWhere) Then Return False
            Return UpdateData(nWhat, arrField, sTable, arrWhere)
        End Function

        ''' <summary>
        ''' Inserts the row when every field flagged Validate passes CheckFields.
        ''' </summary>
        Public Function AddDataWithValidation(ByVal nWhat As Integer, ByVal arrField() As utField, ByVal sTable As String, ByVal sSQL As String) As Boolean
            If Not CheckFields(nWhat, arrField, sTable, Nothing) Then Return False
            Return AddData(nWhat, arrField, sTable)
        End Function

        ''' <summary>
        ''' Sets Err of every field: 0 when it passes or is not flagged Validate, 1 when its value is
        ''' empty, 3 when bNum is set and the value is not a number, 2 when a row outside those that
        ''' arrWhere selects already holds the value. True when all pass.
        ''' </summary>
        Private Function CheckFields(ByVal nWhat As Integer, ByVal arrField() As utField, ByVal sTable As String, ByVal arrWhere() As utField) As Boolean
            Dim bOK As Boolean = True
            Dim sWhere As String = ""
            If arrWhere IsNot Nothing Then
                For Each w As utField In arrWhere
                    If w.Name <> "" Then sWhere &= If(sWhere = "", "", "AND ") & "(([" & sTable & "].[" & w.Name & "] " & w.Value & ")) "
                Next
            End If
            For i As Integer = 0 To UBound(arrField)
                arrField(i).Err = 0
                If Not arrField(i).Validate Then Continue For
                Dim sText As String = Trim(arrField(i).Value)
                Dim bQuoted As Boolean = sText.Length >= 2 AndAlso sText.StartsWith("'") AndAlso sText.EndsWith("'")
                If bQuoted Then sText = Trim(sText.Substring(1, sText.Length - 2).Replace("''", "'"))
                If sText = "" OrElse UCase(sText) = "NULL" Then
                    arrField(i).Err = 1
                ElseIf arrField(i).bNum AndAlso Not IsNumeric(sText) Then
                    arrField(i).Err = 3
                Else
                    Dim dt As DataTable = ExecuteDataTable(nWhat, "SELECT [" & sTable & "].[" & arrField(i).Name & "] FROM [" & sTable & "] " & If(sWhere = "", "", "WHERE NOT (" & sWhere & ")"))
                    If dt IsNot Nothing Then
                        For Each row As DataRow In dt.Rows
                            If If(Not bQuoted AndAlso IsNumeric(row(0)), CDbl(row(0)) = Val(sText), String.Equals(row(0).ToString(), sText, StringComparison.OrdinalIgnoreCase)) Then arrField(i).Err = 2
                        Next
                    End If
                End If
                If arrField(i).Err <> 0 Then bOK = False
            Next
            Return bOK
        End Function

    End Class

End Namespace
