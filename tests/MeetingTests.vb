Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' Meetings as frmMain opens them: the Meeting button (nav0) and a node of the Meeting tree dock
''' frmMeeting; Details, New and Copy open frmMeetingS with the meeting's agenda. The main window is
''' not shown, so the forms' own Load and Shown handlers are run as showing them would.
''' </summary>
Public Class MeetingTests
    Inherits ProgramTest
    Implements IDisposable

    Private Shared Function AddMeeting(ByVal sTitle As String, ByVal nType As Integer, ByVal nLeader As Integer, ByVal sCode As String) As Integer
        ' The values fill the ? markers in order. MeetingDate is given as 'yyyy-MM-dd HH:mm:ss'
        ' text, the form JetSql writes dates in.
        BLLDF.ExecuteSQL(1, "INSERT INTO [Meeting] ([Title], [MeetingType], [MeetingLeader], [Code], [MeetingDate], [Documents]) VALUES (?, ?, ?, ?, '2026-03-15 00:00:00', 0)", sTitle, nType, nLeader, sCode)
        ' Each helper call inserts one meeting, so the highest Nr just after the insert is that
        ' meeting's number.
        Return CInt(Rows("SELECT MAX([Nr]) AS N FROM [Meeting]").Rows(0)("N"))
    End Function

    ''' <summary>An agenda item: kind 0 a root (its code is its system), 1 a group under it, 2 a subgroup.</summary>
    Private Shared Sub AddItem(ByVal nMeeting As Integer, ByVal sCode As String, ByVal nKind As Integer, ByVal sGroup As String, ByVal sNote As String)
        ' Group and SubGroup follow from the kind. For example, AddItem(n, "S1", 2, "A1", "")
        ' stores Group A1 and SubGroup S1, and a kind 1 item stores its own code as Group. The
        ' description "Item " & code appears in the trees as "S1 - Item S1".
        BLLDF.ExecuteSQL(1, "INSERT INTO [MDetails] ([Meeting], [Code], [Description], [System], [Kind], [Group], [SubGroup], [TNote], [TPositionType]) VALUES (?, ?, ?, 1, ?, ?, ?, ?, 'A')",
                         nMeeting, sCode, "Item " & sCode, nKind, If(nKind = 1, sCode, sGroup), If(nKind = 2, sCode, ""), sNote)
    End Sub

    ''' <summary>
    ''' A new project with employees Anna Berg (1, the user) and Carl Dahl (2) and the meeting types
    ''' Weekly (1) and Review (2).
    ''' </summary>
    Private Shared Sub NewMeetingProject()
        NewProject()
        CheckEmployees() : CheckParticipant()
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Nr], [Initials], [LastName], [FirstName], [Email], [Inactive]) VALUES (1, 'AB', 'Berg', 'Anna', 'anna@example.test', 0)")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Nr], [Initials], [LastName], [FirstName], [Email], [Inactive]) VALUES (2, 'CD', 'Dahl', 'Carl', 'carl@example.test', 0)")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Meeting Type] ([Nr], [Description]) VALUES (1, 'Weekly')")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Meeting Type] ([Nr], [Description]) VALUES (2, 'Review')")
        ' EmpNrMain starts at 0 here. The new-meeting test sets it to 1 and then expects the new
        ' meeting's leader to be 1.
        MainForm().EmpNrMain = 0
        MainForm().EmpMainNr = 1
    End Sub

    ''' <summary>The Meeting button, then the tree's first group: frmMeeting lists group 1.</summary>
    Private Shared Function OpenMeetings() As frmMeeting
        Dim f As frmMain = MainForm()
        Run(f, "navcmd0_Click", f.nav0, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewMeet, New TreeViewEventArgs(f.tViewMeet.Nodes(0)))
        Dim m As frmMeeting = Forms.frmMeeting
        Run(m, "frmMeeting_Load", m, EventArgs.Empty)
        Run(m, "frmMeeting_Shown", m, EventArgs.Empty)
        Return m
    End Function

    Private Shared Function Titles(ByVal m As frmMeeting) As String
        ' The grid's new-row placeholder is skipped and the titles are joined in display order, so
        ' each assert checks order as well as content.
        Return String.Join(",", m.grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Agenda/Title").Value)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The main form is shared by all the tests, so every MDI child, frmMeetingS and the count
        ' label are cleared here before the next test.
        For Each c As Form In MainForm().MdiChildren
            c.Dispose()
        Next
        Forms.frmMeetingS.Dispose()
        MainForm().lblNum.Text = ""
    End Sub

    <Fact>
    Public Sub ListsFiltersSortsSearchesAndReloads()
        NewMeetingProject()
        AddMeeting("Kickoff", 1, 1, "1")
        AddMeeting("Budget review", 2, 2, "1")
        AddMeeting("Elsewhere", 1, 1, "2")
        AddMeeting("No leader", 1, 0, "1")
        ' A leader without an employee row hides only its own meeting, listed first here.
        AddMeeting("Orphan", 1, 99, "1")
        Dim m As frmMeeting = OpenMeetings()
        ' Of the five meetings, Elsewhere is in group 2 and No leader and Orphan are not listed.
        ' Budget review, the newer of the two left, comes before Kickoff.
        Assert.Equal("Budget review,Kickoff", Titles(m))

        ' Each filter box narrows the list to one meeting. Setting index 0 clears it again before
        ' the next box is tried.
        m.cbo0.SelectedIndex = Item(m.cbo0, "2")
        Assert.Equal("Budget review", Titles(m))
        m.cbo0.SelectedIndex = 0
        m.cbo1.SelectedIndex = Item(m.cbo1, "1")
        Assert.Equal("Kickoff", Titles(m))
        m.cbo1.SelectedIndex = 0

        ' The title header sorts ascending, a second click descending; the choice is kept per user.
        Dim header As New DataGridViewCellMouseEventArgs(3, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(m, "grd_ColumnHeaderMouseClick", m.grd, header)
        Assert.Equal("Budget review,Kickoff", Titles(m))
        Run(m, "grd_ColumnHeaderMouseClick", m.grd, header)
        Assert.Equal("Kickoff,Budget review", Titles(m))
        Assert.Equal(3S, GetSortINI("SortM"))

        ' Setting Text raises TextChanged, so the search filters the list with no further event.
        m.txtSearch1.Text = "Kick"
        Assert.Equal("Kickoff", Titles(m))
        AddMeeting("Late", 1, 2, "1")
        ' Late was written straight to the database, so only F5 brings it in. Contains is used
        ' because only the reload is checked, not the order or the search.
        Run(m, "grd_KeyDown", m.grd, New KeyEventArgs(Keys.F5))
        Assert.Contains("Late", Titles(m))
    End Sub

    <Fact>
    Public Sub DetailFieldsAreSavedWhenLeftAndShownAgain()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        Dim m As frmMeeting = OpenMeetings()
        m.grd.CurrentCell = m.grd("Agenda/Title", 0)
        m.ShowDetails(0)
        Assert.Equal("Kickoff", m.txt0.Text)

        m.txt0.Text = "Kickoff meeting"
        m.cbo2.SelectedIndex = Item(m.cbo2, "2")
        m.cbo3.SelectedIndex = Item(m.cbo3, "2")
        m.rtf0.Text = "Agree on scope"
        ' Setting Text raises no KeyDown, so a key press is run before the Leave, as a user typing
        ' in txt0 would cause.
        Run(m, "txt0_KeyDown", m.txt0, New KeyEventArgs(Keys.A))
        Run(m, "SavedataOnLeave_Leave", m.txt0, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM [Meeting] WHERE [Nr] = " & nNr).Rows(0)
        Assert.Equal("Kickoff meeting", r("Title"))
        ' The asserts tie cbo2 to MeetingLeader and cbo3 to MeetingType; both were set to 2.
        Assert.Equal(2, CInt(r("MeetingLeader")))
        Assert.Equal(2, CInt(r("MeetingType")))

        ' Stored as RTF, the text reads back as text.
        m.ShowDetails(0)
        Assert.Equal("Agree on scope", m.rtf0.Text.Trim())
        Assert.Equal("Review", m.cbo3.Text.Split(" "c)(0))
        ' A leader and a type picked with the mouse alone are saved as well.
        Press(m.cbo2)
        m.cbo2.SelectedIndex = Item(m.cbo2, "1")
        Run(m, "SavedataOnLeave_Leave", m.cbo2, EventArgs.Empty)
        Press(m.cbo3)
        m.cbo3.SelectedIndex = Item(m.cbo3, "1")
        Run(m, "SavedataOnLeave_Leave", m.cbo3, EventArgs.Empty)
        r = Rows("SELECT * FROM [Meeting] WHERE [Nr] = " & nNr).Rows(0)
        Assert.Equal({1, 1}, {CInt(r("MeetingLeader")), CInt(r("MeetingType"))})
    End Sub

    <Fact>
    Public Sub ListedRowsAreNoEditWhenAnotherRowIsChosen()
        ' Choosing a row saves the row edited before; the listed rows are no edit (though Mono
        ' reports their cells as set), so none is written back, e.g. with its title trimmed.
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Retro  ", 1, 1, "1")
        AddMeeting("Kickoff", 1, 1, "1")
        Dim m As frmMeeting = OpenMeetings()
        ' Kickoff, added last, is listed first, and the grid still holds Retro's two trailing
        ' spaces.
        Assert.Equal("Kickoff,Retro  ", Titles(m))
        m.grd.CurrentCell = m.grd("Agenda/Title", 0)
        Run(m, "grd_SelectionChanged", m.grd, EventArgs.Empty)
        Assert.Equal("Retro  ", Rows("SELECT [Title] FROM [Meeting] WHERE [Nr] = " & nNr).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ADatePickedInTheListIsStoredWhenTheListIsLeft()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        Dim m As frmMeeting = OpenMeetings()
        m.grd.CurrentCell = m.grd("Agenda/Title", 0)
        ' A double-click on the row's "..." cell opens the calendar, where 20 April is picked.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d As frmDate In Application.OpenForms.OfType(Of frmDate).ToList
                                       d.cal0.SetDate(New Date(2026, 4, 20))
                                       Run(d, "cmd0_Click", d.cmd0, EventArgs.Empty)
                                   Next
                               End Sub
            t.Start()
            Run(m, "grd_CellDoubleClick", m.grd, New DataGridViewCellEventArgs(m.grd.Columns("gB").Index, 0))
        End Using
        ' Only leaving the list stores the picked date, and it must read back as a date.
        Run(m, "grd_Leave", m.grd, EventArgs.Empty)
        Assert.Equal(New Date(2026, 4, 20), CDate(Rows("SELECT [MeetingDate] FROM [Meeting] WHERE [Nr] = " & nNr).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AMeetingHeldByAnotherUserKeepsItsAgendaWhenDeleted()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        AddItem(nNr, "1", 0, "", "")
        Dim m As frmMeeting = OpenMeetings()
        ' The refusal's message box is closed as well.
        HeldElsewhere("Meeting", CStr(nNr))
        AnswerYes(Sub() m.DeleteData(0))
        ' Both the meeting and its single agenda item must still be there after the refused
        ' delete.
        Assert.Equal(1, Rows("SELECT * FROM [Meeting] WHERE [Nr] = " & nNr).Rows.Count)
        Assert.Equal(1, Rows("SELECT * FROM [MDetails] WHERE [Meeting] = " & nNr).Rows.Count)
    End Sub

    <Fact>
    Public Sub AnAgendaItemsEditedDescriptionIsStored()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        AddItem(nNr, "1", 0, "", "")
        AddItem(nNr, "A1", 1, "", "")
        ' The group opened as frmMeetingS's Edit opens it; a refusal's message box is closed.
        Dim g As frmtvGroup1 = Forms.frmtvGroup1
        g.m_sTable = "MDetails"
        g.m_MeetingNr = nNr
        g.m_sCode = "A1"
        ' The item's Nr is looked up by its code, because the form needs both the code and the row
        ' number before ShowRecord.
        g.m_lNr = CInt(Rows("SELECT [Nr] FROM [MDetails] WHERE [Code] = 'A1'").Rows(0)(0))
        g.ShowRecord()
        Run(g, "frmtvDialog_Load", g, EventArgs.Empty)
        g.txt1.Text = "Scope"
        AnswerYes(Sub() Run(g, "cmd0_Click", g.cmd0, EventArgs.Empty))
        g.Dispose()
        Assert.Equal("Scope", Rows("SELECT [Description] FROM [MDetails] WHERE [Code] = 'A1'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NewAndCopiedMeetingsOpenWithTheirAgendaTree()
        NewMeetingProject()
        Dim nFrom As Integer = AddMeeting("Kickoff", 1, 1, "1")
        AddItem(nFrom, "1", 0, "", "")
        AddItem(nFrom, "A1", 1, "", "Check the budget")
        AddItem(nFrom, "S1", 2, "A1", "")

        Dim s As frmMeetingS = Forms.frmMeetingS
        s.m_nTempNR = nFrom
        s.m_sTempNew = "CopyMeeting"
        Run(s, "frmMeetingS_Load", s, EventArgs.Empty)
        ' CopyMeeting makes a new meeting from nFrom, with a new number, the same title and copies
        ' of all three agenda items.
        Assert.NotEqual(nFrom, s.nNr)
        Assert.Equal("Kickoff", s.txt0.Text)
        Assert.Equal(3, Rows("SELECT * FROM [MDetails] WHERE [Meeting] = " & s.nNr).Rows.Count)
        Dim root As TreeNode = s.tView.Nodes(0)
        Assert.Equal("1 - Item 1", root.Text)
        ' S1 sits two levels down, under group A1, which sits under root 1.
        Assert.Equal("S1 - Item S1", root.Nodes(0).Nodes(0).Text)

        ' The selected item's fields are saved when left.
        s.tView.SelectedNode = root.Nodes(0)
        Run(s, "tView_AfterSelect", s.tView, New TreeViewEventArgs(root.Nodes(0)))
        ' Choosing A1 shows its note, which was copied from the original item.
        Assert.Equal("Check the budget", s.rtf0.Text)
        s.txt3.Text = "15 min"
        Run(s, "SaveItem", s.txt3, EventArgs.Empty)
        ' The duration is written to A1 of the copy. The query uses s.nNr, so the original meeting
        ' is not the one checked.
        Assert.Equal("15 min", Rows("SELECT [Duration] FROM [MDetails] WHERE [Meeting] = " & s.nNr & " AND [Code] = 'A1'").Rows(0)(0))
        s.Dispose()

        ' A new meeting goes to the group chosen in the tree, led by the user.
        MainForm().EmpNrMain = 1
        s = Forms.frmMeetingS
        s.m_sCode2 = "2"
        s.m_sTempNew = "NewMeeting"
        ' m_sCode2 gives the group, so the new meeting's Code is "2". With EmpNrMain set to 1, its
        ' leader is 1, and it starts with an empty tree.
        Run(s, "frmMeetingS_Load", s, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM [Meeting] WHERE [Nr] = " & s.nNr).Rows(0)
        Assert.Equal("2", r("Code"))
        Assert.Equal(1, CInt(r("MeetingLeader")))
        Assert.Equal(0, s.tView.Nodes.Count)
    End Sub

    <Fact>
    Public Sub CopyAgendaAddsTheChosenMeetingsItemsToTheOpenMeeting()
        NewMeetingProject()
        Dim nFrom As Integer = AddMeeting("Kickoff", 1, 1, "1")
        AddItem(nFrom, "1", 0, "", "")
        AddItem(nFrom, "A1", 1, "", "Check the budget")
        AddItem(nFrom, "S1", 2, "A1", "")
        Dim nTo As Integer = AddMeeting("Follow-up", 1, 1, "1")
        Forms.frmMeetingS.nNr = nTo

        Dim c As frmCopyAgenda = Forms.frmCopyAgenda
        Run(c, "frmCopyAgenda_Load", c, EventArgs.Empty)
        ' The dialog takes its target meeting from frmMeetingS.nNr as it loads.
        Assert.Equal(nTo, c.m_nNrCopyA)
        ' The source row is found by Nr, not by position, because the list puts the newest meeting
        ' first.
        Dim nRow As Integer = c.grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("Nr").Value) = nFrom).Index
        Run(c, "grd_CellMouseDown", c.grd, New DataGridViewCellMouseEventArgs(0, nRow, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        c.ShowDataTv()
        Assert.Equal("S1 - Item S1", c.tView.Nodes(0).Nodes(0).Nodes(0).Text)

        ' The three items are copied to nTo. Ordered by Nr, the second copy is A1 with its note,
        ' and the source still keeps its own three.
        Run(c, "CopyMDetails")
        c.Dispose()
        Dim t As DataTable = Rows("SELECT * FROM [MDetails] WHERE [Meeting] = " & nTo & " ORDER BY [Nr]")
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal("Check the budget", t.Rows(1)("TNote"))
        Assert.Equal(3, Rows("SELECT * FROM [MDetails] WHERE [Meeting] = " & nFrom).Rows.Count)
    End Sub

    <Fact>
    Public Sub CopyAgendaTakesTheMeetingThatIsCurrentWhenItOpens()
        NewMeetingProject()
        Dim nTo As Integer = AddMeeting("Follow-up", 1, 1, "1")
        Dim nFrom As Integer = AddMeeting("Kickoff", 1, 1, "1")
        AddItem(nFrom, "1", 0, "", "")
        Forms.frmMeetingS.nNr = nTo
        ' The newest meeting is listed first and is current as the dialog opens: its agenda shows.
        Dim c As frmCopyAgenda = Forms.frmCopyAgenda
        ' Show runs the real Load and Shown. Kickoff, the newer meeting, is then first and
        ' current, so its one item is what gets copied.
        c.Show()
        Assert.Equal("1 - Item 1", c.tView.Nodes(0).Text)
        Run(c, "CopyMDetails")
        c.Dispose()
        Assert.Equal(1, Rows("SELECT * FROM [MDetails] WHERE [Meeting] = " & nTo).Rows.Count)
    End Sub

    <Fact>
    Public Sub CopyAgendaListsTheMeetingsOfTheChosenType()
        NewMeetingProject()
        AddMeeting("Kickoff", 1, 1, "1")
        AddMeeting("Budget review", 2, 2, "1")
        Dim c As frmCopyAgenda = Forms.frmCopyAgenda
        Run(c, "frmCopyAgenda_Load", c, EventArgs.Empty)
        ' A meeting is current, as on the screen, when the type is chosen.
        c.grd.CurrentCell = c.grd("Agenda/Title", 1)
        c.cbo0.SelectedIndex = Item(c.cbo0, "2")
        ' Choosing type 2 leaves only Budget review listed, even with row 1 current when the type
        ' changes.
        Assert.Equal({"Budget review"}, c.grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Agenda/Title").Value)).ToArray)
        c.Dispose()
    End Sub

    <Fact>
    Public Sub InvitationIsSavedAndExportedForTheMail()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        Dim i As frmMeetingI = Forms.frmMeetingI
        i.nNr = nNr
        i.sTitle = "Kickoff"
        Run(i, "frmMeetingI_Load", i, EventArgs.Empty)
        Assert.Equal("Kickoff", i.txt0.Text)
        i.txt1.Text = "Room 4, 10:00"
        i.rtf0.Text = "You are invited"
        Run(i, "SaveData", False)
        i.Dispose()
        Dim r As DataRow = Rows("SELECT * FROM [Invitation] WHERE [Meeting] = " & nNr).Rows(0)
        ' PlaceTime holds what was typed in txt1 before SaveData ran.
        Assert.Equal("Room 4, 10:00", r("PlaceTime"))

        ' Send Mail attaches the invitation report, exported to the program folder.
        Assert.True(ShowMeetingI(True, CStr(nNr), True))
        Dim sText As String = File.ReadAllText(g_sAppPath & "Invitation.pdf")
        Assert.StartsWith("Report Adm03zp", sText)
        Assert.Contains("Room 4, 10:00", sText)
        ' A recipient whose address is no mail address is reported as failed.
        Forms.frmMeetingI.bInvitation = True
        SendEmailMessageM("office@example.test", {"Anna Smith"}, "Kickoff", "Room 4", {g_sAppPath & "Invitation.pdf"})
        Assert.Equal("Anna Smith", Forms.frmMeetingI.sEmailError)
    End Sub

    <Fact>
    Public Sub ParticipantsAreAddedTickedRemovedAndTheLeaderIsMarked()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        Dim p As frmMeetingP = Forms.frmMeetingP
        p.nNr = nNr
        p.Show()
        ' grd1 lists the two employees who are not yet participants. Selecting both and running
        ' SaveData1 moves them into grd0.
        Assert.Equal(2, p.grd1.Rows.Count)
        For Each r As DataGridViewRow In p.grd1.Rows
            r.Selected = True
        Next
        Run(p, "SaveData1")
        Assert.Equal(2, p.grd0.Rows.Count)
        Assert.Equal(0, p.grd1.Rows.Count)

        ' Carl's box is ticked CC/absent with a click; on closing Anna, the leader, is stored as 2.
        Dim nCarl As Integer = p.grd0.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Nr").Value) = "2").Index
        ' Column 3 is the CC/absent box. Its centre is found, and the grid's own mouse handlers
        ' are raised there so the box toggles as a real click would toggle it.
        Dim rc As Drawing.Rectangle = p.grd0.GetCellDisplayRectangle(3, nCarl, False)
        For Each sEvent As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            Run(p.grd0, sEvent, New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0))
        Next
        ' Close takes the focus from the grid, which ends the box's edit.
        p.grd0.EndEdit()
        Run(p, "UpdateCCAbsent")
        Assert.Equal(2, CInt(Rows("SELECT [CCAbsent] FROM [Participant] WHERE [Participant] = 1").Rows(0)(0)))
        ' The ticked box stores 1 for Carl; Anna, the leader, is stored as 2.
        Assert.Equal(1, CInt(Rows("SELECT [CCAbsent] FROM [Participant] WHERE [Participant] = 2").Rows(0)(0)))

        p.grd0.ClearSelection()
        p.grd0.Rows(nCarl).Selected = True
        ' Only Carl's row is selected, so the delete leaves Anna as the single participant.
        p.DeleteData()
        p.Dispose()
        Assert.Equal(1, Rows("SELECT * FROM [Participant] WHERE [Meeting] = " & nNr).Rows.Count)
    End Sub

    <Fact>
    Public Sub MinutesAreSavedAndSentToTheTickedParticipants()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        ' Participant 1 starts with CCAbsent 2 and participant 2 with 0. The dialog's first entry
        ' comes up ticked and is then unticked before saving.
        BLLDF.ExecuteSQL(1, "INSERT INTO [Participant] ([Meeting], [Participant], [CCAbsent]) VALUES (?, 1, 2)", nNr)
        BLLDF.ExecuteSQL(1, "INSERT INTO [Participant] ([Meeting], [Participant], [CCAbsent]) VALUES (?, 2, 0)", nNr)
        Dim pr As frmMeetingProtocol = Forms.frmMeetingProtocol
        pr.nNr = nNr
        pr.sTitle = "Kickoff"
        Run(pr, "frmMeetingPortocol_Load", pr, EventArgs.Empty)
        Assert.Equal(2, pr.chkLstbox.Items.Count)
        Assert.True(pr.chkLstbox.GetItemChecked(0))
        pr.chkLstbox.SetItemChecked(0, False)
        pr.txt1.Text = "Room 4"
        Run(pr, "SaveData", False)
        pr.Dispose()
        Assert.Equal("Room 4", Rows("SELECT [PlaceTime] FROM [Protocol] WHERE [Meeting] = " & nNr).Rows(0)(0))
        Assert.Equal(2, CInt(Rows("SELECT [SentProtocol] FROM [Participant] WHERE [Participant] = 1").Rows(0)(0)))
        ' After saving, participant 1 has SentProtocol 2 and participant 2 has 1.
        Assert.Equal(1, CInt(Rows("SELECT [SentProtocol] FROM [Participant] WHERE [Participant] = 2").Rows(0)(0)))

        ' Send Mail attaches the minutes report, exported to the program folder.
        Assert.True(ShowMeetingD(True, "SELECT * FROM [Meeting] WHERE (Nr = " & nNr & ") ORDER By Nr desc;", True))
        Assert.StartsWith("Report Adm03zp_D", File.ReadAllText(g_sAppPath & "Protocol.pdf"))
    End Sub

    <Fact>
    Public Sub DroppedFilesAreCopiedAndListed()
        NewMeetingProject()
        Dim nNr As Integer = AddMeeting("Kickoff", 1, 1, "1")
        Dim m As frmMeeting = OpenMeetings()
        m.grd.CurrentCell = m.grd("Agenda/Title", 0)
        ' Putting the meeting number in the file name keeps one test's dropped file apart from
        ' another's.
        Dim sName As String = "Notes" & nNr & ".txt"
        File.WriteAllText(Path.Combine(TestFolder, sName), "notes")
        Dim data As New DataObject(DataFormats.FileDrop, New String() {TestFolder & "\" & sName})
        Run(m, "grd1_DragDrop", m.grd1, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(sName, Rows("SELECT [Document] FROM [Documents] WHERE [Type] = 1 AND [TypeNr] = " & nNr).Rows(0)(0))
        Assert.True(File.Exists(g_sAppPath & "Documents\" & sName))
        ' The drop copies the file into the program's Documents folder, and the row in Documents
        ' uses Type 1 with the meeting number in TypeNr. The file's name then appears in the first
        ' row of grd1.
        Assert.Equal(sName, m.grd1("Document Name", 0).Value)
    End Sub
End Class
