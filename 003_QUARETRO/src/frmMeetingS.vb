''' <summary>
''' One meeting with its agenda (table MDetails) as a tree, docked in frmMain. On load it creates
''' the new meeting, or the copy of meeting m_nTempNR with its agenda, as m_sTempNew says. The
''' meeting's fields and the selected agenda item's fields are saved when left.
''' </summary>
Public Class frmMeetingS
    Public nNr As Integer
    Public m_nTempNR As Integer
    Public m_sTempNew As String = String.Empty
    Public bProtocol As Boolean
    Public bFlagAgenda As Boolean
    Public m_bFlagNew As Boolean
    Public m_sMainCodeMS As String = String.Empty
    Public m_iTempMS As Integer
    ''' <summary>Group code of the Meeting tree node last selected in frmMain; a new meeting gets it.</summary>
    Public m_sCode2 As String = String.Empty

    Private m_sTable As String = "Meeting"
    Private m_sTableMD As String = "MDetails"
    ''' <summary>Nr of the agenda item shown in grp1, 0 when none.</summary>
    Private m_nItemNr As Integer
    Private m_bLoading As Boolean

    ' The MDetails columns a copied meeting takes over, Meeting aside.
    Private Const MD_COLUMNS As String = "[Code], [Description], [System], [Kind], [Group], [SubGroup], [Element], [PResponsible], [PNote], [PTime], [TResponsible], [TNote], [TPositionType], [TDueDate], [TPriority], [Duration]"

    Private Sub frmMeetingS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bLoading = True
        Try
            ShowLabels(Me)
            ShowCombo(cbo0, 1, True, "")
            ShowCombo(cbo1, 2, False, "")
            ShowCombo(cbo2, 1, True, "")
            ShowCombo(cbo4, 1, True, "")
            ShowOtherCombo(cbo3, 3)
            ShowOtherCombo(cbo5, 2)

            Select Case m_sTempNew
                Case "NewMeeting" : NewMeeting(0)
                Case "CopyMeeting" : NewMeeting(m_nTempNR)
            End Select
            m_sTempNew = String.Empty
            m_bFlagNew = False

            ShowHeader()
            ShowDataTv()
        Catch ex As Exception
        End Try
        m_bLoading = False
    End Sub

    ''' <summary>
    ''' Adds a meeting to group m_sCode2, or a copy of meeting nFrom with its agenda items, and makes
    ''' it the shown meeting.
    ''' </summary>
    Private Sub NewMeeting(ByVal nFrom As Integer)
        Dim dvTemp As DataView
        If nFrom = 0 Then
            ReDim arrField(3)
            arrField(0).Name = "Title" : arrField(0).Value = "''"
            arrField(1).Name = "MeetingType" : arrField(1).Value = "0"
            arrField(2).Name = "MeetingLeader" : arrField(2).Value = CStr(frmMain.EmpNrMain)
            arrField(3).Name = "Code" : arrField(3).Value = "'" & F.CheckForQuote(m_sCode2) & "'"
            BLLDF.AddData(1, arrField, m_sTable)
            arrField = Nothing
        Else
            BLLDF.ExecuteSQL(1, "INSERT INTO [Meeting] ([MeetingType], [Title], [MeetingText], [MeetingLeader], [MeetingDate], [TimeM], [Code], [Initials]) " &
                             "SELECT [MeetingType], [Title], [MeetingText], [MeetingLeader], [MeetingDate], [TimeM], [Code], [Initials] FROM [Meeting] WHERE ([Nr] = ?)", nFrom)
        End If
        ' The new meeting is the one with the highest Nr, as frmMeeting reads it after an insert.
        dvTemp = BLLDF.ExecuteDataTable(1, CreateSQLTop(m_sTable)).DefaultView
        If dvTemp.Count > 0 Then nNr = CInt(dvTemp(0)("Nr"))
        If nFrom <> 0 Then
            BLLDF.ExecuteSQL(1, "INSERT INTO [MDetails] ([Meeting], " & MD_COLUMNS & ") SELECT ?, " & MD_COLUMNS &
                             " FROM [MDetails] WHERE ([Meeting] = ?)", nNr, nFrom)
        End If
    End Sub

    ''' <summary>Shows the meeting's title, leader, type and date, and names the window after it.</summary>
    Private Sub ShowHeader()
        Dim dvTemp As DataView
        dvTemp = BLLDF.ExecuteDataTable(1, "SELECT * FROM [Meeting] WHERE ([Nr] = ?)", nNr).DefaultView
        If dvTemp.Count > 0 Then
            With dvTemp(0)
                txt0.Text = .Item("Title").ToString
                cbo0.Text = Get4Combo(.Item("MeetingLeader").ToString, 1)
                cbo1.Text = Get4Combo(.Item("MeetingType").ToString, 2)
                If IsDate(.Item("MeetingDate")) Then txt4.Text = Format(CDate(.Item("MeetingDate")), g_sDateFormat) Else txt4.Text = ""
            End With
        End If
        Me.Text = ShowMessage(390) & " " & nNr & " - " & txt0.Text
    End Sub

    ''' <summary>
    ''' Builds the agenda tree. Roots (Kind 0) carry their System number as code; a group (Kind 1)
    ''' hangs under the root of its System, a subgroup (Kind 2) under its Group and an element
    ''' (Kind 3) under its SubGroup. Node Name is the code, Tag the MDetails Nr, Text
    ''' "Code - Description" as in the other trees.
    ''' </summary>
    Public Sub ShowDataTv()
        Dim dvTemp As DataView
        Dim oNode As TreeNode
        Dim oParent As TreeNode
        Dim sParent As String
        Dim sText As String
        Dim sSelected As String = String.Empty

        If Not IsNothing(tView.SelectedNode) Then sSelected = tView.SelectedNode.Name
        tView.Nodes.Clear()
        dvTemp = BLLDF.ExecuteDataTable(1, "SELECT * FROM [MDetails] WHERE ([Meeting] = ?) " &
                                        "ORDER BY [Kind], [System], [Group], [SubGroup], [Element], [Code]", nNr).DefaultView
        For Each oRow As DataRowView In dvTemp
            sText = oRow("Code").ToString
            If oRow("Description").ToString <> "" Then sText &= " - " & oRow("Description").ToString
            Select Case Val(oRow("Kind").ToString)
                Case 1 : sParent = oRow("System").ToString
                Case 2 : sParent = oRow("Group").ToString
                Case 3 : sParent = oRow("SubGroup").ToString
                Case Else : sParent = String.Empty
            End Select
            oParent = FindNode(sParent)
            ' An item whose parent is missing stays visible as a root.
            If Not IsNothing(oParent) Then
                oNode = oParent.Nodes.Add(oRow("Code").ToString, sText)
            Else
                oNode = tView.Nodes.Add(oRow("Code").ToString, sText)
            End If
            oNode.Tag = CInt(oRow("Nr"))
        Next
        tView.ExpandAll()
        oParent = FindNode(sSelected)
        If Not IsNothing(oParent) Then
            tView.SelectedNode = oParent
        ElseIf tView.Nodes.Count > 0 Then
            tView.SelectedNode = tView.Nodes(0)
        Else
            ShowItem(0)
        End If
    End Sub

    Private Function FindNode(ByVal sCode As String) As TreeNode
        Dim oFound() As TreeNode
        If sCode = "" Then Return Nothing
        oFound = tView.Nodes.Find(sCode, True)
        If oFound.Length = 0 Then Return Nothing
        Return oFound(0)
    End Function

    ''' <summary>Shows agenda item nItem in grp1; 0 clears and disables it.</summary>
    Private Sub ShowItem(ByVal nItem As Integer)
        Dim dvTemp As DataView
        m_bLoading = True
        m_nItemNr = 0
        txt2.Text = "" : txt3.Text = "" : txt5.Text = "" : rtf0.Text = ""
        cbo2.SelectedIndex = -1 : cbo3.SelectedIndex = -1 : cbo4.SelectedIndex = -1 : cbo5.SelectedIndex = -1
        dvTemp = BLLDF.ExecuteDataTable(1, "SELECT * FROM [MDetails] WHERE ([Nr] = ?)", nItem).DefaultView
        If dvTemp.Count > 0 Then
            m_nItemNr = nItem
            With dvTemp(0)
                txt2.Text = .Item("Description").ToString
                cbo2.Text = Get4Combo(.Item("PResponsible").ToString, 1)
                txt3.Text = .Item("Duration").ToString
                cbo3.Text = Get4Combo(.Item("TPositionType").ToString, 8)
                cbo4.Text = Get4Combo(.Item("TResponsible").ToString, 1)
                If IsDate(.Item("TDueDate")) Then txt5.Text = Format(CDate(.Item("TDueDate")), g_sDateFormat)
                cbo5.Text = Get4Combo(.Item("TPriority").ToString, 5)
                rtf0.Text = .Item("TNote").ToString
            End With
        End If
        grp1.Enabled = m_nItemNr <> 0
        m_bLoading = False
    End Sub

    ''' <summary>Date literal for a field, or NULL when it holds no date.</summary>
    Private Function SqlDate(ByVal sText As String) As String
        If IsDate(sText) Then Return "#" & Format(CDate(sText), "MM\/dd\/yyyy") & "#"
        Return "NULL"
    End Function

    Private Sub SaveMeeting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.Leave, cbo0.Leave, cbo1.Leave, txt4.Leave
        If m_bLoading Or nNr = 0 Then Exit Sub
        Try
            ReDim arrField(3)
            arrField(0).Name = "Title" : arrField(0).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
            arrField(1).Name = "MeetingLeader" : arrField(1).Value = CStr(Val(Get100Code(cbo0.Text)))
            arrField(2).Name = "MeetingType" : arrField(2).Value = CStr(Val(Get100Code(cbo1.Text)))
            arrField(3).Name = "MeetingDate" : arrField(3).Value = SqlDate(txt4.Text)
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr" : arrWhere(0).Value = " = " & nNr
            BLLDF.UpdateData(1, arrField, m_sTable, arrWhere)
            arrField = Nothing : arrWhere = Nothing
            Me.Text = ShowMessage(390) & " " & nNr & " - " & txt0.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SaveItem(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo2.Leave, txt3.Leave, cbo3.Leave, cbo4.Leave, txt5.Leave, cbo5.Leave, rtf0.Leave
        If m_bLoading Or m_nItemNr = 0 Then Exit Sub
        Try
            ReDim arrField(6)
            arrField(0).Name = "PResponsible" : arrField(0).Value = CStr(Val(Get100Code(cbo2.Text)))
            arrField(1).Name = "Duration" : arrField(1).Value = "'" & F.CheckForQuote(Trim(txt3.Text)) & "'"
            arrField(2).Name = "TPositionType" : arrField(2).Value = "'" & F.CheckForQuote(Get100Code(cbo3.Text)) & "'"
            arrField(3).Name = "TResponsible" : arrField(3).Value = CStr(Val(Get100Code(cbo4.Text)))
            arrField(4).Name = "TDueDate" : arrField(4).Value = SqlDate(txt5.Text)
            arrField(5).Name = "TPriority" : arrField(5).Value = "'" & F.CheckForQuote(Get100Code(cbo5.Text)) & "'"
            arrField(6).Name = "TNote" : arrField(6).Value = "'" & F.CheckForQuote(rtf0.Text) & "'"
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr" : arrWhere(0).Value = " = " & m_nItemNr
            BLLDF.UpdateData(1, arrField, m_sTableMD, arrWhere)
            arrField = Nothing : arrWhere = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tView.AfterSelect
        ShowItem(CInt(e.Node.Tag))
    End Sub

    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        If sender Is lkp0 Then
            DateLookup(txt4)
        Else
            DateLookup(txt5)
        End If
    End Sub

    Private Sub rtf0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtf0.KeyDown
        If e.KeyCode = Keys.F4 Then
            frmTextRTF.sText = rtf0.Text
            frmTextRTF.ShowDialog()
            rtf0.Text = frmTextRTF.sText
            frmTextRTF.Dispose()
        End If
    End Sub

    ''' <summary>Add Root: a new top item of the agenda (frmAddRoot).</summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        frmAddRoot.m_lNr = nNr
        frmAddRoot.ShowDialog()
        frmAddRoot.Dispose()
        ShowDataTv()
    End Sub

    ''' <summary>Add: a new agenda item under the selected one (frmtvGroup1).</summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        frmtvGroup1.m_sTable = m_sTableMD
        frmtvGroup1.m_MeetingNr = nNr
        frmtvGroup1.m_lNr = 0
        If Not IsNothing(tView.SelectedNode) Then frmtvGroup1.m_sCombo = tView.SelectedNode.Text
        frmtvGroup1.ShowDialog()
        frmtvGroup1.Dispose()
        ShowDataTv()
    End Sub

    ''' <summary>Edit: the selected agenda item in frmtvGroup1, loaded as frmMain loads a group.</summary>
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, tView.DoubleClick
        Dim sCode As String
        If IsNothing(tView.SelectedNode) Then Exit Sub
        sCode = tView.SelectedNode.Name
        frmtvGroup1.m_sTable = m_sTableMD
        frmtvGroup1.m_MeetingNr = nNr
        If ReturnKindM(sCode, nNr) = "0" Then frmtvGroup1.m_nSys = CShort(Val(ReturnSystemM(sCode, nNr)))
        frmtvGroup1.m_bDisable = tView.SelectedNode.GetNodeCount(False) > 0
        frmtvGroup1.m_sCode = sCode
        frmtvGroup1.m_lNr = CInt(tView.SelectedNode.Tag)
        frmtvGroup1.ShowRecord()
        frmtvGroup1.ShowDialog()
        frmtvGroup1.Dispose()
        ShowDataTv()
    End Sub

    ''' <summary>Minutes of the meeting (frmMeetingProtocol).</summary>
    Private Sub cmd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click
        frmMeetingProtocol.nNr = nNr
        frmMeetingProtocol.sTitle = txt0.Text
        frmMeetingProtocol.ShowDialog()
        frmMeetingProtocol.Dispose()
    End Sub

    ''' <summary>Copy Agenda: items of another meeting into this one, through frmMain's Copy Agenda
    ''' (frmCopyAgenda reads nNr).</summary>
    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        frmMain.CopyAgendaToolStripMenuItem.PerformClick()
        ShowDataTv()
    End Sub

    Private Sub cmd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5.Click
        Me.Close()
    End Sub

    ''' <summary>Deletes the selected agenda item after the confirmation; an item with sub-items stays.</summary>
    Public Sub DeleteData()
        If IsNothing(tView.SelectedNode) Then Exit Sub
        If tView.SelectedNode.GetNodeCount(False) > 0 Then Exit Sub
        If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Text) = MsgBoxResult.Yes Then
            ReDim arrWhere(0)
            arrWhere(0).Name = "Nr" : arrWhere(0).Value = " = " & CInt(tView.SelectedNode.Tag)
            BLLDF.DeleteData(1, m_sTableMD, arrWhere)
            arrWhere = Nothing
            tView.SelectedNode.Remove()
            If IsNothing(tView.SelectedNode) Then ShowItem(0)
        End If
    End Sub

    ''' <summary>Prints or previews the meeting with its agenda (bDetails) or as a list entry.</summary>
    Public Sub PrintMeetingS(ByVal bPreview As Boolean, ByVal bDetails As Boolean)
        Dim sSQL As String = "SELECT * FROM [Meeting] WHERE (Nr = " & nNr & ") ORDER By Nr desc;"
        Try
            If bDetails Then
                ShowMeetingD(bPreview, sSQL, False)
            Else
                ShowMeeting(bPreview, sSQL, nNr)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
