' Builds and drives the main MDI window of a meeting, open-item, result, task, test-process and
' cost-control tool. The constructor runs Main and localises the navigation texts, and the Load
' handler sets up labels, menus and buttons. ShowData fills one of six tree views from a flat
' table, placing each row under parents it has already added. CreateInitialEntry loops over the
' six tables, seeds any empty one with default categories, then fills every tree. The remaining
' handlers open modal dialogs, close the form or restrict and select text in input controls.
Imports System.Drawing.Graphics
Imports System.Drawing.Brush
Imports System.Drawing.Pen
Imports DevComponents.AdvTree
Imports System.Windows.Forms
Imports System.Windows.Forms.TreeView
Imports System.Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim bflagLoad As Boolean = False
    ''' <summary>
    ''' Table names for the six trees. The number passed to ShowData and used by CreateInitialEntry
    ''' maps 1 to Meeting, 2 to OI, 3 to Result, 4 to Task, 5 to TestProcess and 6 to CostControl.
    ''' </summary>
    Dim m_sTableM As String = "MainMeeting"
    Dim m_sTableO As String = "MainOI"
    Dim m_sTableR As String = "MainResult"
    Dim m_sTableT As String = "MainTask"
    Dim m_sTableTP As String = "MainTestProcess"
    ''' <summary>
    ''' ShowData(6) can switch this to MainCostControl2 from the "Cost" setting, so
    ''' CreateInitialEntry checks whichever cost table was last chosen.
    ''' </summary>
    Dim m_sTableCC As String = "MainCostControl"

    Public bLogIn As Boolean = False
    Public bLogIn1 As Boolean = False
    Public m_sLogin As String = String.Empty
    Public sReturn As String = String.Empty
    Public sTempPath As String = String.Empty
    Public nCount1 As Int16 = 0
    Public nCount2 As Int16 = 0
    ''' <summary>
    ''' Meeting number as text. When it is non-empty and ShowData(1) runs, ShowData opens the
    ''' meeting structure form for Val of it and then clears it.
    ''' </summary>
    Public m_Struc As String = String.Empty
    Public m_bFlagBackMeetings As Boolean = False
    Public m_bFlagMeeting As Boolean = False
    Public m_bFlagOI As Boolean = False
    Public m_bFlagTask As Boolean = False
    Public m_bFlagCR As Boolean = False
    Public m_bFlagTP As Boolean = False


    ''' <summary>
    ''' Rebuilds the tree chosen by nWhat (1 to 6) from its table. Rows carry Kind 0 to 4, from root
    ''' down to element level. System is the 1-based index of the root node. The node key equals its
    ''' label, so later rows can find parents by key. Rows must arrive with parents before children,
    ''' because parents are looked up among nodes already added. On Error Resume Next lets a row
    ''' whose lookup fails be passed over without stopping the loop.
    ''' </summary>
    Public Sub ShowData(ByVal nWhat As Int16)
        Dim nNr As Integer
        Dim sSQL As String = String.Empty
        Dim sText As String
        Dim sVal As String
        Dim sStructurePath As String
        Dim sDescription As String
        Dim i As Int16
        Dim j As Int16
        Dim nSysMenu As Int16
        Dim nMaxCount As Int16
        Dim nKindMenu As Int16
        Dim sGroup As String
        Dim sSubGroup As String
        Dim sElement As String
        Dim sSearchText As String
        Dim nSearchGX As Int16
        Dim nSearchSGX As Int16
        Dim nSearchEX As Int16
        Dim z As Int16
        Dim nRow As Int32
        Dim oGX As System.Windows.Forms.TreeNodeCollection
        Dim oD As System.Windows.Forms.TreeNodeCollection
        Dim oResult() As TreeNode = Nothing
        Dim oNode1 As TreeNode
        Dim id As Int16
        Dim sActiveForm As String = String.Empty
        Dim sTable As String
        Dim sTemp As String
        Dim tView As TreeView = Nothing

        sTable = String.Empty
        sStructurePath = String.Empty
        sSubGroup = String.Empty
        sElement = String.Empty
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        ' Only the four grid forms record a row. With any other active child, nRow stays 0 and the
        ' form name stays empty.
        Select Case ActiveMdiChild.Name
            Case "frmOpenItem"
                nRow = frmOpenItem.grd.CurrentRow.Index
                sActiveForm = ActiveMdiChild.Name
            Case "frmMeeting"
                nRow = frmMeeting.grd.CurrentRow.Index
                sActiveForm = ActiveMdiChild.Name
            Case "frmResult"
                nRow = frmResult.grd.CurrentRow.Index
                sActiveForm = ActiveMdiChild.Name
            Case "frmTask"
                nRow = frmTask.grd.CurrentRow.Index
                sActiveForm = ActiveMdiChild.Name
        End Select
        ' The earlier selection is kept before the settings are overwritten with the current grid
        ' row and form.
        sRowPrev = My.Settings.SelectedRec.ToString
        sFormPrev = My.Settings.SelectedForm.ToString

        My.Settings.SelectedRec = nRow
        My.Settings.SelectedForm = sActiveForm

        Select Case nWhat
            Case 1
                tView = tViewMeet
                sSQL = CreateSQL1(m_sTableM)
                sTable = m_sTableM
            Case 2
                tView = tViewOI
                sSQL = CreateSQL1(m_sTableO)
                sTable = m_sTableO
            Case 3
                tView = tViewResult
                sSQL = CreateSQL1(m_sTableR)
                sTable = m_sTableR
            Case 4
                tView = tViewTask
                sSQL = CreateSQL1(m_sTableT)
                sTable = m_sTableT
            Case 5
                tView = tViewTP
                sSQL = CreateSQL1(m_sTableTP)
                sTable = m_sTableTP
            Case 6
                ' The "Cost" flag decides which of the two cost-control tables feeds tree 6. This
                ' is also why CreateInitialEntry seeds both tables.
                sVal = GetCTF("Cost", "")
                If sVal = "True" Then
                    m_sTableCC = "MainCostControl2"
                Else
                    m_sTableCC = "MainCostControl"
                End If
                tView = tViewCC
                sSQL = CreateSQL1(m_sTableCC)
                sTable = m_sTableCC
        End Select
        ' The tree is cleared before it is refilled, so each call fully replaces its contents.
        tView.Nodes.Clear()
        m_dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If m_dvTemp.Count <> 0 Then
            i = 0
            nMaxCount = m_dvTemp.Count
            Do Until i > (nMaxCount - 1)
                nNr = m_dvTemp(i)("Nr").ToString
                nKindMenu = m_dvTemp(i)("Kind").ToString
                nSysMenu = m_dvTemp(i)("System").ToString
                sVal = m_dvTemp(i)("Code").ToString
                sDescription = m_dvTemp(i)("Description").ToString
                ' The label is "Code - Description", or just Code when the description is empty.
                ' The same string serves as the node's key and text.
                If sDescription.Length > 0 Then
                    sVal = sVal & " - " & sDescription
                End If
                ' Kind 0 rows are roots, and their order of arrival sets the root indexes that
                ' System refers to. For example, a Kind 1 row with System = 2 goes under
                ' tView.Nodes(1).
                If nKindMenu = 0 Then
                    oNode1 = tView.Nodes.Add(sVal, sVal)
                    oNode1.ContextMenuStrip = menuStrip
                Else
                    sGroup = m_dvTemp(i)("Group").ToString
                    sSubGroup = m_dvTemp(i)("SubGroup").ToString
                    sElement = m_dvTemp(i)("Element").ToString

                    Select Case nKindMenu
                        Case 1
                            oNode1 = tView.Nodes(nSysMenu - 1).Nodes.Add(sVal, sVal)
                            oNode1.ContextMenuStrip = menuStrip
                        Case 2
                            ' Kind 2 rows find their group node by the key that ReturnFilter
                            ' gives. The Index of the first match is then used as the position
                            ' under root System - 1. Nothing is added when the filter is empty.
                            sSearchText = ReturnFilter(sGroup, sTable)
                            If sSearchText.Length = 0 Then
                            Else
                                oGX = tView.Nodes
                                oResult = oGX.Find(sSearchText, True)
                                oNode1 = tView.Nodes(nSysMenu - 1).Nodes(oResult(0).Index).Nodes.Add(sVal, sVal)
                                oNode1.ContextMenuStrip = menuStrip
                            End If
                        Case 3
                            ' For Kind 3, an empty subgroup filter places the row directly under
                            ' root and group. The branch advances i itself and jumps to Bottom,
                            ' past the shared increment, so each row is counted once. A non-empty
                            ' filter places it one level deeper, under root, group and subgroup.
                            sSearchText = ReturnFilter(sSubGroup, sTable)
                            If sSearchText.Length > 0 Then
                            Else
                                sSearchText = ReturnFilter(sGroup, sTable)
                                oGX = tView.Nodes
                                oResult = oGX.Find(sSearchText, True)
                                nSearchSGX = oResult(0).Index
                                oNode1 = tView.Nodes(nSysMenu - 1).Nodes(nSearchSGX).Nodes.Add(sVal, sVal)
                                oNode1.ContextMenuStrip = menuStrip
                                i = i + 1
                                GoTo Bottom
                            End If
                            If sSearchText.Length <> 0 Then
                                oGX = tView.Nodes
                                oResult = oGX.Find(sSearchText, True)
                                ' Indexes come from Find, which searches all levels. Each one is
                                ' the found node's position within its own parent, and the path
                                ' uses them in the order root, group, subgroup.
                                nSearchGX = oResult(0).Index
                                sSearchText = ReturnFilter(sGroup, sTable)
                                oResult = oGX.Find(sSearchText, True)
                                nSearchSGX = oResult(0).Index
                                oNode1 = tView.Nodes(nSysMenu - 1).Nodes(nSearchSGX).Nodes(nSearchGX).Nodes.Add(sVal, sVal)
                                oNode1.ContextMenuStrip = menuStrip
                            End If
                        Case 4
                            ' Kind 4 goes as deep as its filters allow. If element and subgroup
                            ' are both set, the row goes under root, group, subgroup and element.
                            ' If only the subgroup is set, it goes under root, group and subgroup.
                            ' If neither is set, it goes under root and group. Each shallower
                            ' branch does its own i + 1 before jumping to Bottom.
                            sSearchText = ReturnFilter(sElement, sTable)
                            If sSearchText.Length > 0 Then
                            Else
                                sSearchText = ReturnFilter(sSubGroup, sTable)
                                If sSearchText.Length <> 0 Then
                                    oGX = tView.Nodes
                                    oResult = oGX.Find(sSearchText, True)
                                    nSearchGX = oResult(0).Index
                                    sSearchText = ReturnFilter(sGroup, sTable)
                                    oResult = oGX.Find(sSearchText, True)
                                    nSearchSGX = oResult(0).Index
                                    oNode1 = tView.Nodes(nSysMenu - 1).Nodes(nSearchSGX).Nodes(nSearchGX).Nodes.Add(sVal, sVal)
                                    oNode1.ContextMenuStrip = menuStrip
                                    i = i + 1
                                    GoTo Bottom
                                End If
                            End If
                            If sSearchText.Length > 0 Then
                            Else
                                sSearchText = ReturnFilter(sGroup, sTable)
                                oGX = tView.Nodes
                                oResult = oGX.Find(sSearchText, True)
                                nSearchSGX = oResult(0).Index
                                oNode1 = tView.Nodes(nSysMenu - 1).Nodes(nSearchSGX).Nodes.Add(sVal, sVal)
                                oNode1.ContextMenuStrip = menuStrip
                                i = i + 1
                                GoTo Bottom
                            End If
                            If sSearchText.Length <> 0 Then
                                If sSearchText.Length <> 0 Then
                                    oGX = tView.Nodes
                                    oResult = oGX.Find(sSearchText, True)
                                    nSearchGX = oResult(0).Index
                                    sSearchText = ReturnFilter(sGroup, sTable)
                                    oResult = oGX.Find(sSearchText, True)
                                    nSearchSGX = oResult(0).Index
                                    sSearchText = ReturnFilter(sSubGroup, sTable)
                                    oResult = oGX.Find(sSearchText, True)
                                    nSearchEX = oResult(0).Index
                                    ' The found indexes are used in the order group, subgroup,
                                    ' element, giving the full four-level path below the root.
                                    oNode1 = tView.Nodes(nSysMenu - 1).Nodes(nSearchSGX).Nodes(nSearchEX).Nodes(nSearchGX).Nodes.Add(sVal, sVal)
                                    oNode1.ContextMenuStrip = menuStrip
                                End If
                            End If
                    End Select
                End If
                ' This is the shared increment for rows that do not jump. The label sits after it,
                ' so branches that jump have already advanced i.
                i = i + 1
Bottom:
            Loop
        End If
        tView.ExpandAll()
        ' A pending meeting number is kept only for the meeting tree, so any other tree discards
        ' it.
        If nWhat <> 1 Then
            m_Struc = ""
        End If
        If tView.Nodes.Count <> 0 Then
            ' The first root is selected only when no meeting structure form is about to open.
            If m_Struc <> "" And nWhat = 1 Then
            Else
                tView.SelectedNode = tView.Nodes(0)
            End If
        End If
        ' Replaces the active MDI child with the structure form for the pending meeting, filling
        ' the parent window. It also turns off mnu1_1 while that form is showing.
        If m_Struc <> "" And nWhat = 1 Then
            frmMeetingS.nNr = Val(m_Struc)
            m_Struc = ""
            ActiveMdiChild.Dispose()
            MyBase.Update()
            frmMeetingS.MdiParent = Me
            frmMeetingS.Dock = Windows.Forms.DockStyle.Fill
            frmMeetingS.Show()
            frmMeetingS.Activate()
            mnu1_1.Enabled = False
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Applies language texts to labels, menus and buttons and disables the main keys. It then sets
    ''' the starting enabled state: cmd30 is on, while cmd21, mnu2_1, cmd13 and the pane's configure
    ''' item are off.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowNavButtons()
        modLanguage.ShowLabels(Me)
        ShowMenuLabels()
        ShowButtonLabels()
        ShowToolStripMenuItems()
        DisableMainKeys()
        cmd30.Enabled = True
        cmd21.Enabled = False
        mnu2_1.Enabled = False
        navPane.ConfigureItemVisible = False
        cmd13.Enabled = False
    End Sub
    Private Sub ShowToolStripMenuItems()
        AddToolStripMenuItem.Text = ShowMessage(395)
        EditToolStripMenuItem.Text = ShowMessage(396)
        DeleteToolStripMenuItem.Text = ShowMessage(397)
    End Sub
    Private Sub ShowButtonLabels()
        cmd30.Text = ShowMessage(416)
        cmd30.ToolTipText = ShowMessage(416)
        Me.cmd4.ToolTipText = ShowMessage(427)
        Me.cmd5.ToolTipText = ShowMessage(419)
        Me.cmd6.ToolTipText = ShowMessage(397)
        Me.cmd7.ToolTipText = ShowMessage(400)
        Me.cmd8.ToolTipText = ShowMessage(420)
        Me.cmd9.Text = ShowMessage(421) 'List
        Me.cmd9.ToolTipText = ShowMessage(421)
        Me.cmd10.Text = ShowMessage(422)
        Me.cmd10.ToolTipText = ShowMessage(422)
        Me.cmd11.ToolTipText = ShowMessage(423)

        Me.cmd12.ToolTipText = ShowMessage(424)
        Me.cmd13.ToolTipText = ShowMessage(425)
        Me.cmd14.ToolTipText = ShowMessage(426)
        Me.cmd22.ToolTipText = ShowMessage(439)
        Me.mnuList.Text = ShowMessage(421)
        Me.mnuDetails.Text = ShowMessage(422)
        ' cbo0 gets two localised entries and starts on the first one. Running this again would
        ' add the entries a second time.
        Me.cbo0.Items.Add(ShowMessage(417))
        Me.cbo0.Items.Add(ShowMessage(418))
        cbo0.SelectedIndex = 0
        cmd20.ToolTipText = ShowMessage(443)
        CopyMeeting.Text = ShowMessage(444)
        NewMeeting.Text = ShowMessage(416)
    End Sub
    ''' <summary>
    ''' The flags are fixed strings, so nav0 and nav1 are shown while nav2, nav4, nav5, nav6, nav7
    ''' and nav8 are hidden. nav3 is left as the designer set it. The pane layout is recalculated so
    ''' the hidden buttons take no space. Any exception is ignored.
    ''' </summary>
    Private Sub ShowNavButtons()
        Dim bFlagM As String = String.Empty
        Dim bFlagOI As String = String.Empty
        Dim bFlagTask As String = String.Empty
        Dim bFlagR As String = String.Empty
        Dim bFlagT As String = String.Empty
        Dim bFlagC As String = String.Empty
        Dim bFlagE As String = String.Empty
        Try
            bFlagM = "False"
            If bFlagM = "True" Then
                nav0.Visible = False
                nav0.Enabled = False
            Else
                nav0.Visible = True
                nav0.Enabled = True
            End If
            bFlagOI = "False"
            If bFlagOI = "True" Then
                nav1.Visible = False
                nav1.Enabled = False
            Else
                nav1.Visible = True
                nav1.Enabled = True
            End If
            bFlagTask = "True"
            If bFlagTask = "True" Then
                nav5.Visible = False
                nav5.Enabled = False
            Else
                nav5.Visible = True
                nav5.Enabled = True
            End If
            bFlagR = "True"
            If bFlagR = "True" Then
                nav2.Visible = False
                nav2.Enabled = False
            Else
                nav2.Visible = True
                nav2.Enabled = True
            End If
            bFlagR = "True"
            If bFlagR = "True" Then
                nav6.Visible = False
                nav6.Enabled = False
            Else
                nav6.Visible = True
                nav6.Enabled = True
            End If
            bFlagC = "True"
            If bFlagC = "True" Then
                nav8.Visible = False
                nav8.Enabled = False
            Else
                nav8.Visible = True
                nav8.Enabled = True
            End If
            bFlagE = "True"
            If bFlagE = "True" Then
                nav7.Visible = False
                nav7.Enabled = False
            Else
                nav7.Visible = True
                nav7.Enabled = True
            End If
            bFlagT = "True"
            If bFlagT = "True" Then
                nav4.Visible = False
                nav4.Enabled = False
            Else
                nav4.Visible = True
                nav4.Enabled = True
            End If
            Me.navPane.RecalcLayout()
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs i from 1 to 6 in the same numbering as ShowData. When a table's query returns no rows,
    ''' default categories are added first, so the tree then shows at least those. Table 6 seeds
    ''' both cost-control tables and is shown through ShowDataCC instead of ShowData.
    ''' </summary>
    Sub CreateInitialEntry()
        Dim i As Int16
        Dim sSQL As String = String.Empty
        On Error Resume Next
        For i = 1 To 6
            Select Case i
                Case 1
                    sSQL = CreateSQL(m_sTableM)
                Case 2
                    sSQL = CreateSQL(m_sTableO)
                Case 3
                    sSQL = CreateSQL(m_sTableR)
                Case 4
                    sSQL = CreateSQL(m_sTableT)
                Case 5
                    sSQL = CreateSQL(m_sTableTP)
                Case 6
                    sSQL = CreateSQL(m_sTableCC)
            End Select
            m_dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If m_dvTemp.Count = 0 Then
                If i <> 6 Then
                    AddFirstCategories(i)
                Else
                    Call AddFirstCatCC()
                    Call AddFirstCatCC2()
                End If
            End If
            If i <> 6 Then
                ShowData(i)
            Else
                ShowDataCC(6)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' The dialog is disposed after it closes, so the next click shows a freshly built instance.
    ''' </summary>
    Private Sub CompanyInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_0.Click
        On Error Resume Next
        frmCompanyInfo.ShowDialog()
        frmCompanyInfo.Dispose()
    End Sub
    Private Sub DatabaseInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_1.Click
        On Error Resume Next
        frmDatabaseInfo.ShowDialog()
        frmDatabaseInfo.Dispose()
    End Sub
    Private Sub ExitTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_4.Click
        On Error Resume Next
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' The title is rebuilt from the global application and company names after the dialog closes,
    ''' so it reflects the company that is current at that point.
    ''' </summary>
    Private Sub ChangeCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_2.Click
        Dim nTemp As Long = 0

        On Error Resume Next
        frmOpen.ShowDialog()
        frmOpen.Dispose()
        Me.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
    End Sub


    Sub New()

        MyBase.New()

        ' The flag is True only while InitializeComponent runs. This lets other code tell designer
        ' setup apart from later activity.
        g_bInitFlag = True
        'This call is required by the designer.
        InitializeComponent()
        g_bInitFlag = False

        'Add any initialization after the InitializeComponent() call.
        Call Main()
        ' Main has already run by here, before the title and the navigation texts are read from
        ' the globals and from ShowMessage.
        Me.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
        nav7.Text = ShowMessage(1335)
        nav0.Text = ShowMessage(390)
        nav1.Text = ShowMessage(391)
        nav5.Text = ShowMessage(401)
        nav6.Text = ShowMessage(470)
        nav3.Text = ShowMessage(393)
        nav4.Text = ShowMessage(1366)
        nav2.Text = ShowMessage(392)
        nav8.Text = ShowMessage(1342)
    End Sub
    Private Sub mnu2_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_0.Click
        frmAbout.cmd0.Visible = True
        frmAbout.cmd1.Visible = True
        frmAbout.ShowDialog()
        frmAbout.Dispose()
    End Sub
    ''' <summary>
    ''' Lets through digits from the top row (codes 48 to 57) and the number pad (96 to 105), plus
    ''' Home, End, Left, Right, Backspace, Delete and the keypad decimal key. Every other key is
    ''' suppressed before it reaches the control. Only the key code is checked, not modifier keys.
    ''' </summary>
    Private Sub NumericOnly_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Or (e.KeyCode >= 96 And e.KeyCode <= 105) _
        Or e.KeyCode = Keys.End Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.Right _
        Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete _
        Or e.KeyCode = Keys.Decimal Then
            Return
        End If
        e.SuppressKeyPress = True
    End Sub
    Private Sub mnu0_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_3.Click
        On Error Resume Next
        Dim bFlag As Boolean
        Me.Cursor = Cursors.WaitCursor
        bFlag = SetupPrinter()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Uses late binding, so any sender with a SelectAll method works. For a sender without one,
    ''' the error is ignored.
    ''' </summary>
    Private Sub SelectAllFocus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Treats two combo boxes as parallel lists and returns the text at the same index in the
    ''' second. For example, index 2 in ctl selects item 2 in ctl1 and returns its text. If setting
    ''' the index fails, the error is ignored and ctl1's current text is returned.
    ''' </summary>
    Private Function GetField(ByVal ctl As ComboBox, ByVal ctl1 As ComboBox) As String
        Dim nSelectedIndex As Integer
        Dim sValue As String = String.Empty

        On Error Resume Next

        nSelectedIndex = ctl.SelectedIndex
        ctl1.SelectedIndex = nSelectedIndex
        sValue = ctl1.Text
        Return sValue
    End Function
    ''' <summary>
    ''' The button raises this handler and disposes the main form, the same way the exit menu item
    ''' does.
    ''' </summary>
    Private Sub tcmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5.Click
        Me.Dispose()
    End Sub

End Class
