Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' Open items (frmOpenItem), opened as frmMain opens them: the Open Item nav button's handler and
''' the tree's AfterSelect. The window is not shown, so the form's own Load and Shown handlers are
''' run as showing it would; modal parts (MsgBox, ShowDialog) are left out.
''' </summary>
Public Class OpenItemTests
    Inherits ProgramTest
    Implements IDisposable

    Private Shared Function AddOI(ByVal sTitle As String, ByVal nResp As Integer, Optional ByVal nCategory As Integer = 0, Optional ByVal nCR As Integer = 0) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (Title, Responsible, Requestor, Category, CRNumber, OpenItem, Code, Show, Documents, EmailSent, Priority) VALUES (?, ?, ?, ?, ?, 0, '1', '0', 0, 0, 'Z')", sTitle, nResp, nResp, nCategory, nCR)
        Return NewNr("Open Item")
    End Function

    Private Shared Function Item(ByVal nNr As Integer) As DataRow
        Return BLLDF.ExecuteDataTable(1, "SELECT * FROM [Open Item] WHERE Nr = ?", nNr).Rows(0)
    End Function

    ''' <summary>A new project, checked as frmOpen checks it, with employee Anna Smith logged in.</summary>
    Private Shared Function Login() As Integer
        NewProject()
        CheckEmployees() : CheckOpenItem() : CheckResult()
        Dim n As Integer = AddEmployee("Smith", "Anna")
        MainForm().EmpNrMain = n
        MainForm().EmpMainNr = n
        Return n
    End Function

    ''' <summary>The Open Item nav button, then the tree's selected (first) group.</summary>
    Private Shared Function OpenItems() As frmOpenItem
        Dim f As frmMain = MainForm()
        ' A tree with a handle (another test's drop may leave one) selects its first group by itself
        ' when filled; the test selects it as the user's click does.
        If f.tViewOI.IsHandleCreated Then Run(f.tViewOI, "DestroyHandle")
        Run(f, "navcmd1_Click", Nothing, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewOI, New TreeViewEventArgs(f.tViewOI.SelectedNode))
        Dim oi As frmOpenItem = Global.QUARETRO.My.MyProject.Forms.frmOpenItem
        Run(oi, "frmOpenItem_Load", oi, EventArgs.Empty)
        Run(oi, "frmOpenItem_Shown", oi, EventArgs.Empty)
        Return oi
    End Function

    Private Shared Function Titles(ByVal oi As frmOpenItem) As String
        Return String.Join(",", oi.grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Title").Value)))
    End Function

    ''' <summary>Ticks only the entries with these codes (or texts), then the user's press on the box.</summary>
    Private Shared Sub Tick(ByVal oi As frmOpenItem, ByVal cbo As PresentationControls.CheckBoxComboBox, ParamArray sWhat() As String)
        For i As Integer = 0 To cbo.Items.Count - 1
            Dim s As String = cbo.Items(i).ToString
            cbo.CheckBoxItems(i).Checked = sWhat.Contains(Get100Code(s)) OrElse sWhat.Contains(s)
        Next
        Run(oi, "chckCbo_MouseDown", cbo, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each c As Form In MainForm().MdiChildren
            c.Dispose()
        Next
        Global.QUARETRO.My.MyProject.Forms.frmOpenItem.Dispose()
        MainForm().lblNum.Text = ""
    End Sub

    <Fact>
    Public Sub ListsFiltersSearchesSortsAndKeepsWidths()
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Hardware')")
        Dim nWiring As Integer = AddOI("Wiring", nA, 1)
        AddOI("Cabling", nA)
        Dim nDone As Integer = AddOI("Export", nB)
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET DateDone = '2024-05-01 00:00:00' WHERE Nr = ?", nDone)
        Dim f As frmOpenItem = OpenItems()
        ' The responsible filter starts on the employee logged in. No loaded row counts as edited:
        ' moving through the rows saves none of them with the details shown.
        Assert.Equal("Cabling,Wiring", Titles(f))
        Assert.False(CBool(Field(f, "bChanged")))
        f.grd.CurrentCell = f.grd("Title", 0)
        f.grd.CurrentCell = f.grd("Title", 1)
        Assert.Equal("Wiring", f.txt0.Text)
        Assert.Equal(1, CInt(Item(nWiring)("Category")))
        ' "Show" starts on the open items only; done ones are shown when ticked.
        Tick(f, f.chckCbo1, CStr(nA), CStr(nB))
        Assert.Equal("Cabling,Wiring", Titles(f))
        Tick(f, f.chckCbo5, "0", "1")
        Assert.Equal("Export,Cabling,Wiring", Titles(f))
        Tick(f, f.chckCbo2, "Hardware")
        Assert.Equal("Wiring", Titles(f))
        Tick(f, f.chckCbo2)
        f.txtSearch1.Text = "Wi"
        Assert.Equal("Wiring", Titles(f))
        f.txtSearch1.Text = ""
        ' A header click sorts by its column, a second click turns the order; kept for the user.
        Dim header As New DataGridViewCellMouseEventArgs(4, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(f, "grd_ColumnHeaderMouseClick", f.grd, header)
        Assert.Equal("Cabling,Export,Wiring", Titles(f))
        Run(f, "grd_ColumnHeaderMouseClick", f.grd, header)
        Assert.Equal("Wiring,Export,Cabling", Titles(f))
        Assert.Equal(4S, GetSortINI("SortOI"))
        ' A width the user sets is kept; F5 reloads with it and with a new item.
        f.grd.Columns("Title").Width = 333
        AddOI("Zeta", nA)
        Run(f, "grd_KeyDown", f.grd, New KeyEventArgs(Keys.F5))
        Assert.Contains("Zeta", Titles(f))
        Assert.Equal(333, f.grd.Columns("Title").Width)
    End Sub

    <Fact>
    Public Sub AddsInTheGridAndEditsInTheDetails()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Hardware')")
        Dim f As frmOpenItem = OpenItems()
        ' A new row takes the filtered responsible and today as defaults, and the first item number 1;
        ' leaving the grid saves it.
        ' (The hidden grid adds no row of its own: the row that typing adds, and its event.)
        Dim r As Integer = f.grd.Rows.Add()
        f.grd.CurrentCell = f.grd("Title", r)
        Run(f, "grd_UserAddedRow", f.grd, New DataGridViewRowEventArgs(f.grd.Rows(r)))
        f.grd("Title", r).Value = "Loose cable"
        Run(f, "grd_Leave", f.grd, EventArgs.Empty)
        Dim nNr As Integer = CInt(f.grd("Nr", r).Value)
        Dim row As DataRow = Item(nNr)
        Assert.Equal({"Loose cable", CStr(nA), "1", Today.ToString, "1"}, {row("Title").ToString, row("Responsible").ToString, row("Code").ToString, CDate(row("EntryDate")).ToString, row("OpenItem").ToString})
        ' The details: a pick in a list counts as a change when clicked, and leaving saves them.
        f.ShowDetails(r)
        f.cbo7.SelectedIndex = f.cbo7.FindString("Hardware")
        f.msk1.Text = "06/30/2024"
        f.rtf0.Text = "Check it"
        Run(f, "cbo5_MouseClick", f.cbo7, EventArgs.Empty)
        Run(f, "SavedataOnLeave_Leave", f.cbo7, EventArgs.Empty)
        f.ClearDetails()
        f.ShowDetails(r)
        Assert.Equal({"Hardware", "06/30/2024", "Check it"}, {f.cbo7.Text.Split(" "c)(0), f.msk1.Text, f.rtf0.Text.Trim()})
        ' Ctrl+V pastes the clipboard into the grid from the current cell on.
        Clipboard.SetText("Loose plug")
        f.grd.CurrentCell = f.grd("Title", r)
        Run(f, "grd_KeyDown", f.grd, New KeyEventArgs(Keys.V Or Keys.Control))
        Run(f, "grd_Leave", f.grd, EventArgs.Empty)
        Assert.Equal("Loose plug", Item(nNr)("Title").ToString)
        ' Cut from the comments' menu takes the selected text.
        f.rtf0.Select(0, f.rtf0.TextLength)
        Run(f, "ToolStripMenuCut_Click", f.ToolStripMenuCut, EventArgs.Empty)
        Assert.Equal({"", "Check it"}, {f.rtf0.Text.Trim(), Clipboard.GetText().Trim()})
    End Sub

    <Fact>
    Public Sub ARowWithEmptyCellsIsSavedAsNewAndAFailedSaveIsShown()
        Login()
        Dim f As frmOpenItem = OpenItems()
        Dim r As Integer = f.grd.Rows.Add()
        f.grd.CurrentCell = f.grd("Title", r)
        Run(f, "grd_UserAddedRow", f.grd, New DataGridViewRowEventArgs(f.grd.Rows(r)))
        ' No responsible, and an Nr cell holding empty text: a new item of responsible 0 and item number 1.
        f.grd("Responsible", r).Value = ""
        f.grd("Nr", r).Value = ""
        f.grd("Title", r).Value = "Loose cable"
        Run(f, "grd_Leave", f.grd, EventArgs.Empty)
        Dim row As DataRow = Rows("SELECT * FROM [Open Item]").Rows(0)
        Assert.Equal({"0", "1"}, {row("Responsible").ToString, row("OpenItem").ToString})
        ' A due date that is no date: the user is told, and nothing is stored.
        f.grd.CurrentCell = f.grd("Due Date", r)
        f.grd("Due Date", r).Value = "45/45/2024"
        Assert.Equal(1, AnswerYes(Sub() Run(f, "grd_Leave", f.grd, EventArgs.Empty)))
        Assert.Equal("", Item(CInt(row("Nr")))("DueDate").ToString)
    End Sub

    <Fact>
    Public Sub DeletingTheGroupDeletesItsListedItemsAndTheirDocuments()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        AddOI("Cabling", nA)
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath) VALUES (2, ?, 'spec.txt', 'C:\docs\')", n1)
        Dim f As frmOpenItem = OpenItems()
        ' What frmMain.DeleteData runs for the group once the user has confirmed.
        Run(MainForm(), "DelgrdCountOI")
        Assert.Equal(0, Rows("SELECT * FROM [Open Item]").Rows.Count)
        Assert.Equal(0, Rows("SELECT * FROM Documents").Rows.Count)
        Assert.Equal("", Titles(f))
    End Sub

    <Fact>
    Public Sub DroppedFilesAndTheAttachmentButtonReachTheItemsDocuments()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        Dim f As frmOpenItem = OpenItems()
        f.grd.CurrentCell = f.grd("Title", 0)
        ' Mono hands the drop a "/" path: the item keeps the name, the Documents folder a copy.
        Dim sFile As String = IO.Path.Combine(TestFolder, "plan.txt")
        IO.File.WriteAllText(sFile, "plan")
        Dim d As New DataObject(DataFormats.FileDrop, New String() {sFile})
        Run(f, "grd1_DragDrop", f.grd1, New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("plan.txt", BLLDF.ExecuteDataTable(1, "SELECT Document FROM Documents WHERE Type = 2 AND TypeNr = ?", n1).Rows(0)(0))
        Assert.True(CBool(f.grd("Documents", 0).Value))
        Assert.Equal("plan.txt", f.grd1.Item("Document Name", 0).Value.ToString)
        Assert.Equal("plan", IO.File.ReadAllText(g_sAppPath & "Documents\plan.txt"))
        ' "Attachment" hands the item to frmDocument (shown already, so its ShowDialog refuses).
        Dim doc As frmDocument = Global.QUARETRO.My.MyProject.Forms.frmDocument
        doc.Show()
        Run(f, "cmd4_Click", f.cmd4, EventArgs.Empty)
        Assert.Equal({2, n1}, {CInt(doc.nType), doc.nTypeNr})
        ' The same name dropped there from a folder with an apostrophe replaces it (OK), with that folder.
        Dim sDir As String = IO.Path.Combine(TestFolder, "Anna's")
        IO.Directory.CreateDirectory(sDir)
        IO.File.WriteAllText(IO.Path.Combine(sDir, "plan.txt"), "plan 2")
        d = New DataObject(DataFormats.FileDrop, New String() {IO.Path.Combine(sDir, "plan.txt")})
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(m) m.Modal).ToList.ForEach(Sub(m) m.DialogResult = DialogResult.OK)
            t.Start()
            Run(doc, "grd_DragDrop", doc.grd, New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        End Using
        Assert.Equal(sDir & "/", BLLDF.ExecuteDataTable(1, "SELECT DocumentPath FROM Documents WHERE Type = 2 AND TypeNr = ?", n1).Rows(0)(0))
        doc.Dispose()
    End Sub

    <Fact>
    Public Sub AnItemHeldByAnotherUserKeepsItsDocumentsWhenDeleted()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath) VALUES (2, ?, 'spec.txt', 'C:\docs\')", n1)
        Dim f As frmOpenItem = OpenItems()
        ' The refusal's message box is closed as well.
        HeldElsewhere("Open Item", CStr(n1))
        f.grd.CurrentCell = f.grd("Title", 0)
        AnswerYes(Sub() f.DeleteData(0))
        Assert.Equal(1, Rows("SELECT * FROM [Open Item]").Rows.Count)
        Assert.Equal(1, Rows("SELECT * FROM Documents").Rows.Count)
    End Sub

    <Fact>
    Public Sub TheItemsOfAnItemNumberAreListedSortedByResponsible()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET OpenItem = 1 WHERE Nr = ?", AddOI("Wiring", nA))
        Dim nSort As Short = GetSortINI("SortOI")
        SaveSortINI(5, "SortOI")
        Dim f As frmOpenItem = OpenItems()
        f.sEmpNumOI = "1"
        f.ShowData()
        SaveSortINI(nSort, "SortOI")
        Assert.Equal("Wiring", Titles(f))
    End Sub

    <Fact>
    Public Sub TheListOpensOnTheOpenItemsOnly()
        Dim nA As Integer = Login()
        AddOI("Wiring", nA)
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET DateDone = '2024-05-01 00:00:00' WHERE Nr = ?", AddOI("Export", nA))
        Assert.Equal("Wiring", Titles(OpenItems()))
    End Sub

    <Fact>
    Public Sub AnotherGroupsListTakesANewItem()
        Login()
        Dim f As frmOpenItem = OpenItems()
        ' The only item of group 1 typed in, then deleted with the grid's context menu (Yes).
        TypeIntoNewRow(f.grd, "Title", "Pump")
        f.grd.CurrentCell = f.grd("Title", 0)
        AnswerYes(Sub() Run(f, "DeleteToolStripMenuItem1_Click", Nothing, EventArgs.Empty))
        ' The next group ("2", no items) chosen: frmMain's tree reloads the open window (the hidden
        ' frmMain has no active child to take that branch itself).
        f.nTCode = "2"
        f.ShowData()
        ' Its list has a new row again, and an item typed there is stored in group 2.
        TypeIntoNewRow(f.grd, "Title", "Pump check")
        ' From that list's new row, group 1 again: its list takes a new item too.
        f.nTCode = "1"
        f.ShowData()
        TypeIntoNewRow(f.grd, "Title", "Valve test")
        Assert.Equal("Pump check:2,Valve test:1", String.Join(",", Rows("SELECT Title || ':' || Code FROM [Open Item] ORDER BY Nr").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString)))
    End Sub

    <Fact>
    Public Sub AnEmptiedTitleIsRefused()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        Dim f As frmOpenItem = OpenItems()
        ' Under Mono the emptied cell holds "". The refusal's message box is closed when it shows.
        Dim sMsg As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.Modal Then t.Stop() : sMsg = m.Text : m.Close() : Exit For
                               Next
                           End Sub
        t.Start()
        f.grd.CurrentCell = f.grd("Title", 0)
        f.grd("Title", 0).Value = ""
        Run(f, "grd_Leave", f.grd, EventArgs.Empty)
        t.Dispose()
        Assert.Equal(ShowMessage(391), sMsg)
        Assert.Equal("Wiring", Item(n1)("Title").ToString)
    End Sub

    <Fact>
    Public Sub ASentItemIsMarkedAndShownSo()
        ' OISendEmail ends in a message box either way, so its marking is taken.
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        Dim f As frmOpenItem = OpenItems()
        Run(f, "MailUpdate", CLng(n1))
        f.ShowData()
        f.grd.CurrentCell = f.grd("Title", 0)
        Assert.True(CBool(f.grd("E-mail sent", 0).Value))
        Assert.True(f.chk1.Checked)
    End Sub

    <Fact>
    Public Sub TheListPrintsTheGroupAsTheResponsibleFilterShowsIt()
        ' The preview is a modal window and printing needs a printer: the printed query is run.
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        AddOI("Wiring", nA)
        AddOI("Export", nB)
        ' Nobody preselected (no employee logged in): the whole group.
        MainForm().EmpNrMain = 0
        Dim f As frmOpenItem = OpenItems()
        Assert.Equal(2, Rows(CStr(Run(f, "CreateSQLPrint2", True))).Rows.Count)
        Tick(f, f.chckCbo1, CStr(nB))
        Dim t As DataTable = Rows(CStr(Run(f, "CreateSQLPrint2", True)))
        Assert.Equal({"1", "Export"}, {CStr(t.Rows.Count), t.Rows(0)("Title").ToString})
    End Sub

    <Fact>
    Public Sub DragsAnItemOntoASubgroup()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddOI("Wiring", nA)
        Dim f As frmMain = MainForm()
        Dim oi As frmOpenItem = OpenItems()
        ' A row picked, the grid may start a drag again; a typed key starts editing instead.
        oi.grd.CurrentCell = oi.grd("Title", 0)
        Assert.False(CBool(Field(oi, "bCell")))
        Run(oi, "grd_KeyPress", oi.grd, New KeyPressEventArgs("x"c))
        Assert.True(CBool(Field(oi, "bCell")))
        ' The drop point needs a tree with a handle: a copy of the Open Item tree with a subgroup
        ' 1A, so that frmMain's own stays without one (with one, filling it opens the section).
        Dim tv As New TreeView
        For Each n As TreeNode In f.tViewOI.Nodes
            tv.Nodes.Add(CType(n.Clone(), TreeNode))
        Next
        tv.Nodes(0).Nodes.Add("1A - Cables")
        tv.ExpandAll()
        tv.SelectedNode = tv.Nodes(0)
        Dim h As IntPtr = tv.Handle
        Dim target As TreeNode = tv.Nodes(0).Nodes(0)
        Dim pt As Drawing.Point = tv.PointToScreen(New Drawing.Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The grid starts the drag with "Nr;frmOpenItem" (grd_CellMouseDown).
        Dim e As New DragEventArgs(New DataObject(DataFormats.StringFormat, n1 & ";frmOpenItem"), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.None)
        Run(f, "tViewMeet_DragOver", tv, e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Run(f, "tViewMeet_DragDrop", tv, e)
        tv.Dispose()
        Assert.Equal("1A", Item(n1)("Code").ToString)
        Assert.Equal("", Titles(oi))
    End Sub

    <Fact>
    Public Sub AClosedItemClosesItsOwnResult()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "INSERT INTO Result (Title, Responsible, Code, Show) VALUES ('Login fails', ?, '1', '0')", nA)
        Dim r1 As Integer = NewNr("Result")
        BLLDF.ExecuteSQL(1, "INSERT INTO Result (Title, Responsible, Code, Show) VALUES ('Export broken', ?, '1', '0')", nA)
        Dim r2 As Integer = NewNr("Result")
        AddOI("Wiring", nA, 0, r1)
        AddOI("Export", nA, 0, r2)
        Dim f As frmOpenItem = OpenItems()
        ' In the grid: the row's done date is saved, with its result, when the selection moves on.
        Dim nRow As Integer = If(CInt(f.grd("CR Number", 0).Value) = r1, 0, 1)
        f.grd.CurrentCell = f.grd("Title", nRow)
        f.grd("Date Done", nRow).Value = "06/02/2024"
        f.grd.CurrentCell = f.grd("Title", 1 - nRow)
        Dim t As DataTable = Rows("SELECT Nr, DateDone FROM Result ORDER BY Nr")
        Assert.Equal({New Date(2024, 6, 2).ToString, ""}, {CDate(t.Rows(0)("DateDone")).ToString, t.Rows(1)("DateDone").ToString})
        ' In the details: the other item and its result.
        f.ShowDetails(1 - nRow)
        f.msk2.Text = "07/01/2024"
        Run(f, "NumericMasks_KeyDown", f.msk2, New KeyEventArgs(Keys.D1))
        Run(f, "SavedataOnLeave_Leave", f.msk2, EventArgs.Empty)
        Assert.Equal(New Date(2024, 7, 1), CDate(Rows("SELECT DateDone FROM Result WHERE Nr = " & r2).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub AnEmployeeIsFoundByTheNameOfItsFilterEntryOnly()
        Dim nA As Integer = Login()
        Assert.Equal(nA, CInt(GetEmpNr("Smith Anna")))
        Assert.Equal(0, CInt(GetEmpNr("Smith Anna" & Space(100) & nA)))
        Assert.Equal(0, CInt(GetEmpNr("Nobody Here")))
    End Sub

    <Fact>
    Public Sub OpenItemActivitiesStoreAHalfFilledDateAsEmpty()
        Dim n1 As Integer = AddOI("Wiring", Login())
        ' The toolbar's Activities (cmd13) as frmOpenItem.OIActivities sets the dialog up.
        Dim a As frmActivities = Forms.frmActivities
        a.lblRefNr.Text = CStr(n1)
        Run(a, "frmActivities_Load", a, EventArgs.Empty)
        a.txt0.Text = "7"
        a.msk0.Text = "01/02/2024"
        a.msk1.Text = "12"
        Run(a, "cmd0_Click", a.cmd0, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM Activities").Rows(0)
        Assert.False(IsDBNull(r("StartDateTarget")))
        Assert.True(IsDBNull(r("EndDateTarget")))
        a.Dispose()
    End Sub

    <Fact>
    Public Sub TheDocumentListShowsEveryDocumentAlsoAfterAShortName()
        Dim n1 As Integer = AddOI("Wiring", Login())
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath) VALUES (2, ?, 'a', 'C:\docs\')", n1)
        BLLDF.ExecuteSQL(1, "INSERT INTO Documents (Type, TypeNr, Document, DocumentPath) VALUES (2, ?, 'b.doc', 'C:\docs\')", n1)
        ' "Attachment" (frmOpenItem.cmd4) sets the item, then frmDocument loads.
        Dim doc As frmDocument = Forms.frmDocument
        doc.nType = 2 : doc.nTypeNr = n1
        Run(doc, "frmDocument_Load", doc, EventArgs.Empty)
        Assert.Equal({"a", "b.doc"}, doc.grd.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("Document Name").Value)))
        doc.Dispose()
    End Sub
End Class
