' Builds Crystal task reports and either previews them or prints them. ShowTask fills report
' Adm06p and ShowTaskD fills Adm07l, and both follow the same order of steps. Each first sets
' footer formula fields from four CTF text rows and sets status or priority captions from
' ShowMessage. It then sets the Doc_Label_ formula fields from report labels and passes fields
' whose names start with Co to SendValues. Finally it runs the caller's SQL into a table named
' Task, merges all Employees rows, binds the dataset, and either opens frmPreview modally or
' prints; ShowTaskD also binds Type 4 Documents rows to its documentPath subreport.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.SqlClient
Imports System.Math


Partial Module modReportFunctions

    ''' <summary>
    ''' bPreview picks the modal preview form over direct printing, and the rows returned by sSQL1
    ''' become the Task table of the bound dataset.
    ''' </summary>
    Public Sub ShowTask(ByVal bPreview As Boolean, ByVal sSQL1 As String)

        Dim crxAdm06 As ReportDocument
        Dim ds As DataSet
        Dim dtb As DataTable = New DataTable
        ds = New DataSet("MyDataset")
        Dim dtv As DataView
        Dim crxFormulaField As FormulaFieldDefinition
        Dim strTable As String
        Dim sLabel As String
        ' The four CLine values start as the CTF codes to query and are then overwritten with each
        ' matching row's Text, or with empty strings when no rows match.
        Dim sCLine1 As String = "CLine1"
        Dim sCLine2 As String = "CLine2"
        Dim sCLine3 As String = "CLine3"
        Dim sCLine4 As String = "Cline4"

        crxAdm06 = New Adm06p

        'Get footer line data
        Try
            Dim sSQL As String
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & sCLine1 & "') OR (Code = '" & sCLine2 & "') OR " & _
                    "(Code = '" & sCLine3 & "') OR (Code = '" & sCLine4 & "')) ORDER BY Code"
            dtv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Rows are read by position after sorting by Code, so row 0 feeds val_Line_1 and so
            ' on. If the query returns one to three rows, indexing a missing row throws, and the
            ' catch shows message 45 and abandons the report.
            If dtv.Count > 0 Then
                sCLine1 = dtv(0).Item("Text").ToString
                sCLine2 = dtv(1).Item("Text").ToString
                sCLine3 = dtv(2).Item("Text").ToString
                sCLine4 = dtv(3).Item("Text").ToString
            Else
                sCLine1 = String.Empty
                sCLine2 = String.Empty
                sCLine3 = String.Empty
                sCLine4 = String.Empty
            End If
            'Now for footer formula fields - Field names Must match the code names in CTF to make this work
            For Each crxFormulaField In crxAdm06.DataDefinition.FormulaFields
                ' Only the names listed below get text; any other name leaves sLabel empty, so
                ' that formula keeps the text designed into the report.
                strTable = crxFormulaField.Name
                Select Case strTable
                    Case "val_Line_1"
                        'Line 1
                        sLabel = String.Empty
                        sLabel = sCLine1
                    Case "val_Line_2"
                        'Line 2
                        sLabel = String.Empty
                        sLabel = sCLine2
                    Case "val_Line_3"
                        'Line 3
                        sLabel = String.Empty
                        sLabel = sCLine3
                    Case "val_Line_4"
                        'Line 4
                        sLabel = String.Empty
                        sLabel = sCLine4
                    Case "val_High"
                        'Priority Code
                        sLabel = String.Empty
                        sLabel = ShowMessage(457)
                    Case "val_Medium"
                        'Priority Code
                        sLabel = String.Empty
                        sLabel = ShowMessage(459)
                    Case "val_Low"
                        'Priority Code
                        sLabel = String.Empty
                        sLabel = ShowMessage(458)
                    Case Else
                        sLabel = String.Empty
                End Select
                If sLabel.Length > 0 Then
                    ' Chr(34) wraps the text in double quotes so Crystal reads the formula as a
                    ' string literal; for example, a footer text of Main Office becomes "Main
                    ' Office" with the quotes.
                    crxFormulaField.Text = Chr(34) & sLabel & Chr(34)
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            crxAdm06.Close()
            crxAdm06.Dispose()
            Exit Sub
        End Try

        'Now for field labels
        Try
            ' LoadReportArrays runs before the loop, so sReportVars is filled when the title
            ' caption reads element (74, 1).
            Call LoadReportArrays()
            'Now for formula fields - Field names Must match the code names in CTF to make this work
            For Each crxFormulaField In crxAdm06.DataDefinition.FormulaFields
                strTable = crxFormulaField.Name
                ' Names starting with the ten characters Doc_Label_ are captions, other names
                ' starting with Co go to SendValues, and all remaining fields are left unchanged.
                If Left(strTable, 10) = "Doc_Label_" Then
                    sLabel = String.Empty
                    Select Case strTable
                        Case "Doc_Label_Title_09"
                            sLabel = sReportVars(74, 1)
                        Case Else
                            ' If the lookup for one label fails or returns Nothing, that label
                            ' becomes an empty string, so the field keeps its design text and the
                            ' loop moves on to the next field.
                            Try
                                sLabel = ShowReportLabels(strTable, 1)
                                If sLabel Is Nothing Then
                                    sLabel = String.Empty
                                End If
                            Catch ex As Exception
                                sLabel = ""
                            End Try
                    End Select
                    If sLabel.Length > 0 Then
                        crxFormulaField.Text = Chr(34) & sLabel & Chr(34)
                    End If
                Else
                    If Left(strTable, 2) = "Co" Then
                        'send company values
                        Call SendValues(crxFormulaField)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            crxAdm06.Close()
            crxAdm06.Dispose()
            Exit Sub
        End Try

        Try
            Dim sSQl As String
            sSQl = sSQL1
            ' sSQL1 is run exactly as the caller passed it. A failure shows message 45 and
            ' abandons the report.
            dtb = BLLDF.ExecuteDataTable(1, sSQl)
            dtb.TableName = "Task"
            ' Merge with MissingSchemaAction.Add copies both the schema and the rows into ds, so
            ' the dataset holds the result as a table named Task.
            ds.Merge(dtb, True, MissingSchemaAction.Add)
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            crxAdm06.Close()
            crxAdm06.Dispose()
            Exit Sub
        Finally
            ' Clearing dtb only drops the local reference; the merged copy stays in ds.
            dtb = Nothing
        End Try
        'Now Fetch info for employees
        Try
            ' Any failure while loading Employees is swallowed, so the report is still shown, just
            ' without that table.
            dtb = New DataTable
            Dim sSQl As String
            sSQl = "SELECT * FROM Employees"
            dtb = BLLDF.ExecuteDataTable(1, sSQl)
            dtb.TableName = "Employees"
            ds.Merge(dtb, True, MissingSchemaAction.Add)
        Catch ex As Exception

        Finally
            dtb = Nothing
        End Try

        ' The data source is set only after both merges, so the report receives Task and, if it
        ' loaded, Employees.
        crxAdm06.SetDataSource(ds)

        Try
            ' In preview mode the viewer form is shown modally and disposed once it closes.
            ' Otherwise PrintToPrinter sends one uncollated copy, and start and end pages of 0
            ' mean every page.
            If bPreview Then
                frmPreview.myCrystalReportViewer.ReportSource = crxAdm06
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                crxAdm06.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            crxAdm06.Close()
            crxAdm06.Dispose()
            Exit Sub
        End Try
        ' On success the report is closed and disposed here, just as each failure branch above
        ' does before it exits.
        crxAdm06.Close()
        crxAdm06.Dispose()
        crxAdm06 = Nothing
    End Sub

    ''' <summary>
    ''' Follows the same flow as ShowTask for the Adm07l report, but uses open and closed captions
    ''' instead of priorities and also fills a documents subreport.
    ''' </summary>
    Public Sub ShowTaskD(ByVal bPreview As Boolean, ByVal sSQL1 As String)

        Dim crxAdm07 As ReportDocument
        Dim ds As DataSet
        Dim dtb As DataTable = New DataTable
        ds = New DataSet("MyDataset")
        Dim dtv As DataView
        Dim crxFormulaField As FormulaFieldDefinition
        Dim strTable As String
        Dim sLabel As String
        Dim sCLine1 As String = "CLine1"
        Dim sCLine2 As String = "CLine2"
        Dim sCLine3 As String = "CLine3"
        Dim sCLine4 As String = "Cline4"

        crxAdm07 = New Adm07l

        'Get footer line data
        Try
            Dim sSQL As String
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & sCLine1 & "') OR (Code = '" & sCLine2 & "') OR " & _
                    "(Code = '" & sCLine3 & "') OR (Code = '" & sCLine4 & "')) "
            ' Without an ORDER BY, rows are taken in whatever order the query returns them. Fewer
            ' than four rows throw into the catch that shows message 45.
            dtv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dtv.Count > 0 Then
                sCLine1 = dtv(0).Item("Text").ToString
                sCLine2 = dtv(1).Item("Text").ToString
                sCLine3 = dtv(2).Item("Text").ToString
                sCLine4 = dtv(3).Item("Text").ToString
            Else
                sCLine1 = String.Empty
                sCLine2 = String.Empty
                sCLine3 = String.Empty
                sCLine4 = String.Empty
            End If
            'Now for footer formula fields - Field names Must match the code names in CTF to make this work
            For Each crxFormulaField In crxAdm07.DataDefinition.FormulaFields
                strTable = crxFormulaField.Name
                Select Case strTable
                    Case "val_Line_1"
                        'Line 1
                        sLabel = String.Empty
                        sLabel = sCLine1
                    Case "val_Line_2"
                        'Line 2
                        sLabel = String.Empty
                        sLabel = sCLine2
                    Case "val_Line_3"
                        'Line 3
                        sLabel = String.Empty
                        sLabel = sCLine3
                    Case "val_Line_4"
                        'Line 4
                        sLabel = String.Empty
                        sLabel = sCLine4
                    ' val_Open and val_Closed take their captions from messages 456 and 455.
                    Case "val_Open"
                        sLabel = String.Empty
                        sLabel = ShowMessage(456)
                    Case "val_Closed"
                        sLabel = String.Empty
                        sLabel = ShowMessage(455)
                    Case Else
                        sLabel = String.Empty
                End Select
                If sLabel.Length > 0 Then
                    crxFormulaField.Text = Chr(34) & sLabel & Chr(34)
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        'Now for field labels
        Try
            Call LoadReportArrays()
            'Now for formula fields - Field names Must match the code names in CTF to make this work
            For Each crxFormulaField In crxAdm07.DataDefinition.FormulaFields
                strTable = crxFormulaField.Name
                If Left(strTable, 10) = "Doc_Label_" Then
                    sLabel = String.Empty
                    Select Case strTable
                        ' The title for this report comes from sReportVars(81, 1), which the
                        ' LoadReportArrays call above has filled.
                        Case "Doc_Label_Title_10"
                            sLabel = sReportVars(81, 1)
                        Case Else
                            Try
                                sLabel = ShowReportLabels(strTable, 1)
                                If sLabel Is Nothing Then
                                    sLabel = String.Empty
                                End If
                            Catch ex As Exception
                                sLabel = ""
                            End Try
                    End Select
                    If sLabel.Length > 0 Then
                        crxFormulaField.Text = Chr(34) & sLabel & Chr(34)
                    End If
                Else
                    If Left(strTable, 2) = "Co" Then
                        'send company values
                        Call SendValues(crxFormulaField)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Try
            Dim sSQl As String
            sSQl = sSQL1
            dtb = BLLDF.ExecuteDataTable(1, sSQl)
            dtb.TableName = "Task"
            ds.Merge(dtb, True, MissingSchemaAction.Add)
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            crxAdm07.Close()
            crxAdm07.Dispose()
            Exit Sub
        Finally
            dtb = Nothing
        End Try
        'Now Fetch info for employees
        Try
            dtb = New DataTable
            Dim sSQl As String
            sSQl = "SELECT * FROM Employees"
            dtb = BLLDF.ExecuteDataTable(1, sSQl)
            dtb.TableName = "Employees"
            ds.Merge(dtb, True, MissingSchemaAction.Add)
        Catch ex As Exception

        Finally
            dtb = Nothing
        End Try

        crxAdm07.SetDataSource(ds)

        Try
            'Need to Add Document to Report
            dtb = New DataTable
            Dim sSQl As String
            sSQl = "SELECT * FROM Documents WHERE (Type = 4)"
            dtb = BLLDF.ExecuteDataTable(1, sSQl)
            dtb.TableName = "Documents"
        Catch ex As Exception

        End Try
        ' The documentPath subreport gets its own data source, separate from the main dataset
        ' bound above.
        crxAdm07.Subreports.Item("documentPath").SetDataSource(dtb)
        dtb = Nothing
        Try
            If bPreview Then
                frmPreview.myCrystalReportViewer.ReportSource = crxAdm07
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                crxAdm07.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try
        crxAdm07 = Nothing
    End Sub
End Module
