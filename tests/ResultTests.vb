Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' Results (frmResult, frmResultOI, frmTestProcessD), opened as frmMain opens them: the Results nav
''' button's handler and the tree's AfterSelect, or an open item's "Open Linked CR". The window is
''' not shown, so the forms' own Load and Shown handlers are run as showing them would. Where the
''' program opens a dialog with ShowDialog, the test shows that dialog first: ShowDialog then refuses
''' it at once, and the test drives the dialog as the user would.
''' </summary>
Public Class ResultTests
    Inherits ProgramTest
    Implements IDisposable

    Private Shared Function AddResult(ByVal nResp As Integer, ByVal sTitle As String) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO Result (Title, Responsible, Requestor, Code, Show, Documents, EmailSent, Category, Phase) VALUES (?, ?, ?, '1', '0', 0, 0, 0, 0)", sTitle, nResp, nResp)
        Return NewNr("Result")
    End Function

    ''' <summary>The result "Login fails" with its document spec.txt.</summary>
    Private Shared Function AddResultWithDocument(ByVal nResp As Integer) As Integer
        Dim r1 As Integer = AddResult(nResp, "Login fails")
        BLLDF.ExecuteSQL(1, "UPDATE Result SET Documents = ? WHERE Nr = ?", True, r1)
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath, Comments) VALUES (3, ?, 'spec.txt', 'C:\docs\', '')", r1)
        Return r1
    End Function

    Private Shared Function AddOI(ByVal nCR As Integer, ByVal nOpenItem As Integer) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (Title, Responsible, OpenItem, CRNumber, Code, Show, Documents) VALUES ('Fix it', 1, ?, ?, '1', '0', 0)", nOpenItem, nCR)
        Return NewNr("Open Item")
    End Function

    Private Shared Function Result(ByVal nNr As Integer) As DataRow
        Return BLLDF.ExecuteDataTable(1, "SELECT * FROM Result WHERE Nr = ?", nNr).Rows(0)
    End Function

    ''' <summary>
    ''' A new project, checked as frmOpen checks it, with employee Anna Smith logged in.
    ''' </summary>
    Private Shared Function Login() As Integer
        ' frmMain is not shown, so it has no active child: a child left open would stop its handlers.
        For Each c As Form In MainForm().MdiChildren
            c.Dispose()
        Next
        NewProject()
        CheckEmployees() : CheckOpenItem() : CheckResult() : CheckTestProcess()
        Dim n As Integer = AddEmployee("Smith", "Anna")
        MainForm().EmpNrMain = n
        MainForm().EmpMainNr = n
        Return n
    End Function

    Private Shared Function Shown(ByVal res As frmResult) As frmResult
        Run(res, "frmResult_Load", res, EventArgs.Empty)
        Run(res, "frmMeeting_Shown", res, EventArgs.Empty)
        Return res
    End Function

    ''' <summary>
    ''' The Results nav button (hidden at the start, its handler is the way in), then the tree's first node.
    ''' </summary>
    Private Shared Function OpenResult() As frmResult
        Dim f As frmMain = MainForm()
        Run(f, "navcmd2_Click", Nothing, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewResult, New TreeViewEventArgs(f.tViewResult.SelectedNode))
        Return Shown(Global.QUARETRO.My.MyProject.Forms.frmResult)
    End Function

    ''' <summary>
    ''' The user's click on row nRow (the hidden grid has no current row of its own).
    ''' </summary>
    Private Shared Function Pick(ByVal res As frmResult, ByVal nRow As Integer) As frmResult
        res.grd.CurrentCell = res.grd.Item("Title", nRow)
        Return res
    End Function

    Private Shared Sub Edit(ByVal res As frmResult, ByVal ctl As Control)
        Run(res, "txt0_KeyDown", ctl, New KeyEventArgs(Keys.D1))
        Run(res, "SavedataOnLeave_Leave", ctl, EventArgs.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each c As Form In MainForm().MdiChildren
            c.Dispose()
        Next
        For Each c As Form In New Form() {Global.QUARETRO.My.MyProject.Forms.frmResultOI, Global.QUARETRO.My.MyProject.Forms.frmSearch, Global.QUARETRO.My.MyProject.Forms.frmTestProcessD}
            c.Dispose()
        Next
        MainForm().lblNum.Text = ""
    End Sub

    <Fact>
    Public Sub ListsFiltersSearchesSortsAndKeepsWidths()
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Security')")
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim r2 As Integer = AddResult(nB, "Export broken")
        BLLDF.ExecuteSQL(1, "UPDATE Result SET Category = 1 WHERE Nr = ?", r2)
        AddOI(r1, 7)
        Dim res As frmResult = OpenResult()
        ' The responsible filter starts on the employee logged in.
        Assert.Equal(2, res.grd.Rows.Count)
        res.cbo1.SelectedIndex = 0
        Assert.Equal(3, res.grd.Rows.Count)
        res.cbo8.SelectedIndex = Item(res.cbo8, "1")
        Assert.Equal({2, r2}, {res.grd.Rows.Count, CInt(res.grd.Item("Nr", 0).Value)})
        res.cbo8.SelectedIndex = 0
        res.cbo6.SelectedIndex = Item(res.cbo6, "Y")
        Assert.Equal({2, r1}, {res.grd.Rows.Count, CInt(res.grd.Item("Nr", 0).Value)})
        res.cbo6.SelectedIndex = Item(res.cbo6, "A")
        res.txtSearch1.Text = "Jon"
        Assert.Equal({2, r2}, {res.grd.Rows.Count, CInt(res.grd.Item("Nr", 0).Value)})
        res.txtSearch1.Text = ""
        ' A header click sorts by its column, a second click turns the order.
        Dim eClick As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Run(res, "grd_ColumnHeaderMouseClick", res.grd, New DataGridViewCellMouseEventArgs(4, -1, 0, 0, eClick))
        Assert.Equal("Export broken", res.grd.Item("Title", 0).Value)
        Run(res, "grd_ColumnHeaderMouseClick", res.grd, New DataGridViewCellMouseEventArgs(4, -1, 0, 0, eClick))
        Assert.Equal("Login fails", res.grd.Item("Title", 0).Value)
        Assert.Equal("4", Rows("SELECT SortCR FROM Employees WHERE Nr = " & nA).Rows(0)(0).ToString)
        res.grd.Columns(2).Width = 90
        res.ShowData()
        Assert.Equal(90, res.grd.Columns(2).Width)
    End Sub

    <Fact>
    Public Sub AddsAndEditsInTheDetailPanelAndTheGrid()
        Dim nA As Integer = Login()
        Dim res As frmResult = OpenResult()
        Run(res, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        res.txt0.Text = "Login fails"
        res.txt6.Text = "12.5"
        Edit(res, res.txt0)
        Dim r1 As Integer = NewNr("Result")
        Dim r As DataRow = Result(r1)
        Assert.Equal({"Login fails", CStr(nA), CStr(nA), "12.5"}, {r("Title").ToString, r("Responsible").ToString, r("Requestor").ToString, r("Expenditure").ToString})
        Assert.Equal(Today, CDate(r("EntryDate")))
        ' Edit in the details: the cost fields take no letters; dates and text are saved and shown again.
        Dim k As New KeyPressEventArgs("x"c)
        Run(res, "txt6_KeyPress", res.txt7, k)
        Assert.True(k.Handled)
        Pick(res, 0)
        res.txt7.Text = "350"
        res.msk1.Text = "12/24/2026"
        res.rtf0.Text = "long names"
        Edit(res, res.txt7)
        res.ShowDetails(0)
        Assert.Equal({"350", "12/24/2026", "long names"}, {res.txt7.Text, res.msk1.Text, res.rtf0.Text.Trim()})
        Assert.Equal(New Date(2026, 12, 24), CDate(Result(r1)("Deadline")))
        ' A half-typed date is refused; it does not store the entry date as the deadline.
        res.msk1.Text = "12/2"
        AnswerYes(Sub() Edit(res, res.msk1))
        Assert.Equal(New Date(2026, 12, 24), CDate(Result(r1)("Deadline")))
        ' The grid's new row starts with the responsible and today's date, which are no edit yet.
        res.grd.CurrentCell = res.grd.Item("Title", res.grd.NewRowIndex)
        Run(res, "grd_UserAddedRow", res.grd, New DataGridViewRowEventArgs(res.grd.Rows(res.grd.NewRowIndex)))
        Assert.Equal({Get4Combo(CStr(nA), 1), Format(Today, g_sDateFormat)}, {res.cbo4.Text, res.msk0.Text})
        Assert.False(CBool(Field(res, "bChanged")))
        ' A title edited in the grid is saved when the selection moves on.
        Pick(res, 0)
        res.grd.Item("Title", 0).Value = "Login fails twice"
        res.grd.CurrentCell = res.grd.Item("Title", res.grd.NewRowIndex)
        Assert.Equal("Login fails twice", Result(r1)("Title").ToString)
    End Sub

    <Fact>
    Public Sub AnotherGroupsListTakesANewResult()
        Login()
        Dim res As frmResult = OpenResult()
        ' The only result of group 1 typed in, then deleted as the toolbar's Delete does (Yes).
        TypeIntoNewRow(res.grd, "Title", "Pump leaks")
        Pick(res, 0)
        AnswerYes(Sub() res.DeleteData(res.grd.CurrentRow.Index))
        ' Group "2" (no results) chosen as frmMain's tree reloads the open window.
        res.nTCode = "2"
        res.ShowData()
        TypeIntoNewRow(res.grd, "Title", "Valve sticks")
        ' From that list's new row, group 1 again: its list takes a new result too.
        res.nTCode = "1"
        res.ShowData()
        TypeIntoNewRow(res.grd, "Title", "Seal worn")
        Assert.Equal("Valve sticks:2,Seal worn:1", String.Join(",", Rows("SELECT Title || ':' || Code FROM Result ORDER BY Nr").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString)))
    End Sub

    <Fact>
    Public Sub CreatesAnOpenItemWithCopiesOfTheDocuments()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResultWithDocument(nA)
        Dim res As frmResult = Pick(OpenResult(), 0)
        Assert.False(ReturnIfCreatedOI(CStr(r1), "Result"))
        ' CreateOIs asks nothing the first time but ends in message 402, so its CreateOI is run.
        Run(res, "CreateOI", CStr(r1))
        Dim oi As DataRow = BLLDF.ExecuteDataTable(1, "SELECT * FROM [Open Item] WHERE CRNumber = ?", r1).Rows(0)
        Assert.Equal({"Login fails", CStr(nA)}, {oi("Title").ToString, oi("Responsible").ToString})
        Assert.Equal("spec.txt", BLLDF.ExecuteDataTable(1, "SELECT Document FROM Documents WHERE Type = 2 AND TypeNr = ?", oi("Nr")).Rows(0)(0))
        ' The result is marked, so a second Create OI asks first (message 403).
        Assert.True(ReturnIfCreatedOI(CStr(r1), "Result"))
        res.ShowData()
        Assert.Equal(oi("OpenItem").ToString, res.grd.Item("OI Number", 0).Value)
        Assert.Equal(oi("OpenItem").ToString, Result(r1)("OINumber").ToString)
    End Sub

    <Fact>
    Public Sub AfterCreateOITheOpenItemsFilterListsTheResult()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim res As frmResult = Pick(OpenResult(), 0)
        Run(res, "CreateOI", CStr(r1))
        res.cbo6.SelectedIndex = Item(res.cbo6, "Y")
        Assert.Equal({2, r1}, {res.grd.Rows.Count, CInt(res.grd.Item("Nr", 0).Value)})
    End Sub

    <Fact>
    Public Sub ASecondCreateOICopiesTheResultsDocumentsOnly()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResultWithDocument(nA)
        Dim res As frmResult = Pick(OpenResult(), 0)
        ' The first open item's copy has the result's number too (both are the first of their table).
        Run(res, "CreateOI", CStr(r1))
        Run(res, "CreateOI", CStr(r1))
        Assert.Equal(1, Rows("SELECT * FROM Documents WHERE Type = 2 AND TypeNr = " & NewNr("Open Item")).Rows.Count)
    End Sub

    <Fact>
    Public Sub LinksOpenItemsAndOpensTheLinkedOne()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim nOI As Integer = AddOI(r1, 7)
        Dim res As frmResult = Pick(OpenResult(), 0)
        Dim ro As frmResultOI = Global.QUARETRO.My.MyProject.Forms.frmResultOI
        ro.Show()
        res.LinkOI()
        Assert.Equal(CStr(r1), ro.nResultNr)
        ' Add: frmSearch lists the open items, a double-click links the one chosen.
        Dim s As frmSearch = Global.QUARETRO.My.MyProject.Forms.frmSearch
        s.m_sWhat = "frmResultOI"
        s.Show()
        Run(s, "frmOpenItem_Shown", s, EventArgs.Empty)
        s.grd.CurrentCell = s.grd.Item("Title", 0)
        s.cmd1.PerformClick()
        Dim link As DataRow = Rows("SELECT * FROM ResultOI").Rows(0)
        Assert.Equal({r1, nOI}, {CInt(link("ResultNr")), CInt(link("OINr"))})
        ro.ShowData()
        Assert.Equal({"7", link("Nr").ToString}, {ro.grd.Item("Ref Nr", 0).Value.ToString, ro.grd.Item("Nr", 0).Value.ToString})
        ro.Close()
        ' Open Linked OI: frmOpenItem takes the open item's number as its filter.
        res.ResultLinkOI()
        Assert.Equal("7", Global.QUARETRO.My.MyProject.Forms.frmOpenItem.sEmpNumOI)
        Assert.True(res.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheResponsibleIsTheRecipientAndTheResultIsMarkedSent()
        ' CRSendEmail ends in a message box either way, so its recipient and its marking are taken.
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim res As frmResult = OpenResult()
        Assert.Equal("Anna@example.test", Get4Combo(CStr(nA), 7))
        Run(res, "MailUpdate", CLng(r1))
        Pick(res, 0).ShowData()
        Pick(res, 0)
        Assert.True(CBool(res.grd.Item("E-mail sent", 0).Value))
        Assert.True(res.chk1.Checked)
    End Sub

    <Fact>
    Public Sub TheListPrintsWhatTheFiltersShow()
        ' The preview is a modal window and printing needs a printer: the printed query is run.
        Dim nA As Integer = Login()
        AddResult(nA, "Login fails")
        Dim r2 As Integer = AddResult(AddEmployee("Jones", "Bob"), "Export broken")
        Dim res As frmResult = OpenResult()
        res.cbo1.SelectedIndex = Item(res.cbo1, CStr(Result(r2)("Responsible")))
        Dim t As DataTable = Rows(CStr(Run(res, "CreateSQLPrint", "True")))
        Assert.Equal({1, r2}, {t.Rows.Count, CInt(t.Rows(0)("Nr"))})
    End Sub

    <Fact>
    Public Sub DroppedFilesBecomeDocumentsOfTheResult()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim res As frmResult = Pick(OpenResult(), 0)
        Dim sFile As String = TestFolder & "\spec.txt"
        IO.File.WriteAllText(sFile, "spec")
        Dim d As New DataObject(DataFormats.FileDrop, New String() {sFile})
        Run(res, "grd1_DragDrop", res.grd1, New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("spec.txt", BLLDF.ExecuteDataTable(1, "SELECT Document FROM Documents WHERE Type = 3 AND TypeNr = ?", r1).Rows(0)(0))
        Assert.True(CBool(res.grd.Item("Documents", 0).Value))
        Assert.Equal(1, res.grd1.Rows.Count - If(res.grd1.AllowUserToAddRows, 1, 0))
        ' Enter in the list goes on to its KeyDown, which opens the documents.
        Dim p As New PreviewKeyDownEventArgs(Keys.Enter)
        Run(res, "grd_PreviewKeyDown", res.grd, p)
        Assert.True(p.IsInputKey)
    End Sub

    <Fact>
    Public Sub TestProcessTakesTheResultsNumberCategoryPhaseVersionAndDocuments()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Security')")
        BLLDF.ExecuteSQL(1, "INSERT INTO Phase (Description) VALUES ('Design')")
        BLLDF.ExecuteSQL(1, "INSERT INTO MVersion (Description) VALUES ('V1')")
        Dim r1 As Integer = AddResult(nA, "Login fails")
        BLLDF.ExecuteSQL(1, "UPDATE Result SET Category = 1, Phase = 1, Version = '1', Documents = ? WHERE Nr = ?", True, r1)
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath, Comments) VALUES (3, ?, 'spec.txt', 'C:\docs\', '')", r1)
        Dim res As frmResult = Pick(OpenResult(), 0)
        Dim d As frmTestProcessD = Global.QUARETRO.My.MyProject.Forms.frmTestProcessD
        d.Show()
        res.chk2.Checked = True
        Assert.Equal({CStr(r1), "1", "1", "1", "True"}, {CStr(d.nNR), d.sCat, d.sPhase, d.sVersion, CStr(d.bFlagDoc)})
        d.cmd1.PerformClick()
        Dim tp As DataRow = Rows("SELECT * FROM TestProcess").Rows(0)
        Assert.Equal({CStr(r1), "1", "1", "1"}, {tp("ResultNr").ToString, tp("Category").ToString, tp("Phase").ToString, tp("Version").ToString})
        Assert.Equal("spec.txt", BLLDF.ExecuteDataTable(1, "SELECT Document FROM Documents WHERE Type = 5 AND TypeNr = ?", tp("Nr")).Rows(0)(0))
        ' Shown again, the box is ticked (GetCRinTP) and the result is handed on no second time.
        d = Global.QUARETRO.My.MyProject.Forms.frmTestProcessD
        d.Show()
        res.ShowDetails(0)
        Assert.True(res.chk2.Checked)
        Assert.Equal(0, d.nNR)
    End Sub

    <Fact>
    Public Sub ATestProcessGetsTheResultsDocumentsOnly()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResultWithDocument(nA)
        Dim res As frmResult = Pick(OpenResult(), 0)
        ' The open item's copy has the result's number too.
        Run(res, "CreateOI", CStr(r1))
        Dim d As frmTestProcessD = Global.QUARETRO.My.MyProject.Forms.frmTestProcessD
        d.Show()
        res.chk2.Checked = True
        d.cmd1.PerformClick()
        Assert.Equal(1, Rows("SELECT * FROM Documents WHERE Type = 5").Rows.Count)
    End Sub

    <Fact>
    Public Sub DragsAResultOntoAnotherGroup()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim res As frmResult = Pick(OpenResult(), 0)
        Dim f As frmMain = MainForm()
        Dim tv As TreeView = f.tViewResult
        ' The tree needs its handle for the drop point; with no section open, the selection that
        ' its creation raises opens nothing. The handle goes again at the end.
        f.lblNum.Text = ""
        Dim h As IntPtr = tv.Handle
        Dim target As TreeNode = tv.Nodes(1)
        Dim pt As Drawing.Point = tv.PointToScreen(New Drawing.Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The grid starts the drag with "Nr;frmResult" (grd_CellMouseDown).
        Dim e As New DragEventArgs(New DataObject(DataFormats.StringFormat, r1 & ";frmResult"), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.None)
        Run(f, "tViewMeet_DragOver", tv, e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Run(f, "tViewMeet_DragDrop", tv, e)
        Run(tv, "DestroyHandle")
        Assert.Equal("2", Result(r1)("Code").ToString)
        Assert.Equal(0, res.grd.Rows.Count - 1)
    End Sub

    <Fact>
    Public Sub OpenLinkedCRShowsTheResultOfTheOpenItem()
        Dim nA As Integer = Login()
        AddResult(nA, "Other")
        Dim r1 As Integer = AddResult(nA, "Login fails")
        AddOI(r1, 7)
        Dim f As frmMain = MainForm()
        Run(f, "navcmd1_Click", Nothing, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewOI, New TreeViewEventArgs(f.tViewOI.SelectedNode))
        Dim oi As frmOpenItem = Global.QUARETRO.My.MyProject.Forms.frmOpenItem
        Run(oi, "frmOpenItem_Load", oi, EventArgs.Empty)
        Run(oi, "frmOpenItem_Shown", oi, EventArgs.Empty)
        oi.grd.CurrentCell = oi.grd.Item("Title", 0)
        oi.OILinkedCR()
        Dim res As frmResult = Shown(Global.QUARETRO.My.MyProject.Forms.frmResult)
        Assert.Equal({2, r1}, {res.grd.Rows.Count, CInt(res.grd.Item("Nr", 0).Value)})
        ' Its details and the main window's result actions.
        Pick(res, 0)
        Assert.Equal("Login fails", res.txt0.Text)
        Assert.True(f.cmd12.Enabled)
    End Sub

    <Fact>
    Public Sub ADoneDateClosesTheOpenItemsOfItsResultOnly()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim r2 As Integer = AddResult(nA, "Export broken")
        Dim o1 As Integer = AddOI(r1, 7)
        Dim o2 As Integer = AddOI(r2, 8)
        Dim res As frmResult = Pick(OpenResult(), 0)
        ' In the details (SaveData hands over the text): r2 is listed first.
        res.msk2.Text = "05/01/2024"
        Edit(res, res.msk2)
        Dim t As DataTable = Rows("SELECT Nr, DateDone, Show FROM [Open Item] ORDER BY Nr")
        Assert.Equal({"", "0"}, {t.Rows(0)("DateDone").ToString, t.Rows(0)("Show").ToString})
        Assert.Equal({New Date(2024, 5, 1).ToString, "1"}, {CDate(t.Rows(1)("DateDone")).ToString, t.Rows(1)("Show").ToString})
        ' In the grid (SaveDataRow hands over its date literal when the selection moves on).
        Dim nRow As Integer = If(CInt(res.grd.Item("Nr", 0).Value) = r1, 0, 1)
        res.grd.Item("Date Done", nRow).Value = "06/02/2024"
        res.grd.CurrentCell = res.grd.Item("Title", 1 - nRow)
        Assert.Equal(New Date(2024, 6, 2), CDate(Rows("SELECT DateDone FROM [Open Item] WHERE Nr = " & o1).Rows(0)(0)))
        Assert.Equal(New Date(2024, 5, 1), CDate(Rows("SELECT DateDone FROM [Open Item] WHERE Nr = " & o2).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ANewRowLeftWithoutTitleTakesNoOtherResultsNr()
        Dim nA As Integer = Login()
        AddResult(nA, "Login fails")
        Dim res As frmResult = OpenResult()
        AnswerYes(Sub() TypeIntoNewRow(res.grd, "Deadline", "12/24/2026"))
        AnswerYes(Sub() Pick(res, 0))
        Assert.Null(res.grd.Item("Nr", 1).Value)
    End Sub

    <Fact>
    Public Sub AResultWithoutEmailFlagHidesNoResult()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim r2 As Integer = AddResult(nA, "Export broken")
        Dim res As frmResult = OpenResult()
        ' EmailSent came with a later version (ALTER TABLE), so older results hold NULL.
        Dim nFirst As Integer = CInt(res.grd.Item("Nr", 0).Value)
        BLLDF.ExecuteSQL(1, "UPDATE Result SET EmailSent = NULL WHERE Nr = ?", nFirst)
        AnswerYes(Sub() res.ShowData())
        Assert.Equal({nFirst, If(nFirst = r1, r2, r1)}, {CInt(res.grd.Item("Nr", 0).Value), CInt(res.grd.Item("Nr", 1).Value)})
    End Sub

    <Fact>
    Public Sub AResultHeldElsewhereKeepsItsDocumentsOnDelete()
        Dim nA As Integer = Login()
        Dim r1 As Integer = AddResultWithDocument(nA)
        Dim res As frmResult = Pick(OpenResult(), 0)
        HeldElsewhere("Result", CStr(r1))
        AnswerYes(Sub() res.DeleteData(0))
        Assert.Equal(1, Rows("SELECT * FROM Result WHERE Nr = " & r1).Rows.Count)
        Assert.Equal(1, Rows("SELECT * FROM Documents WHERE Type = 3 AND TypeNr = " & r1).Rows.Count)
    End Sub

    <Fact>
    Public Sub ListingTheResultsSavesNoLoadedRow()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Security')")
        Dim r1 As Integer = AddResult(nA, "Login fails")
        Dim r2 As Integer = AddResult(nA, "Export broken")
        BLLDF.ExecuteSQL(1, "UPDATE Result SET Category = 1 WHERE Nr = ?", r2)
        Dim res As frmResult = Pick(OpenResult(), 0)
        ' The first row's details are shown; moving on saves no loaded row with them.
        Assert.Equal({CStr(r2), "Export broken"}, {res.grd.Item("Nr", 0).Value.ToString, res.txt0.Text})
        Pick(res, 1)
        Assert.Equal("0", Result(r1)("Category").ToString)
        Assert.False(CBool(Field(res, "bChanged")))
    End Sub
End Class
