' Prints or previews two Crystal Reports lists, each built the same way by its own Sub. Each Sub
' loads four header lines from the CTF table and writes them into the val_Line_ formula fields. It
' then calls LoadReportArrays, fills the Doc_Label_ fields from sReportVars or ShowReportLabels,
' and hands fields starting with Co to SendValues. Only after all formula text is set does it run
' the caller's SQL through the shared BLLDF object, bind the result and either show it in
' frmPreview or send it to the printer. An outer Finally closes and disposes the report object on
' every exit path.
Option Strict Off
Option Explicit On 

Imports System
Imports Microsoft.VisualBasic.FileSystem
Imports VB = Microsoft.VisualBasic

Imports inntactBusinessLogic
Imports fenmeTia
Imports CrystalDecisions.Windows
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Module modReportFunctions


    ' ------------------------------------------------------------------
    ' ShowVersionList
    '
    ' Purpose: to get Version List printed out
    ' ------------------------------------------------------------------
    Public Sub ShowVersionList(ByVal bPreview As Boolean, ByVal sSQL1 As String)
        Dim oMVersion As New DataTable
        Dim oDataView As DataView
        Dim RptDoc As ReportDocument
        ' The report is created before the outer Try so that its Finally can close and dispose it,
        ' and the Exit Sub in each inner Catch still passes through that Finally.
        RptDoc = New Con29l
        Try
        Dim oField As FormulaFieldDefinition

        Dim sCTFLine1 As String = "CLine1"
        Dim sCTFLine2 As String = "CLine2"
        Dim sCTFLine3 As String = "CLine3"
        ' These codes build the query below and pick out its rows. They are then overwritten with
        ' the fetched text or with empty strings.
        Dim sCTFLine4 As String = "Cline4"

        Dim sSQL As String
        Dim sVal As String
        Dim sText As String

        Try

            ' Because the four codes are the literal values assigned just above, this query text
            ' never varies.
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & sCTFLine1 & "') OR " & _
                "(Code = '" & sCTFLine2 & "') OR (Code = '" & sCTFLine3 & "') OR " & _
                "(Code = '" & sCTFLine4 & "')) "

            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' Rows are matched on Code, in any order. A code with no row leaves its line empty.
            ' With no rows all four lines stay empty.
            If oDataView.Count > 0 Then
                sCTFLine1 = GetCTFLineText(oDataView, sCTFLine1)
                sCTFLine2 = GetCTFLineText(oDataView, sCTFLine2)
                sCTFLine3 = GetCTFLineText(oDataView, sCTFLine3)
                sCTFLine4 = GetCTFLineText(oDataView, sCTFLine4)
            Else
                sCTFLine1 = String.Empty
                sCTFLine2 = String.Empty
                sCTFLine3 = String.Empty
                sCTFLine4 = String.Empty
            End If

            ' First pass over the formula fields: only the four val_Line_ names take text, and
            ' every other field gets an empty value, which the check below leaves untouched.
            For Each oField In RptDoc.DataDefinition.FormulaFields
                sText = oField.Name

                Select Case sText
                    Case "val_Line_1"
                        sVal = String.Empty
                        sVal = sCTFLine1
                    Case "val_Line_2"
                        sVal = String.Empty
                        sVal = sCTFLine2
                    Case "val_Line_3"
                        sVal = String.Empty
                        sVal = sCTFLine3
                    Case "val_Line_4"
                        sVal = String.Empty
                        sVal = sCTFLine4
                    Case Else
                        sVal = String.Empty
                End Select

                ' An empty value leaves the formula as designed in the report. A non-empty one is
                ' wrapped in double quotes so the formula becomes a string literal, for example a
                ' line reading Main Office becomes the formula text "Main Office" with the quotes
                ' included.
                If sVal.Length > 0 Then oField.Text = Chr(34) & sVal & Chr(34)

            Next

        Catch exc As Exception
            ' Any failure in the header step shows message 45 and ends the Sub before labels, data
            ' or output, and the outer Finally still closes the report.
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try        

        Try

            ' Called before sReportVars is read below, where the fixed title text comes from that
            ' array.
            LoadReportArrays()

            For Each oField In RptDoc.DataDefinition.FormulaFields

                sText = oField.Name

                ' Doc_Label_ is exactly ten characters long, so this compares the whole prefix.
                If Left(sText, 10) = "Doc_Label_" Then

                    sVal = String.Empty

                    Select Case sText

                        Case "Doc_Label_Title_23"
                            ' This title comes from column 1 of a fixed row of sReportVars rather
                            ' than from ShowReportLabels.
                            sVal = sReportVars(117, 1) 'Version List
                        Case Else
                            Try
                                ' A lookup that returns Nothing or throws yields an empty value,
                                ' so only that field keeps its design text and the loop moves on
                                ' to the next field.
                                sVal = ShowReportLabels(sText, 1)
                                If sVal Is Nothing Then sVal = String.Empty
                            Catch exGet As Exception
                                sVal = ""
                            End Try

                    End Select

                    If sVal.Length > 0 Then oField.Text = Chr(34) & sVal & Chr(34)

                ElseIf Left(sText, 2) = "Co" Then 'fill company information
                    SendValues(oField)
                End If

            Next

        Catch exc As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try


        ' The caller's SQL is run as given. This step and SetDataSource sit outside the inner Try
        ' blocks, so a failure here reaches the caller instead of showing the message, though the
        ' Finally still disposes the report.
        sSQL = sSQL1
        oMVersion = BLLDF.ExecuteDataTable(1, sSQL)
        ' The table is named before it is handed to the report, which receives it under this name.
        oMVersion.TableName = "MVersion"

        RptDoc.SetDataSource(oMVersion)

        Try

            ' Preview shows frmPreview modally and disposes it once it closes. Otherwise one
            ' uncollated copy is printed, and start and end pages of 0 ask Crystal for all pages.
            If bPreview = True Then
                frmPreview.Text = ""
                frmPreview.myCrystalReportViewer.ReportSource = RptDoc
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                RptDoc.PrintToPrinter(1, False, 0, 0)
            End If

        Catch exc As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Finally
            ' Runs after normal completion and after each Exit Sub above, so the report is
            ' released on every path.
            RptDoc.Close()
            RptDoc.Dispose()
            RptDoc = Nothing
        End Try

    End Sub

    ' ------------------------------------------------------------------
    ' ShowDefinitionList
    '
    ' Purpose: to get Definition List printed out
    ' ------------------------------------------------------------------
    Public Sub ShowDefinitionList(ByVal bPreview As Boolean, ByVal sSQL1 As String)
        Dim oStatusDef As New DataTable
        Dim oDataView As DataView
        Dim RptDoc As ReportDocument
        ' Same flow as ShowVersionList, with a different report class, two fixed label overrides
        ' and a data table named StatusDefinition. The steps are duplicated, so a change to the
        ' shared flow has to be made in both Subs.
        RptDoc = New Con30l
        Try
        Dim oField As FormulaFieldDefinition

        Dim sCTFLine1 As String = "CLine1"
        Dim sCTFLine2 As String = "CLine2"
        Dim sCTFLine3 As String = "CLine3"
        Dim sCTFLine4 As String = "Cline4"

        Dim sSQL As String
        Dim sVal As String
        Dim sText As String

        Try

            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & sCTFLine1 & "') OR " & _
                "(Code = '" & sCTFLine2 & "') OR (Code = '" & sCTFLine3 & "') OR " & _
                "(Code = '" & sCTFLine4 & "')) "

            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' As in ShowVersionList, rows are matched on Code. A code with no row leaves its line
            ' empty.
            If oDataView.Count > 0 Then
                sCTFLine1 = GetCTFLineText(oDataView, sCTFLine1)
                sCTFLine2 = GetCTFLineText(oDataView, sCTFLine2)
                sCTFLine3 = GetCTFLineText(oDataView, sCTFLine3)
                sCTFLine4 = GetCTFLineText(oDataView, sCTFLine4)
            Else
                sCTFLine1 = String.Empty
                sCTFLine2 = String.Empty
                sCTFLine3 = String.Empty
                sCTFLine4 = String.Empty
            End If

            For Each oField In RptDoc.DataDefinition.FormulaFields
                sText = oField.Name

                Select Case sText
                    Case "val_Line_1"
                        sVal = String.Empty
                        sVal = sCTFLine1
                    Case "val_Line_2"
                        sVal = String.Empty
                        sVal = sCTFLine2
                    Case "val_Line_3"
                        sVal = String.Empty
                        sVal = sCTFLine3
                    Case "val_Line_4"
                        sVal = String.Empty
                        sVal = sCTFLine4
                    Case Else
                        sVal = String.Empty
                End Select

                If sVal.Length > 0 Then oField.Text = Chr(34) & sVal & Chr(34)

            Next

        Catch exc As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try        

        Try

            LoadReportArrays()

            For Each oField In RptDoc.DataDefinition.FormulaFields

                sText = oField.Name

                If Left(sText, 10) = "Doc_Label_" Then

                    sVal = String.Empty

                    Select Case sText

                        ' Two labels come from fixed sReportVars rows at column 1, and all other
                        ' Doc_Label_ fields go through ShowReportLabels.
                        Case "Doc_Label_Title_24"
                            sVal = sReportVars(118, 1) 'Status Definition list
                        Case "Doc_Label_Description3"
                            sVal = sReportVars(119, 1) 'Definition
                        Case Else
                            Try
                                sVal = ShowReportLabels(sText, 1)
                                If sVal Is Nothing Then sVal = String.Empty
                            Catch exGet As Exception
                                sVal = ""
                            End Try

                    End Select

                    If sVal.Length > 0 Then oField.Text = Chr(34) & sVal & Chr(34)

                ElseIf Left(sText, 2) = "Co" Then 'fill company information
                    SendValues(oField)
                End If

            Next

        Catch exc As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try


        sSQL = sSQL1
        oStatusDef = BLLDF.ExecuteDataTable(1, sSQL)
        ' Named StatusDefinition before binding, just as the version list names its table
        ' MVersion.
        oStatusDef.TableName = "StatusDefinition"

        RptDoc.SetDataSource(oStatusDef)

        Try

            If bPreview = True Then
                frmPreview.Text = ""
                frmPreview.myCrystalReportViewer.ReportSource = RptDoc
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                RptDoc.PrintToPrinter(1, False, 0, 0)
            End If

        Catch exc As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Finally
            ' As in ShowVersionList, this is reached on every exit path, including the Exit Sub in
            ' each Catch.
            RptDoc.Close()
            RptDoc.Dispose()
            RptDoc = Nothing
        End Try

    End Sub
End Module
