' Builds and outputs two Crystal Reports documents, a result-detail report and a meeting report.
' Both Subs follow the same order. They read four CTF texts for the header box and put localized
' messages into fixed formula fields. They then call LoadReportArrays before filling the
' Doc_Label_ fields and pass "Co" fields to SendValues. Last, they merge query results into one
' DataSet, bind it, and either preview it in frmPreview or print it. A failure in a required step
' shows message 45 and leaves the Sub, while optional tables are skipped silently.
Partial Module modReportFunctions
	#Region "Logistics"

	''' <summary>
	''' bPreview chooses the viewer over the printer, and sSQL1 is run as given, with its rows
	''' becoming the "Result" table the report binds to.
	''' </summary>
	Public Sub ShowResultD(ByVal bPreview As Boolean, ByVal sSQL1 As String)
		Dim XPRep As CrystalDecisions.CrystalReports.Engine.ReportDocument
		Dim myData As New DataSet("MyDataset")
		Dim myTable As New DataTable
		Dim xSQL As String
		Dim xTable As String
		Dim dvCtfLines As DataView
		Dim xSort As String
		Dim FML As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
		' These start out as the CTF codes used in the query and are then overwritten with the
		' matching Text values, or with empty strings when no row matches.
		Dim sLine1 As String = "CLine1"
		Dim sLine2 As String = "CLine2"
		Dim sLine3 As String = "CLine3"
		Dim sLine4 As String = "Cline4"

		XPRep = New Con07p()

		Try
			'First Set lower box in Report Header
			xSQL = "SELECT * FROM CTF WHERE (" & _
				"(Code = '" & sLine1 & "') OR (" & _
				"Code = '" & sLine2 & "') OR (" & _
				"Code = '" & sLine3 & "') OR (" & _
				"Code = '" & sLine4 & "')) ORDER BY Code"
			dvCtfLines = BLLDF.ExecuteDataTable(1, xSQL).DefaultView
			' Rows are taken by position after ORDER BY Code, so sLine1 receives the text of the
			' lowest code. If fewer than four rows come back, the index throws and the Catch below
			' shows message 45 and ends the Sub.
			If dvCtfLines.Count > 0 Then
				sLine1 = dvCtfLines(0).Item("Text").ToString
				sLine2 = dvCtfLines(1).Item("Text").ToString
				sLine3 = dvCtfLines(2).Item("Text").ToString
				sLine4 = dvCtfLines(3).Item("Text").ToString
			Else
				sLine1 = String.Empty
				sLine2 = String.Empty
				sLine3 = String.Empty
				sLine4 = String.Empty
			End If

			' Each formula field is matched by name. A field whose name matches no case leaves
			' xSort empty, so it keeps the formula designed into the report.
			For Each FML In XPRep.DataDefinition.FormulaFields
				xTable = FML.Name
				xSort = String.Empty
				Select Case xTable
					Case "val_Line_1"
						xSort = sLine1
					Case "val_Line_2"
						xSort = sLine2
					Case "val_Line_3"
						xSort = sLine3
					Case "val_Line_4"
						xSort = sLine4

					Case "val_ReqEntered"
						xSort = modLanguage.ShowMessage(460)

					Case "val_High"
						xSort = modLanguage.ShowMessage(407)
					Case "val_Medium"
						xSort = modLanguage.ShowMessage(408)
					Case "val_Low"
						xSort = modLanguage.ShowMessage(409)
					Case Else
						xSort = String.Empty
				End Select
				' The quotes turn the text into a Crystal string literal, so a message such as Low
				' becomes the formula "Low".
				If xSort.Length > 0 Then FML.Text = """" & xSort & """"
			Next
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			XPRep.Close()
			XPRep.Dispose()
			Exit Sub
		End Try

		Try  'Set header for languages
			' LoadReportArrays has to run first, because sReportVars is read inside the loop
			' below.
			LoadReportArrays()

			For Each FML In XPRep.DataDefinition.FormulaFields
				xTable = FML.Name
				' Left(xTable, 10) tests for the ten-character prefix "Doc_Label_". Title_08 is
				' the one label taken straight from sReportVars(73, 1) instead of from
				' ShowReportLabels.
				If Left(xTable, 10) = "Doc_Label_" Then
					xSort = String.Empty
					Select Case xTable
						Case "Doc_Label_Title_08"   ' Special Case
							xSort = sReportVars(73, 1)
						Case Else
							' The inner Try keeps a failing label lookup from aborting the loop;
							' that field then keeps its design-time text.
							Try
								xSort = modMiscFunction01.ShowReportLabels(xTable, 1)
								If xSort Is Nothing Then xSort = String.Empty
							Catch ex As Exception
								xSort = ""
							End Try
					End Select
					If xSort.Length > 0 Then FML.Text = """" & xSort & """"

				ElseIf Left(xTable, 2) = "Co" Then
					' Fields whose names start with "Co" are passed whole to SendValues, which is
					' responsible for setting them.
					SendValues(FML)

				End If
			Next
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			XPRep.Close()
			XPRep.Dispose()
			Exit Sub
		End Try

		' Load errors are swallowed in the blocks below, so the report still runs without the
		' missing table; without the main one there is no report.
		Try
			xSQL = sSQL1
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Result"
			' Merge with MissingSchemaAction.Add adds the table with its schema under the name set
			' just before. The report's tables are matched by these names.
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			XPRep.Close()
			XPRep.Dispose()
			Exit Sub
		Finally
			myTable = Nothing
		End Try

		Try
			xSQL = "SELECT * FROM [Open Item]"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Open Item"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
		Finally
			myTable = Nothing
		End Try

		Try
			myTable = New DataTable
			xSQL = "SELECT * FROM Employees"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Employees"
			' The same employee rows are merged under two table names, Employees and Employees1,
			' so two report tables can each bind to the employee list.
			myData.Merge(myTable, True, MissingSchemaAction.Add)
			myTable.TableName = "Employees1"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
		Finally
			myTable = Nothing
		End Try

		' The main report is bound here, and the subreport below gets its own source afterwards.
		XPRep.SetDataSource(myData)


		Try
			myTable = New DataTable
			' If this query throws, myTable still holds the empty DataTable created just above.
			' The subreport then binds to a table with no rows rather than to Nothing.
			xSQL = "SELECT * FROM Documents WHERE (Type = 3)"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Documents"
		Catch ex As Exception
		End Try
		XPRep.Subreports.Item("documentPath").SetDataSource(myTable)
		myTable = Nothing

		Try
			If bPreview Then
				' frmPreview is shown modally and disposed once the user closes it, so each
				' preview uses a fresh form.
				frmPreview.myCrystalReportViewer.ReportSource = XPRep
				frmPreview.ShowDialog()
				frmPreview.Dispose()
			Else
				' One copy, not collated; start and end page 0 print every page.
				XPRep.PrintToPrinter(1, False, 0, 0)
			End If
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			XPRep.Close()
			XPRep.Dispose()
			Exit Sub
		End Try

		' The report is closed and disposed only after preview or printing has finished, because
		' the viewer reads from it while open.
		XPRep.Close()
		XPRep.Dispose()
		XPRep = Nothing
	End Sub

	''' <summary>
	''' Same flow as ShowResultD for the meeting report. nNr selects the meeting's detail rows.
	''' If those rows cannot be read, message 45 is shown and nothing is printed.
	''' </summary>
	Public Sub ShowMeeting(ByVal bPreview As Boolean, ByVal sSQL1 As String, ByVal nNr As Integer)
		Dim XPRep As CrystalDecisions.CrystalReports.Engine.ReportDocument
		Dim xSQL As String
		Dim myData As New DataSet("MyDataset")
		Dim myTable As New DataTable
		Dim dvCtfLines As DataView
		Dim xTable As String
		Dim xSort As String
		Dim FML As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
		Dim sLine1 As String = "CLine1"
		Dim sLine2 As String = "CLine2"
		Dim sLine3 As String = "CLine3"
		Dim sLine4 As String = "Cline4"

		' Adm07p is the report class filled for meetings.
		XPRep = New Adm07p()

		Try
			'First Set lower Box in Report Header

			xSQL = "SELECT * FROM CTF WHERE (" & _
				"(Code = '" & sLine1 & "') OR (" & _
				"Code = '" & sLine2 & "') OR (" & _
				"Code = '" & sLine3 & "') OR (" & _
				"Code = '" & sLine4 & "')) "
			' Unlike ShowResultD, this query has no ORDER BY, so which text lands on which line
			' follows the order in which the rows are returned.
			dvCtfLines = BLLDF.ExecuteDataTable(1, xSQL).DefaultView
			If dvCtfLines.Count > 0 Then
				sLine1 = dvCtfLines(0).Item("Text").ToString
				sLine2 = dvCtfLines(1).Item("Text").ToString
				sLine3 = dvCtfLines(2).Item("Text").ToString
				sLine4 = dvCtfLines(3).Item("Text").ToString
			Else
				sLine1 = String.Empty
				sLine2 = String.Empty
				sLine3 = String.Empty
				sLine4 = String.Empty
			End If

			For Each FML In XPRep.DataDefinition.FormulaFields
				xTable = FML.Name
				xSort = String.Empty
				Select Case xTable
					Case "val_Line_1"
						xSort = sLine1
					Case "val_Line_2"
						xSort = sLine2
					Case "val_Line_3"
						xSort = sLine3
					Case "val_Line_4"
						xSort = sLine4

					Case "val_H"
						xSort = modLanguage.ShowMessage(457)
					Case "val_M"
						xSort = modLanguage.ShowMessage(459)
					Case "val_L"
						xSort = modLanguage.ShowMessage(458)

					Case "val_Action"
						xSort = modLanguage.ShowMessage(410)
					Case "val_Decision"
						xSort = modLanguage.ShowMessage(411)
					Case "val_Information"
						xSort = modLanguage.ShowMessage(412)
					Case Else
						xSort = String.Empty
				End Select
				If xSort.Length > 0 Then FML.Text = """" & xSort & """"
			Next
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			Exit Sub
		End Try

		Try  'Set header for languages
			LoadReportArrays()

			For Each FML In XPRep.DataDefinition.FormulaFields
				xTable = FML.Name
				If Left(xTable, 10) = "Doc_Label_" Then
					xSort = String.Empty
					Select Case xTable

						' In this report, Title_02 is the label taken directly from
						' sReportVars(12, 1).
						Case "Doc_Label_Title_02"   ' Special Case
							xSort = sReportVars(12, 1)
						Case Else
							Try
								xSort = modMiscFunction01.ShowReportLabels(xTable, 1)
								If xSort Is Nothing Then xSort = String.Empty
							Catch ex As Exception
								xSort = ""
							End Try
					End Select
					If xSort.Length > 0 Then FML.Text = """" & xSort & """"

				ElseIf Left(xTable, 2) = "Co" Then
					SendValues(FML)
				End If
			Next
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			Exit Sub
		End Try

		Try   'Meeting
			xSQL = sSQL1
			myTable = New DataTable
			' The meeting rows from sSQL1 become the "Meeting" table.
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Meeting"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			XPRep.Close()
			XPRep.Dispose()
			Exit Sub
		Finally
			myTable = Nothing
		End Try

		' Employees is optional here and is merged under one name only.
		Try   'Employees
			myTable = New DataTable
			xSQL = "SELECT * FROM Employees"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Employees"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
		Finally
			myTable = Nothing
		End Try

		Try
			myTable = New DataTable
			' Val(nNr) yields a Double that concatenates as plain digits, so nNr = 42 gives
			' "Meeting = 42". The detail rows arrive ordered by System, Kind, Code.
			xSQL = "SELECT * FROM MDetails WHERE Meeting = " & Val(nNr) & " Order by System, Kind, Code"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "MDetails"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			Exit Sub
		Finally
			myTable = Nothing
		End Try


		' The Meeting Type lookup is optional, and a failed load leaves the table out.
		Try   'Meeting Type
			myTable = New DataTable
			xSQL = "SELECT * FROM [Meeting Type]"
			myTable = BLLDF.ExecuteDataTable(1, xSQL)
			myTable.TableName = "Meeting Type"
			myData.Merge(myTable, True, MissingSchemaAction.Add)
		Catch ex As Exception
		Finally
			myTable = Nothing
		End Try

		' All four tables are bound together in one call, after every load has been attempted.
		XPRep.SetDataSource(myData)

		Try
			' Output works as in ShowResultD: a modal preview when bPreview is set, otherwise one
			' copy of all pages to the printer.
			If bPreview Then
				frmPreview.myCrystalReportViewer.ReportSource = XPRep
				frmPreview.ShowDialog()
				frmPreview.Dispose()
			Else
				XPRep.PrintToPrinter(1, False, 0, 0)
			End If
		Catch ex As Exception
			MsgBox(modLanguage.ShowMessage(45), MsgBoxStyle.Information, modServiceDeclares.g_sAppTitle)
			Exit Sub
		End Try

		XPRep = Nothing
	End Sub

#End Region

End Module
