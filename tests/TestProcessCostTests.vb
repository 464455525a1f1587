Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' Test processes (frmTestProcess, frmTestProcessD) and cost control (frmCostControl), opened as
''' frmMain opens them: the nav button's handler and the tree's AfterSelect. The window is not shown,
''' so the forms' own Load and Shown handlers are run as showing them would.
''' </summary>
Public Class TestProcessCostTests
    Inherits ProgramTest
    Implements IDisposable

    Private Shared Function AddTest(ByVal nP As Integer, ByVal nT As Integer, ByVal sStatus As String) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO TestProcess (PResponsible, TResponsible, TStatus2, Code, ResultNr) VALUES (?, ?, ?, '1', 0)", nP, nT, sStatus)
        Return CInt(Rows("SELECT MAX(Nr) AS N FROM TestProcess").Rows(0)("N"))
    End Function

    ''' <summary>
    ''' A new project with employee Anna Smith logged in: the nav button, then the tree's first node.
    ''' </summary>
    Private Shared Function OpenTestProcess() As frmTestProcess
        Dim f As frmMain = MainForm()
        Run(f, "nav6_Click", Nothing, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewTP, New TreeViewEventArgs(f.tViewTP.SelectedNode))
        Dim tp As frmTestProcess = Global.QUARETRO.My.MyProject.Forms.frmTestProcess
        Run(tp, "frmTestProcess_Load", tp, EventArgs.Empty)
        Run(tp, "frmOpenItem_Shown", tp, EventArgs.Empty)
        Return tp
    End Function

    Private Shared Function Login() As Integer
        NewProject()
        ' The checks frmOpen runs on the project it opened add the later columns.
        CheckEmployees() : CheckOpenItem() : CheckTestProcess() : CheckCostControl()
        Dim n As Integer = AddEmployee("Smith", "Anna")
        MainForm().EmpNrMain = n
        MainForm().EmpMainNr = n
        Return n
    End Function

    ''' <summary>
    ''' The test processes planned by employee n, oldest first.
    ''' </summary>
    Private Shared Function Mine(ByVal n As Integer) As DataTable
        Return BLLDF.ExecuteDataTable(1, "SELECT * FROM TestProcess WHERE PResponsible = ? ORDER BY Nr", n)
    End Function

    ''' <summary>
    ''' Cost control on the node sLeaf under sUpper ("Nr - Description"), opened by nav8 and the cost tree's
    ''' AfterSelect. ShowDataCC builds the tree only while a window is active, which it is not here, so
    ''' the node is built as ShowDataCC builds it, under its root.
    ''' </summary>
    Private Shared Function OpenCostControl(ByVal sUpper As String, ByVal sLeaf As String) As frmCostControl
        Dim f As frmMain = MainForm()
        Run(f, "nav8_Click", Nothing, EventArgs.Empty)
        f.tViewCC.Nodes.Clear()
        Dim node As TreeNode = f.tViewCC.Nodes.Add(ShowMessage(1343)).Nodes.Add(sUpper)
        If sLeaf <> "" Then node = node.Nodes.Add(sLeaf)
        f.tViewCC.SelectedNode = node
        Run(f, "tViewCC_AfterSelect", f.tViewCC, New TreeViewEventArgs(node))
        Dim cc As frmCostControl = Global.QUARETRO.My.MyProject.Forms.frmCostControl
        Run(cc, "frmCostControl_Load", cc, EventArgs.Empty)
        Return cc
    End Function

    ''' <summary>
    ''' Categories 1 Build and 2 Test, phases 1 Design and 2 Run, performance type 1 Testing at 50 an hour.
    ''' </summary>
    Private Shared Sub CostTables()
        For Each s As String In {"INSERT INTO Category (Description) VALUES ('Build')", "INSERT INTO Category (Description) VALUES ('Test')",
                                 "INSERT INTO Phase (Description) VALUES ('Design')", "INSERT INTO Phase (Description) VALUES ('Run')",
                                 "INSERT INTO PerformanceTypeS (Description, AmountPerUnit) VALUES ('Testing', 50)"}
            BLLDF.ExecuteSQL(1, s)
        Next
    End Sub

    Private Shared Sub AddLine(ByVal nEmp As Integer, ByVal nCat As Integer, ByVal nPhase As Integer)
        BLLDF.ExecuteSQL(1, "INSERT INTO CostControl (Employee, PerformanceType, Rate, Effort, FixedCost, Total, ISValue, Difference, Phase, Category) VALUES (?, 1, 50, 2, 0, 100, 0, 0, ?, ?)", nEmp, nPhase, nCat)
    End Sub

    ''' <summary>The cost tables and nLines lines of employee nEmp (Build, Run), shown in the cost section on Build / Run.</summary>
    Private Shared Function OpenCostLines(ByVal nEmp As Integer, ByVal nLines As Integer) As frmCostControl
        CostTables()
        For i As Integer = 1 To nLines
            AddLine(nEmp, 1, 2)
        Next
        SaveCTF("Cost", "True")
        Return OpenCostControl("1 - Build", "2 - Run")
    End Function

    Private Shared Sub ClickHeader(ByVal tp As frmTestProcess, ByVal nCol As Integer)
        Run(tp, "grd_ColumnHeaderMouseClick", tp.grd, New DataGridViewCellMouseEventArgs(nCol, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each c As Form In MainForm().MdiChildren
            c.Dispose()
        Next
        ' No section open: a later tree selection opens no form.
        MainForm().lblNum.Text = ""
    End Sub

    <Fact>
    Public Sub ListsFiltersSearchesSortsAndKeepsWidths()
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        Dim n1 As Integer = AddTest(nA, nA, "V")
        Dim n2 As Integer = AddTest(nB, nB, "N")
        Dim tp As frmTestProcess = OpenTestProcess()
        ' The tester filter starts on the employee logged in.
        Assert.Equal(2, tp.grd.Rows.Count)
        tp.cbo1.SelectedIndex = 0
        Assert.Equal(3, tp.grd.Rows.Count)
        tp.cbo2.SelectedIndex = Item(tp.cbo2, "N")
        Assert.Equal(CStr(n2), tp.grd.Item("Nr", 0).Value.ToString)
        tp.cbo2.SelectedIndex = -1
        tp.txtSearch1.Text = "Jon"
        Assert.Equal(2, tp.grd.Rows.Count)
        Assert.Equal(CStr(n2), tp.grd.Item("Nr", 0).Value.ToString)
        tp.txtSearch1.Text = ""
        ' The list starts by Nr ascending; a header click sorts, a second click on it turns the order.
        Assert.Equal(CStr(n1), tp.grd.Item("Nr", 0).Value.ToString)
        ClickHeader(tp, 4)
        Assert.Equal(CStr(n2), tp.grd.Item("Nr", 0).Value.ToString)
        ClickHeader(tp, 4)
        Assert.Equal(CStr(n1), tp.grd.Item("Nr", 0).Value.ToString)
        Assert.Equal("4", Rows("SELECT SortTP FROM Employees WHERE Nr = " & nA).Rows(0)(0).ToString)
        tp.grd.Columns(3).Width = 150
        tp.ShowData()
        Assert.Equal(150, tp.grd.Columns(3).Width)
    End Sub

    <Fact>
    Public Sub AddsAndEditsInTheDetailPanelAndTheGrid()
        Dim nA As Integer = Login()
        Dim tp As frmTestProcess = OpenTestProcess()
        Run(tp, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        tp.cbo3.SelectedIndex = Item(tp.cbo3, CStr(nA))
        tp.cbo5.SelectedIndex = Item(tp.cbo5, "V")
        tp.msk0.Text = "03/05/2024"
        tp.txt1.Text = "2.5"
        tp.rtf0.Text = "plan"
        Run(tp, "cbo5_MouseClick", tp.cbo3, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(tp, "SavedataOnLeave_Leave", tp.cbo3, EventArgs.Empty)
        Dim r As DataRow = Mine(nA).Rows(0)
        Assert.Equal({CStr(nA), CStr(nA), "V", "2.5"}, {r("PResponsible").ToString, r("TResponsible").ToString, r("TStatus2").ToString, r("PExpenditure").ToString})
        Assert.Equal(New Date(2024, 3, 5), CDate(r("PDueDate")))
        Assert.Equal(2, tp.grd.Rows.Count)
        ' Edit: the details of the row chosen, changed and left, are saved and shown again.
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Assert.Equal("plan", tp.rtf0.Text.TrimEnd())
        tp.txt2.Text = "4"
        tp.rtf1.Text = "done well"
        Run(tp, "cbo5_MouseClick", tp.cbo3, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(tp, "SavedataOnLeave_Leave", tp.txt2, EventArgs.Empty)
        Assert.Equal("4", Mine(nA).Rows(0)("TExpenditure").ToString)
        tp.txt2.Text = "" : tp.rtf1.Text = ""
        tp.ShowDetails(0)
        Assert.Equal({"4", "done well"}, {tp.txt2.Text, tp.rtf1.Text.TrimEnd()})
        ' A date edited in the grid is saved when the grid is left.
        tp.grd.Item(10, 0).Value = "04/01/2024"
        Run(tp, "grd_Leave", tp.grd, EventArgs.Empty)
        Assert.Equal(New Date(2024, 4, 1), CDate(Mine(nA).Rows(0)("TDueDate")))
    End Sub

    <Fact>
    Public Sub TheMemosOfOneTestAreNotShownWithTheNext()
        Dim nA As Integer = Login()
        AddTest(nA, nA, "V") : AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        BLLDF.ExecuteSQL(1, "UPDATE TestProcess SET PMemo = 'plan', TMemo = 'check' WHERE Nr = ?", tp.grd.Item("Nr", 1).Value)
        tp.ShowDetails(1)
        tp.ShowDetails(0)
        Assert.Equal({"", ""}, {tp.rtf0.Text.Trim(), tp.rtf1.Text.Trim()})
    End Sub

    <Fact>
    Public Sub MemoMenuActsOnTheMemoRightClicked()
        Login()
        Dim tp As frmTestProcess = OpenTestProcess()
        Dim eRight As New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)
        tp.rtf1.Text = "abc def"
        tp.rtf1.Select(0, 3)
        Run(tp, "rtf0_MouseDown", tp.rtf1, eRight)
        Assert.True(tp.ToolStripMenuCut.Enabled)
        Run(tp, "ToolStripMenuCut_Click", Nothing, EventArgs.Empty)
        Assert.Equal(" def", tp.rtf1.Text)
        tp.rtf0.Text = "x"
        tp.rtf0.Select(1, 0)
        Run(tp, "rtf0_MouseDown", tp.rtf0, eRight)
        Assert.False(tp.ToolStripMenuCut.Enabled)
        Run(tp, "ToolStripMenuPaste_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"xabc", " def"}, {tp.rtf0.Text, tp.rtf1.Text})
    End Sub

    <Fact>
    Public Sub DroppedFilesBecomeDocumentsOfTheTest()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        Dim sFile As String = TestFolder & "\spec.txt"
        IO.File.WriteAllText(sFile, "spec")
        ' A name under four characters, listed first, leaves the next document in the grid.
        IO.File.WriteAllText(TestFolder & "\ab", "ab")
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Dim d As New DataObject(DataFormats.FileDrop, New String() {TestFolder & "\ab", sFile})
        Run(tp, "grd1_DragDrop", tp.grd1, New DragEventArgs(d, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("spec.txt", BLLDF.ExecuteDataTable(1, "SELECT Document FROM Documents WHERE Type = 5 AND TypeNr = ? ORDER BY Nr", n1).Rows(1)(0).ToString)
        Assert.True(CBool(tp.grd.Item("Documents", 0).Value))
        Assert.Equal(2, tp.grd1.Rows.Count - If(tp.grd1.AllowUserToAddRows, 1, 0))
    End Sub

    <Fact>
    Public Sub TheTesterIsTheRecipientAndTheTestIsMarkedSent()
        ' OISendEmail ends in a message box either way, so its recipient and its marking are taken.
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        Assert.Equal("Anna@example.test", Get4Combo(CStr(nA), 7))
        Run(tp, "MailUpdate", CLng(n1))
        tp.ShowData1()
        Assert.True(CBool(Mine(nA).Rows(0)("EmailSent")))
        Assert.True(CBool(tp.grd.Item("E-mail sent", 0).Value))
    End Sub

    <Fact>
    Public Sub OpenItemsFromATestAndOIOKFollowsThem()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Run(tp, "CreateOI", CStr(n1))
        Dim oi As DataRow = BLLDF.ExecuteDataTable(1, "SELECT * FROM [Open Item] WHERE TPNumber = ?", n1).Rows(0)
        Assert.Equal(oi("OpenItem").ToString, Mine(nA).Rows(0)("OINr").ToString)
        tp.ShowData1()
        Assert.Equal("1", tp.grd.Item(17, 0).Value.ToString)
        Assert.False(CBool(Mine(nA).Rows(0)("OIOK")))
        ' Done once its open item has a Date Done; the "OI OK" filter then lists it.
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET DateDone = ? WHERE Nr = ?", New Date(2024, 5, 1), oi("Nr"))
        tp.ShowData1()
        Assert.True(CBool(Mine(nA).Rows(0)("OIOK")))
        tp.cbo6.SelectedIndex = Item(tp.cbo6, "Y")
        Assert.Equal(2, tp.grd.Rows.Count)
        tp.cbo6.SelectedIndex = Item(tp.cbo6, "N")
        Assert.Equal(0, tp.grd.Rows.Count - 1)
        ' Opening them: frmOpenItem takes the test's number as its filter.
        tp.cbo6.SelectedIndex = Item(tp.cbo6, "A")
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        tp.TPLinkOI()
        Assert.True(tp.IsDisposed)
        ' It opens the open item section on the items made from that test, not on its group (the
        ' list shows "Open Only" at first, so the item is opened again).
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET DateDone = NULL WHERE Nr = ?", oi("Nr"))
        BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (OpenItem, Code, Responsible, TPNumber) VALUES (9, '1', ?, 0)", nA)
        Dim list As frmOpenItem = Global.QUARETRO.My.MyProject.Forms.frmOpenItem
        Run(list, "frmOpenItem_Load", list, EventArgs.Empty)
        Run(list, "frmOpenItem_Shown", list, EventArgs.Empty)
        Assert.Equal({2, oi("OpenItem").ToString}, {list.grd.Rows.Count, list.grd.Item("Ref Nr", 0).Value.ToString})
    End Sub

    <Fact>
    Public Sub AddsATestFromAResult()
        Dim nA As Integer = Login()
        Dim d As New frmTestProcessD
        d.nNR = 7
        d.Show()
        d.cbo0.SelectedIndex = Item(d.cbo0, CStr(nA))
        d.cbo1.SelectedIndex = Item(d.cbo1, CStr(nA))
        d.msk2.Text = "06/30/2024"
        d.rtf0.Text = "from the result"
        d.cmd1.PerformClick()
        Dim r As DataRow = Mine(nA).Rows(0)
        Assert.Equal({"7", CStr(nA), "from the result"}, {r("ResultNr").ToString, r("TResponsible").ToString, r("PMemo").ToString})
        Assert.Equal(New Date(2024, 6, 30), CDate(r("TDueDate")))
        Assert.True(d.IsDisposed)
    End Sub

    <Fact>
    Public Sub DragsATestOntoAnotherGroup()
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        Dim f As frmMain = MainForm()
        Dim tv As TreeView = f.tViewTP
        ' The tree needs its handle for the drop point; with no section open, the selection that
        ' its creation raises opens nothing. The handle goes again at the end.
        f.lblNum.Text = ""
        Dim h As IntPtr = tv.Handle
        Dim target As TreeNode = tv.Nodes(1)
        Dim pt As Drawing.Point = tv.PointToScreen(New Drawing.Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The grid starts the drag with "Nr;frmTestProcess" (grd_CellMouseDown).
        Dim e As New DragEventArgs(New DataObject(DataFormats.StringFormat, n1 & ";frmTestProcess"), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.None)
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Run(f, "tViewMeet_DragOver", tv, e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Run(f, "tViewMeet_DragDrop", tv, e)
        Run(tv, "DestroyHandle")
        Assert.Equal("2", Mine(nA).Rows(0)("Code").ToString)
        Assert.Equal(0, tp.grd.Rows.Count - 1)
    End Sub

    <Fact>
    Public Sub AGroupCodeTypedWithSpacesIsRefusedWhenTaken()
        ' The code is stored trimmed, so " G1 " is refused next to G1 (message 381).
        Login()
        Dim f As frmMain = MainForm()
        Run(f, "nav6_Click", Nothing, EventArgs.Empty)
        For Each sCode As String In {"G1", " G1 "}
            Dim g As frmtvGroup = Global.QUARETRO.My.MyProject.Forms.frmtvGroup
            g.m_sTable = "MainTestProcess" : g.m_sCombo = f.tViewTP.Nodes(0).Text : g.m_sKind = "0"
            g.Show()
            g.txt0.Text = sCode : g.txt1.Text = "Smoke"
            AnswerYes(Sub() Run(g, "cmd0_Click", g.cmd0, EventArgs.Empty))
            g.Dispose()
        Next
        Assert.Equal(1, Rows("SELECT * FROM MainTestProcess WHERE Code = 'G1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ANewTestShowsItsDetailsAfterItsFirstSave()
        ' The first field left saves the new test and reloads the list; the next field's save
        ' takes the details shown, so they must be the new test's. With its handle, as on screen,
        ' the grid takes a current row on the reload.
        Dim nA As Integer = Login()
        Dim tp As frmTestProcess = OpenTestProcess()
        Dim h As IntPtr = tp.grd.Handle
        Run(tp, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        ' The responsible picked with the mouse alone stores the new test.
        Press(tp.cbo3)
        tp.cbo3.SelectedIndex = Item(tp.cbo3, CStr(nA))
        Run(tp, "SavedataOnLeave_Leave", tp.cbo3, EventArgs.Empty)
        Assert.Equal(1, Mine(nA).Rows.Count)
        tp.msk0.Text = "03/05/2024"
        Run(tp, "cbo5_MouseClick", tp.cbo3, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(tp, "SavedataOnLeave_Leave", tp.msk0, EventArgs.Empty)
        Assert.Equal(New Date(2024, 3, 5), CDate(Mine(nA).Rows(0)("PDueDate")))
    End Sub

    <Fact>
    Public Sub AddAloneStoresNoTest()
        ' Mono raises UserAddedRow as the new row becomes current, before anything is typed.
        Login()
        Dim tp As frmTestProcess = OpenTestProcess()
        Dim h As IntPtr = tp.grd.Handle
        Run(tp, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        Assert.Equal(0, Rows("SELECT * FROM TestProcess").Rows.Count)
    End Sub

    <Fact>
    Public Sub TheStatusOKIsSavedAndFiltered()
        ' "OK" is the first entry of the status lists.
        Dim nA As Integer = Login()
        Dim d As New frmTestProcessD
        d.Show()
        d.cbo0.SelectedIndex = Item(d.cbo0, CStr(nA))
        d.cbo1.SelectedIndex = Item(d.cbo1, CStr(nA))
        d.cbo2.SelectedIndex = Item(d.cbo2, "O")
        d.cmd1.PerformClick()
        AddTest(nA, nA, "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        tp.cbo2.SelectedIndex = Item(tp.cbo2, "O")
        Assert.Equal({2, CStr(Mine(nA).Rows(0)("Nr"))}, {tp.grd.Rows.Count, tp.grd.Item("Nr", 0).Value.ToString})
    End Sub

    <Fact>
    Public Sub SortsByTheStatusWritten()
        Dim nA As Integer = Login()
        AddTest(nA, nA, "V")
        Dim n2 As Integer = AddTest(nA, nA, "N")
        Dim tp As frmTestProcess = OpenTestProcess()
        ClickHeader(tp, 14)
        Assert.Equal(CStr(n2), tp.grd.Item("Nr", 0).Value.ToString)
    End Sub

    <Fact>
    Public Sub TheItemsMadeForAnotherTesterAreListed()
        ' The test's tester, Bob Jones, is the item's responsible, not Anna Smith logged in.
        Dim nA As Integer = Login()
        Dim n1 As Integer = AddTest(nA, AddEmployee("Jones", "Bob"), "V")
        Dim tp As frmTestProcess = OpenTestProcess()
        tp.cbo1.SelectedIndex = 0
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Run(tp, "CreateOI", CStr(n1))
        tp.TPLinkOI()
        Dim list As frmOpenItem = Global.QUARETRO.My.MyProject.Forms.frmOpenItem
        Run(list, "frmOpenItem_Load", list, EventArgs.Empty)
        Run(list, "frmOpenItem_Shown", list, EventArgs.Empty)
        Assert.Equal(2, list.grd.Rows.Count)
    End Sub

    <Fact>
    Public Sub ListsTheLinesOfANodeAsTheCostSettingNestsThem()
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        CostTables()
        AddLine(nA, 1, 2) : AddLine(nB, 1, 1) : AddLine(nA, 2, 2)
        SaveCTF("Cost", "True")
        ' Categories on top: Build, then its phase Run.
        Dim cc As frmCostControl = OpenCostControl("1 - Build", "2 - Run")
        Assert.Equal({1, 1, nA}, {cc.nTCode1, cc.grd.Rows.Count - 1, CInt(Rows("SELECT Employee FROM CostControl WHERE Nr = " & cc.grd.Item("Nr", 0).Value.ToString).Rows(0)(0))})
        cc = OpenCostControl("1 - Build", "")
        Assert.Equal(2, cc.grd.Rows.Count - 1)
        cc.cbo4.SelectedIndex = Item(cc.cbo4, CStr(nB))
        Assert.Equal(1, cc.grd.Rows.Count - 1)
        cc.cbo4.SelectedIndex = 0
        cc.txtSearch1.Text = "Jon"
        Assert.Equal(1, cc.grd.Rows.Count - 1)
        cc.txtSearch1.Text = "Zzz"
        Assert.Equal(0, cc.grd.Rows.Count - 1)
        cc.txtSearch1.Text = "Test"
        Assert.Equal(2, cc.grd.Rows.Count - 1)
        ' Phases on top: Run, then its category Test.
        SaveCTF("Cost", "False")
        cc = OpenCostControl("2 - Run", "2 - Test")
        Assert.Equal(1, cc.grd.Rows.Count - 1)
    End Sub

    <Fact>
    Public Sub AddsAndEditsALineWithRateTotalAndDifference()
        Dim nA As Integer = Login()
        CostTables()
        SaveCTF("Cost", "True")
        Dim cc As frmCostControl = OpenCostControl("1 - Build", "2 - Run")
        Run(cc, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        cc.cbo0.SelectedIndex = Item(cc.cbo0, CStr(nA))
        cc.cbo1.SelectedIndex = Item(cc.cbo1, "1")
        Assert.Equal("50.00", cc.txt0.Text)
        cc.txt1.Text = "8"
        Run(cc, "txt1_LostFocus", cc.txt1, EventArgs.Empty)
        cc.txt2.Text = "100"
        Run(cc, "txt1_LostFocus", cc.txt2, EventArgs.Empty)
        Assert.Equal("500.00", cc.txt3.Text)
        Run(cc, "txt1_Leave", cc.txt2, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM CostControl WHERE Employee = " & nA).Rows(0)
        Assert.Equal({"50", "8", "100", "500", "2", "1"}, {r("Rate").ToString, r("Effort").ToString, r("FixedCost").ToString, r("Total").ToString, r("Phase").ToString, r("Category").ToString})
        ' The actual (IS) value entered in the grid sets the difference against the total.
        cc.grd.CurrentCell = cc.grd.Item(7, 0)
        cc.grd.Item(7, 0).Value = "450"
        Assert.Equal("50.00", cc.txt5.Text)
        Run(cc, "grd_SelectionChanged", cc.grd, EventArgs.Empty)
        r = Rows("SELECT * FROM CostControl WHERE Employee = " & nA).Rows(0)
        Assert.Equal({"450", "50"}, {r("ISValue").ToString, r("Difference").ToString})
    End Sub

    <Fact>
    Public Sub AFailedEditKeepsTheGridAndTheDetailsJoined()
        Dim nA As Integer = Login()
        ' A performance type without an amount per unit.
        BLLDF.ExecuteSQL(1, "INSERT INTO PerformanceTypeS (Description) VALUES ('Review')")
        Dim cc As frmCostControl = OpenCostLines(nA, 1)
        ' An actual that is no number fails in the grid's handler; the phase chosen next still reaches the grid.
        cc.grd.CurrentCell = cc.grd.Item(7, 0)
        cc.grd.Item(7, 0).Value = "abc"
        cc.cbo2.SelectedIndex = Item(cc.cbo2, "1")
        Assert.Equal(cc.cbo2.Text, cc.grd.Item("Phase", 0).Value)
        ' The type without an amount fails in the combo's handler; the actual entered next still sets the difference.
        cc.cbo1.SelectedIndex = Item(cc.cbo1, "1")
        cc.grd.Item(7, 0).Value = "150"
        Assert.Equal("50.00", cc.txt5.Text)
        ' An effort that is no number is not saved, and the user is told.
        cc.txt1.Text = "abc"
        Run(cc, "txt1_KeyDown", cc.txt1, New KeyEventArgs(Keys.A))
        Assert.Equal(1, AnswerYes(Sub() Run(cc, "txt1_Leave", cc.txt1, EventArgs.Empty)))
        Assert.Equal("2", Rows("SELECT Effort FROM CostControl").Rows(0)(0).ToString)
    End Sub

    <Fact>
    Public Sub LinesWithEmptyColumnsAreListedWithTheirOwnNames()
        Dim nA As Integer = Login()
        CostTables()
        AddLine(nA, 1, 2)
        ' A line of an unknown performance type, then one with no phase and no amounts.
        BLLDF.ExecuteSQL(1, "INSERT INTO CostControl (Employee, PerformanceType, Rate, Effort, FixedCost, Total, ISValue, Difference, Phase, Category) VALUES (?, 9, 50, 2, 0, 100, 0, 0, 2, 1)", nA)
        BLLDF.ExecuteSQL(1, "INSERT INTO CostControl (Employee, PerformanceType, Category) VALUES (?, 1, 1)", nA)
        SaveCTF("Cost", "True")
        Dim cc As frmCostControl = OpenCostControl("1 - Build", "")
        Dim lines = (From r As DataGridViewRow In cc.grd.Rows Where Not r.IsNewRow Order By CInt(r.Cells("Nr").Value)
                     Select Trim(Split(CStr(r.Cells("Performance Type").Value), Space(100))(0)) & "/" & Trim(Split(CStr(r.Cells("Phase").Value), Space(100))(0)) & "/" & CStr(r.Cells("Rate/hr").Value)).ToArray
        Assert.Equal({"Testing/Run/50.00", "/Run/50.00", "Testing//0.00"}, lines)
    End Sub

    <Fact>
    Public Sub TotalIsRateTimesEffortPlusFixedCostAndDifferenceIsTheGap()
        Login()
        Dim cc As New frmCostControl
        For Each t As String() In {({"50", "8", "100", "500"}), ({"50", "", "100", "100"}), ({"", "8", "100", "100"}), ({"", "", "100", "100"}), ({"50", "8", "", "400"})}
            cc.txt0.Text = t(0) : cc.txt1.Text = t(1) : cc.txt2.Text = t(2)
            Assert.Equal(CDbl(t(3)), cc.ComputeTotal(False))
        Next
        Assert.Equal({100.0, 100.0, 0.0}, {cc.ComputeDifference(400, 500), cc.ComputeDifference(500, 400), cc.ComputeDifference(500, 0)})
        cc.Dispose()
    End Sub

    <Fact>
    Public Sub CostLineStoresTheTotalWithItsLastField()
        Dim nA As Integer = Login()
        Dim cc As frmCostControl = OpenCostLines(nA, 1)
        cc.grd.CurrentCell = cc.grd.Item(4, 0)
        cc.txt2.Text = "10"
        ' Under the keyboard Leave comes before LostFocus.
        Run(cc, "txt1_KeyDown", cc.txt2, New KeyEventArgs(Keys.D0))
        Run(cc, "txt1_Leave", cc.txt2, EventArgs.Empty)
        Assert.Equal("110", Rows("SELECT Total FROM CostControl").Rows(0)(0).ToString)
    End Sub

    <Fact>
    Public Sub CostAddAloneStoresNoLine()
        Dim nA As Integer = Login()
        Dim cc As frmCostControl = OpenCostLines(nA, 1)
        Run(cc, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        cc.grd.CurrentCell = cc.grd.Item(4, 0)
        Assert.Equal(1, Rows("SELECT * FROM CostControl").Rows.Count)
    End Sub

    <Fact>
    Public Sub CostSecondNewLineKeepsItsValues()
        Dim nA As Integer = Login()
        Dim nB As Integer = AddEmployee("Jones", "Bob")
        Dim cc As frmCostControl = OpenCostLines(nA, 1)
        ' With its handle the grid keeps a current row through the reload, as on the screen.
        Dim h As IntPtr = cc.grd.Handle
        Run(cc, "AddToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        cc.cbo1.SelectedIndex = Item(cc.cbo1, "1")
        Run(cc, "txt1_Leave", cc.cbo1, EventArgs.Empty)
        cc.cbo0.SelectedIndex = Item(cc.cbo0, CStr(nB))
        Run(cc, "txt1_Leave", cc.cbo0, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM CostControl ORDER BY Nr DESC").Rows(0)
        Assert.Equal({CStr(nB), "1", "50", "2", "1"}, {r("Employee").ToString, r("PerformanceType").ToString, r("Rate").ToString, r("Phase").ToString, r("Category").ToString})
    End Sub

    <Fact>
    Public Sub CostDifferenceAgainstTheActualOfTheRowChosen()
        Dim nA As Integer = Login()
        Dim cc As frmCostControl = OpenCostLines(nA, 2)
        ' Grid row 1 is the line Nr 1: its actual, stored when row 0 is chosen again.
        For Each n As Integer In {0, 1}
            cc.grd.CurrentCell = cc.grd.Item(7, n)
            cc.grd.Item(7, n).Value = "150"
        Next
        cc.grd.CurrentCell = cc.grd.Item(7, 0)
        Dim r As DataRow = Rows("SELECT * FROM CostControl ORDER BY Nr").Rows(0)
        Assert.Equal({"100", "150", "50"}, {r("Total").ToString, r("ISValue").ToString, r("Difference").ToString})
    End Sub

    <Fact>
    Public Sub ATestDroppedOntoItsOwnSelectedGroupStaysInTheList()
        Dim nA As Integer = Login()
        BLLDF.ExecuteSQL(1, "INSERT INTO TestProcess (PResponsible, TResponsible, TStatus2, Code, ResultNr) VALUES (?, ?, 'V', '1', 0)", nA, nA)
        Dim n1 As Integer = NewNr("TestProcess")
        Dim f As frmMain = MainForm()
        Run(f, "nav6_Click", Nothing, EventArgs.Empty)
        Run(f, "tView_AfterSelect", f.tViewTP, New TreeViewEventArgs(f.tViewTP.SelectedNode))
        Dim tp As frmTestProcess = Forms.frmTestProcess
        Run(tp, "frmTestProcess_Load", tp, EventArgs.Empty)
        Run(tp, "frmOpenItem_Shown", tp, EventArgs.Empty)
        Dim tv As TreeView = f.tViewTP
        ' As in DragsATestOntoAnotherGroup, the tree needs its handle for the drop point; the drop is on the group shown.
        f.lblNum.Text = ""
        Dim h As IntPtr = tv.Handle
        Dim target As TreeNode = tv.SelectedNode
        Dim pt As Drawing.Point = tv.PointToScreen(New Drawing.Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        Dim e As New DragEventArgs(New DataObject(DataFormats.StringFormat, n1 & ";frmTestProcess"), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.None)
        tp.grd.CurrentCell = tp.grd.Item(3, 0)
        Run(f, "tViewMeet_DragDrop", tv, e)
        Run(tv, "DestroyHandle")
        Assert.Equal("1", Rows("SELECT Code FROM TestProcess WHERE Nr = " & n1).Rows(0)(0).ToString)
        Assert.Equal(1, tp.grd.Rows.Count - 1)
    End Sub
End Class
