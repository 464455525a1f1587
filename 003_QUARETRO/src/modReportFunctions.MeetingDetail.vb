' Builds the meeting detail Crystal report and sends it to a PDF file, a preview window or the
' printer. ShowMeetingD first fills the report's formula fields with CTF line texts, message texts
' and heading labels. It then loads the main report tables into one DataSet and binds the
' subreports to a second DataSet or to single tables. The report's output mode is chosen last.
' GetCTFLineText is the helper that resolves each CTF code to its text. A failure in a stage that
' ends with Exit Function or Return False shows a message, disposes the report and returns False;
' other failed table loads are ignored.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO

Partial Module modReportFunctions
#Region "Report of Meeting Detail - Transfered to Crystal"
    ''' <summary>
    ''' bMail wins over bPreview, and printing happens only when both are False. sWhat is run
    ''' unchanged as the SQL for the Meeting table, so the caller must pass a complete query. The
    ''' function returns True only after the output step finishes without error.
    ''' </summary>
    Public Function ShowMeetingD(ByVal bPreview As Boolean, ByVal sWhat As String, ByVal bMail As Boolean) As Boolean
        Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objDT As New DataTable
        Dim objDT1 As New DataTable
        Dim ds As New data.DataSet("MyDataset")

        Dim dvBreaks As DataView
        Dim fFld As FormulaFieldDefinition
        Dim sFormula As String
        Dim sCtrl As String
        Dim sSQL As String

        ' These four codes are first used as query keys and are then overwritten with the text
        ' shown on the report. GetCTFLineText ignores case, so "Cline4" still matches a row coded
        ' "CLine4".
        Dim sLine1 As String = "CLine1"
        Dim sLine2 As String = "CLine2"
        Dim sLine3 As String = "CLine3"
        Dim sLine4 As String = "Cline4"

        rptDoc = New Adm03zp_D()

        Try
            ' A single query fetches all four CTF rows, and the matching is then done in memory.
            sSQL = "SELECT * FROM CTF WHERE " & _
                "((Code = '" & sLine1 & "') OR " & _
                "(Code = '" & sLine2 & "') OR " & _
                "(Code = '" & sLine3 & "') OR " & _
                "(Code = '" & sLine4 & "')) "
            'CTF for The Cost Line Item
            dvBreaks = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Rows are matched by Code, and a code with no row gives an empty line. Any exception in this
            ' block shows message 45 and leaves the function returning False.
            If dvBreaks.Count > 0 Then
                sLine1 = GetCTFLineText(dvBreaks, sLine1)
                sLine2 = GetCTFLineText(dvBreaks, sLine2)
                sLine3 = GetCTFLineText(dvBreaks, sLine3)
                sLine4 = GetCTFLineText(dvBreaks, sLine4)
            Else
                ' With no rows found, all four lines are blank, so the check below leaves those
                ' formula fields with their design-time text.
                sLine1 = String.Empty
                sLine2 = String.Empty
                sLine3 = String.Empty
                sLine4 = String.Empty
            End If

            'for formulas abreviatures
            For Each fFld In rptDoc.DataDefinition.FormulaFields
                ' Each formula field is matched by its exact name. Names not listed get empty text
                ' and are left unchanged.
                sCtrl = fFld.Name

                Select Case sCtrl
                    Case "val_Line_1"
                        sFormula = String.Empty
                        sFormula = sLine1
                    Case "val_Line_2"
                        sFormula = String.Empty
                        sFormula = sLine2
                    Case "val_Line_3"
                        sFormula = String.Empty
                        sFormula = sLine3
                    Case "val_Line_4"
                        sFormula = String.Empty
                        sFormula = sLine4
                    Case "val_Sunday"
                        sFormula = String.Empty
                        ' The weekday names use messages 448 to 454, in order from Sunday to
                        ' Saturday.
                        sFormula = ShowMessage(448)
                    Case "val_Monday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(449)
                    Case "val_Tuesday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(450)
                    Case "val_Wednesday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(451)
                    Case "val_Thursday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(452)
                    Case "val_Friday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(453)
                    Case "val_Saturday"
                        sFormula = String.Empty
                        sFormula = ShowMessage(454)
                    Case "val_Low"
                        sFormula = String.Empty
                        ' The priority numbers run in reverse: Low is 409, Medium is 408 and High
                        ' is 407.
                        sFormula = ShowMessage(409)
                    Case "val_Medium"
                        sFormula = String.Empty
                        sFormula = ShowMessage(408)
                    Case "val_High"
                        sFormula = String.Empty
                        sFormula = ShowMessage(407)
                    Case "val_Status_Participant"
                        sFormula = String.Empty
                        sFormula = ShowMessage(461)
                    Case "val_Status_CCAbsent"
                        sFormula = String.Empty
                        sFormula = ShowMessage(462)
                    Case "val_Status_MLeader"
                        sFormula = String.Empty
                        sFormula = ShowMessage(463)
                    Case "val_ReportPro"
                        sFormula = String.Empty
                        ' The flag on the protocol form becomes "True" or "False", which the
                        ' report receives as a quoted string.
                        sFormula = frmMeetingProtocol.bReportPro.ToString()
                    Case Else
                        sFormula = String.Empty
                End Select

                ' Putting CHR(34) around the text turns it into a Crystal string literal. Empty
                ' values are skipped, so the field keeps its own formula.
                If sFormula.Length > 0 Then fFld.Text = CHR(34) & sFormula & CHR(34)
            Next

        Catch
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            rptDoc.Close()
            rptDoc.Dispose()
            Exit Function
        End Try

        Try
            'there is a function that return the value of the heading
            'getting the values of the main titles
            Call LoadReportArrays()

            For Each fFld In rptDoc.DataDefinition.FormulaFields
                sCtrl = fFld.Name

                ' Only fields whose names start with "Doc_Label_" get label text. Fields whose
                ' names start with "Co" are passed to SendValues, and all other fields are left
                ' alone.
                If Left(sCtrl, 10) = "Doc_Label_" Then
                    sFormula = String.Empty

                    Select Case sCtrl
                        Case "Doc_Label_Title_03"
                            sFormula = sReportVars(27, 1)
                        Case "Doc_Label_Title"
                            sFormula = sReportVars(26, 1)
                        Case "Doc_Label_Agenda"
                            sFormula = sReportVars(28, 1)
                        Case "Doc_Label_Code"
                            sFormula = sReportVars(30, 1)
                        Case "Doc_Label_Priority"
                            sFormula = sReportVars(37, 1)
                        Case "Doc_Label_Due_Date"
                            sFormula = sReportVars(14, 1)
                        Case "Doc_Label_RespPrep"
                            sFormula = sReportVars(97, 1)
                        Case Else
                            Try
                                ' Any other label is looked up by its field name. A Nothing result
                                ' or an exception gives empty text, which keeps the field's design
                                ' text.
                                sFormula = ShowReportLabels(sCtrl, 1)
                                If sFormula Is Nothing Then sFormula = String.Empty
                            Catch
                                sFormula = ""
                            End Try
                    End Select

                    If sFormula.Length > 0 Then fFld.Text = CHR(34) & sFormula & CHR(34)
                ElseIf Left(sCtrl, 2) = "Co" Then
                    Call SendValues(fFld)
                End If
            Next
        Catch
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            rptDoc.Close()
            rptDoc.Dispose()
            Exit Function
        End Try

        Try
            ' A failure here stops the report, because the Meeting table comes only from sWhat.
            sSQL = sWhat
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Meeting"
            ' Merge with MissingSchemaAction.Add creates the table in ds under TableName. That
            ' name must match the table name the report expects.
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            rptDoc.Close()
            rptDoc.Dispose()
            Exit Function
        Finally
            objDT = Nothing
        End Try

        'adding bars tables
        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM Employees"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Employees"
            ' The empty Catch means a failed Employees load does not stop the report; the report
            ' is built without that table.
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try

        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM MDetails "
            ' Unlike the tables around it, a failure to load MDetails stops the report. The rows
            ' come sorted by System, Kind, Group, Subgroup and Element.
            sSQL &= "ORDER BY MDetails.System, MDetails.Kind, MDetails.Group, MDetails.[Subgroup], MDetails.Element;"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "MDetails"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            rptDoc.Close()
            rptDoc.Dispose()
            Exit Function
        Finally
            objDT = Nothing
        End Try

        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM [Invitation]"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Invitation"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try

        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM [Meeting Type]"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Meeting Type"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try

        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM [Participant]"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Participant"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try

        ' All main report tables are bound in this one call. After that, ds is released and a new
        ' set is built for the subreports.
        rptDoc.SetDataSource(ds)
        ds = Nothing


        'start here the adding of bar tables for subreports
        ds = New System.Data.DataSet("MySet")
        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM Employees "
            ' In the subreport set, employees are sorted by LastName and then FirstName.
            sSQL &= "ORDER By LastName, FirstName;"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Employees"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try

        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM [Participant]"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Participant"
            ds.Merge(objDT, True, System.Data.MissingSchemaAction.Add)
        Catch
        Finally
            objDT = Nothing
        End Try
        'To add a subreport you use the proper SetDataSource method tying it
        'the name of the subreeport.  To access the subreport simply use the
        'Subreports (“name”) property off the main report
        Try
            ' adm03a and adm03b share the same DataSet. If adm03a throws, adm03b is never bound,
            ' and the error is ignored.
            rptDoc.Subreports("adm03a").SetDataSource(ds)
            rptDoc.Subreports("adm03b").SetDataSource(ds)
        Catch
        End Try
        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM Employees"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Employees"
            ' adm03c and adm03e each get the Employees table directly, and adm03d gets the
            ' Documents table. Each failure is ignored on its own.
            rptDoc.Subreports("adm03c").SetDataSource(objDT)
        Catch
        Finally
            objDT = Nothing
        End Try
        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM Documents"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Documents"
            rptDoc.Subreports("adm03d").SetDataSource(objDT)
        Catch
        Finally
            objDT = Nothing
        End Try
        Try
            objDT = New DataTable
            sSQL = "SELECT * FROM Employees"
            objDT = BLLDF.ExecuteDataTable(1, sSQL)
            objDT.TableName = "Employees"
            rptDoc.Subreports("adm03e").SetDataSource(objDT)
        Catch
        Finally
            objDT = Nothing
        End Try

        Try
            If bMail = True Then
                Dim sPdfFile As String
                ' The path is fixed as Protocol.pdf under g_sAppPath, so each run replaces the
                ' previous file. The file is deleted first when it exists, and both branches
                ' export to the same path.
                sPdfFile = g_sAppPath & "Protocol.pdf"
                Try
                    If sPdfFile <> "" And System.IO.File.Exists(sPdfFile) Then
                        If System.IO.File.Exists(sPdfFile) Then
                            File.Delete(sPdfFile)
                        End If

                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sPdfFile)
                    Else
                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, sPdfFile)
                    End If
                Catch lErr As Exception
                    ' A failed delete or export, for example while the file is still in use, shows
                    ' this wait notice and returns False.
                    MsgBox("Please wait a few seconds till your first mail be sent.", MsgBoxStyle.Information, "Meeting")
                    rptDoc.Close()
                    rptDoc.Dispose()
                    rptDoc = Nothing
                    Return False
                End Try
            ElseIf bPreview = True Then
                ' ShowDialog is modal, so the report is closed only after the preview window
                ' closes.
                frmPreview.myCrystalReportViewer.ReportSource = rptDoc
                frmPreview.ShowDialog()
                frmPreview.Dispose()
            Else
                ' The call prints one copy, not collated, and start and end pages of 0 request
                ' every page.
                rptDoc.PrintToPrinter(1, False, 0, 0)
            End If
        Catch
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            rptDoc.Close()
            rptDoc.Dispose()
            Exit Function
        End Try

        ' Only the normal path reaches this point. Each earlier exit closes and disposes the
        ' report on its own.
        rptDoc.Close()
        rptDoc.Dispose()
        rptDoc = Nothing
        Return True
    End Function

    ' The Text of the CTF row in dv whose Code is sCode (case and outer spaces aside), or "" when none.
    Private Function GetCTFLineText(ByVal dv As DataView, ByVal sCode As String) As String
        ' The rows are scanned one by one, and the first match wins if a code appears twice. A
        ' Code of "cline1 " matches "CLine1", and a DBNull Text gives "".
        For Each drv As DataRowView In dv
            If String.Equals(drv("Code").ToString.Trim, sCode, StringComparison.OrdinalIgnoreCase) Then Return drv("Text").ToString
        Next
        Return String.Empty
    End Function
#End Region
End Module
