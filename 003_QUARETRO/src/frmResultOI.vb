' Shows and edits the open items linked to one result, whose number is in nResultNr. ShowData
' builds the four grid columns and calls ShowData1, which reads this result's rows from the
' ResultOI link table and looks up each linked open item to fill a grid row. cmd2 lets the user
' add links through frmSearch and then reloads the grid. cmd1 deletes the selected link by its
' hidden Nr. EnableB keeps the remove button enabled only while the grid has rows.
Option Strict Off
Option Explicit On
Public Class frmResultOI
    ''' <summary>
    ''' Read only through Val, so "12abc" queries ResultNr 12 and text with no leading digits
    ''' queries 0.
    ''' </summary>
    Public nResultNr As String
    ''' <summary>
    ''' Link table name, shared by the select, the delete and the IsItOkayToEnter and ExitOpenForms
    ''' calls.
    ''' </summary>
    Private m_sTable As String = "ResultOI"
    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub
    Private Sub cmd2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd2.Click
        Try
            ' Set before ShowDialog, together with the title suffix, so the search form opens in
            ' its link-open-item mode.
            frmSearch.m_sWhat = "frmResultOI"
            frmSearch.Text = frmSearch.Text & " - Link Open Item"
            frmSearch.ShowDialog()
            frmSearch.Dispose()
            ' Reloaded, so that a link just added carries its Nr, by which Remove deletes it.
            ShowData()
            EnableB()
        Catch ex As Exception
        End Try
    End Sub
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty
        Dim sSearch As String = String.Empty

        Try

            ' Selects every link row of this result, ordered by the link's own Nr.
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (ResultNr = " & Val(nResultNr) & ") "
            sSQL = sSQL & "ORDER By Nr;"

        Catch exp As Exception
        End Try
        CreateSQL = sSQL
    End Function
    Private Function CreateSQL1(ByVal sOINr As String) As String
        Dim sSQL As String = String.Empty
        Dim sSearch As String = String.Empty

        Try

            ' Fetches one open item by Nr; its OpenItem field fills the grid's Ref Nr column.
            sSQL = "SELECT Nr, Title, Responsible, OpenItem FROM [Open Item] "
            sSQL = sSQL & "WHERE (Nr = " & Val(sOINr) & ") "
            sSQL = sSQL & "ORDER By Nr;"

        Catch exp As Exception
        End Try
        CreateSQL1 = sSQL
    End Function
    ''' <summary>
    ''' Rebuilds arrGrdCol from empty on each call, one entry per grid column in display order;
    ''' ColumnFormat is never set, so those cells keep the default format.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next
        ReDim arrGrdCol(-1)
        Dim i As Integer = 0
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Ref Nr"
        arrGrdCol(i).ColumnDatafield = "RefNr"
        arrGrdCol(i).ColumnWidth = 80
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Title"
        arrGrdCol(i).ColumnDatafield = "Title"
        arrGrdCol(i).ColumnWidth = 320
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Responsible"
        arrGrdCol(i).ColumnDatafield = "Responsible"
        arrGrdCol(i).ColumnWidth = 150
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ReDim Preserve arrGrdCol(i)
        arrGrdCol(i).ColumnName = "Nr"
        arrGrdCol(i).ColumnDatafield = "Nr"
        ' Width 0 is raised to MinimumWidth in ShowData, and the column is hidden there.
        arrGrdCol(i).ColumnWidth = 0
        arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub
    Public Sub ShowData()
        Dim iCol As Short
        Dim oCol As DataGridViewTextBoxColumn = Nothing
        Dim token As String = String.Empty
        Dim sHeader As String = String.Empty

        Try
            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()
            LoadGridNames()
            ' The bound 3 must match the four entries of LoadGridNames; an extra entry would be
            ' ignored.
            For iCol = 0 To 3
                oCol = New DataGridViewTextBoxColumn

                With oCol
                    ' Looks up keys grd_col0 to grd_col3 under this form's name in the language
                    ' file; an empty value falls back to the default name.
                    sHeader = profile.ReadProfileString(Me.Name, "grd_col" & iCol, g_sFrmLngFile)
                    If sHeader = "" Then sHeader = arrGrdCol(iCol).ColumnName

                    .Name = arrGrdCol(iCol).ColumnName
                    .HeaderText = sHeader
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(iCol).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(iCol).ColumnAlignment
                    ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                    .Width = Math.Max(arrGrdCol(iCol).ColumnWidth, .MinimumWidth)
                End With
                grd.Columns.Add(oCol)
                ' Column 3 holds the link Nr that cmd1 deletes by, so it is kept out of view.
                If iCol = 3 Then
                    grd.Columns(iCol).Visible = False
                End If
            Next
            ShowData1()
            EnableB()
        Catch exp As Exception
        End Try
    End Sub
    Public Sub ShowData1()
        Dim rsMain As DataView = Nothing
        Dim rsMain1 As DataView = Nothing
        Dim iList As Boolean = False
        Dim iCount As Integer = 0
        Dim iInner As Integer = 0
        Dim lRowCount As Integer = 0
        Dim SqlB As String
        Dim SqlB_sub As String
        Dim token_d As String = String.Empty
        Dim text As String() = Nothing

        Try
            SqlB = CreateSQL()
            rsMain = BLLDF.ExecuteDataTable(1, SqlB).DefaultView
            If rsMain.Count <> 0 Then
                For iCount = 0 To rsMain.Count - 1
                    With rsMain
                        ' Runs one query per link. A link whose open item no longer exists returns
                        ' no rows and adds nothing to the grid.
                        SqlB_sub = CreateSQL1(rsMain.Item(iCount).Item("OINr").ToString)
                        rsMain1 = BLLDF.ExecuteDataTable(1, SqlB_sub).DefaultView
                        If rsMain1.Count <> 0 Then
                            For iInner = 0 To rsMain1.Count - 1
                                With rsMain1
                                    ' A Responsible of "" or "0" is shown blank; any other value
                                    ' is passed to Get4Combo with 6.
                                    If .Item(iInner).Item("Responsible").ToString <> "" And .Item(iInner).Item("Responsible").ToString <> "0" Then
                                        token_d = Get4Combo(.Item(iInner).Item("Responsible").ToString, 6)
                                    Else
                                        token_d = ""
                                    End If
                                    ' The array order must match the column order: OpenItem,
                                    ' Title, responsible, then the Nr of the link row from rsMain,
                                    ' not the open item's Nr.
                                    text = New String() {.Item(iInner).Item("OpenItem").ToString, .Item(iInner).Item("Title").ToString, token_d, rsMain.Item(iCount).Item("Nr").ToString}
                                    lRowCount = grd.Rows.Add(text)
                                End With
                            Next
                        End If
                    End With
                Next
            End If
            Exit Sub
        Catch exp As Exception
        Finally

        End Try
    End Sub
    Private Sub frmResultOI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        EnableB()
    End Sub
    Private Sub frmResultOI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowLabels(Me)
    End Sub
    Private Sub frmResultOI_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ShowData()
            ' Same check as EnableB, run after the first load.
            If grd.RowCount = 0 Then
                cmd1.Enabled = False
            Else
                cmd1.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd1.Click
        Dim token As String = String.Empty
        Dim bFound As Boolean
        Dim iNr As Integer
        Dim iInd As Integer
        Dim row As DataGridViewRow = New DataGridViewRow()
        Dim ind As Short = 0

        Try
            row = grd.CurrentRow
            ind = row.Index
            ' Read before the index test; with no current row, this access throws, the exception
            ' is caught, and nothing is deleted.
            iNr = grd.Item("Nr", ind).Value
            If Not ind < 0 Then
                If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                    token = iNr.ToString
                    ' The delete only runs when IsItOkayToEnter returns True for this link's Nr.
                    If (IsItOkayToEnter(m_sTable, token) = True) Then
                        Erase arrWhere
                        iInd = 0
                        ReDim arrWhere(iInd)
                        arrWhere(iInd).Name = "Nr"
                        ' Gives the single condition Nr = iNr, so for iNr 17 only the link row
                        ' with Nr 17 is deleted.
                        arrWhere(iInd).Value = " = " & iNr
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        grd.Rows.Remove(row)
                        ' The row above the removed one (or the new first row) is selected only
                        ' when two or more rows remain.
                        If grd.Rows.Count - 1 > 0 Then
                            ' With ind 0, Math.Max keeps the selection on the new first row
                            ' instead of index -1.
                            grd.Rows(Math.Max(ind - 1, 0)).Selected = True
                        End If
                        bFound = ExitOpenForms(m_sTable, token)
                    End If
                End If
            End If
            EnableB()
        Catch exp As Exception
        Finally
            bFound = ExitOpenForms(m_sTable, token)
        End Try
    End Sub
    ''' <summary>
    ''' Called after each load, add and remove, and on activation, so the remove button follows the
    ''' row count.
    ''' </summary>
    Private Sub EnableB()
        If grd.Rows.Count = 0 Then
            cmd1.Enabled = False
        Else
            cmd1.Enabled = True
        End If
    End Sub

End Class
