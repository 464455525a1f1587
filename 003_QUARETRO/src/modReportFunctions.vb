' Fills two Crystal Reports documents, Con25l and Adm02l, with header texts, labels, company
' details and rows, then previews or prints them. Each Show routine makes two passes over the
' report's formula fields. The first pass writes header lines read from CTF and fixed message
' texts. The second pass calls LoadReportArrays, fills Doc_Label_ fields from sReportVars or
' ShowReportLabels, and hands each field whose name starts with Co to SendValues. SendValues reads
' the current company's MLB001 row into the module-level dvTemp and matches the field name against
' CompanyVars. Only after the formulas are set is the caller's SQL run to supply the report's
' rows.
Imports mivelor.Functions
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Module modReportFunctions

    ''' <summary>
    ''' Holds the MLB001 rows from the latest SendValues call; each call overwrites it, and it is
    ''' read only there.
    ''' </summary>
    Private dvTemp As DataView

#Region " Crystal Reports functions "

#Region " Sub reports "


    ''' <summary>
    ''' Sets one formula field to a company detail. The current company's MLB001 row is queried
    ''' again on every call. CompanyVars is scanned by row: column 0 is a formula name and column 1
    ''' is the MLB001 column to read, and the first match wins. If there is no company row, no
    ''' matching name or any exception, the field keeps the text designed in the report.
    ''' </summary>
    Public Sub SendValues(ByVal fmla As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition)

        Try
            Dim sLabel As String = fmla.Name
            Dim sSQL As String

            sSQL = "SELECT "
            sSQL += "[MLB001].*"
            sSQL += "FROM [MLB001] "
            sSQL = sSQL & "WHERE ([MLB001].[Cpynum]=" & g_lCompanyNr & ")"
            dvTemp = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            ' With no company row there is nothing to index, so the formula is left untouched.
            If dvTemp.Count = 0 Then Exit Sub
            ' UBound(CompanyVars, 1) is the last index of the first dimension, so every row of the
            ' table is tried.
            For I As Integer = 0 To UBound(CompanyVars, 1)
                If sLabel = CompanyVars(I, 0) Then
                    Dim sTemp As String = dvTemp(0).Item(CompanyVars(I, 1)).ToString
                    ' The value becomes a Crystal string literal: it is wrapped in quotes and each
                    ' embedded quote is doubled, so 12"A is written as "12""A".
                    fmla.Text = ChrW(34) & Replace(sTemp, ChrW(34), ChrW(34) & ChrW(34)) & ChrW(34)
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the Con25l report and previews it when bPreview is True, otherwise prints it. sSQL1
    ''' is run exactly as given, and its rows become the report's data. Formula fields are filled
    ''' before the data is attached. A failure in either formula pass, or in preview or print, shows
    ''' message 45, closes and disposes the report, and returns.
    ''' </summary>
    Public Sub ShowEmployeesList(ByVal bPreview As Boolean, ByVal sSQL1 As String)
        Dim dt As New DataTable
        Dim dv As DataView
        Dim fmla As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim CLine1 As String = "CLine1"
        Dim CLine2 As String = "CLine2"
        Dim CLine3 As String = "CLine3"
        Dim CLine4 As String = "Cline4"
        Dim rpt As ReportDocument = New Con25l
        Dim sLabel As String
        Dim sTemp As String
        Dim sSQL As String

        ' Header lines data
        Try
            ' The local CLine variables start out holding the CTF codes they are looked up by; the
            ' texts found then overwrite them.
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & CLine1 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine2 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine3 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine4 & "')) "
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Rows are read by position 0 to 3, so a count from one to three throws on the missing
            ' row and lands in the Catch below. With zero rows, all four lines are blank.
            If dv.Count > 0 Then
                CLine1 = dv(0).Item("Text").ToString
                CLine2 = dv(1).Item("Text").ToString
                CLine3 = dv(2).Item("Text").ToString
                CLine4 = dv(3).Item("Text").ToString
            Else
                CLine1 = String.Empty
                CLine2 = String.Empty
                CLine3 = String.Empty
                CLine4 = String.Empty
            End If

            'Send the values to the report
            For Each fmla In rpt.DataDefinition.FormulaFields
                sLabel = fmla.Name
                Select Case sLabel
                    Case "val_Line_1"
                        sTemp = String.Empty
                        sTemp = CLine1
                    Case "val_Line_2"
                        sTemp = String.Empty
                        sTemp = CLine2
                    Case "val_Line_3"
                        sTemp = String.Empty
                        sTemp = CLine3
                    Case "val_Line_4"
                        sTemp = String.Empty
                        sTemp = CLine4
                    Case Else
                        sTemp = String.Empty
                End Select

                ' An empty text leaves the formula as designed in the report instead of writing an
                ' empty literal.
                If sTemp.Length > 0 Then
                    fmla.Text = ChrW(34) & sTemp & ChrW(34)
                End If

            Next

        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try

        Try
            ' LoadReportArrays runs before sReportVars and ShowReportLabels are read in this pass.
            LoadReportArrays()
            For Each fmla In rpt.DataDefinition.FormulaFields
                sLabel = fmla.Name
                ' Only names beginning with Doc_Label_ get label text. A label lookup that returns
                ' Nothing or throws yields an empty string, which leaves the field unchanged.
                If Left(sLabel, 10) = "Doc_Label_" Then
                    sTemp = String.Empty
                    Select Case sLabel
                        Case "Doc_Label_Title_01"
                            sTemp = sReportVars(0, 1)
                        Case Else
                            Try
                                sTemp = ShowReportLabels(sLabel, 1)
                                If sTemp Is Nothing Then
                                    sTemp = String.Empty
                                End If
                            Catch ex As Exception
                                sTemp = ""
                            End Try
                    End Select
                    If sTemp.Length > 0 Then
                        fmla.Text = ChrW(34) & sTemp & ChrW(34)
                    End If
                ElseIf Left(sLabel, 2) = "Co" Then 'these are for company details
                    ' Names starting with Co go to SendValues. The val_ fields from the first pass
                    ' match neither branch, so they are not touched again.
                    SendValues(fmla)
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try

        ' Send values in variables to the report
        sSQL = sSQL1
        ' This load has no Try of its own, so a failing sSQL1 query reaches the caller.
        dt = BLLDF.ExecuteDataTable(1, sSQL)
        ' This is the table name the report sees for the rows.
        dt.TableName = "Employees"
        rpt.SetDataSource(dt)

        ' Preview the report
        Try
            If bPreview Then
                frmPreview.Text = ""
                ' The preview form is shown modally. Disposing it after ShowDialog returns means
                ' the next use of frmPreview gets a fresh default instance.
                frmPreview.myCrystalReportViewer.ReportSource = rpt
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                ' Prints one copy, not collated; start and end page 0 prints every page.
                rpt.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try
        ' On the normal path the report is closed and disposed here, as it is on each handled
        ' failure above.
        rpt.Close()
        rpt.Dispose()
        rpt = Nothing
    End Sub

    ''' <summary>
    ''' Runs the same two-pass formula fill as ShowEmployeesList, on the Adm02l report, with extra
    ''' status and priority texts. The data is a DataSet. It holds the caller's sSQL1 rows as Open
    ''' Item, then TempOpenItem rows when bEmpOI is True, then Employees and StatusDefinition. The
    ''' Documents rows feed two subreports.
    ''' </summary>
    Public Sub ShowOpenItem(ByVal bPreview As Boolean, _
                            ByVal sSQL1 As String, _
                            ByVal bEmpOI As Boolean)

        Dim dt As New DataTable
        Dim ds As New DataSet("MyDataset")
        Dim dv As DataView
        Dim fmla As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim CLine1 As String = "CLine1"
        Dim CLine2 As String = "CLine2"
        Dim CLine3 As String = "CLine3"
        Dim CLine4 As String = "Cline4"
        Dim rpt As ReportDocument = New Adm02l
        Dim sLabel As String
        Dim sTemp As String
        Dim sSQL As String

        ' Header lines data
        Try
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & CLine1 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine2 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine3 & "') OR "
            sSQL = sSQL & "(Code = '" & CLine4 & "')) "
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv.Count > 0 Then
                CLine1 = dv(0).Item("Text").ToString
                CLine2 = dv(1).Item("Text").ToString
                CLine3 = dv(2).Item("Text").ToString
                CLine4 = dv(3).Item("Text").ToString
            Else
                CLine1 = String.Empty
                CLine2 = String.Empty
                CLine3 = String.Empty
                CLine4 = String.Empty
            End If

            'Send the values to the report
            For Each fmla In rpt.DataDefinition.FormulaFields
                sLabel = fmla.Name
                Select Case sLabel
                    Case "val_Line_1"
                        sTemp = String.Empty
                        sTemp = CLine1
                    Case "val_Line_2"
                        sTemp = String.Empty
                        sTemp = CLine2
                    Case "val_Line_3"
                        sTemp = String.Empty
                        sTemp = CLine3
                    Case "val_Line_4"
                        sTemp = String.Empty
                        sTemp = CLine4
                    ' These five texts come from ShowMessage by number. Like the header lines,
                    ' they are written only when non-empty.
                    Case "val_Status_Open"
                        sTemp = ShowMessage(456)
                    Case "val_Status_Closed"
                        sTemp = ShowMessage(455)
                    Case "val_H"
                        sTemp = ShowMessage(457)
                    Case "val_M"
                        sTemp = ShowMessage(459)
                    Case "val_L"
                        sTemp = ShowMessage(458)
                    Case Else
                        sTemp = String.Empty
                End Select

                If sTemp.Length > 0 Then
                    fmla.Text = ChrW(34) & sTemp & ChrW(34)
                End If

            Next

        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try

        Try
            LoadReportArrays()
            For Each fmla In rpt.DataDefinition.FormulaFields
                sLabel = fmla.Name
                If Left(sLabel, 10) = "Doc_Label_" Then
                    sTemp = String.Empty
                    Select Case sLabel
                        Case "Doc_Label_Title_05"
                            sTemp = sReportVars(42, 1)
                        Case "Doc_Label_CRno"
                            sTemp = sReportVars(120, 1)
                        Case "Doc_Label_Requestor"
                            sTemp = sReportVars(72, 1)
                            ' Strips colons from the requestor label, so "Requestor:" becomes
                            ' "Requestor". Replace removes every colon; the InStr test only skips
                            ' the call when there is none.
                            Dim Colon As Short = 0
                            Colon = InStr(sTemp, ":")
                            If Colon <> 0 Then
                                sTemp = Replace(sTemp, ":", "")
                            End If
                        Case Else
                            Try
                                sTemp = ShowReportLabels(sLabel, 1)
                                If sTemp Is Nothing Then
                                    sTemp = String.Empty
                                End If
                            Catch ex As Exception
                                sTemp = ""
                            End Try
                    End Select
                    If sTemp.Length > 0 Then
                        fmla.Text = ChrW(34) & sTemp & ChrW(34)
                    End If
                ElseIf Left(sLabel, 2) = "Co" Then 'these are for company details
                    SendValues(fmla)
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try

        ' Send values in variables to the report
        Try
            sSQL = sSQL1
            dt = BLLDF.ExecuteDataTable(1, sSQL)
            dt.TableName = "Open Item"
            ' Each table load below has its own Try. A failed query there is skipped silently, and
            ' the report then runs without that table's rows; without this main one there is no
            ' report.
            ds.Merge(dt, True, MissingSchemaAction.Add)
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        Finally
            ' Released in Finally so the next block starts from Nothing whether or not the merge
            ' succeeded.
            dt = Nothing
        End Try

        Try
            ' TempOpenItem rows are merged under the same name, Open Item, so they join the main
            ' query's table in ds. MissingSchemaAction.Add adds any columns that table lacks.
            If bEmpOI Then
                sSQL = "SELECT * FROM TempOpenItem"
                dt = BLLDF.ExecuteDataTable(1, sSQL)
                dt.TableName = "Open Item"
                ds.Merge(dt, True, MissingSchemaAction.Add)
            End If
        Catch ex As Exception
        Finally
            dt = Nothing
        End Try

        'Get the data for employees
        Try
            ' Each of these optional loads swallows its own exception, so a missing table only
            ' leaves the DataSet without it.
            dt = New DataTable
            sSQL = "SELECT * FROM Employees"
            dt = BLLDF.ExecuteDataTable(1, sSQL)
            dt.TableName = "Employees"
            ds.Merge(dt, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            dt = Nothing
        End Try

        'Get the data for status
        Try
            dt = New DataTable
            sSQL = "Select * from StatusDefinition"
            dt = BLLDF.ExecuteDataTable(1, sSQL)
            dt.TableName = "StatusDefinition"
            ds.Merge(dt, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            dt = Nothing
        End Try

        ' The DataSet is attached here, before the Documents query below runs.
        rpt.SetDataSource(ds)

        'Get the documents
        Try
            ' If the Documents query throws, dt is still this empty DataTable, so both subreports
            ' get an empty source rather than Nothing.
            dt = New DataTable
            sSQL = "SELECT * FROM Documents WHERE (Type = 2)"
            dt = BLLDF.ExecuteDataTable(1, sSQL)
            dt.TableName = "Documents"
            ds.Merge(dt, True, MissingSchemaAction.Add)
        Catch ex As Exception
        End Try

        ' Both subreports are handed the same Documents table directly, independent of the merge
        ' into ds above.
        rpt.Subreports.Item("adm02lb").SetDataSource(dt)
        rpt.Subreports.Item("OILink").SetDataSource(dt)

        dt = Nothing

        ' Preview the report
        Try
            If bPreview Then
                frmPreview.myCrystalReportViewer.ReportSource = rpt
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                ' Prints with the same arguments as ShowEmployeesList: one copy, every page.
                rpt.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            rpt.Close()
            rpt.Dispose()
            Exit Sub
        End Try
        ' On the normal path the report is closed and disposed here, after preview or printing.
        rpt.Close()
        rpt.Dispose()
        rpt = Nothing
    End Sub
#End Region


#End Region

End Module
