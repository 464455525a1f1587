' Handles the main window's menu and navigation clicks: turning the active meeting's action rows
' into open items, switching to the documents view, printing lists or details for the active child
' form, copying an agenda, starting a new or copied meeting, and repeating the login prompt. Most
' handlers branch on ActiveMdiChild.Name, so the same click behaves differently depending on which
' child form is open. A child is shown by disposing the current active child, setting MdiParent to
' Me with Dock Fill, then calling Show and Activate. Open items are inserted by filling the shared
' arrField array entry by entry and passing it to BLLDF.AddData, then erasing it.
Imports fenmeTia.Strings
Imports inntactDeclares.innGlobal
Imports fenmeTia.DBFunctions
Imports fenmeTia.DateFunctions
Imports fenmeTia.Forms
Imports fenmeTia.Files

Imports fenmeTia.ArraysAndCollections
Imports fenmeTia.Numbers
Imports System.Drawing.Color
Imports System.Data
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports fenmeTia
Imports DevComponents.DotNetBar

Imports System.Security
Imports System.Security.Principal.WindowsIdentity
Imports System.Security.Permissions
Imports Microsoft.Win32

Imports System.Drawing.SystemIcons

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each row of the meeting open in frmMeetingS whose TPositionType is 'A' into the "Open
    ''' Item" table, one insert per row, skipping rows for which ReturnIfExists returns True.
    ''' Message 429 appears if at least one insert left no error, otherwise 430. Nothing happens
    ''' when no child is open or the active child is another form.
    ''' </summary>
    Private Sub mnu1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_1.Click
        Dim sSQL As String = String.Empty
        Dim nArrayCount As Integer
        Dim nTempOI As Integer = 0
        Dim sCode100 As String = String.Empty
        Dim nListCount As Int16 = 0
        Dim nCount11 As Int16 = 0
        Dim bCheck As Boolean = False
        Dim sDateNow As String = String.Empty
        Dim sSQLOITop As String = String.Empty

        ' With Resume Next, a failing statement is skipped and execution continues, so one bad row
        ' does not stop the loop and the cursor is still reset at the end; only the Err check
        ' around AddData records a failure.
        On Error Resume Next
        Cursor = Cursors.WaitCursor

        If MdiChildren.Length <> 0 Then
            Select Case ActiveMdiChild.Name
                Case "frmMeetingS"
                    ' nTempOI holds the meeting number only for the query below; then it holds the
                    ' highest open item number, 0 while there is none.
                    nTempOI = frmMeetingS.nNr

                    ' Rows come back ordered by Nr, so open item numbers are handed out in that
                    ' order.
                    sSQL = "SELECT * FROM [MDetails] WHERE ((Meeting = " & nTempOI & ") AND (TPositionType = 'A')) ORDER By Nr;"
                    Dim oData As DataView = BLLDF.ExecuteDataTable(TransactionType.SELECT, sSQL).DefaultView
                    nTempOI = 0

                    ' With no matching rows bCheck stays False and message 430 is shown.
                    If oData.Count <> 0 Then
                        nListCount = oData.Count
                        nCount11 = 0
                        ' Walks indices 0 to nListCount - 1; the Int16 counters limit this to
                        ' 32767 rows.
                        Do Until nCount11 > (nListCount - 1)
                            With oData(nCount11)
                                ' The row's Nr is both the ReturnIfExists argument and the
                                ' MeetingDNr value written below, so rows already reported by that
                                ' check produce no insert.
                                If ReturnIfExists(.Item("Nr").ToString, "Open Item") = False Then
                                    ' Each row starts from an empty array and grows it one entry
                                    ' at a time. An entry's Name is the column, and its Value is
                                    ' the literal text for the statement: quoted strings, Val
                                    ' numbers, date expressions or NULL.
                                    Erase arrField
                                    nArrayCount = 0
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Title"
                                    arrField(nArrayCount).Value = "'" & F.CheckForQuote(Trim(.Item("Description").ToString)) & "'"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Responsible"
                                    ' Val turns a blank or non-numeric value into 0, e.g. " 12"
                                    ' gives 12 and "" gives 0.
                                    arrField(nArrayCount).Value = Val(Trim(.Item("TResponsible").ToString))
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "MeetingType"
                                    ' MeetingType is filled from the combo only when it has text
                                    ' and its first entry is not selected; otherwise 0 is stored.
                                    ' And evaluates both conditions.
                                    If (Trim(frmMeetingS.cbo1.Text) <> "") And (frmMeetingS.cbo1.SelectedIndex <> 0) Then
                                        sCode100 = Get100Code(Trim(frmMeetingS.cbo1.Text))
                                        arrField(nArrayCount).Value = Val(Trim(sCode100))
                                    Else
                                        arrField(nArrayCount).Value = 0
                                    End If
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    ' Category and Phase are always 0 and Code is always '1' for
                                    ' items created here.
                                    arrField(nArrayCount).Name = "Category"
                                    arrField(nArrayCount).Value = 0
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Phase"
                                    arrField(nArrayCount).Value = 0
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Priority"
                                    arrField(nArrayCount).Value = "'" & Trim(.Item("TPriority").ToString) & "'"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Code"
                                    arrField(nArrayCount).Value = "'1'"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "EntryDate"
                                    ' EntryDate is today's date. For Access it is a #...# literal;
                                    ' the escaped slashes in "MM\/dd\/yyyy" force "/" whatever the
                                    ' culture's separator. For SQL Server it is a
                                    ' CONVERT(DATETIME, ...) call using g_sDateFormat.
                                    If g_nDatabaseType = DatabaseType.Access Then
                                        sDateNow = "#" & Format(Date.Parse(F.CheckForQuote(Now.ToShortDateString)), "MM\/dd\/yyyy") & "#"
                                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                        sDateNow = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Now.ToShortDateString)), g_sDateFormat) & "')"
                                    End If

                                    arrField(nArrayCount).Value = sDateNow
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "DueDate"
                                    ' A blank TDueDate stores NULL. Otherwise the date is parsed
                                    ' and written in the same database-specific form as EntryDate;
                                    ' the initial "NULL" remains only when the database type is
                                    ' neither Access nor SQL Server 2000.
                                    If .Item("TDueDate").ToString <> "" Then
                                        sDateNow = "NULL"
                                        If g_nDatabaseType = DatabaseType.Access Then
                                            sDateNow = "#" & Format(Date.Parse(F.CheckForQuote(Trim(.Item("TDueDate").ToString))), "MM\/dd\/yyyy") & "#"
                                        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                            sDateNow = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(.Item("TDueDate").ToString))), g_sDateFormat) & "')"
                                        End If
                                        arrField(nArrayCount).Value = sDateNow
                                    Else
                                        arrField(nArrayCount).Value = "NULL"
                                    End If
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    ' New items start with no done date, no original due date and
                                    ' Show set to '0'.
                                    arrField(nArrayCount).Name = "DateDone"
                                    arrField(nArrayCount).Value = "NULL"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Show"
                                    arrField(nArrayCount).Value = "'0'"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "OriginalDDate"
                                    arrField(nArrayCount).Value = "NULL"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "Comments"
                                    arrField(nArrayCount).Value = "'" & F.CheckForQuote(Trim(.Item("TNote").ToString)) & "'"
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "MeetingDNr"
                                    arrField(nArrayCount).Value = Val(Trim(.Item("Nr").ToString))
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing


                                    nArrayCount = nArrayCount + 1
                                    ReDim Preserve arrField(nArrayCount)
                                    arrField(nArrayCount).Name = "OpenItem"

                                    ' The next open item number is the value returned by the top
                                    ' query plus 1, or 1 when it returns no row. If it returns 41,
                                    ' this item gets 42. The query runs again for each row, so
                                    ' later rows see earlier inserts. nTempOI is not reset between
                                    ' rows, so an empty result keeps the previous value.
                                    sSQLOITop = CreateSQLTopOpenItem("Open Item")
                                    Dim oDataX As DataView = BLLDF.ExecuteDataTable(TransactionType.SELECT, sSQLOITop).DefaultView
                                    If oDataX.Count <> 0 Then
                                        nTempOI = Val(oDataX(0).Item("OpenItem").ToString.Trim)
                                    End If
                                    arrField(nArrayCount).Value = nTempOI + 1
                                    arrField(nArrayCount).Validate = False
                                    arrField(nArrayCount).bNum = False
                                    arrField(nArrayCount).Label = Nothing
                                    arrField(nArrayCount).Textbox = Nothing

                                    sSQLOITop = ""
                                    nArrayCount = 0

                                    ' Clearing Err first makes the check reflect only AddData.
                                    ' bCheck is never set back to False, so a single successful
                                    ' insert is enough for message 429.
                                    Err.Clear()
                                    BLLDF.AddData(TransactionType.INSERT, arrField, "Open Item")
                                    If Err.Number = 0 Then bCheck = True
                                    ' Both shared arrays are erased after each insert so the next
                                    ' row, or another caller, starts with empty arrays.
                                    Erase arrField
                                    Erase arrWhere
                                End If
                            End With
                            nCount11 = nCount11 + 1
                        Loop
                    End If
                    If bCheck = True Then
                        MsgBox(ShowMessage(429), MsgBoxStyle.Information, Text)
                    Else
                        MsgBox(ShowMessage(430), MsgBoxStyle.Information, Text)
                    End If

            End Select
        End If

        ' Reached even after errors because of Resume Next, so the wait cursor does not stay on.
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets the toolbar to the state used with no meeting view open, then disposes whatever child
    ''' is active; Update repaints the main window straight away.
    ''' </summary>
    Private Sub nav3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav3.Click
        cmd30.Enabled = False
        cmd21.Enabled = False
        cmd20.Enabled = False
        cmd22.Enabled = False
        cbo0.Enabled = False
        mnuDetails.Enabled = True
        cmd12.Enabled = False
        cmd6.Enabled = True
        cmd7.Enabled = True
        cmd8.Enabled = True

        If MdiChildren.Length <> 0 Then
            ActiveMdiChild.Dispose()
            Update()
        End If
    End Sub

    ''' <summary>
    ''' Shows frmDocuments01 docked in the main window, disposing any other active child first. If
    ''' it is already active, only bShowcombo is cleared. Because the Select sits inside the
    ''' MdiChildren check, nothing is shown when no child is open. Exceptions are swallowed.
    ''' </summary>
    Private Sub nav4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav4.Click
        'frmDocuments01
        Try
            cmd30.Enabled = False
            cmd21.Enabled = False
            cmd20.Enabled = False
            cmd6.Enabled = True
            cmd7.Enabled = False
            cmd8.Enabled = False
            cmd11.Enabled = False
            cmd12.Enabled = False
            cbo0.Enabled = False
            cmd22.Enabled = False
            mnuDetails.Enabled = True
            If MdiChildren.Length <> 0 Then
                Select Case ActiveMdiChild.Name
                    Case "frmDocuments01"
                        bShowcombo = False
                    Case Else
                        If MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Update()
                        End If
                        frmDocuments01.MdiParent = Me
                        frmDocuments01.Dock = DockStyle.Fill
                        frmDocuments01.Show()
                        frmDocuments01.Activate()

                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Serves both mnuList and mnuDetails; the sender's name decides whether the active form prints
    ''' a list (False) or details (True).
    ''' </summary>
    Private Sub mnuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuList.Click, mnuDetails.Click
        Dim bShowNull As Boolean
        Dim bDetailes As Boolean
        Dim sSQL As String

        Try

            If CType(sender, ToolStripMenuItem).Name = "mnuList" Then
                bDetailes = False
            Else
                bDetailes = True
            End If

            ' Selecting the first cbo0 entry sets bShowNull, and this is passed to every print
            ' routine.
            bShowNull = (cbo0.SelectedIndex = 0)

            Select Case ActiveMdiChild.Name
                Case "frmMeetingS"
                    ' frmMeetingS always prints with details True, whichever menu item was used.
                    frmMeetingS.PrintMeetingS(bShowNull, True)

                Case "frmMeeting"
                    frmMeeting.PrintMeeting(bShowNull, bDetailes)

                Case "frmOpenItem"

                    frmOpenItem.PrintOI(bShowNull, bDetailes)

                Case "frmResult"

                    frmResult.PrintResult(bShowNull, bDetailes)
                Case "frmTask"

                    frmTask.PrintTask(bShowNull, bDetailes)
                Case "frmTables"

                    frmTables.PrintListTables(bShowNull, bDetailes)

                ' For employees, the SQL comes from frmEmployee.CreateSQL(0) and is passed to
                ' ShowOpenItem instead of a print method on the form.
                Case "frmEmployee"
                    Dim bShowNull01 As Boolean
                    bShowNull01 = (cbo0.SelectedIndex = 0)
                    sSQL = frmEmployee.CreateSQL(0)
                    ShowOpenItem(bShowNull01, sSQL, True)

            End Select

        Catch ex As Exception
            ' With no active child, ActiveMdiChild is Nothing; the resulting exception ends the
            ' handler here without printing.
            Return
        End Try

    End Sub


    ''' <summary>
    ''' Prompts for a login only when the Employees table has at least one row; an empty table skips
    ''' the prompt entirely.
    ''' </summary>
    Private Sub LoginLoad()

        Dim oData As DataView
        Dim sSQL As String = String.Empty
        sSQL = "SELECT Nr FROM Employees"
        oData = BLLDF.ExecuteDataTable(TransactionType.SELECT, sSQL).DefaultView
        If oData.Count > 0 Then

            frmEmpLogIn.ShowInTaskbar = False
            frmEmpLogIn.txt0.Text = ""
            frmEmpLogIn.txt1.Text = ""
            bLogIn = False
            ' The dialog is shown again until bLogIn becomes True, so the dialog must set it,
            ' including on cancel, or this loop never ends.
            Do Until bLogIn = True
                frmEmpLogIn.ShowDialog()
            Loop
            ' On cancel the main form is disposed. When bLogIn1 is False, the file named by
            ' g_sTempFilename is also deleted first, if a name is set. F and BLLDF are set to
            ' Nothing in both paths.
            If sReturn = "Cancel" Then
                If bLogIn1 = True Then
                    Try
                        F = Nothing
                        BLLDF = Nothing
                        Me.Dispose()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        If g_sTempFilename <> "" Then
                            F = Nothing
                            BLLDF = Nothing
                            Kill(g_sTempFilename)
                        End If
                    Catch ex As Exception
                    End Try
                    Me.Dispose()
                End If
            End If
            ' The login form is disposed after every prompt, so a later access creates a fresh
            ' default instance.
            frmEmpLogIn.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Shows the copy dialog modally, then disposes it so its next use gets a new instance.
    ''' </summary>
    Private Sub CopyAgendaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyAgendaToolStripMenuItem.Click
        frmCopyAgenda.ShowDialog()
        frmCopyAgenda.Dispose()
    End Sub

    ''' <summary>
    ''' Serves both NewMeeting and CopyMeeting. It prepares frmMeetingS with the next meeting number
    ''' and a mode string, replaces an active frmMeeting with it, and disables mnu1_1.
    ''' </summary>
    Private Sub NewMeeting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewMeeting.Click, CopyMeeting.Click
        Dim oData As DataView
        Dim sSQL As String
        Try
            ' The next number is the highest Nr plus 1, or 1 for an empty table; if the highest Nr
            ' is 57, the new meeting gets 58.
            sSQL = "SELECT TOP 1 [Meeting].Nr FROM [Meeting] ORDER BY [Meeting].Nr DESC;"
            oData = BLLDF.ExecuteDataTable(TransactionType.SELECT, sSQL).DefaultView
            If oData.Count <> 0 Then
                frmMeetingS.nNr = Val(oData(0).Item("Nr").ToString.Trim) + 1
            Else
                frmMeetingS.nNr = 1
            End If

            ' When the grid has more than one row, m_nTempNR is the Nr of the grid's current row;
            ' otherwise it is 1.
            If frmMeeting.grd.RowCount > 1 Then
                frmMeetingS.m_nTempNR = frmMeeting.grd("Nr", frmMeeting.grd.CurrentRow.Index).Value
            Else
                frmMeetingS.m_nTempNR = 1
            End If

            frmMeeting.m_iTemp = frmMeetingS.nNr
            frmMeetingS.bProtocol = True
            ' An active child other than frmMeeting is left open. With no active child, this line
            ' throws and the catch skips showing frmMeetingS.
            If ActiveMdiChild.Name = "frmMeeting" Then
                ActiveMdiChild.Dispose()
                Update()
            End If
            ' The menu item's name decides the mode string that frmMeetingS reads.
            If CType(sender, ToolStripMenuItem).Name = "NewMeeting" Then
                frmMeetingS.m_sTempNew = "NewMeeting"
            Else
                frmMeetingS.m_sTempNew = "CopyMeeting"
            End If
            frmMeetingS.m_bFlagNew = True
            frmMeetingS.bFlagAgenda = False
            frmMeetingS.MdiParent = Me
            frmMeetingS.Dock = DockStyle.Fill
            frmMeetingS.Show()
            frmMeetingS.Activate()
            mnu1_1.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
End Class
