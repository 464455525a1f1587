' Handles the main form's tree menu actions (add, edit and delete of a group node), the navigation
' clicks that switch the active tree section, and the buttons that open table maintenance or
' project info as MDI children. lblNum.Text holds the active section, 1 to 6, and every action
' reads it to pick the tree view and its m_sTable* table name. Add, edit and delete get the code
' from the selected node's text with GetCode, then look up kind, system or number with ReturnKind,
' ReturnSystem and ReturnNr. After an edit or delete, the same section number picks ShowData or
' ShowDataCC to rebuild the tree. The navigation handlers set lblNum first and call ShowData last,
' so later menu actions work on the section just shown.
#Region "Imports"

Imports CheckBoxComboBox

Imports inntactDeclares.innGlobal
Imports fenmeTia.innFunctions

Imports inntactBusinessLogic.innBLL.DAL

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables & Variant Data Type"

#End Region

#Region "Function for data manipulation"

    ''' <summary>
    ''' Opens frmtvGroup as a modal dialog for the selected node's record, then reloads the active
    ''' section's tree. Errors are skipped line by line, so a missing selection does not raise an
    ''' error: the assignment from SelectedNode is skipped and sCOde keeps its empty start value
    ''' before GetCode runs.
    ''' </summary>
    Private Sub EditData()
        Dim strTableName As String
        Dim sngSystem As Short
        Dim sngSubNodes As Short
        Dim sReturnKind As String
        Dim tView As System.Windows.Forms.TreeView = Nothing
        Dim sCOde As String

        sCOde = String.Empty
        strTableName = String.Empty
        On Error Resume Next
        ' While bAdding is set, nothing is opened and the tree is not reloaded.
        If bAdding = True Then Exit Sub
        ' lblNum.Text is converted to a number for these cases. Any value outside 1 to 6 leaves
        ' tView as Nothing and the table name empty, and the later lines that use them fail
        ' without notice.
        Select Case lblNum.Text
            Case 1
                tView = tViewMeet
                strTableName = m_sTableM
            Case 2
                tView = tViewOI
                strTableName = m_sTableO
            Case 3
                tView = tViewResult
                strTableName = m_sTableR
            Case 4
                tView = tViewTask
                strTableName = m_sTableT
            Case 5
                tView = tViewTP
                strTableName = m_sTableTP
            Case 6
                tView = tViewCC
                strTableName = m_sTableCC
        End Select
        sCOde = tView.SelectedNode.Text.ToString
        sCOde = GetCode(sCOde)
        sReturnKind = ReturnKind(sCOde, strTableName)

        If sCOde <> "" Then
            'kind >0(detail) and cModule="N" is for showing the reports
            If Trim$(sReturnKind) = "0" Then
                ' Only kind "0" gets its system number. Every other kind sends 0 to the dialog.
                ' Val returns a Double, which is narrowed to Short here.
                sngSystem = Val(ReturnSystem(sCOde, strTableName))
            Else
                sngSystem = 0
            End If
            ' GetNodeCount(False) counts only direct children. For example, a group with 3 child
            ' nodes gives 3, so the dialog opens with m_bDisable True; a leaf node gives 0 and
            ' leaves it enabled.
            sngSubNodes = tView.SelectedNode.GetNodeCount(False)
            If sngSubNodes > 0 Then
                frmtvGroup.m_bDisable = True
            Else
                frmtvGroup.m_bDisable = False
            End If
            ' All dialog fields are set before ShowRecord, so the record is loaded with this code,
            ' number and table. ShowRecord runs before ShowDialog so the dialog opens already
            ' filled.
            frmtvGroup.m_nSys = sngSystem
            frmtvGroup.m_sCode = sCOde
            frmtvGroup.m_lNr = Val(ReturnNr(sCOde, strTableName))
            frmtvGroup.m_sTable = strTableName
            frmtvGroup.ShowRecord()
            frmtvGroup.ShowDialog()
            ' The dialog is disposed once its modal loop returns, so the next edit works on a
            ' fresh instance state.
            frmtvGroup.Dispose()
        End If

        ' The reload runs even when no code was found, so the tree is always redrawn after an edit
        ' attempt. Section 6 uses ShowDataCC, and the others use ShowData with their own number.
        Select Case lblNum.Text
            Case 1
                ShowData(1)
            Case 2
                ShowData(2)
            Case 3
                ShowData(3)
            Case 4
                ShowData(4)
            Case 5
                ShowData(5)
            Case 6
                ShowDataCC(6)
        End Select

    End Sub

    ''' <summary>
    ''' Deletes the selected node's record after the user confirms it and IsItOkayToEnter agrees. It
    ''' then rebuilds the tree and calls ExitOpenForms for the same table and number.
    ''' </summary>
    Private Sub DeleteData()
        Dim nCurrSelected As Integer
        Dim nNode As String
        Dim sngIdNr As Integer
        Dim strTableName As String = String.Empty
        Dim intI As Integer
        Dim lblnOpen As Boolean
        Dim tView As System.Windows.Forms.TreeView = Nothing
        Dim sCOde As String

        ' Assigning Nothing to an Integer sets it to 0.
        intI = Nothing
        ' Errors are skipped line by line, so a failed step leaves its variables at their earlier
        ' values: nCurrSelected stays -1 and sngIdNr stays 0.
        On Error Resume Next
        Select Case lblNum.Text
            Case 1
                tView = tViewMeet
                strTableName = m_sTableM
            Case 2
                tView = tViewOI
                strTableName = m_sTableO
            Case 3
                tView = tViewResult
                strTableName = m_sTableR
            Case 4
                tView = tViewTask
                strTableName = m_sTableT
            Case 5
                tView = tViewTP
                strTableName = m_sTableTP
            Case 6
                tView = tViewCC
                strTableName = m_sTableCC
        End Select
        ' Only a selected node with a code is deleted, always by its record number.
        nCurrSelected = -1
        sCOde = tView.SelectedNode.Text.ToString
        sCOde = GetCode(sCOde)
        If sCOde <> "" Then
            sngIdNr = Val(ReturnNr(sCOde, strTableName))
            nCurrSelected = 0
        End If
        If nCurrSelected >= 0 Then
            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
            If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, (Me.Text)) = MsgBoxResult.Yes Then
                nNode = CStr(sngIdNr)
                ' The record number is passed as a string. The delete goes ahead only when this
                ' check returns True.
                If IsItOkayToEnter(strTableName, nNode) = True Then
                    ' This runs before the row is deleted, so it has already happened even if the
                    ' delete below fails.
                    DelgrdCountOI()
                    ' The filter array is rebuilt as a single entry. For example, record number 42
                    ' gives Name "Nr" and Value " = 42".
                    Erase arrWhere
                    intI = 0
                    ReDim arrWhere(intI)
                    arrWhere(intI).Name = "Nr"
                    arrWhere(intI).Value = " = " & sngIdNr
                    ' The database row is removed first, and then the tree is rebuilt.
                    Err.Clear()
                    BLLDF.DeleteData(1, strTableName, arrWhere)
                    ' On failure the message is shown and ExitOpenForms is still called, but the
                    ' tree is not reloaded.
                    If Err.Number <> 0 Then
                        MsgBox(Err.Description, MsgBoxStyle.Critical, (Me.Text))
                        lblnOpen = ExitOpenForms(strTableName, nNode)
                        Exit Sub
                    End If
                    Select Case lblNum.Text
                        Case 1
                            ShowData(1)
                        Case 2
                            ShowData(2)
                        Case 3
                            ShowData(3)
                        Case 4
                            ShowData(4)
                        Case 5
                            ShowData(5)
                        Case 6
                            ShowDataCC(6)
                    End Select
                    ' ExitOpenForms runs after the tree is rebuilt. The number it gets is the id
                    ' of the row just removed.
                    lblnOpen = ExitOpenForms(strTableName, nNode)
                End If
            End If
        End If
    End Sub

#End Region

#Region "Functions Called Over Externally"

#End Region

#Region "Functions available Locally"

#End Region

#Region "Functions called internally"

#End Region

#Region "TreeMenu Events for Editing Groups"

    ''' <summary>
    ''' Adds under the selected node of the active section. Unlike the other actions, it returns at
    ''' once when no node is selected. After each case, sCOde holds the kind from ReturnKind, not
    ''' the node code.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        Dim sCOde As String = String.Empty
        Dim table As System.Windows.Forms.TreeView = Nothing
        Dim bAddForEvent As Boolean

        Select Case lblNum.Text
            Case 1
                table = tViewMeet
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableM)
            Case 2
                table = tViewOI
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableO)
            Case 3
                table = tViewResult
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableR)
            Case 4
                table = tViewTask
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableT)
            Case 5
                table = tViewTP
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableTP)
            Case 6
                table = tViewCC
                If table.SelectedNode Is Nothing Then Exit Sub
                sCOde = table.SelectedNode.Text.ToString
                sCOde = GetCode(sCOde)
                sCOde = ReturnKind(sCOde, m_sTableCC)
        End Select

        'check if is a detail, in this case not enter the data
        If Val(sCOde) > 4 Then
            bAddForEvent = False
        Else
            bAddForEvent = True
        End If

        ' The kind string, not the node code, is passed on to AddData together with the flag.
        AddData(bAddForEvent, True, sCOde)
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        EditData()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        DeleteData()
    End Sub

#End Region

    ''' <summary>
    ''' Switches to section 1. A Try with an empty Catch swallows any error here, including one from
    ''' ShowData.
    ''' </summary>
    Private Sub navcmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav0.Click
        Try
            lblNum.Text = "1"
            lbl0.Text = ShowMessage(413)
            ' ActiveMdiChild is read only when MDI children exist. With no children, cmd30 keeps
            ' its earlier state. Otherwise it is enabled unless frmMeetingS is the active child.
            If MdiChildren.Length <> 0 Then
                If ActiveMdiChild.Name = "frmMeetingS" Then
                    cmd30.Enabled = False
                Else
                    cmd30.Enabled = True
                End If
            End If
            cmd21.Enabled = False
            cmd20.Enabled = True
            cmd22.Enabled = True
            cmd6.Enabled = True
            cmd7.Enabled = True
            cmd8.Enabled = False
            cbo0.Enabled = True
            mnuDetails.Enabled = False
            ShowData(1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches to section 2. It changes cmd21's tooltip but not its enabled state.
    ''' </summary>
    Private Sub navcmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav1.Click
        lblNum.Text = "2"
        lbl1.Text = ShowMessage(413)
        cmd30.Enabled = False
        If MdiChildren.Length <> 0 Then
            ' An active frmOpenItem is disposed only while its bMeetingS flag is set.
            If ActiveMdiChild.Name = "frmOpenItem" Then
                If frmOpenItem.bMeetingS Then
                    frmOpenItem.Dispose()
                End If
            End If
        End If
        cmd20.Enabled = False
        cmd22.Enabled = True
        cmd6.Enabled = True
        cmd7.Enabled = True
        cmd8.Enabled = True
        cbo0.Enabled = True
        mnuDetails.Enabled = True
        cmd21.ToolTipText = ShowMessage(438)
        ShowData(2)
    End Sub

    ''' <summary>
    ''' Switches to section 3. It enables cmd21 and gives it a different tooltip than section 2.
    ''' </summary>
    Private Sub navcmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav2.Click
        lblNum.Text = "3"
        lbl4.Text = ShowMessage(413)
        cmd30.Enabled = False
        cmd20.Enabled = False
        If MdiChildren.Length <> 0 Then
            ' An active frmResult is disposed only when its bBtnShowCR flag is True.
            If ActiveMdiChild.Name = "frmResult" Then
                If frmResult.bBtnShowCR = True Then
                    frmResult.Dispose()
                End If
            End If
        End If
        cmd21.Enabled = True
        cmd21.ToolTipText = ShowMessage(437)
        cmd22.Enabled = True
        cmd6.Enabled = True
        cmd7.Enabled = True
        cmd8.Enabled = True
        cbo0.Enabled = True
        mnuDetails.Enabled = True
        ShowData(3)
    End Sub

    ''' <summary>
    ''' The nav5 handler switches to section 4 and, like section 2, writes its label text to lbl1.
    ''' </summary>
    Private Sub navcmd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav5.Click
        lblNum.Text = "4"
        lbl1.Text = ShowMessage(413)
        cmd30.Enabled = False
        cmd21.Enabled = False
        cmd20.Enabled = False
        cmd22.Enabled = True
        mnuDetails.Enabled = True
        cmd6.Enabled = True
        cmd7.Enabled = True
        cmd8.Enabled = True
        cbo0.Enabled = True
        ShowData(4)
    End Sub

    ''' <summary>
    ''' Maps each button to a frmTables mode (nWhat) and an initial sort column with ascending
    ''' order. cmd0 gives mode 1 with sort 5, cmd32 gives mode 6 with sort 3, and the rest give
    ''' modes 2 to 5 or 7 with sort 2. cmd34 gives 10, sets no sort fields and opens frmProjectInfo
    ''' instead.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd32.Click, cmd31.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd0.Click, cmd33.Click, cmd34.Click
        Dim i As Short
        Try

            ' sender is an Object, so Name is resolved late-bound at run time.
            Select Case sender.name
                Case "cmd0"
                    i = 1
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 5
                Case "cmd1"
                    i = 2
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 2
                Case "cmd2"
                    i = 3
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 2
                Case "cmd3"
                    i = 4
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 2
                Case "cmd31"
                    i = 5
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 2
                Case "cmd32"
                    i = 6
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 3
                Case "cmd33"
                    i = 7
                    frmTables.m_Desc = False
                    frmTables.m_nOldSort = 2
                Case "cmd34"
                    i = 10
            End Select
            ' There are three paths. If frmTables is already active, it is reused. If another
            ' child is active, that child is disposed first. If there are no children, the form is
            ' shown directly.
            If MdiChildren.Length <> 0 Then
                If ActiveMdiChild.Name = "frmTables" Then
                    ' When frmTables is active, cmd34 disposes it and opens project info in its
                    ' place.
                    If sender.name = "cmd34" Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                        frmProjectInfo.MdiParent = Me
                        frmProjectInfo.Dock = DockStyle.Fill
                        frmProjectInfo.StartPosition = FormStartPosition.WindowsDefaultLocation
                        frmProjectInfo.WindowState = FormWindowState.Maximized
                        frmProjectInfo.Location = New Point(0, 0)
                        frmProjectInfo.Show()
                        frmProjectInfo.Activate()
                    Else
                        ' The already-shown form is reloaded in place. Modes 1, 6 and 7 have their
                        ' own loaders, and every other mode uses ShowData.
                        frmTables.nWhat = i
                        If i = 1 Then
                            frmTables.ShowDataEmp()
                        ElseIf i = 6 Then
                            frmTables.ShowDataStatus()
                        ElseIf i = 7 Then
                            frmTables.ShowPerformanceT()
                        Else
                            frmTables.ShowData()
                        End If
                    End If
                Else
                    If sender.name = "cmd34" Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                        frmProjectInfo.MdiParent = Me
                        frmProjectInfo.Dock = DockStyle.Fill
                        frmProjectInfo.StartPosition = FormStartPosition.WindowsDefaultLocation
                        frmProjectInfo.WindowState = FormWindowState.Maximized
                        frmProjectInfo.Location = New Point(0, 0)
                        frmProjectInfo.Show()
                        frmProjectInfo.Activate()
                    Else
                        ' The current child is disposed before frmTables is attached. nWhat is set
                        ' before Show so the form starts in the chosen mode.
                        ActiveMdiChild.Dispose()
                        Me.Update()
                        frmTables.MdiParent = Me
                        frmTables.Dock = DockStyle.Fill
                        frmTables.StartPosition = FormStartPosition.WindowsDefaultLocation
                        frmTables.WindowState = FormWindowState.Maximized
                        frmTables.Location = New Point(0, 0)
                        frmTables.nWhat = i
                        frmTables.Show()
                        frmTables.Activate()
                    End If
                End If
            Else
                If sender.name = "cmd34" Then
                    Me.Update()
                    frmProjectInfo.MdiParent = Me
                    frmProjectInfo.Dock = DockStyle.Fill
                    frmProjectInfo.StartPosition = FormStartPosition.WindowsDefaultLocation
                    frmProjectInfo.WindowState = FormWindowState.Maximized
                    frmProjectInfo.Location = New Point(0, 0)
                    frmProjectInfo.Show()
                    frmProjectInfo.Activate()

                Else
                    ' No child is open, so nothing is disposed before the form is shown.
                    Me.Update()
                    frmTables.MdiParent = Me
                    frmTables.Dock = DockStyle.Fill
                    frmTables.StartPosition = FormStartPosition.WindowsDefaultLocation
                    frmTables.WindowState = FormWindowState.Maximized
                    frmTables.Location = New Point(0, 0)
                    frmTables.nWhat = i
                    frmTables.Show()
                    frmTables.Activate()
                End If
            End If
        Catch e1 As Exception
        End Try

    End Sub

End Class
