Imports inntactDeclares.innGlobal

''' <summary>
''' Dialog that shows where the company and inntact catalogs are and how many records each of 30
''' tables holds.
''' </summary>
Public Class frmDatabaseInfo

    ''' <summary>
    ''' Handles cmd0 and only closes the form.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        On Error Resume Next

        Me.Close()
    End Sub

    ''' <summary>
    ''' ShowLabels runs first so that the form's captions are set before ShowData fills the info
    ''' fields and both grids.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ShowLabels(Me)
        ShowData()
    End Sub

    ''' <summary>
    ''' Rebuilds the shared arrGrdCol array with two column definitions: index 0 is the table name
    ''' and index 1 is the record count. ShowData reads the array right after this call.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next

        Dim i As Integer

        ' Clearing the array first makes each ReDim Preserve grow it from empty, so a second call
        ' cannot keep stale entries.
        arrGrdCol = Nothing

        i = 0
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Table Name"
        arrGrdCol(i).ColumnDatafield = "Table Name"
        arrGrdCol(i).ColumnWidth = 200
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Records"
        arrGrdCol(i).ColumnDatafield = "Records"
        arrGrdCol(i).ColumnWidth = 100
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub ShowData()
        On Error Resume Next

        Dim strField As String
        Dim i As Integer
        Dim strSQL As String
        Dim dvView As DataView
        Dim nMax As Integer
        Dim nCount As Integer
        Dim strTable As String

        ' For Access, the catalog settings are file paths, so the file name and the folder go to
        ' separate fields. For other database types they are catalog names, and the server fills
        ' both location fields.
        If g_nDatabaseType = DatabaseType.Access Then
            info0.Text = F.GetFilename(g_sCompanyCatalog)
            info1.Text = F.GetPath(g_sCompanyCatalog)
            info2.Text = F.GetFilename(g_sInntactCatalog)
            info3.Text = F.GetPath(g_sInntactCatalog)
        Else
            info0.Text = g_sCompanyCatalog
            info1.Text = g_sServer
            info2.Text = g_sInntactCatalog
            info3.Text = g_sServer
        End If

        LoadGridNames()

        grd0.DataSource = Nothing
        grd1.DataSource = Nothing

        ' With two definitions, UBound is 1, so nMax is 2 and nGrdCols is 1. The loop runs for i =
        ' 0 and 1.
        nMax = UBound(arrGrdCol) + 1
        nGrdCols = UBound(arrGrdCol)
        If nMax = 0 Then nMax = 0
        For i = 0 To nMax - 1
            If i <= nGrdCols Then
                grd0.Columns.Add(arrGrdCol(i).ColumnName, arrGrdCol(i).ColumnName)
                grd0.Columns(i).Width = CInt(arrGrdCol(i).ColumnWidth)
                ' The header text is read from the language file under this form's name with keys
                ' such as grd0_col0. An empty result falls back to the definition's column name.
                strField = profile.ReadProfileString(Me.Name, "grd0_col" & i, g_sFrmLngFile)
                If strField = "" Then
                    strField = arrGrdCol(i).ColumnName
                End If
                grd0.Columns(i).HeaderText = strField
                grd0.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                grd0.Columns(i).DefaultCellStyle.Alignment = CType(arrGrdCol(i).ColumnAlignment, DataGridViewContentAlignment)


                grd1.Columns.Add(arrGrdCol(i).ColumnName, arrGrdCol(i).ColumnName)
                grd1.Columns(i).Width = CInt(arrGrdCol(i).ColumnWidth)
                strField = profile.ReadProfileString(Me.Name, "grd1_col" & i, g_sFrmLngFile)
                If strField = "" Then
                    strField = arrGrdCol(i).ColumnName
                End If
                grd1.Columns(i).HeaderText = strField
                grd1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                grd1.Columns(i).DefaultCellStyle.Alignment = CType(arrGrdCol(i).ColumnAlignment, DataGridViewContentAlignment)
            Else
                grd0.Columns(i).Visible = False
                grd1.Columns(i).Visible = False
            End If
        Next

        ' Reads tables 1 to 30 from GetTableNames. Each pass adds exactly one row, so Rows(i) is
        ' the row just added.
        For i = 0 To 29
            strTable = GetTableNames(1, i + 1)

            dvView = Nothing
            strField = ""
            ' This query fetches only one row, to learn the table's first column name for the
            ' counting query.
            strSQL = "SELECT TOP 1 * "
            strSQL = strSQL & "FROM [" & strTable & "] "
            dvView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
            strField = dvView.Table.Columns(0).ColumnName

            dvView = Nothing
            ' Selecting that column for every row and taking the view's Count gives the record
            ' count. For example, a table with 250 rows shows 250.
            strSQL = "SELECT [" & strTable & "].[" & strField & "] "
            strSQL = strSQL & "FROM [" & strTable & "] "
            dvView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
            nCount = 0
            nCount = dvView.Count

            grd0.Rows.Add()
            grd0.Rows(i).Cells(0).Value = strTable
            ' If the count query fails, dvView is still Nothing from the reset above, so the
            ' Records cell stays blank instead of showing 0.
            If Not dvView Is Nothing Then grd0.Rows(i).Cells(1).Value = nCount
        Next

    End Sub

End Class
