' Drives the tree views on the main form, whose node text carries a code read through
' modMiscFunction01.GetCode. Selecting a node passes that code to the child form for the current
' section, either reloading it in place or opening it as the only MDI child. Dragging a grid row
' onto a node writes the target node's code into the record's Code column. Right-clicking a node
' sets up the Add, Edit and Delete menu items. The section number comes from lblNum.Text (1 to 6),
' and bShowcombo and each child form's nTCode carry state to the child forms.
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "       Treeview"
    ''' <summary>
    ''' One handler serves five trees, so the tree is taken from sender. Delete is disabled for any
    ''' node with children. For a leaf it is set only when nav0 is checked, and then from the level
    ''' of tViewMeet's selected node.
    ''' </summary>
    Private Sub tView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tViewMeet.AfterSelect, tViewOI.AfterSelect, tViewTask.AfterSelect, tViewResult.AfterSelect, tViewTP.AfterSelect
        Dim nNo As Short
        Dim sName As String, sR As String
        Dim tviewC As TreeView = Nothing

        tviewC = CType(sender, TreeView)
        ' GetNodeCount(False) counts only direct children, so a node with children but no
        ' grandchildren still counts as having children.
        nNo = tviewC.SelectedNode.GetNodeCount(False)
        If nNo > 0 Then
            DeleteToolStripMenuItem.Enabled = False
        Else
            If nav0.Checked = True Then
                If tViewMeet.SelectedNode.Level = 0 Then
                    DeleteToolStripMenuItem.Enabled = False
                Else
                    DeleteToolStripMenuItem.Enabled = True
                End If
                frmMeeting.m_nRow = 0
            End If
        End If
        sName = tviewC.SelectedNode.Text.ToString
        ' sR is the code taken from the node text, and every case below hands it to its child form
        ' through nTCode.
        sR = modMiscFunction01.GetCode(sName)

        ' Starts out True and is set to False only on the branches that reload an already active
        ' form. The child form can use it to tell a fresh open from a reload.
        bShowcombo = True ' om comboboxn te tömma
        Me.Cursor = Cursors.WaitCursor
        ' lblNum.Text is a string compared with integer cases, so "3" matches Case 3. Any other
        ' text matches no case, and nothing is opened.
        Select Case lblNum.Text
            ' Each case follows the same pattern. If the active MDI child is already the target
            ' form, it gets the new code and reloads through ShowData. Otherwise the active child
            ' is disposed and the target form is docked and shown with the code set. At most one
            ' child form stays open this way.
            Case 1  ' Meeting
                ' Only the Meeting case is wrapped in Try, and its empty Catch drops any error
                ' without a message.
                Try
                    frmMeetingS.m_sCode2 = sR
                    If Me.MdiChildren.Length <> 0 Then
                        ' ActiveMdiChild is checked by its Name. A different child form is
                        ' disposed, not just hidden, before the target form is shown.
                        If ActiveMdiChild.Name = "frmMeeting" Then
                            bShowcombo = False
                            cmd30.Enabled = True ' Enable Search
                            frmMeeting.nTCode = sR
                            frmMeeting.ShowData()
                        Else
                            If Me.MdiChildren.Length <> 0 Then
                                ' The form class name refers to its default instance, so after a
                                ' disposal the next reference gets a fresh instance of that form.
                                ActiveMdiChild.Dispose()
                                ' Update repaints the parent right away, so the area left by the
                                ' disposed child is redrawn before the next form is shown.
                                Me.Update()
                            End If
                            frmMeeting.MdiParent = Me
                            frmMeeting.Dock = DockStyle.Fill
                            ' nTCode is set before Show, so the form's own load code can read the
                            ' code.
                            frmMeeting.nTCode = sR
                            frmMeeting.Show()
                            frmMeeting.Activate()
                        End If
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmMeeting.MdiParent = Me
                        frmMeeting.Dock = DockStyle.Fill
                        frmMeeting.nTCode = sR
                        frmMeeting.Show()
                        frmMeeting.Activate()
                    End If
                Catch ex As Exception
                End Try

            Case 2
                sName = modMiscFunction01.ReturnSystem(sR, m_sTableO)
                If Me.MdiChildren.Length <> 0 Then
                    If ActiveMdiChild.Name = "frmOpenItem" Then
                        bShowcombo = False
                        frmOpenItem.nTCode = sR
                        frmOpenItem.ShowData()
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmOpenItem.MdiParent = Me
                        frmOpenItem.Dock = DockStyle.Fill
                        frmOpenItem.nTCode = sR
                        frmOpenItem.Show()
                        frmOpenItem.Activate()
                    End If
                Else
                    If Me.MdiChildren.Length <> 0 Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                    End If
                    frmOpenItem.MdiParent = Me
                    frmOpenItem.Dock = DockStyle.Fill
                    frmOpenItem.nTCode = sR
                    frmOpenItem.Show()
                    frmOpenItem.Activate()
                End If

            Case 3
                If Me.MdiChildren.Length <> 0 Then
                    If ActiveMdiChild.Name = "frmResult" Then
                        bShowcombo = False
                        frmResult.nTCode = sR
                        frmResult.ShowData()
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmResult.MdiParent = Me
                        frmResult.Dock = DockStyle.Fill
                        frmResult.nTCode = sR
                        frmResult.Show()
                        frmResult.Activate()
                    End If
                Else
                    If Me.MdiChildren.Length <> 0 Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                    End If
                    frmResult.MdiParent = Me
                    frmResult.Dock = DockStyle.Fill
                    frmResult.nTCode = sR
                    frmResult.Show()
                    frmResult.Activate()
                End If

            Case 4
                If Me.MdiChildren.Length <> 0 Then
                    If ActiveMdiChild.Name = "frmTask" Then
                        bShowcombo = False
                        frmTask.nTCode = sR
                        frmTask.ShowData()
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmTask.MdiParent = Me
                        frmTask.Dock = DockStyle.Fill
                        frmTask.nTCode = sR
                        frmTask.Show()
                        frmTask.Activate()
                    End If
                Else
                    If Me.MdiChildren.Length <> 0 Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                    End If
                    frmTask.MdiParent = Me
                    frmTask.Dock = DockStyle.Fill
                    frmTask.nTCode = sR
                    frmTask.Show()
                    frmTask.Activate()
                End If

            Case 5
                sName = modMiscFunction01.ReturnSystem(sR, m_sTableTP)
                If Me.MdiChildren.Length <> 0 Then
                    If ActiveMdiChild.Name = "frmTestProcess" Then
                        bShowcombo = False
                        frmTestProcess.nTCode = sR
                        ' Test Process reloads through ShowData1, not through ShowData as the
                        ' other sections do.
                        frmTestProcess.ShowData1()
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmTestProcess.MdiParent = Me
                        frmTestProcess.Dock = DockStyle.Fill
                        frmTestProcess.nTCode = sR
                        frmTestProcess.Show()
                        frmTestProcess.Activate()
                    End If
                Else
                    If Me.MdiChildren.Length <> 0 Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                    End If
                    frmTestProcess.MdiParent = Me
                    frmTestProcess.Dock = DockStyle.Fill
                    frmTestProcess.nTCode = sR
                    frmTestProcess.Show()
                    frmTestProcess.Activate()
                End If
            Case 6
                sName = modMiscFunction01.ReturnSystem(sR, m_sTableCC)
                If Me.MdiChildren.Length <> 0 Then
                    If ActiveMdiChild.Name = "frmCostControl" Then
                        bShowcombo = False
                        frmCostControl.nTCode = sR
                        frmCostControl.ShowData()
                    Else
                        If Me.MdiChildren.Length <> 0 Then
                            ActiveMdiChild.Dispose()
                            Me.Update()
                        End If
                        frmCostControl.MdiParent = Me
                        frmCostControl.Dock = DockStyle.Fill
                        frmCostControl.nTCode = sR
                        frmCostControl.Show()
                        frmCostControl.Activate()
                    End If
                Else
                    If Me.MdiChildren.Length <> 0 Then
                        ActiveMdiChild.Dispose()
                        Me.Update()
                    End If
                    frmCostControl.MdiParent = Me
                    frmCostControl.Dock = DockStyle.Fill
                    frmCostControl.nTCode = sR
                    frmCostControl.Show()
                    frmCostControl.Activate()
                End If

        End Select
        ' The cursor is reset only when the Select finishes. An exception in cases 2 to 6 leaves
        ' the wait cursor on.
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Sets Code for one record. Errors are passed on to the caller.
    ''' </summary>
    Private Sub UpdateCode(ByVal sTable As String, ByVal sNr As String, ByVal sCode As String)
        ' Writes one Code value by Nr. Single quotes in sCode are doubled, so "O'K" for table
        ' "Task" and Nr "17" builds UPDATE [Task] SET [Task].[Code] = 'O''K' WHERE (([Task].[Nr] =
        ' 17)).
        Dim sSql As String = String.Empty
        Try
            sSql = "UPDATE [" & sTable & "] SET "
            sSql = sSql & "[" & sTable & "].[Code] = '" & Replace(sCode, "'", "''") & "' "
            ' Val reads the leading number of sNr, so "17abc" gives 17 and an empty string gives
            ' 0.
            sSql = sSql & "WHERE (([" & sTable & "].[Nr] = " & Val(sNr) & ")) "
            ' The exception is rethrown unchanged, so the caller decides how to handle a failed
            ' update.
            BLLDF.ExecuteSQL(1, sSql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Handles a drop on any of five trees. The drag text is split on ";" into a record number and
    ''' a source form name, and the number is used as Nr in UpdateCode. The target node's code
    ''' becomes the record's new Code.
    ''' </summary>
    Private Sub tViewMeet_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tViewMeet.DragDrop, tViewOI.DragDrop, tViewTask.DragDrop, tViewResult.DragDrop, tViewTP.DragDrop

        Dim sSplit() As String = Nothing
        Dim tnTarget As TreeNode
        Dim tv As TreeView
        Dim pt As Point
        Dim sStatus As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sRes As String = String.Empty
        Try
            tv = CType(sender, TreeView)
            pt = New Point(e.X, e.Y)
            ' DragEventArgs gives screen coordinates, so they must be converted to tree client
            ' coordinates before GetNodeAt can find the node under the pointer.
            pt = tv.PointToClient(pt)
            tnTarget = tv.GetNodeAt(pt)
            If Not IsNothing(tnTarget) Then
                sCode = e.Data.GetData(DataFormats.StringFormat).ToString()
                sStatus = modMiscFunction01.GetCode(tnTarget.Text.ToString)
                ' Drag text with no ";" leaves sSplit with one element. sSplit(1) then throws, and
                ' the empty Catch ends the drop silently.
                sSplit = sCode.Split(";")
                ' The source form name picks the table name. An unknown form leaves sRes empty,
                ' and that empty name still reaches UpdateCode.
                Select Case sSplit(1).ToString.Trim
                    Case "frmTask" : sRes = "Task"
                    Case "frmOpenItem" : sRes = "Open Item"
                    Case "frmMeeting" : sRes = "Meeting"
                    Case "frmResult" : sRes = "Result"
                    Case "frmTestProcess" : sRes = "TestProcess"
                End Select
                Call UpdateCode(sRes, sSplit(0), sStatus)
                bShowcombo = False ' om comboboxn te tömma
                ' The row leaves the grid only when the new code differs from the code of the
                ' currently selected node. For example, a record dropped onto another group no
                ' longer belongs to the displayed list, but dropping it on its own group changes
                ' nothing visible.
                If sStatus <> modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString) Then
                Select Case sSplit(1).ToString.Trim
                    Case "frmTask"
                        frmTask.nTCode = modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString)
                        ' CurrentRow is assumed to be the row that was dragged. The grid row is
                        ' removed without reloading from the database.
                        frmTask.grd.Rows.Remove(frmTask.grd.CurrentRow)
                    Case "frmOpenItem"
                        frmOpenItem.nTCode = modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString)
                        frmOpenItem.grd.Rows.Remove(frmOpenItem.grd.CurrentRow)

                    Case "frmMeeting"
                        frmMeeting.nTCode = modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString)
                        frmMeeting.grd.Rows.Remove(frmMeeting.grd.CurrentRow)

                    Case "frmResult"
                        frmResult.nTCode = modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString)
                        frmResult.grd.Rows.Remove(frmResult.grd.CurrentRow)

                    Case "frmTestProcess"
                        frmTestProcess.nTCode = modMiscFunction01.GetCode(tv.SelectedNode.Text.ToString)
                        frmTestProcess.grd.Rows.Remove(frmTestProcess.grd.CurrentRow)
                End Select
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the drag effect as the pointer moves. Tasks may land only under a group whose text
    ''' starts with "2", and open items only under one starting with "1". Other sources may land on
    ''' any node.
    ''' </summary>
    Private Sub tViewMeet_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tViewMeet.DragOver, tViewOI.DragOver, tViewTask.DragOver, tViewResult.DragOver, tViewTP.DragOver
        Dim tnTarget As TreeNode
        Dim tv As TreeView
        Dim pt As Point
        Try
            tv = CType(sender, TreeView)
            pt = New Point(e.X, e.Y)
            pt = tv.PointToClient(pt)
            tnTarget = tv.GetNodeAt(pt)
            If Not IsNothing(tnTarget) Then
                Dim sSplit() As String = Nothing
                Dim sCode As String
                Dim sName As String, sStatus As String = String.Empty
                ' Only string data is accepted. Any other format gets None and cannot be dropped.
                If e.Data.GetDataPresent(DataFormats.StringFormat) Then
                    sCode = e.Data.GetData(DataFormats.StringFormat).ToString()
                    sSplit = sCode.Split(";")
                    sName = sSplit(1).ToString.Trim
                    If sName = "frmTask" Then
                        ' A node whose text starts with "2 -" is the group itself. Any other node
                        ' is judged by its parent's text. For example, a child of "1 - Open" gives
                        ' a first character of "1", so a task gets None.
                        If tnTarget.Text.Substring(0, 3) = "2 -" Then
                            sStatus = "2"
                        Else
                            ' A root node other than the group has no parent, and text under three
                            ' characters makes Substring throw. Both errors end in the Catch,
                            ' which sets None.
                            sStatus = tnTarget.Parent.Text
                        End If

                        If sStatus.Substring(0, 1) = "2" Then
                            e.Effect = DragDropEffects.Copy
                        Else
                            e.Effect = DragDropEffects.None
                        End If
                    ElseIf sName = "frmOpenItem" Then
                        If tnTarget.Text.Substring(0, 3) = "1 -" Then
                            sStatus = "1"
                        Else
                            sStatus = tnTarget.Parent.Text
                        End If
                        If sStatus.Substring(0, 1) = "1" Then
                            e.Effect = DragDropEffects.Copy
                        Else
                            e.Effect = DragDropEffects.None
                        End If
                    Else
                        ' Meetings, results and test processes get Copy on any node, and DragDrop
                        ' then takes the target node's code.
                        e.Effect = DragDropEffects.Copy
                    End If
                Else
                    e.Effect = DragDropEffects.None
                End If
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    Private Sub tViewMeet_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles tViewMeet.DrawNode
    End Sub
#End Region

    ''' <summary>
    ''' A right-click first selects the node under the pointer, so the context menu and later
    ''' actions work on that node rather than the previous selection.
    ''' </summary>
    Private Sub tView_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tViewMeet.MouseDown, tViewOI.MouseDown, tViewTask.MouseDown, tViewResult.MouseDown, tViewTP.MouseDown
        Dim sCode As String = String.Empty
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tviewC As TreeView
            tviewC = CType(sender, TreeView)
            tviewC.SelectedNode = tviewC.GetNodeAt(e.X, e.Y)
            ' From here on, errors are skipped. A click on empty space leaves SelectedNode as
            ' Nothing, each failing line is passed over, and the menu items keep their earlier
            ' state.
            On Error Resume Next
            Dim nNo As Short
            nNo = tviewC.SelectedNode.GetNodeCount(False)
            ' Delete is enabled only for a leaf node below the root level. Roots and nodes with
            ' children can never be deleted from the menu.
            If nNo > 0 Then
                DeleteToolStripMenuItem.Enabled = False
            Else
                If tviewC.SelectedNode.Level = 0 Then
                    DeleteToolStripMenuItem.Enabled = False
                Else
                    DeleteToolStripMenuItem.Enabled = True
                End If
            End If
            sCode = tviewC.SelectedNode.Text.ToString
            sCode = modMiscFunction01.GetCode(sCode)

            ' Each tree looks up the kind of the clicked code in its own table. The Test Process
            ' tree hides Add, Edit and Delete altogether.
            Select Case tviewC.Name
                Case "tViewMeet"
                    sCode = modMiscFunction01.ReturnKind(sCode, m_sTableM)
                    AddToolStripMenuItem.Visible = True
                    EditToolStripMenuItem.Visible = True
                    DeleteToolStripMenuItem.Visible = True
                Case "tViewOI"
                    sCode = modMiscFunction01.ReturnKind(sCode, m_sTableO)
                    AddToolStripMenuItem.Visible = True
                    EditToolStripMenuItem.Visible = True
                    DeleteToolStripMenuItem.Visible = True
                Case "tViewResult"
                    sCode = modMiscFunction01.ReturnKind(sCode, m_sTableR)
                    AddToolStripMenuItem.Visible = True
                    EditToolStripMenuItem.Visible = True
                    DeleteToolStripMenuItem.Visible = True
                Case "tViewTask"
                    sCode = modMiscFunction01.ReturnKind(sCode, m_sTableT)
                    AddToolStripMenuItem.Visible = True
                    EditToolStripMenuItem.Visible = True
                    DeleteToolStripMenuItem.Visible = True
                Case "tViewTP"
                    sCode = modMiscFunction01.ReturnKind(sCode, m_sTableTP)
                    AddToolStripMenuItem.Visible = False
                    EditToolStripMenuItem.Visible = False
                    DeleteToolStripMenuItem.Visible = False
            End Select
            ' Val of the kind returned by ReturnKind decides Add. A kind of 3 disables Add, and
            ' any other value, including a non-numeric one read as 0, enables it.
            If Val(sCode) = 3 Then
                AddToolStripMenuItem.Enabled = False
            Else
                AddToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' bGroup opens frmtvGroup for the current section, with bContext and sKind setting its preset
    ''' values. The tree-loading call at the end runs whether or not the dialog was shown.
    ''' </summary>
    Private Sub AddData(ByVal bGroup As Boolean, ByVal bContext As Boolean, ByVal sKind As String)
        Dim tviewC As TreeView = Nothing
        ' Errors are skipped for the whole method. A section number outside 1 to 6 leaves tviewC
        ' Nothing, and the context-text line is then passed over.
        On Error Resume Next
        If bGroup = True Then
            ' m_lNr is reset to 0 before each opening so the dialog does not keep a record number
            ' from an earlier use.
            frmtvGroup.m_lNr = 0
            Select Case lblNum.Text
                Case 1 : tviewC = Me.tViewMeet : frmtvGroup.m_sTable = m_sTableM
                Case 2 : tviewC = Me.tViewOI : frmtvGroup.m_sTable = m_sTableO
                Case 3 : tviewC = Me.tViewResult : frmtvGroup.m_sTable = m_sTableR
                Case 4 : tviewC = Me.tViewTask : frmtvGroup.m_sTable = m_sTableT
                Case 5 : tviewC = Me.tViewTP : frmtvGroup.m_sTable = m_sTableTP
                Case 6 : tviewC = Me.tViewCC : frmtvGroup.m_sTable = m_sTableCC
            End Select
            If bContext = True Then
                ' In context mode, the dialog gets the full text of the selected node in the
                ' section's tree as m_sCombo.
                frmtvGroup.m_sCombo = tviewC.SelectedNode.Text.ToString
            Else
                frmtvGroup.m_sCombo = ""
            End If
            ' A blank or whitespace-only sKind is stored as an empty string, so the dialog never
            ' receives spaces as a kind.
            If Trim(sKind) <> "" Then
                frmtvGroup.m_sKind = sKind
            Else
                frmtvGroup.m_sKind = ""
            End If
            ' ShowDialog blocks until the dialog closes, and Dispose then frees it, so each call
            ' opens a fresh instance.
            frmtvGroup.ShowDialog()
            frmtvGroup.Dispose()

        End If
        ' Sections 1 to 5 pass their number to ShowData, and section 6 uses ShowDataCC.
        Select Case lblNum.Text
            Case 1 : ShowData(1)
            Case 2 : ShowData(2)
            Case 3 : ShowData(3)
            Case 4 : ShowData(4)
            Case 5 : ShowData(5)
            Case 6 : ShowDataCC(6)
        End Select
    End Sub
End Class
