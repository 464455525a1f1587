' Builds two Crystal Reports, an open item report and a result report, and either previews or
' prints them. Each report uses rows from a caller-supplied SQL query plus fixed lookup tables.
' Both methods follow the same order: read the company text lines from CTF, set constant formulas
' to quoted strings, call LoadReportArrays and fill the Doc_Label_ formulas with translated text,
' merge query results into one DataSet, bind it, then show the report in frmPreview or send it to
' the printer. If the text setup, the label setup, the main query or the output fails, the method
' shows message 45, closes and disposes the report, and leaves; failures of lookup table queries
' are ignored. The report object is closed and disposed on every exit path.
Partial Module modReportFunctions
    ''' <summary>
    ''' Fills the Adm10l report with the rows of sSQL1 as table Open Item, plus Employees, Meeting
    ''' Type, StatusDefinition and a Documents subreport; bPreview True shows it in frmPreview,
    ''' False prints it.
    ''' </summary>
    Public Sub ShowOpenItemD(ByVal bPreview As Boolean, ByVal sSQL1 As String)
        Dim myReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myDataSet As System.Data.DataSet
        Dim myTempTable As New DataTable
        Dim myDataView As DataView
        Dim myFormula As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim sSQL As String
        Dim sTextFormula As String
        Dim sFormulaToCheck As String

        ' The four codes are first used as CTF keys in the query below and are then overwritten
        ' with the matching Text values, or with empty strings when nothing matches.
        Dim sCLine1 As String = "CLine1"
        Dim sCLine2 As String = "CLine2"
        Dim sCLine3 As String = "CLine3"
        Dim sCLine4 As String = "Cline4"

        myReport = New Adm10l
        myDataSet = New DataSet("MyDataset")

        'Code used for the Company Standard Text
        Try
            sSQL = "SELECT * FROM CTF " _
                 & "WHERE ((Code = '" & sCLine1 & "') OR (Code = '" & sCLine2 & "') " _
                 & "OR (Code = '" & sCLine3 & "') OR (Code = '" & sCLine4 & "')) "
            myDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView()
            ' Any non-zero count is read as four rows: with one to three matches, one of the Item
            ' calls throws and the Catch below shows message 45 and abandons the report.
            If myDataView.Count > 0 Then
                sCLine1 = myDataView.Item(0)("Text").ToString()
                sCLine2 = myDataView.Item(1)("Text").ToString()
                sCLine3 = myDataView.Item(2)("Text").ToString()
                sCLine4 = myDataView.Item(3)("Text").ToString()
            Else
                sCLine1 = String.Empty
                sCLine2 = String.Empty
                sCLine3 = String.Empty
                sCLine4 = String.Empty
            End If

            ' Sets constant formulas by name: the four line formulas take My.Settings values, and
            ' the priority and status formulas take messages 407 to 409, 404 and 405; any other
            ' name gets an empty string and is left unchanged.
            For Each myFormula In myReport.DataDefinition.FormulaFields
                sTextFormula = myFormula.Name
                Select Case sTextFormula
                    Case "val_Line_1"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = My.Settings.Line1
                    Case "val_Line_2"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = My.Settings.Line2
                    Case "val_Line_3"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = My.Settings.Line3
                    Case "val_Line_4"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = My.Settings.Line4
                    Case "Val_Priority_Hi"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(407)
                    Case "Val_Priority_Med"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(408)
                    Case "Val_Priority_Low"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(409)
                    Case "Val_Status_Open"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(404)
                    Case "Val_Status_Closed"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(405)
                    Case Else
                        sFormulaToCheck = String.Empty
                End Select

                ' Wrapping in Chr(34) turns the text into a Crystal string literal, so a value
                ' Open becomes the formula text "Open"; an empty value keeps the formula as
                ' designed in the report.
                If sFormulaToCheck.Length > 0 Then
                    myFormula.Text = Chr(34) & sFormulaToCheck & Chr(34)
                End If
            Next

        Catch exc As Exception
            ' Any failure in the text setup ends here, and the report is released before leaving
            ' because nothing later runs.
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try

        'Code used for the Translated labels
        Try
            ' Runs before the loop, which reads sReportVars(n, 1) for the title and two column
            ' labels.
            LoadReportArrays()

            For Each myFormula In myReport.DataDefinition.FormulaFields
                sTextFormula = myFormula.Name
                ' The length 10 matches Doc_Label_ exactly; names that start with Co instead go to
                ' SendValues, and all other formulas are left alone.
                If Left(sTextFormula, 10) = "Doc_Label_" Then
                    sFormulaToCheck = String.Empty
                    Select Case sTextFormula
                        Case "Doc_Label_Title_06"
                            sFormulaToCheck = sReportVars(52, 1)
                        Case "Doc_Label_MPosition"
                            sFormulaToCheck = sReportVars(96, 1)
                        Case "Doc_Label_RespPrep"
                            sFormulaToCheck = sReportVars(97, 1)
                        Case Else
                            ' A failed lookup or a Nothing result becomes an empty string, so one
                            ' missing label does not abort the report and that formula keeps its
                            ' design text.
                            Try
                                sFormulaToCheck = ShowReportLabels(sTextFormula, 1)
                                If sFormulaToCheck Is Nothing Then sFormulaToCheck = String.Empty
                            Catch objError As Exception
                                sFormulaToCheck = ""
                            End Try
                    End Select
                    If sFormulaToCheck.Length > 0 Then
                        myFormula.Text = Chr(34) & sFormulaToCheck & Chr(34)
                    End If
                ElseIf Left(sTextFormula, 2) = "Co" Then
                    SendValues(myFormula)
                End If
            Next
        Catch exc As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try

        Try
            ' sSQL1 is run as given; the table is renamed to Open Item before Merge so the DataSet
            ' holds it under the name the report looks it up by.
            sSQL = sSQL1
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Open Item"
            ' Without the rows of this main query there is no report.
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exp As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        Finally
            ' Finally also runs after the Exit Sub in the Catch, so the variable is cleared on
            ' both paths.
            myTempTable = Nothing
        End Try

        ' Lookup tables are optional: an exception here is swallowed, the table is missing from
        ' the DataSet, and the report is still bound and shown.
        Try
            myTempTable = New DataTable
            sSQL = "SELECT * FROM Employees"
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Employees"
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exp As Exception
        Finally
            myTempTable = Nothing
        End Try

        Try
            myTempTable = New DataTable
            sSQL = "SELECT * FROM [Meeting Type]"
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Meeting Type"
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exc As Exception
        Finally
            myTempTable = Nothing
        End Try

        Try
            myTempTable = New DataTable
            sSQL = "Select * from StatusDefinition"
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "StatusDefinition"
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exp As Exception
        Finally
            myTempTable = Nothing
        End Try

        ' Binding happens only after every table is merged, so the report sees the main rows and
        ' whichever lookup tables loaded.
        myReport.SetDataSource(myDataSet)

        Try
            ' If the Documents query throws, myTempTable is still the empty table created here, so
            ' the documentPath subreport gets an empty table instead of Nothing.
            myTempTable = New DataTable
            sSQL = "SELECT * FROM Documents WHERE (Type = 2)"
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Documents"
        Catch error_t As Exception
        End Try

        ' The documentPath subreport gets its own data source, separate from the main DataSet
        ' bound above.
        myReport.Subreports.Item("documentPath").SetDataSource(myTempTable)

        myTempTable = Nothing

        Try
            ' ShowDialog blocks until the preview is closed, so the report is disposed only after
            ' the user is done with it; PrintToPrinter asks for one uncollated copy with start and
            ' end page 0, which Crystal treats as all pages.
            If bPreview Then
                frmPreview.myCrystalReportViewer.ReportSource = myReport
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                myReport.PrintToPrinter(1, False, 0, 0)
            End If
        Catch exc As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try

        ' Normal exit: Close and Dispose release the report, as every error path above also does.
        myReport.Close()
        myReport.Dispose()
        myReport = Nothing

    End Sub

    ''' <summary>
    ''' Same flow as ShowOpenItemD with the Con06l report: rows of sSQL1 become table Result, only
    ''' Employees is added as a lookup table, and there is no subreport.
    ''' </summary>
    Public Sub ShowResult(ByVal bPreview As Boolean, ByVal sSQL1 As String)
        Dim myReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myDataSet As DataSet
        Dim myTempTable As New DataTable
        Dim myDataView As DataView
        Dim myFormula As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim sSQL As String
        Dim sTextFormula As String
        Dim sFormulaToCheck As String

        Dim sCLine1 As String = "CLine1"
        Dim sCLine2 As String = "CLine2"
        Dim sCLine3 As String = "CLine3"
        Dim sCLine4 As String = "Cline4"

        myReport = New Con06l
        myDataSet = New DataSet("MyDataset")

        'Code used for the Company Standard Text
        Try
            ' ORDER BY Code fixes which of the matching rows goes into which variable; as in
            ' ShowOpenItemD, exactly four rows are expected when any match.
            sSQL = "SELECT * FROM CTF " _
                 & "WHERE ((Code = '" & sCLine1 & "') OR (Code = '" & sCLine2 & "') " _
                 & "OR (Code = '" & sCLine3 & "') OR (Code = '" & sCLine4 & "')) " _
                 & "ORDER BY Code"
            myDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView()
            If myDataView.Count > 0 Then
                sCLine1 = myDataView.Item(0)("Text").ToString()
                sCLine2 = myDataView.Item(1)("Text").ToString()
                sCLine3 = myDataView.Item(2)("Text").ToString()
                sCLine4 = myDataView.Item(3)("Text").ToString()
            Else
                sCLine1 = String.Empty
                sCLine2 = String.Empty
                sCLine3 = String.Empty
                sCLine4 = String.Empty
            End If

            ' Here the four line formulas take the CTF text read above, so when no CTF rows match
            ' they stay as designed in the report; val_High, val_Medium and val_Low take messages
            ' 407 to 409.
            For Each myFormula In myReport.DataDefinition.FormulaFields
                sTextFormula = myFormula.Name
                Select Case sTextFormula
                    Case "val_Line_1"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = sCLine1
                    Case "val_Line_2"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = sCLine2
                    Case "val_Line_3"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = sCLine3
                    Case "val_Line_4"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = sCLine4
                    Case "val_High"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(407)
                    Case "val_Medium"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(408)
                    Case "val_Low"
                        sFormulaToCheck = String.Empty
                        sFormulaToCheck = ShowMessage(409)
                    Case Else
                        sFormulaToCheck = String.Empty
                End Select

                If sFormulaToCheck.Length > 0 Then
                    myFormula.Text = Chr(34) & sFormulaToCheck & Chr(34)
                End If
            Next

        Catch exc As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try

        'Code used for the Translated labels
        Try
            LoadReportArrays()

            ' Only the title and OI number labels come from sReportVars; other Doc_Label_ formulas
            ' go through ShowReportLabels with the same empty-string fallback.
            For Each myFormula In myReport.DataDefinition.FormulaFields
                sTextFormula = myFormula.Name
                If Left(sTextFormula, 10) = "Doc_Label_" Then
                    sFormulaToCheck = String.Empty
                    Select Case sTextFormula
                        Case "Doc_Label_Title_07"
                            sFormulaToCheck = sReportVars(62, 1)
                        Case "Doc_Label_OINmbr"
                            sFormulaToCheck = sReportVars(121, 1)
                        Case Else
                            Try
                                sFormulaToCheck = ShowReportLabels(sTextFormula, 1)
                                If sFormulaToCheck Is Nothing Then sFormulaToCheck = String.Empty
                            Catch objError As Exception
                                sFormulaToCheck = ""
                            End Try
                    End Select
                    If sFormulaToCheck.Length > 0 Then
                        myFormula.Text = Chr(34) & sFormulaToCheck & Chr(34)
                    End If
                ElseIf Left(sTextFormula, 2) = "Co" Then
                    SendValues(myFormula)
                End If
            Next
        Catch exc As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try
        'End of translated label code

        Try
            ' The caller's query becomes the Result table; a failure here aborts the report like
            ' the earlier setup steps.
            sSQL = sSQL1
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Result"
            ' Without the rows of this main query there is no report.
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exp As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        Finally
            myTempTable = Nothing
        End Try

        ' Employees is optional here as well; a failed query leaves it out and the report is still
        ' bound.
        Try
            myTempTable = New DataTable
            sSQL = "SELECT * FROM Employees"
            myTempTable = BLLDF.ExecuteDataTable(1, sSQL)
            myTempTable.TableName = "Employees"
            myDataSet.Merge(myTempTable, True, MissingSchemaAction.Add)
        Catch exp As Exception
        Finally
            myTempTable = Nothing
        End Try

        ' Bound once, after both tables are merged.
        myReport.SetDataSource(myDataSet)

        Try
            ' Output works as in ShowOpenItemD: a modal preview followed by disposing the form, or
            ' one printed copy of all pages.
            If bPreview Then
                frmPreview.myCrystalReportViewer.ReportSource = myReport
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                myReport.PrintToPrinter(1, False, 0, 0)
            End If
        Catch exc As Exception
            MsgBox(ShowMessage(45), vbOKOnly + vbInformation, g_sAppTitle)
            myReport.Close()
            myReport.Dispose()
            Exit Sub
        End Try

        ' Reached only when output succeeded; the error paths release the report themselves.
        myReport.Close()
        myReport.Dispose()
        myReport = Nothing

    End Sub

End Module
