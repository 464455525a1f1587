Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' The reference tables (the Tables pane's buttons, frmTables and its dialogs), the employee overview
''' (nav7, frmEmployee) and the document folder (frmDocuments01), opened as frmMain opens them. The
''' window is not shown, so the forms' Load handlers are run as showing them would, and the dialogs'
''' modal parts (ShowDialog, MsgBox) are left out.
''' </summary>
Public Class TableTests
    Inherits ProgramTest

    ''' <summary>A new project with the columns that frmOpen's checks add to the project it opened.</summary>
    Private Shared Function Project() As String
        Dim sFile As String = NewProject()
        CheckEmployees() : CheckOpenItem() : CheckResult() : CheckParticipant() : CheckCostControl() : CheckProjectLink()
        Return sFile
    End Function

    ''' <summary>
    ''' frmMain's handlers close the active window before they open theirs; with the main window not
    ''' shown none is active, so the windows are closed here.
    ''' </summary>
    Private Shared Sub CloseWindows()
        For Each child As Form In MainForm().MdiChildren
            child.Dispose()
        Next
    End Sub

    Private Shared Function AddEmployee(ByVal sIni As String, ByVal sLast As String, ByVal sFirst As String) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO Employees (Initials, LastName, FirstName, Inactive) VALUES (?, ?, ?, 0)", sIni, sLast, sFirst)
        Return CInt(Rows("SELECT MAX(Nr) AS N FROM Employees").Rows(0)("N"))
    End Function

    ''' <summary>The Tables pane's button (cmd0 employees ... cmd33 performance types), then frmTables' Load.</summary>
    Private Shared Function OpenTable(ByVal button As Object) As frmTables
        CloseWindows()
        Run(MainForm(), "cmd0_Click", button, EventArgs.Empty)
        Dim t As frmTables = Forms.frmTables
        Run(t, "frmTables_Load", t, EventArgs.Empty)
        Return t
    End Function

    <Fact>
    Public Sub AnEmployeeIsAddedAndEditedWithPasswordAndComments()
        Project()
        Dim t As frmTables = OpenTable(MainForm().cmd0)
        ' Add (cmd2): the dialog's fields, then Save.
        Dim e As frmTablesEmp = Forms.frmTablesEmp
        e.m_sTextEmp = ShowMessage(479)
        Run(e, "frmTablesEmp_Load", e, EventArgs.Empty)
        e.txt1.Text = "AB" : e.txt3.Text = "Berg" : e.txt4.Text = "Anna" : e.txt12.Text = "secret"
        e.rtf0.Text = "Speaks Estonian"
        Run(e, "cmd1_Click", e.cmd1, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM Employees WHERE Initials = 'AB'").Rows(0)
        Assert.NotEqual("secret", r("Pword").ToString)
        Assert.Equal("secret", F.GetPassChars(r("Pword").ToString, False))
        Assert.Equal("Berg", t.grd("LastName", 0).Value)
        e.Dispose()
        ' Edit (cmd3): the stored record, its comments shown as text; a new first name saved.
        e = Forms.frmTablesEmp
        e.m_nNr = CInt(r("Nr"))
        e.ShowData()
        Assert.Equal("Speaks Estonian", e.rtf0.Text.Trim())
        ' A key in the initials box (Tab on the way through) is no change of the initials.
        Run(e, "txt1_KeyDown", e.txt1, New KeyEventArgs(Keys.Tab))
        e.txt4.Text = "Annika"
        AnswerYes(Sub() Run(e, "cmd1_Click", e.cmd1, EventArgs.Empty))
        Assert.Equal("Annika", Rows("SELECT FirstName FROM Employees WHERE Initials = 'AB'").Rows(0)(0))
        e.Dispose()
    End Sub

    <Fact>
    Public Sub LookupTablesTakeNewAndChangedEntries()
        Project()
        Dim f As frmMain = MainForm()
        Dim t As frmTables = OpenTable(f.cmd1)
        Dim d As frmTablesEdit = Forms.frmTablesEdit
        d.m_sText = "Add" : d.nWhat = t.nWhat
        Run(d, "frmTablesEdit_Load", d, EventArgs.Empty)
        d.txt1.Text = "Weekly"
        Run(d, "cmd1_Click", d.cmd1, EventArgs.Empty)
        d.Dispose()
        d = Forms.frmTablesEdit
        d.nWhat = t.nWhat : d.m_nNr = CInt(t.m_dvTemp(0)("Nr")) : d.ShowData()
        d.txt1.Text = "Weekly sync"
        Run(d, "cmd1_Click", d.cmd1, EventArgs.Empty)
        Assert.Equal("Weekly sync", t.grd("Description", 0).Value)
        d.Dispose()
        ' Definition starts with its five default rows.
        t = OpenTable(f.cmd32)
        Assert.Equal({ShowMessage(474), ShowMessage(475), ShowMessage(476), ShowMessage(477), ShowMessage(478)},
                     Rows("SELECT Description FROM StatusDefinition ORDER BY Nr").Rows.Cast(Of DataRow).Select(Function(x) x(0).ToString))
        ' A performance type is saved with all its fields.
        t = OpenTable(f.cmd33)
        Dim p As frmPerformanceTypeDetails = Forms.frmPerformanceTypeDetails
        p.nWhat = t.nWhat : p.bAdd = True
        p.txt1.Text = "ENG" : p.txt2.Text = "Engineering" : p.txt5.Text = "h" : p.txt6.Text = "120.50"
        Run(p, "Save_Click", p.cmd1, EventArgs.Empty)
        Dim r As DataRow = Rows("SELECT * FROM PerformanceTypeS").Rows(0)
        Assert.Equal({"ENG", "Engineering", "h", "120.5"}, {r("Code").ToString, r("Description").ToString, r("Unit").ToString, r("AmountPerUnit").ToString})
        Assert.Equal(1, t.grd.Rows.Count)
        p.Dispose()
        ' An edit keeps the income account and VAT code, which the dialog does not show.
        BLLDF.ExecuteSQL(1, "UPDATE PerformanceTypeS SET Income = '4000', VatCode = 'V19'")
        p = Forms.frmPerformanceTypeDetails
        p.nWhat = t.nWhat : p.m_nNr = CInt(r("Nr")) : p.Showdata()
        p.txt2.Text = "Eng"
        Run(p, "Save_Click", p.cmd1, EventArgs.Empty)
        Assert.Equal({"Eng", "4000", "V19"}, Rows("SELECT Description, Income, VatCode FROM PerformanceTypeS").Rows(0).ItemArray.Select(Function(x) x.ToString))
        p.Dispose()
    End Sub

    ''' <summary>
    ''' The edit dialogs save a description through UpdateDataWithValidation and show its refusal
    ''' (messages 192 and 191) in a message box; here the refusal itself, for an entry like theirs.
    ''' </summary>
    <Fact>
    Public Sub AnEditToAnEmptyOrUsedDescriptionIsRefused()
        Project()
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Design')")
        BLLDF.ExecuteSQL(1, "INSERT INTO Category (Description) VALUES ('Build')")
        Dim field(0) As inntactDeclares.innGlobal.utField
        field(0).Name = "Description" : field(0).Validate = True
        Dim where(0) As inntactDeclares.innGlobal.utField
        where(0).Name = "Nr" : where(0).Value = " = 2"
        For Each c As String() In {New String() {"'design'", "2"}, New String() {"' '", "1"}}
            field(0).Value = c(0)
            Assert.False(BLLDF.UpdateDataWithValidation(1, field, "Category", where, ""))
            Assert.Equal(CInt(c(1)), field(0).Err)
        Next
        field(0).Value = "'Build 2'"
        Assert.True(BLLDF.UpdateDataWithValidation(1, field, "Category", where, ""))
    End Sub

    <Fact>
    Public Sub TheListIsPrintedInTheOrderOfTheClickedColumn()
        Project()
        MainForm().EmpMainNr = CShort(AddEmployee("AB", "Berg", "Anna"))
        AddEmployee("CD", "Dahl", "Carl")
        Dim t As frmTables = OpenTable(MainForm().cmd0)
        Dim click As New DataGridViewCellMouseEventArgs(2, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Run(t, "grd_ColumnHeaderMouseClick", t.grd, click)
        Run(t, "grd_ColumnHeaderMouseClick", t.grd, click)
        Dim sSQL As String = CStr(Run(t, "CreateSQLPrint"))
        Assert.EndsWith("ORDER By FirstName desc, LastName desc;", sSQL)
        Assert.Equal({"Carl", "Anna"}, Rows(sSQL).Rows.Cast(Of DataRow).Select(Function(x) x("FirstName").ToString))
        ' Each other list prints its own table.
        For Each c As Object() In {New Object() {MainForm().cmd1, "Meeting Type"}, New Object() {MainForm().cmd2, "Category"},
                                   New Object() {MainForm().cmd3, "Phase"}, New Object() {MainForm().cmd31, "MVersion"}, New Object() {MainForm().cmd32, "StatusDefinition"}}
            t = OpenTable(c(0))
            Assert.StartsWith("SELECT * FROM [" & CStr(c(1)) & "]", CStr(Run(t, "CreateSQLPrint")))
        Next
    End Sub

    ''' <summary>
    ''' A linked project holding John Doe's open item, result and cost line, and the current one
    ''' where he has his own, the link added as frmTablesEmp's Link Project (cmd2) adds it.
    ''' </summary>
    Private Shared Function OpenOverview() As frmEmployee
        Dim sLinked As String = Project()
        Dim nEmp As Integer = AddEmployee("JD", "Doe", "John")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (Title, Responsible, Code, OpenItem, DueDate, Documents) VALUES ('Linked item', ?, '1', 7, ?, 0)", nEmp, #1/15/2030#)
        BLLDF.ExecuteSQL(1, "INSERT INTO Result (Title, Responsible, Code, Documents) VALUES ('Linked result', ?, '1', 0)", nEmp)
        BLLDF.ExecuteSQL(1, "INSERT INTO CostControl (Employee, PerformanceType, Rate, Effort, FixedCost, Total) VALUES (?, 1, 100, 5, 50, 550)", nEmp)
        Project()
        nEmp = AddEmployee("JD", "Doe", "John")
        AddEmployee("JS", "Smith", "Jane")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (Title, Responsible, Code, OpenItem, Documents) VALUES ('Own item', ?, '1', 1, 0)", nEmp)
        BLLDF.ExecuteSQL(1, "INSERT INTO Meeting (Title, MeetingLeader, MeetingDate, Code, Documents) VALUES ('Sync', 2, ?, '1', 0)", Date.Today.AddDays(3))
        BLLDF.ExecuteSQL(1, "INSERT INTO Participant (Meeting, Participant) VALUES (1, ?)", nEmp)
        Dim e As frmTablesEmp = Forms.frmTablesEmp
        e.txt0.Text = CStr(nEmp)
        Run(e, "SaveLink", Path.GetFileName(sLinked.Replace("\"c, "/"c)), sLinked.Substring(0, sLinked.LastIndexOf("\"c) + 1))
        e.Dispose()
        Dim f As frmMain = MainForm()
        f.EmpMainNr = CShort(nEmp)
        CloseWindows()
        Run(f, "nav7_Click", f.nav7, EventArgs.Empty)
        Dim o As frmEmployee = Forms.frmEmployee
        Run(o, "frmEmployee_Load", o, EventArgs.Empty)
        Return o
    End Function

    Private Shared Function Column(ByVal grd As DataGridView, ByVal sName As String) As String()
        Return grd.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(sName).Value)).ToArray()
    End Function

    <Fact>
    Public Sub TheOverviewListsTheEmployeesItemsAlsoFromLinkedProjects()
        Dim o As frmEmployee = OpenOverview()
        Dim sLinked As String = Rows("SELECT LinkDatabase FROM ProjectLink").Rows(0)(0).ToString
        Assert.Equal({"Own item", "Linked item"}, Column(o.grd, "OI Title"))
        Assert.Equal({g_sCompanyName, sLinked}, Column(o.grd, "Project"))
        Assert.Equal({"Linked result"}, Column(o.grd2, "Title"))
        Assert.Equal({sLinked}, Column(o.grd3, "Project"))
        Assert.Equal({"Sync"}, Column(o.grd1, "Agenda/Title"))
        ' List (mnuList) prints the employee's open items with those of the linked projects.
        Assert.Equal(1, Rows(o.CreateSQL(0)).Rows.Count)
        Assert.Equal(1, Rows("SELECT * FROM TempOpenItem").Rows.Count)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub AnotherEmployeeGetsOnlyHisOwnLists()
        Dim o As frmEmployee = OpenOverview()
        ' cmd0's login (frmEmpLogIn) sets the employee and runs Load again.
        MainForm().EmpMainNr = 2S
        Run(o, "frmEmployee_Load", o, EventArgs.Empty)
        Assert.Empty(Column(o.grd, "OI Title"))
        Assert.Empty(Column(o.grd1, "Agenda/Title"))
        Assert.Equal(5, o.grd1.Columns.Count)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub ADoubleClickedOwnItemOpensInTheOpenItemList()
        Dim o As frmEmployee = OpenOverview()
        o.grd.CurrentCell = o.grd(1, 0)
        Run(o, "grd_CellDoubleClick", o.grd, New DataGridViewCellEventArgs(1, 0))
        Assert.True(o.IsDisposed)
        Assert.Equal("1", Forms.frmOpenItem.sEmpNumOI)
        Assert.Equal("2", MainForm().lblNum.Text)
        Forms.frmOpenItem.Dispose()
    End Sub

    <Fact>
    Public Sub TheDocumentFolderListsItsFilesAndSubfolders()
        Project()
        Dim sFolder As String = Path.Combine(TestFolder, "Docs" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(sFolder, "sub"))
        File.WriteAllText(Path.Combine(sFolder, "a.txt"), "a")
        File.WriteAllText(Path.Combine(sFolder, "sub", "b.txt"), "b")
        SaveCTF("DocPat", sFolder & "\")
        ' As nav4 opens it.
        Dim d As frmDocuments01 = Forms.frmDocuments01
        d.MdiParent = MainForm()
        d.Show()
        Run(d, "Form1_Load", d, EventArgs.Empty)
        Dim root As TreeNode = d.tview0.Nodes(0)
        Assert.Equal(sFolder & "\", d.txt1.Text)
        Dim listed As New List(Of String)
        For Each node As TreeNode In {root, root.Nodes(0)}
            d.tview0.SelectedNode = node
            Run(d, "Treeview1_AfterSelect", d.tview0, New TreeViewEventArgs(node))
            listed.Add(node.Text & ": " & String.Join(", ", d.lst0.Items.Cast(Of ListViewItem).Select(Function(x) x.Text)))
        Next
        Assert.Equal({sFolder & "\: a.txt", "sub: b.txt"}, listed)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub TheOverviewNamesTheProjectOfEachLinkedItem()
        ' Two linked projects, each with John Doe's open item 1; the link is saved as frmTablesEmp's
        ' Link Project (cmd2) saves it.
        Dim sLinked As New List(Of String)
        For i As Integer = 1 To 2
            sLinked.Add(NewProject())
            CheckEmployees() : CheckOpenItem() : CheckResult() : CheckCostControl()
            BLLDF.ExecuteSQL(1, "INSERT INTO Employees (Initials, LastName, FirstName, Inactive) VALUES ('JD', 'Doe', 'John', 0)")
            Dim nJD As Integer = NewNr("Employees")
            BLLDF.ExecuteSQL(1, "INSERT INTO [Open Item] (Title, Responsible, Code, OpenItem, Documents) VALUES ('Linked item', ?, '1', 1, 0)", nJD)
            BLLDF.ExecuteSQL(1, "INSERT INTO Result (Title, Responsible, Code, Documents) VALUES ('Linked result', ?, '1', 0)", nJD)
            BLLDF.ExecuteSQL(1, "INSERT INTO PerformanceTypeS (Description, AmountPerUnit) VALUES (?, 50)", "Type" & i)
            BLLDF.ExecuteSQL(1, "INSERT INTO CostControl (Employee, PerformanceType, Rate, Effort, FixedCost, Total) VALUES (?, 1, 100, 5, 50, 550)", nJD)
        Next
        NewProject()
        CheckEmployees() : CheckOpenItem() : CheckResult() : CheckCostControl() : CheckProjectLink()
        BLLDF.ExecuteSQL(1, "INSERT INTO Employees (Initials, LastName, FirstName, Inactive) VALUES ('JD', 'Doe', 'John', 0)")
        Dim nEmp As Integer = NewNr("Employees")
        Dim e As frmTablesEmp = Forms.frmTablesEmp
        e.txt0.Text = CStr(nEmp)
        For Each s As String In sLinked
            Run(e, "SaveLink", Path.GetFileName(s.Replace("\"c, "/"c)), s.Substring(0, s.LastIndexOf("\"c) + 1))
        Next
        e.Dispose()
        Dim f As frmMain = MainForm()
        f.EmpMainNr = CShort(nEmp)
        Run(f, "nav7_Click", f.nav7, EventArgs.Empty)
        Dim o As frmEmployee = Forms.frmEmployee
        Run(o, "frmEmployee_Load", o, EventArgs.Empty)
        Dim sNames As String() = sLinked.Select(Function(x) Path.GetFileName(x.Replace("\"c, "/"c))).OrderBy(Function(x) x).ToArray()
        ' Open items, results and cost lines, each with its own project's name.
        For Each grd As DataGridView In {o.grd, o.grd2, o.grd3}
            Assert.Equal(sNames, Column(grd, "Project").OrderBy(Function(x) x))
        Next
        Assert.Equal({"Type1", "Type2"}, Column(o.grd3, "Performance Type").OrderBy(Function(x) x))
        o.Dispose()
    End Sub
End Class
