' Routes the main window's toolbar and menu commands to whichever MDI child form is active, and
' runs the startup sequence when the window is first shown. One click handler reads the clicked
' button's name, then the name of ActiveMdiChild, and calls that child's delete, document, email,
' print, link or create routine through its default form instance. A form that a command does not
' list is ignored. Startup shows frmOpen modally and reads the shared sReturn to choose between
' closing the window and loading the session, while menu captions come from a language profile
' file.
Imports DevComponents.DotNetBar
Imports inntactDeclares
Imports inntactDB
Imports fenmeTia
Imports CrystalDecisions.CrystalReports.Engine
Imports inntactConversions
Imports System.Runtime.CompilerServices
Imports inntactBusinessLogic
Imports System.Windows.Forms.View
Imports MSProjDeclares

Partial Public Class frmMain

    ''' <summary>
    ''' Eleven toolbar buttons share this handler, and the button's Name picks the command. The wait
    ''' cursor is reset in Finally, so it is restored on both success and error. Any exception is
    ''' reported in a message box titled g_sAppTitle instead of propagating.
    ''' </summary>
    Private Sub Commands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd30.Click, cmd6.Click, cmd7.Click, cmd9.Click, cmd10.Click, cmd11.Click, cmd12.Click, cmd8.Click, cmd13.Click, cmd14.Click, cmd21.Click
        Dim nID As Integer = 0
        Dim sName As String = String.Empty

        Dim iType As Short
        Dim iItemNr As Short
        Dim bPT As Boolean
        Dim bFlag As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case CType(sender, ToolStripButton).Name
                Case "cmd6"
                    Select Case ActiveMdiChild.Name
                        Case "frmOpenItem"
                            ' DeleteData receives the index of the current grid row, not a value
                            ' read from its cells.
                            nID = frmOpenItem.grd.CurrentRow.Index
                            frmOpenItem.DeleteData(nID)

                        Case "frmMeeting"
                            nID = frmMeeting.grd.CurrentRow.Index
                            frmMeeting.DeleteData(nID)

                        Case "frmResult"
                            nID = frmResult.grd.CurrentRow.Index
                            frmResult.DeleteData(nID)

                        Case "frmTask"
                            nID = frmTask.grd.CurrentRow.Index
                            frmTask.DeleteData(nID)

                        Case "frmMeetingS"
                            ' frmMeetingS shows a tree rather than a grid, so delete runs only
                            ' when a node is selected; otherwise the command does nothing.
                            If Not IsNothing(frmMeetingS.tView.SelectedNode) Then
                                frmMeetingS.DeleteData()
                            End If

                        Case "frmTestProcess"
                            nID = frmTestProcess.grd.CurrentRow.Index
                            frmTestProcess.DeleteData(nID)

                        Case "frmCostControl"
                            nID = frmCostControl.grd.CurrentRow.Index
                            frmCostControl.DeleteData(nID)

                        Case "frmDocuments01"
                            frmDocuments01.DeleteFiles()

                        Case "frmTables"
                            frmTables.DeleteData()

                    End Select
                ' Each form maps to a numeric type code for the document dialog: meeting 1, open
                ' item 2, result 3, task 4 and test process 5. The item number comes from the
                ' row's "Nr" cell through Val, so "12" gives 12 and non-numeric text gives 0. A
                ' form not listed leaves both values at 0.
                Case "cmd7"
                    Select Case ActiveMdiChild.Name
                        Case "frmOpenItem"
                            iType = 2
                            iItemNr = Val(frmOpenItem.grd.Item("Nr", frmOpenItem.grd.CurrentRow.Index).Value.ToString)
                        Case "frmMeeting"
                            iType = 1
                            iItemNr = Val(frmMeeting.grd.Item("Nr", frmMeeting.grd.CurrentRow.Index).Value.ToString)
                        Case "frmResult"
                            iType = 3
                            iItemNr = Val(frmResult.grd.Item("Nr", frmResult.grd.CurrentRow.Index).Value.ToString)
                        Case "frmTask"
                            iType = 4
                            iItemNr = Val(frmTask.grd.Item("Nr", frmTask.grd.CurrentRow.Index).Value.ToString)
                        Case "frmMeetingS"
                            iType = 1
                            iItemNr = Val(frmMeetingS.nNr.ToString)
                        Case "frmTestProcess"
                            iType = 5
                            iItemNr = Val(frmTestProcess.grd.Item("Nr", frmTestProcess.grd.CurrentRow.Index).Value.ToString)
                    End Select
                    ' Type and number are placed on frmDocument before it is shown modally.
                    ' Disposing it afterwards means the next use of frmDocument creates a fresh
                    ' default instance.
                    frmDocument.nType = iType
                    frmDocument.nTypeNr = iItemNr
                    frmDocument.ShowDialog()
                    frmDocument.Dispose()
                    ' After the dialog closes, the active form's details are redrawn for the
                    ' current row, but only when its grid has more than one row.
                    Select Case ActiveMdiChild.Name
                        Case "frmOpenItem"
                            If frmOpenItem.grd.Rows.Count > 1 Then
                                frmOpenItem.ShowDetails(Val(frmOpenItem.grd.CurrentRow.Index))
                            End If
                        Case "frmMeeting"
                            If frmMeeting.grd.Rows.Count > 1 Then
                                frmMeeting.ShowDetails(Val(frmMeeting.grd.CurrentRow.Index))
                            End If
                        Case "frmResult"
                            If frmResult.grd.Rows.Count > 1 Then
                                ' m_bFladCMD10 records which branch ran: True when details were
                                ' redrawn, False when the grid had one row or none.
                                frmResult.m_bFladCMD10 = True
                                frmResult.ShowDetails(Val(frmResult.grd.CurrentRow.Index))
                            Else
                                frmResult.m_bFladCMD10 = False
                            End If
                        Case "frmTask"
                            If frmTask.grd.Rows.Count > 1 Then
                                frmTask.ShowDetails(Val(frmTask.grd.CurrentRow.Index))
                            End If
                        Case "frmTestProcess"
                            If frmTestProcess.grd.Rows.Count > 1 Then
                                frmTestProcess.ShowDetails(Val(frmTestProcess.grd.CurrentRow.Index))
                            End If
                        Case "frmMeetingS"

                    End Select
                ' Only the four listed forms have an email routine, and the test-process form
                ' reuses the open-item routine name.
                Case "cmd8"
                    Select Case ActiveMdiChild.Name
                        Case "frmOpenItem"
                            frmOpenItem.OISendEmail()
                        Case "frmResult"
                            frmResult.CRSendEmail()
                        Case "frmTask"
                            frmTask.TaskSendEmail()
                        Case "frmTestProcess"
                            frmTestProcess.OISendEmail()
                    End Select
                ' cmd9 and cmd10 share one print path. bPT is False for cmd9 and True for cmd10,
                ' and bFlag is True only when cbo0's first entry is selected. Both flags go
                ' unchanged to the active form's print routine.
                Case "cmd9", "cmd10"
                    If CType(sender, ToolStripButton).Name = "cmd9" Then
                        bPT = False
                    Else
                        bPT = True
                    End If
                    bFlag = (cbo0.SelectedIndex = 0)
                    Select Case ActiveMdiChild.Name
                        Case "frmMeeting"
                            frmMeeting.PrintMeeting(bFlag, bPT)
                        Case "frmOpenItem"
                            frmOpenItem.PrintOI(bFlag, bPT)
                        Case "frmResult"
                            frmResult.PrintResult(bFlag, bPT)
                        Case "frmTask"
                            frmTask.PrintTask(bFlag, bPT)
                    End Select
                Case "cmd11"
                    Select Case ActiveMdiChild.Name
                        Case "frmResult"
                            frmResult.LinkOI()
                    End Select
                Case "cmd12"
                    Select Case ActiveMdiChild.Name
                        Case "frmResult"
                            frmResult.CreateOIs()
                        Case "frmTestProcess"
                            frmTestProcess.CreateOIs()
                    End Select
                Case "cmd13"
                    Select Case ActiveMdiChild.Name
                        Case "frmOpenItem"
                            frmOpenItem.OIActivities()
                    End Select
                Case "cmd14"
                    Select Case ActiveMdiChild.Name
                        Case "frmTask"
                            Call frmTask.TaskDetails()
                    End Select
                Case "cmd21"
                    If False Then
                        Select Case ActiveMdiChild.Name
                            Case "frmOpenItem"
                                frmOpenItem.OILinkedCR()
                            Case "frmResult"
                                frmResult.ResultLinkOI()
                            Case "frmTestProcess"
                                frmTestProcess.TPLinkOI()
                            Case "frmEmployee"
                                frmEmployee.ShowOI()
                        End Select
                    End If

            End Select

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, g_sAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' CopyMeeting is enabled only when the meeting grid has more than one row. sReturn, set
    ''' outside this method after frmOpen closes, decides the rest: "Cancel" deletes the temp file
    ''' and disposes the main window, and anything else loads the login and the first view.
    ''' SetNavWidth runs on both paths.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If frmMeeting.grd.Rows.Count > 1 Then
            CopyMeeting.Enabled = True
        Else
            CopyMeeting.Enabled = False
        End If

        ' m_sLogin stays empty through the open dialog and becomes "True" only once LoginLoad has
        ' returned.
        m_sLogin = ""

        frmOpen.ShowDialog()
        frmOpen.Dispose()
        If sReturn = "Cancel" Then
            Try
                ' Errors from clearing F and BLLDF or from deleting g_sTempFilename are swallowed,
                ' so the window is still disposed.
                If g_sTempFilename <> "" Then
                    F = Nothing
                    BLLDF = Nothing
                    Kill(g_sTempFilename)
                End If
            Catch ex As Exception

            End Try
            Me.Dispose()
        Else
            LoginLoad()
            m_sLogin = "True"
            'NOTE: Form will load twice - then set to FALSE means load only once
            m_bFlagMeeting = False
            m_bFlagOI = False
            m_bFlagCR = False
            m_bFlagTask = False
            m_bFlagCR = False
            If m_bFlagMeeting = False Then
                SaveSortINI(5, "MeetingSort")
            End If
            If m_bFlagOI = False Then
                SaveSortINI(2, "OISort")
            End If
            If m_bFlagTask = False Then
                SaveSortINI(0, "TaskSort")
            End If
            If m_bFlagCR = False Then
                SaveSortINI(0, "CRSort")
            End If

            If sReturn <> "Cancel" Then
                If False Then
                    frmEmployee.nTCode = 1
                    frmEmployee.MdiParent = Me
                    frmEmployee.Dock = DockStyle.Fill
                    frmEmployee.Show()
                    frmEmployee.Activate()
                Else
                    ' navcmd0_Click is called directly with nav0 as sender, so the same view opens
                    ' as when nav0 is clicked.
                    navcmd0_Click(nav0, Nothing)
                End If
            End If
            ' The caption combines the two globals, for example title "App" and company "Co" give
            ' "App - [Co]".
            Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
            ' The trimmed application path is stored under the key "MyPath", and the Boolean
            ' result is only held in bSave.
            Dim bSave As Boolean = SaveCTF("MyPath", g_sAppPath.Trim)
        End If
        SetNavWidth()
    End Sub

    ''' <summary>
    ''' The open dialog is shown again from cmd4. Unlike startup, sReturn is not examined here, and
    ''' any exception is swallowed.
    ''' </summary>
    Private Sub tscmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        Try
            frmOpen.ShowDialog()
            frmOpen.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Every item whose name starts with "mnu", in the top menu and in the drop-downs of mnu0, mnu1
    ''' and mnu2, gets its text from g_sFrmLngFile. The section is this form's name and the key is
    ''' the item's name. An empty lookup keeps the item's current text.
    ''' </summary>
    Private Sub ShowMenuLabels()
        ' With On Error Resume Next, an item whose name is shorter than three characters, or a
        ' failed lookup, does not stop the loops.
        On Error Resume Next
        Dim i As Integer
        Dim Control As Object
        Dim sCaption As String

        For i = 0 To mnu.Items.Count - 1
            If mnu.Items(i).Name.Substring(0, 3) = "mnu" Then
                ' Control is typed Object, so .name and .Text are bound at run time and one
                ' variable can hold any kind of menu item.
                Control = mnu.Items(i)
                sCaption = profile.ReadProfileString(Me.Name, Control.name, g_sFrmLngFile)
                If sCaption = "" Then sCaption = Control.Text
                Control.Text = sCaption
            End If
        Next
        For i = 0 To mnu0.DropDownItems.Count - 1
            If mnu0.DropDownItems(i).Name.Substring(0, 3) = "mnu" Then
                Control = mnu0.DropDownItems(i)
                sCaption = profile.ReadProfileString(Me.Name, Control.name, g_sFrmLngFile)
                If sCaption = "" Then sCaption = Control.Text
                Control.Text = sCaption
            End If
        Next
        For i = 0 To mnu1.DropDownItems.Count - 1
            If mnu1.DropDownItems(i).Name.Substring(0, 3) = "mnu" Then
                Control = mnu1.DropDownItems(i)
                sCaption = profile.ReadProfileString(Me.Name, Control.name, g_sFrmLngFile)
                If sCaption = "" Then sCaption = Control.Text
                Control.Text = sCaption
            End If
        Next
        For i = 0 To mnu2.DropDownItems.Count - 1
            If mnu2.DropDownItems(i).Name.Substring(0, 3) = "mnu" Then
                Control = mnu2.DropDownItems(i)
                sCaption = profile.ReadProfileString(Me.Name, Control.name, g_sFrmLngFile)
                If sCaption = "" Then sCaption = Control.Text
                Control.Text = sCaption
            End If
        Next
    End Sub
    ''' <summary>
    ''' When the options dialog closes, frmOpenItem's cbo11 is rebuilt through ShowOtherCombo with
    ''' code 6 if that form is the active child. SelectedIndex is set to -1 before Clear, so no item
    ''' stays selected while the list is refilled.
    ''' </summary>
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_2.Click
        frmOptions.ShowDialog()
        frmOptions.Dispose()

        ' With no MDI child open, ActiveMdiChild is Nothing, so the method leaves before reading
        ' its Name.
        If Me.MdiChildren.Length = 0 Then
            Exit Sub
        End If
        If ActiveMdiChild.Name = "frmOpenItem" Then
            frmOpenItem.cbo11.SelectedIndex = -1
            frmOpenItem.cbo11.Items.Clear()
            ShowOtherCombo(frmOpenItem.cbo11, 6)
        End If
    End Sub
    ''' <summary>
    ''' The email settings dialog is shown modally and then disposed, so the next open builds a
    ''' fresh default instance.
    ''' </summary>
    Private Sub mnu1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_0.Click
        frmEmailSettings.ShowDialog()
        frmEmailSettings.Dispose()
    End Sub
End Class
