' Builds and outputs three Crystal Reports lists (meeting types, categories and phases), and each
' method follows the same sequence. It creates its report definition and fills four heading
' formulas from text rows in the CTF table. It then fills label formulas from sReportVars or
' ShowReportLabels and passes formulas whose names start with "Co" to SendValues. Only after that
' does it run the caller's SQL, bind the resulting table, and either show the report modally in
' frmPreview or print it. If a stage fails, the method shows message 45 and returns; once the
' document exists, the outer Finally closes and disposes it.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Partial Module modReportFunctions

    ''' <summary>
    ''' Produces the meeting-type list from the rows that sSQL1 returns. When bPreview is True it
    ''' opens the preview dialog; when False it prints the report directly.
    ''' </summary>
    Public Sub ShowMeetingTypesList(ByVal bPreview As Boolean, _
                                    ByVal sSQL1 As String)

        Dim myReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myReportDataTable As New DataTable
        Dim myReportDataView As DataView
        Dim myReportFormulas As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition

        ' These start as the CTF codes to look up and are later overwritten with the matching
        ' texts, so the same four variables carry first the keys and then the heading lines.
        Dim s1 As String = "CLine1"
        Dim s2 As String = "CLine2"
        Dim s3 As String = "CLine3"
        Dim s4 As String = "Cline4"

        Dim sFormula As String
        Dim sSQL As String
        Dim sText As String

        ' The document is created before the outer Try so that Finally can close and dispose it on
        ' every later exit, including the Exit Sub in each inner Catch.
        myReportDocument = New Con26l
        Try

        'get labels at report top
        Try

            ' One query fetches all four heading rows by their codes, which are concatenated into
            ' the SQL as quoted literals.
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & s1 & "') OR (Code = '" & s2 & "') OR (Code = '" & s3 & "') OR (Code = '" & s4 & "')) "
            myReportDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Rows are read by position, so the order the query returns them decides which text
            ' lands on which line; no Code value is matched. If there are no rows, all four lines
            ' become empty.
            If myReportDataView.Count > 0 Then
                s1 = myReportDataView(0).Item("Text").ToString
                s2 = myReportDataView(1).Item("Text").ToString
                s3 = myReportDataView(2).Item("Text").ToString
                s4 = myReportDataView(3).Item("Text").ToString
            Else
                s1 = String.Empty
                s2 = String.Empty
                s3 = String.Empty
                s4 = String.Empty
            End If

            'formulas
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                ' Only the four val_Line_n formulas get a value. For example, if the third
                ' returned row's Text is Region North, val_Line_3 gets that text, and every other
                ' formula name gets an empty string.
                Select Case sFormula
                    Case "val_Line_1"
                        sText = String.Empty
                        sText = s1
                    Case "val_Line_2"
                        sText = String.Empty
                        sText = s2
                    Case "val_Line_3"
                        sText = String.Empty
                        sText = s3
                    Case "val_Line_4"
                        sText = String.Empty
                        sText = s4
                    Case Else
                        sText = String.Empty
                End Select

                ' Empty text leaves the formula as the report defines it. Non-empty text is
                ' wrapped in Chr(34) quotes so the formula becomes a string literal, e.g. Region
                ' North becomes "Region North".
                If sText.Length > 0 Then
                    myReportFormulas.Text = Chr(34) & sText & Chr(34)
                End If

            Next
        Catch ex As Exception
            ' Exit Sub from inside the outer Try still runs its Finally block, so the document is
            ' closed before returning.
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        'labels
        Try
            'get report labels
            LoadReportArrays()
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                ' Formulas are split by prefix. Names beginning Doc_Label_ get label text, names
                ' beginning Co go to SendValues, and all others stay untouched.
                If Left(sFormula, 10) = "Doc_Label_" Then
                    sText = String.Empty
                    Select Case sFormula
                        Case "Doc_Label_Title_20"
                            ' This report's title formula reads row 90, column 1 of sReportVars
                            ' instead of going through the general label lookup.
                            sText = sReportVars(90, 1)
                        Case Else
                            ' A throw or a Nothing from ShowReportLabels becomes an empty string,
                            ' so one missing label skips only that formula instead of ending the
                            ' label pass.
                            Try
                                sText = ShowReportLabels(sFormula, 1)
                                If sText Is Nothing Then
                                    sText = String.Empty
                                End If
                            Catch ex As Exception
                                sText = ""
                            End Try
                    End Select
                    If sText.Length > 0 Then
                        myReportFormulas.Text = Chr(34) & sText & Chr(34)
                    End If
                Else
                    If Left(sFormula, 2) = "Co" Then
                        SendValues(myReportFormulas)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        sSQL = sSQL1
        ' This query runs outside the inner Try blocks. If it fails, the exception reaches the
        ' caller after Finally has closed and disposed the document.
        myReportDataTable = BLLDF.ExecuteDataTable(1, sSQL)
        ' The name given here is the table name the report receives through SetDataSource.
        myReportDataTable.TableName = "Meeting Type"
        myReportDocument.SetDataSource(myReportDataTable)

        'add procedure to display or print
        Try
            If bPreview = True Then
                ' frmPreview is used through its default instance. Its viewer is pointed at this
                ' document and the form is shown modally, then disposed once the dialog closes.
                frmPreview.Text = ""
                frmPreview.myCrystalReportViewer.ReportSource = myReportDocument
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                ' Prints one uncollated copy; a start and end page of 0 request all pages.
                myReportDocument.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Finally
            ' Runs on every exit from the outer Try, releasing the report engine's resources for
            ' this document.
            myReportDocument.Close()
            myReportDocument.Dispose()
        End Try

        myReportDocument = Nothing

    End Sub
    ''' <summary>
    ''' Same stages as ShowMeetingTypesList, but with report definition Con27l, a title from
    ''' sReportVars(92, 1) and the data table named Category.
    ''' </summary>
    Public Sub ShowCategoryList(ByVal bPreview As Boolean, _
                                ByVal sSQL1 As String)

        Dim myReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myReportDataTable As New DataTable
        Dim myReportDataView As DataView
        Dim myReportFormulas As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition

        Dim s1 As String = "CLine1"
        Dim s2 As String = "CLine2"
        Dim s3 As String = "CLine3"
        Dim s4 As String = "Cline4"

        Dim sFormula As String
        Dim sSQL As String
        Dim sText As String

        ' Created before the outer Try for the same reason as in the meeting-type list: Finally
        ' must be able to close it.
        myReportDocument = New Con27l
        Try

        'get labels at report top
        Try

            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & s1 & "') OR (Code = '" & s2 & "') OR (Code = '" & s3 & "') OR (Code = '" & s4 & "')) "
            myReportDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' As in the other lists, row order rather than Code decides the heading lines, and an
            ' empty result blanks all four.
            If myReportDataView.Count > 0 Then
                s1 = myReportDataView(0).Item("Text").ToString
                s2 = myReportDataView(1).Item("Text").ToString
                s3 = myReportDataView(2).Item("Text").ToString
                s4 = myReportDataView(3).Item("Text").ToString
            Else
                s1 = String.Empty
                s2 = String.Empty
                s3 = String.Empty
                s4 = String.Empty
            End If

            'formulas
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                Select Case sFormula
                    Case "val_Line_1"
                        sText = String.Empty
                        sText = s1
                    Case "val_Line_2"
                        sText = String.Empty
                        sText = s2
                    Case "val_Line_3"
                        sText = String.Empty
                        sText = s3
                    Case "val_Line_4"
                        sText = String.Empty
                        sText = s4
                    Case Else
                        sText = String.Empty
                End Select

                If sText.Length > 0 Then
                    myReportFormulas.Text = Chr(34) & sText & Chr(34)
                End If

            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        'labels
        Try
            'get report labels
            LoadReportArrays()
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                If Left(sFormula, 10) = "Doc_Label_" Then
                    sText = String.Empty
                    Select Case sFormula
                        ' Only the title formula name and the sReportVars row differ here:
                        ' Doc_Label_Title_21 reads row 92.
                        Case "Doc_Label_Title_21"
                            sText = sReportVars(92, 1)
                        Case Else
                            Try
                                sText = ShowReportLabels(sFormula, 1)
                                If sText Is Nothing Then
                                    sText = String.Empty
                                End If
                            Catch ex As Exception
                                sText = ""
                            End Try
                    End Select
                    If sText.Length > 0 Then
                        myReportFormulas.Text = Chr(34) & sText & Chr(34)
                    End If
                Else
                    ' Any formula outside the Doc_Label_ group whose name starts with Co is filled
                    ' by SendValues.
                    If Left(sFormula, 2) = "Co" Then
                        SendValues(myReportFormulas)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        sSQL = sSQL1
        ' An error here is not caught locally; it passes to the caller once Finally has run.
        myReportDataTable = BLLDF.ExecuteDataTable(1, sSQL)
        ' Named Category before binding, just as the sibling methods use Meeting Type and Phase.
        myReportDataTable.TableName = "Category"
        myReportDocument.SetDataSource(myReportDataTable)

        'add procedure to display or print
        Try
            If bPreview = True Then
                frmPreview.Text = ""
                frmPreview.myCrystalReportViewer.ReportSource = myReportDocument
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                ' Same print settings as the other lists: one copy, uncollated, all pages.
                myReportDocument.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Finally
            ' Also reached after the Exit Sub in any Catch, so the document never stays open past
            ' this method.
            myReportDocument.Close()
            myReportDocument.Dispose()
        End Try

        myReportDocument = Nothing

    End Sub
    ''' <summary>
    ''' Same stages again, but with report definition Con28l, a title from sReportVars(93, 1) and
    ''' the data table named Phase.
    ''' </summary>
    Public Sub ShowPhasesList(ByVal bPreview As Boolean, _
                              ByVal sSQL1 As String)

        Dim myReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim myReportDataTable As New DataTable
        Dim myReportDataView As DataView
        Dim myReportFormulas As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition

        Dim s1 As String = "CLine1"
        Dim s2 As String = "CLine2"
        Dim s3 As String = "CLine3"
        Dim s4 As String = "Cline4"

        Dim sFormula As String
        Dim sSQL As String
        Dim sText As String

        myReportDocument = New Con28l
        Try

        'get labels at report top
        Try

            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & s1 & "') OR (Code = '" & s2 & "') OR (Code = '" & s3 & "') OR (Code = '" & s4 & "')) "
            myReportDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' The four heading texts are again taken by row position; with no CTF rows the
            ' val_Line_n formulas keep their report-defined text.
            If myReportDataView.Count > 0 Then
                s1 = myReportDataView(0).Item("Text").ToString
                s2 = myReportDataView(1).Item("Text").ToString
                s3 = myReportDataView(2).Item("Text").ToString
                s4 = myReportDataView(3).Item("Text").ToString
            Else
                s1 = String.Empty
                s2 = String.Empty
                s3 = String.Empty
                s4 = String.Empty
            End If

            'formulas
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                Select Case sFormula
                    Case "val_Line_1"
                        sText = String.Empty
                        sText = s1
                    Case "val_Line_2"
                        sText = String.Empty
                        sText = s2
                    Case "val_Line_3"
                        sText = String.Empty
                        sText = s3
                    Case "val_Line_4"
                        sText = String.Empty
                        sText = s4
                    Case Else
                        sText = String.Empty
                End Select

                If sText.Length > 0 Then
                    myReportFormulas.Text = Chr(34) & sText & Chr(34)
                End If

            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        'labels
        Try
            'get report labels
            LoadReportArrays()
            For Each myReportFormulas In myReportDocument.DataDefinition.FormulaFields
                sFormula = myReportFormulas.Name
                If Left(sFormula, 10) = "Doc_Label_" Then
                    sText = String.Empty
                    Select Case sFormula
                        ' Doc_Label_Title_22 reads row 93 of sReportVars; all other Doc_Label_
                        ' names go through ShowReportLabels.
                        Case "Doc_Label_Title_22"
                            sText = sReportVars(93, 1)
                        Case Else
                            Try
                                sText = ShowReportLabels(sFormula, 1)
                                If sText Is Nothing Then
                                    sText = String.Empty
                                End If
                            Catch ex As Exception
                                sText = ""
                            End Try
                    End Select
                    ' Quoting with Chr(34) turns the label into a string literal for the formula;
                    ' empty labels leave the formula unchanged.
                    If sText.Length > 0 Then
                        myReportFormulas.Text = Chr(34) & sText & Chr(34)
                    End If
                Else
                    If Left(sFormula, 2) = "Co" Then
                        SendValues(myReportFormulas)
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        sSQL = sSQL1
        myReportDataTable = BLLDF.ExecuteDataTable(1, sSQL)
        ' Named Phase before SetDataSource binds it to the report.
        myReportDataTable.TableName = "Phase"
        myReportDocument.SetDataSource(myReportDataTable)

        'add procedure to display or print
        Try
            If bPreview = True Then
                frmPreview.Text = ""
                frmPreview.myCrystalReportViewer.ReportSource = myReportDocument
                ' The preview blocks until closed, and the form is disposed right after.
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                myReportDocument.PrintToPrinter(1, False, 0, 0)
            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            Exit Sub
        End Try

        Finally
            ' Closes and disposes the document on every path out of the outer Try, whether
            ' preview, print, Exit Sub or an exception.
            myReportDocument.Close()
            myReportDocument.Dispose()
        End Try

        myReportDocument = Nothing

    End Sub

End Module
