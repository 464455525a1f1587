' Builds the meeting invitation report for one meeting number and sends it to a PDF file, a
' preview window or the printer. The report's formula fields are filled in two passes: first with
' the four CTF line texts and with weekday and status words from ShowMessage, then with header
' labels from sReportVars or ShowReportLabels. The data tables are then merged into one shared
' DataSet, which is bound to the main report and to subreports adm03a and adm03b. Steps run in
' order inside separate Try blocks. A failure in the formula passes, the MDetails load or the
' output step closes and disposes the report and returns False. Failures in the other table loads
' are ignored and the report still runs.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Partial Module modReportFunctions

    Public Function ShowMeetingI(ByVal bPreview As Boolean, ByVal nNr As String, ByVal bExp As Boolean) As Boolean
        Dim ocryRpt As ReportDocument
        Dim oDsMeeting As DataSet
        Dim oDTbl As New DataTable
        Dim oDT As New DataTable
        oDsMeeting = New DataSet("MyDataset")
        Dim sSQL As String
        Dim sReportField As String
        Dim sReportFieldCT As String

        Dim oDV As DataView
        Dim oFFD As FormulaFieldDefinition
        ' The four variables first hold the CTF codes used in the query below, and are then
        ' overwritten with the matching line text.
        Dim sLine1 As String = "CLine1"
        Dim sLine2 As String = "CLine2"
        Dim sLine3 As String = "CLine3"
        Dim sLine4 As String = "Cline4"

        ' The report is created before the first Try so that every Catch below can close and
        ' dispose it.
        ocryRpt = New Adm03zp

        Try
            sSQL = "SELECT * FROM CTF WHERE ((Code = '" & sLine1 & "') OR (Code = '" & sLine2 & "') OR (Code = '" & sLine3 & "') OR (Code = '" & sLine4 & "')) "
            oDV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' Rows are mapped to the four lines by their Code value. A line whose code has no
            ' matching row is left empty.
            If oDV.Count > 0 Then
                sLine1 = GetCTFLineText(oDV, sLine1)
                sLine2 = GetCTFLineText(oDV, sLine2)
                sLine3 = GetCTFLineText(oDV, sLine3)
                sLine4 = GetCTFLineText(oDV, sLine4)
            Else
                sLine1 = String.Empty
                sLine2 = String.Empty
                sLine3 = String.Empty
                sLine4 = String.Empty
            End If
            ' The first pass over the formula fields. A field whose name is not listed, or whose
            ' value is empty, keeps the formula text it already has in the report.
            For Each oFFD In ocryRpt.DataDefinition.FormulaFields
                sReportField = oFFD.Name
                Select Case sReportField
                    Case "val_Line_1"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = sLine1
                    Case "val_Line_2"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = sLine2
                    Case "val_Line_3"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = sLine3
                    Case "val_Line_4"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = sLine4
                    Case "val_Sunday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(448)
                    Case "val_Monday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(449)
                    Case "val_Tuesday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(450)
                    Case "val_Wednesday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(451)
                    Case "val_Thursday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(452)
                    Case "val_Friday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(453)
                    Case "val_Saturday"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(454)
                    Case "val_Status_Participant"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(461)
                    Case "val_Status_CCAbsent"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(462)
                    Case "val_Status_MLeader"
                        sReportFieldCT = String.Empty
                        sReportFieldCT = ShowMessage(463)
                    Case Else
                        sReportFieldCT = String.Empty
                End Select

                If sReportFieldCT.Length > 0 Then
                    ' The value is wrapped in double quotes so that Crystal reads the formula as a
                    ' string literal. For example, Room A becomes the formula text "Room A".
                    oFFD.Text = """" & sReportFieldCT & """"
                End If
            Next
        Catch ex As Exception
            ' Exit Function with no return value assigned gives the Boolean default, so the caller
            ' gets False.
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            ocryRpt.Close()
            ocryRpt.Dispose()
            Exit Function
        End Try

        Try
            'Kopfdaten
            LoadReportArrays()
            For Each oFFD In ocryRpt.DataDefinition.FormulaFields
                sReportField = oFFD.Name
                ' Only fields named with the Doc_Label_ prefix get label text. Fields starting
                ' with Co are passed whole to SendValues, and all other fields are left as they
                ' are.
                If Left(sReportField, 10) = "Doc_Label_" Then
                    sReportFieldCT = String.Empty
                    Select Case sReportField
                        Case "Doc_Label_Title_04"
                            sReportFieldCT = sReportVars(41, 1)
                        Case "Doc_Label_Agenda"
                            sReportFieldCT = sReportVars(28, 1)
                        Case "Doc_Label_ Starttime"
                            sReportFieldCT = sReportVars(94, 1)
                        Case "Doc_Label_Duration"
                            sReportFieldCT = sReportVars(32, 1)
                        Case "Doc_Label_Leader"
                            sReportFieldCT = sReportVars(95, 1)
                        Case Else
                            Try
                                ' If ShowReportLabels returns Nothing or throws, the label becomes
                                ' empty and the field keeps its own text. One bad label does not
                                ' abort the whole pass.
                                sReportFieldCT = ShowReportLabels(sReportField, 1)
                                If sReportFieldCT Is Nothing Then sReportFieldCT = String.Empty
                            Catch ex As Exception
                                sReportFieldCT = ""
                            End Try
                    End Select

                    If sReportFieldCT.Length > 0 Then
                        oFFD.Text = """" & sReportFieldCT & """"
                    End If
                ElseIf Left(sReportField, 2) = "Co" Then
                    Call SendValues(oFFD)
                End If
            Next
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            ocryRpt.Close()
            ocryRpt.Dispose()
            Exit Function
        End Try

        Try
            'Meeting table
            sSQL = "SELECT * FROM [Meeting] "
            ' Val turns nNr into a number before it is put into the SQL. For example, "12abc"
            ' becomes 12, and text with no leading digits becomes 0, which selects Nr = 0.
            sSQL = sSQL & "WHERE (Nr = " & Val(nNr) & ") "
            sSQL = sSQL & "ORDER By Nr;"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            ' The table is renamed before Merge. With MissingSchemaAction.Add, Merge creates a
            ' DataSet table under this name, which is the name the report looks up.
            oDTbl.TableName = "Meeting"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            ' If this load fails, the error is swallowed and the DataSet has no Meeting table, but
            ' the report still goes on.
            oDTbl = Nothing
        End Try
        Try
            'Employees table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM Employees"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "Employees"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            oDTbl = Nothing
        End Try
        Try
            'MDetails table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM MDetails "
            ' This assignment replaces the query on the line above, so only the meeting-filtered,
            ' ordered query runs.
            sSQL = "SELECT * FROM MDetails WHERE Meeting = " & Val(nNr) & " "
            sSQL = sSQL & "ORDER BY MDetails.System, MDetails.Kind, MDetails.Group, MDetails.[Subgroup], MDetails.Element;"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "MDetails"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
            ' The MDetails load is the only table load whose failure stops the report and returns
            ' False.
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            ocryRpt.Close()
            ocryRpt.Dispose()
            Exit Function
        Finally
            oDTbl = Nothing
        End Try
        Try
            'Invitations table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM [Invitation]"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "Invitation"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            oDTbl = Nothing
        End Try
        Try
            'Meeting Types table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM [Meeting Type]"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "Meeting Type"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            oDTbl = Nothing
        End Try

        'Report
        ocryRpt.SetDataSource(oDsMeeting)

        ' Employees is loaded and merged again here, and Participant is added next. Both happen
        ' before the two subreports are bound to the same DataSet.
        Try
            'Employees table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM Employees"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "Employees"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            oDTbl = Nothing
        End Try
        Try
            'Participants table
            oDTbl = New DataTable
            sSQL = "SELECT * FROM [Participant]"
            oDTbl = BLLDF.ExecuteDataTable(1, sSQL)
            oDTbl.TableName = "Participant"
            oDsMeeting.Merge(oDTbl, True, MissingSchemaAction.Add)
        Catch ex As Exception
        Finally
            oDTbl = Nothing
        End Try

        'Report
        ocryRpt.Subreports.Item("adm03a").SetDataSource(oDsMeeting)
        ocryRpt.Subreports.Item("adm03b").SetDataSource(oDsMeeting)

        Try
            ' bExp takes precedence: when it is True, bPreview is ignored and nothing is shown or
            ' printed.
            If bExp Then
                Dim appPath As String
                appPath = g_sAppPath
                ' appPath is joined to the file name with no separator added, so g_sAppPath is
                ' expected to end with one.
                Dim sFilePath As String = String.Concat(appPath, "Invitation.pdf")     'Save Invitation.pdf on the App folder...
                Try
                    ' Any old Invitation.pdf is deleted first, so that ExportToDisk writes a fresh
                    ' file in its place.
                    If sFilePath <> "" And System.IO.File.Exists(sFilePath) Then
                        If System.IO.File.Exists(sFilePath) = True Then System.IO.File.Delete(sFilePath)
                    End If
                    ocryRpt.ExportToDisk(ExportFormatType.PortableDocFormat, sFilePath)
                Catch ex As Exception
                    ' If the file cannot be deleted or the export fails, this message is shown.
                    ' The report is released and False is returned explicitly.
                    MsgBox("Please wait a few seconds till your first mail be sent.", MsgBoxStyle.Information, "Meeting")
                    ocryRpt.Close()
                    ocryRpt.Dispose()
                    ocryRpt = Nothing
                    Return False
                End Try
            Else
                If bPreview Then
                    'Preview
                    My.Forms.frmPreview.myCrystalReportViewer.ReportSource = ocryRpt
                    My.Forms.frmPreview.ShowDialog()
                    My.Forms.frmPreview.Dispose()
                Else
                    'No Preview, send directly to printer
                    ocryRpt.PrintToPrinter(1, False, 0, 0)
                End If

            End If
        Catch ex As Exception
            MsgBox(ShowMessage(45), MsgBoxStyle.Information, g_sAppTitle)
            ocryRpt.Close()
            ocryRpt.Dispose()
            Exit Function
        End Try

        ' Reached only after the export, preview or print has finished. This is the only path that
        ' returns True.
        ocryRpt.Close()
        ocryRpt.Dispose()
        ocryRpt = Nothing
        Return True
    End Function


End Module
