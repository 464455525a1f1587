''' <summary>
''' File > Company Information: shows and edits the company's record in MLB001 (number
''' g_lCompanyNr), whose columns fill the company formulas of the reports (SendValues,
''' CompanyVars).
''' </summary>
Public Class frmCompanyInfo
    ''' <summary>
    ''' False unless Load finds the company's row; cmd0 then inserts instead of updating.
    ''' </summary>
    Private m_bFound As Boolean

    ''' <summary>
    ''' A new array on each call; its order must match rows 0 to 7 of CompanyVars.
    ''' </summary>
    Private Function Fields() As TextBox()
        Return New TextBox() {txt0, txt1, txt2, txt3, txt4, txt5, txt6, txt7}
    End Function

    Private Sub frmCompanyInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dvTemp As DataView
        Dim i As Integer
        ShowLabels(Me)
        ' CompanyVars column 1 names the MLB001 column of each report formula, in txt0 to txt7 order.
        LoadReportArrays()
        Try
            ' When the query fails, the returned Nothing throws here, the empty Catch swallows it,
            ' and the fields stay blank with m_bFound False.
            dvTemp = BLLDF.ExecuteDataTable(0, "SELECT [MLB001].* FROM [MLB001] WHERE ([MLB001].[Cpynum]=" & g_lCompanyNr & ")").DefaultView
            m_bFound = dvTemp.Count > 0
            If m_bFound Then
                For i = 0 To Fields.Length - 1
                    Fields(i).Text = dvTemp(0).Item(CompanyVars(i, 1)).ToString
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim i As Integer
        Try
            arrField = Nothing
            For i = 0 To Fields.Length - 1
                ReDim Preserve arrField(i)
                arrField(i).Name = CompanyVars(i, 1)
                arrField(i).Value = "'" & F.CheckForQuote(Trim(Fields(i).Text)) & "'"
            Next
            If m_bFound Then
                ReDim arrWhere(0)
                arrWhere(0).Name = "Cpynum"
                ' The where value carries its own operator, as arrWhere expects.
                arrWhere(0).Value = " = " & g_lCompanyNr
                BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
            Else
                ' After the loop i equals the field count, 8, so the array grows to 10 entries:
                ' index 8 takes Cpynum and 9 takes Cpymdb.
                ReDim Preserve arrField(i + 1)
                arrField(i).Name = "Cpynum"
                arrField(i).Value = CStr(g_lCompanyNr)
                arrField(i + 1).Name = "Cpymdb"
                arrField(i + 1).Value = "'" & F.CheckForQuote(g_sCompanyCatalog) & "'"
                BLLDF.AddData(0, arrField, "MLB001")
            End If
            ' arrField and arrWhere are shared, so they are cleared for the next caller.
            arrField = Nothing
            arrWhere = Nothing
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

End Class
