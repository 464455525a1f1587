Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' The task section as frmMain joins it: its nav handler and tView_AfterSelect open
''' frmTask on a group, frmTask's Gantt Chart button opens frmGantt. frmMain is not shown here, so
''' its MDI children do not load by themselves: their Load and Shown handlers run as showing them
''' would run them. Paths that end in a message box or a modal dialog (sending mail,
''' printing, the attachment dialog, exporting to MS Project) are not run here.
''' </summary>
Public Class TaskTests
    Inherits ProgramTest
    Implements IDisposable

    Private Shared Sub Sql(ByVal sText As String, ParamArray values() As Object)
        DirectCast(BLLDF, inntactBusinessLogic.DatabaseFunctionBL).ExecuteSQL(1, sText, values)
    End Sub

    Private Shared Function Task() As frmTask
        Return Global.QUARETRO.My.MyProject.Forms.frmTask
    End Function

    Private Shared Function Gantt() As frmGantt
        Return Global.QUARETRO.My.MyProject.Forms.frmGantt
    End Function

    ''' <summary>
    ''' A new project with two employees, two categories and phases, three tasks of group 1 (Build follows Design, Test
    ''' follows Build) and one of group 2, logged in as employee 1; frmTask shows group 1.
    ''' </summary>
    Private Shared Function OpenTasks(Optional ByVal bTasks As Boolean = True) As frmMain
        NewProject()
        CheckEmployees()
        CheckTask()
        Dim f As frmMain = MainForm()
        Sql("INSERT INTO [Employees] ([Nr], [Initials], [LastName], [FirstName], [Email], [Inactive]) VALUES (?, ?, ?, ?, ?, 0)", 1, "AB", "Adams", "Bea", "bea@example.test")
        Sql("INSERT INTO [Employees] ([Nr], [Initials], [LastName], [FirstName], [Email], [Inactive]) VALUES (?, ?, ?, ?, ?, 0)", 2, "CD", "Carter", "Dan", "dan@example.test")
        For Each sTable As String In {"Category", "Phase"}
            Sql("INSERT INTO [" & sTable & "] ([Nr], [Description]) VALUES (?, ?)", 1, If(sTable = "Phase", "Phase One", "Design"))
            Sql("INSERT INTO [" & sTable & "] ([Nr], [Description]) VALUES (?, ?)", 2, If(sTable = "Phase", "Phase Two", "Build"))
        Next
        For Each t As Object() In {New Object() {"Design spec", "1", #1/4/2027#, #1/8/2027#, "0", 0.5},
                                   New Object() {"Build parts", "1", #1/8/2027#, #1/15/2027#, "1", 0.25},
                                   New Object() {"Test parts", "1", #1/15/2027#, #1/20/2027#, "2", 0.0},
                                   New Object() {"Other group", "2", #1/4/2027#, #1/6/2027#, "0", 0.0}}
            If bTasks Then Sql("INSERT INTO [Task] ([Description], [Code], [StartBudget], [EndBudget], [Predecessor], [PercentDone], [Responsible], [Category], [Phase]) VALUES (?, ?, ?, ?, ?, ?, 1, 1, 1)", t)
        Next
        f.EmpMainNr = 1
        f.EmpNrMain = 1
        f.m_bFlagTask = False
        ' The nav button fills the tree and selects its first group; the tree's AfterSelect for it
        ' opens frmTask once the tree has its window, as it has on the screen.
        Run(f, "navcmd5_Click", f.nav5, EventArgs.Empty)
        CloseSections()
        Dim h As IntPtr = f.tViewTask.Handle
        Run(Task(), "frmTask_Load", Task(), EventArgs.Empty)
        Run(Task(), "frmTask_Shown", Task(), EventArgs.Empty)
        Return f
    End Function

    Private Shared Function GridTexts() As String()
        Return (From r As DataGridViewRow In Task().grd.Rows Where Not r.IsNewRow Select CStr(r.Cells("Description").Value)).ToArray
    End Function

    Private Shared Function Value(ByVal sSQL As String, ParamArray values() As Object) As String
        Return DirectCast(BLLDF, inntactBusinessLogic.DatabaseFunctionBL).ExecuteDataTable(1, sSQL, values).Rows(0)(0).ToString
    End Function

    Private Shared Sub Choose(ByVal cbo As ComboBox, ByVal sText As String)
        cbo.SelectedIndex = cbo.FindString(sText)
    End Sub

    ''' <summary>
    ''' Closes the open section forms; without its window the task tree raises no AfterSelect while
    ''' a test refills it.
    ''' </summary>
    Private Shared Sub CloseSections()
        For Each child As Form In MainForm().MdiChildren
            child.Dispose()
        Next
        If MainForm().tViewTask.IsHandleCreated Then Run(MainForm().tViewTask, "DestroyHandle")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseSections()
    End Sub

    <Fact>
    Public Sub TheTaskListShowsAGroupSearchesSortsAndKeepsColumnWidths()
        OpenTasks()
        Assert.Equal({"Test parts", "Build parts", "Design spec"}, GridTexts())
        Task().txtSearch1.Text = "Bu"
        Assert.Equal({"Build parts"}, GridTexts())
        Task().txtSearch1.Text = ""
        ' A click on the Description header sorts by it and keeps the sort for the employee.
        Run(Task(), "grd_ColumnHeaderMouseClick", Task().grd, New DataGridViewCellMouseEventArgs(2, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal({"Build parts", "Design spec", "Test parts"}, GridTexts())
        Assert.Equal("2", Value("SELECT [SortT] FROM [Employees] WHERE [Nr] = ?", 1))
        Task().grd.Columns("Description").Width = 333
        Task().ShowData()
        Assert.Equal(333, Task().grd.Columns("Description").Width)
    End Sub

    <Fact>
    Public Sub ATaskAddedAndEditedInTheDetailsAndTheGridIsSaved()
        ' A description typed into the empty group's details is saved as its new task.
        OpenTasks(False)
        Task().txt0.Text = "Weld frame"
        Run(Task(), "txt0_KeyDown", Task().txt0, New KeyEventArgs(Keys.W))
        Run(Task(), "SavedataOnLeave_Leave", Task().txt0, EventArgs.Empty)
        Assert.Equal("1", Value("SELECT [Code] FROM [Task] WHERE [Description] = ?", "Weld frame"))
        Assert.Equal({"Weld frame"}, GridTexts())
        ' Budget dates give the duration in days.
        Task().msk4.Text = "01/04/2027"
        Task().msk7.Text = "01/09/2027"
        Assert.Equal("5", Task().txt9.Text)
        ' The text's context menu cuts and pastes.
        Task().rtf0.Text = "Weld the frame"
        Task().rtf0.Select(0, 5)
        Task().ToolStripMenuCut.PerformClick()
        Assert.Equal("the frame", Task().rtf0.Text)
        Task().ToolStripMenuPaste.PerformClick()
        Assert.EndsWith("Weld ", Task().rtf0.Text)
        ' A description typed into the grid is saved when the grid is left.
        Task().grd.CurrentCell = Task().grd("Description", 0)
        Task().grd("Description", 0).Value = "Weld the frame"
        Run(Task(), "grd_Leave", Task().grd, EventArgs.Empty)
        Assert.Equal("1", Value("SELECT [Code] FROM [Task] WHERE [Description] = ?", "Weld the frame"))
        ' An emptied description is refused (message 491) and the stored one stays.
        Task().grd("Description", 0).Value = ""
        AnswerYes(Sub() Run(Task(), "grd_Leave", Task().grd, EventArgs.Empty))
        Assert.Equal("1", Value("SELECT [Code] FROM [Task] WHERE [Description] = ?", "Weld the frame"))
    End Sub

    <Fact>
    Public Sub AnEndDateWithoutItsStartStillShowsTheLaterDetails()
        OpenTasks()
        Sql("UPDATE [Task] SET [StartBudget] = NULL, [EndActual] = ?, [ManHoursIS] = 5 WHERE [Nr] = ?", #1/9/2027#, 2)
        Task().ShowDetails(Array.IndexOf(GridTexts(), "Build parts"))
        Assert.Equal("5", Task().txt1.Text)
    End Sub

    <Fact>
    Public Sub ATaskHeldElsewhereKeepsItsDocumentsWhenDeleted()
        OpenTasks()
        Sql("INSERT INTO [Documents] ([Type], [TypeNr], [Document], [DocumentPath]) VALUES (4, 2, 'spec.txt', 'C:\docs\')")
        ' Another user has task 2 open; the delete is refused with message 607.
        HeldElsewhere("Task", "2")
        Dim nRow As Integer = Array.IndexOf(GridTexts(), "Build parts")
        Task().grd.CurrentCell = Task().grd("Nr", nRow)
        AnswerYes(Sub() Task().DeleteData(nRow))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM [Documents] WHERE [Type] = 4 AND [TypeNr] = 2"))
    End Sub

    <Fact>
    Public Sub ACategoryPickedWithTheMouseIsSaved()
        OpenTasks()
        Task().grd.CurrentCell = Task().grd("Description", Array.IndexOf(GridTexts(), "Test parts"))
        Press(Task().cbo5)
        Choose(Task().cbo5, "Build")
        Run(Task(), "SavedataOnLeave_Leave", Task().cbo5, EventArgs.Empty)
        Assert.Equal("2", Value("SELECT [Category] FROM [Task] WHERE [Description] = ?", "Test parts"))
    End Sub

    <Fact>
    Public Sub ATaskTypedIntoTheGridsNewRowIsAddedAndLeavesTheNewestTask()
        ' Mono raises UserAddedRow as soon as the new row is current, before anything is typed. A
        ' refused save would wait for the OK of its message (491); the timer closes it.
        Using t As New Timer With {.Interval = 500, .Enabled = True}
            AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList.ForEach(Sub(f) f.Close())
            OpenTasks()
            TypeIntoNewRow(Task().grd, "Description", "Write spec")
        End Using
        Assert.Equal("Other group", Value("SELECT [Description] FROM [Task] WHERE [Nr] = ?", 4))
        Assert.Equal("1", Value("SELECT COUNT(*) FROM [Task] WHERE [Description] = ? AND [Code] = ?", "Write spec", "1"))
    End Sub

    <Fact>
    Public Sub TaskDetailsSaveToTheListAndTheShowFilterFollowsThem()
        OpenTasks()
        Dim nRow As Integer = Array.IndexOf(GridTexts(), "Build parts")
        Task().grd.CurrentCell = Task().grd("Nr", nRow)
        Dim d As frmTaskD = Global.QUARETRO.My.MyProject.Forms.frmTaskD
        d.txt0.Text = "2"
        d.Show()
        Assert.Equal("Build parts", d.txt1.Text)
        d.txt1.Text = "Build all parts"
        d.chk0.Checked = True
        d.cmd1.PerformClick()
        Assert.True(d.IsDisposed)
        Assert.Contains("Build all parts", GridTexts())
        Assert.Equal("1", Value("SELECT [Show] FROM [Task] WHERE [Nr] = ?", 2))
        Choose(Task().cbo1, "Closed Only")
        Assert.Equal({"Build all parts"}, GridTexts())
        Choose(Task().cbo1, "Open Only")
        Assert.Equal({"Test parts", "Design spec"}, GridTexts())
    End Sub

    <Fact>
    Public Sub TheDetailsShowAndSaveTheIntroductionAsText()
        ' The introduction as Mono writes RTF: "}" and a line feed at its end.
        OpenTasks()
        Sql("UPDATE [Task] SET [Introduction] = ? WHERE [Nr] = ?", New RichTextBox With {.Text = "Cut the parts"}.Rtf, 2)
        Dim d As frmTaskD = Global.QUARETRO.My.MyProject.Forms.frmTaskD
        d.txt0.Text = "2"
        d.Show()
        Assert.Equal("Cut the parts", d.rtf0.Text.Trim())
        d.cmd1.PerformClick()
        Assert.Equal("Cut the parts", New RichTextBox With {.Rtf = Value("SELECT [Introduction] FROM [Task] WHERE [Nr] = ?", 2)}.Text.Trim())
    End Sub

    <Fact>
    Public Sub AFileDroppedOnTheAttachmentsBecomesADocumentOfTheTask()
        OpenTasks()
        Dim nRow As Integer = Array.IndexOf(GridTexts(), "Design spec")
        Task().grd.CurrentCell = Task().grd("Nr", nRow)
        ' A path as Windows hands it over (the program splits paths at "\").
        Dim sFile As String = TestFolder & "\spec" & Guid.NewGuid().ToString("N") & ".txt"
        File.WriteAllText(sFile, "spec")
        Dim data As New DataObject(DataFormats.FileDrop, New String() {sFile})
        Run(Task(), "grd1_DragDrop", Task().grd1, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("1", Value("SELECT [TypeNr] FROM [Documents] WHERE [Type] = 4 AND [Document] = ?", sFile.Substring(TestFolder.Length + 1)))
        Assert.True(CBool(Task().grd("Documents", nRow).Value))
        Assert.Equal(1, Task().grd1.RowCount)
    End Sub

    ''' <summary>
    ''' frmTask's Gantt Chart button, and the chart's load as the form shows.
    ''' </summary>
    Private Shared Sub OpenGantt()
        Run(Task(), "cmd0_Click", Task().cmd0, EventArgs.Empty)
        Run(Gantt(), "frmGantt_Load", Gantt(), EventArgs.Empty)
    End Sub

    Private Shared Function Bar(ByVal sText As String) As KS.Gantt.TaskItem
        Return Gantt().Gantt1.Tasks.First(Function(t) t.Text = sText)
    End Function

    <Fact>
    Public Sub TheGanttChartShowsTheTasksAndSavesMovesAndAdds()
        OpenTasks()
        OpenGantt()
        Assert.Same(MainForm(), Gantt().MdiParent)
        Assert.Equal(4, Gantt().Gantt1.Tasks.Count)
        Assert.Equal(#1/8/2027#, Bar("Build parts").StartDate)
        Assert.Equal(25.0, Bar("Build parts").PercentDonePercent)
        Assert.Same(Bar("Design spec"), Bar("Build parts").Dependencies.Single.Task)
        ' A move is saved with the dates and keeps the links.
        Bar("Test parts").StartDate = #1/18/2027#
        Bar("Test parts").EndDate = #1/22/2027#
        Gantt().Gantt1.AutoMoveItems()
        Assert.Equal(#1/18/2027#, CDate(Value("SELECT [StartBudget] FROM [Task] WHERE [Nr] = ?", 3)))
        Assert.Equal("2", Value("SELECT [Predecessor] FROM [Task] WHERE [Nr] = ?", 3))
        ' With the filters on all, the tasks keep their own category.
        Assert.Equal("4", Value("SELECT COUNT(*) FROM [Task] WHERE [Category] = 1"))
        ' An added bar becomes a task, once.
        Run(Gantt().Gantt1, "AddByUser", #1/25/2027#)
        Gantt().Gantt1.AutoMoveItems()
        Assert.Equal("1", Value("SELECT COUNT(*) FROM [Task] WHERE [Description] = ?", "New task"))
        Assert.Equal(Value("SELECT [Nr] FROM [Task] WHERE [Description] = ?", "New task"), CStr(Bar("New task").GetProperty("Nr")))
    End Sub

    <Fact>
    Public Sub AnEditInTheChartsGridKeepsTheLinksAndCategories()
        OpenTasks()
        ' Tasks that the chart has saved before, with a status.
        Sql("UPDATE [Task] SET [GanttStatus] = 0")
        OpenGantt()
        Dim g As KS.Gantt.GanttDataGrid = DirectCast(Field(Gantt(), "_ganttDataGrid1"), KS.Gantt.GanttDataGrid)
        Dim h As IntPtr = g.Handle
        Dim r As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Tag Is Bar("Test parts"))
        r.Cells(0).Value = "Test all parts"
        Assert.Equal("2", Value("SELECT [Predecessor] FROM [Task] WHERE [Nr] = ?", 3))
        Assert.Equal("4", Value("SELECT COUNT(*) FROM [Task] WHERE [Category] = 1"))
    End Sub

    <Fact>
    Public Sub ChoosingAPhaseShowsItsTasksWithoutChangingThem()
        OpenTasks()
        Sql("UPDATE [Task] SET [Phase] = 2 WHERE [Nr] = ?", 4)
        OpenGantt()
        Choose(Gantt().cbo0, "Phase One")
        Assert.Equal(3, Gantt().Gantt1.Tasks.Count)
        Choose(Gantt().cbo1, "Build")
        Assert.Equal(0, Gantt().Gantt1.Tasks.Count)
        Assert.Equal("4", Value("SELECT COUNT(*) FROM [Task] WHERE [Category] = 1"))
        Assert.Equal("2", Value("SELECT [Predecessor] FROM [Task] WHERE [Nr] = ?", 3))
    End Sub

    <Fact>
    Public Sub AnMSProjectFileImportsWithItsLinks()
        OpenTasks()
        OpenGantt()
        Dim sFile As String = Path.Combine(TestFolder, "plan" & Guid.NewGuid().ToString("N") & ".mpp")
        Dim app As New Microsoft.Office.Interop.MSProject.ApplicationClass
        File.WriteAllText(sFile, "")
        app.FileOpenEx(sFile)
        Dim first As Microsoft.Office.Interop.MSProject.Task = app.ActiveProject.Tasks.Add("Order steel")
        first.Start = #2/1/2027# : first.Finish = #2/3/2027#
        Dim second As Microsoft.Office.Interop.MSProject.Task = app.ActiveProject.Tasks.Add("Cut steel")
        second.Start = #2/3/2027# : second.Finish = #2/5/2027# : second.PercentComplete = 40
        second.LinkPredecessors(first, Microsoft.Office.Interop.MSProject.PjTaskLinkType.pjFinishToStart)
        app.ActiveProject.SaveAs(sFile)
        Gantt().lbl.Text = sFile
        Run(Gantt(), "OpenMPP")
        Assert.Equal({"Order steel", "Cut steel"}, Gantt().Gantt1.Tasks.Select(Function(t) t.Text).ToArray)
        Assert.Equal(40.0, Bar("Cut steel").PercentDonePercent)
        Assert.Same(Bar("Order steel"), Bar("Cut steel").Dependencies.Single.Task)
        Dim sNr As String = Value("SELECT [Nr] FROM [Task] WHERE [Description] = ?", "Order steel")
        Assert.Equal(sNr, Value("SELECT [Predecessor] FROM [Task] WHERE [Description] = ?", "Cut steel"))
        Gantt().Gantt1.AutoMoveItems()
        Assert.Equal("1", Value("SELECT COUNT(*) FROM [Task] WHERE [Description] = ?", "Order steel"))
    End Sub

    <Fact>
    Public Sub ATaskDraggedOntoTheTaskTreeMovesToThatGroup()
        Dim f As frmMain = OpenTasks()
        Task().grd.CurrentCell = Task().grd("Nr", Array.IndexOf(GridTexts(), "Test parts"))
        Dim data As New DataObject(DataFormats.StringFormat, "3;frmTask")
        Dim Over = Function(n As Integer) As DragEventArgs
                       Dim p As Point = f.tViewTask.PointToScreen(New Point(f.tViewTask.Nodes(n).Bounds.X + 2, f.tViewTask.Nodes(n).Bounds.Y + 2))
                       Return New DragEventArgs(data, 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.None)
                   End Function
        ' A task is taken only by the group whose text starts with "2 -".
        Dim e As DragEventArgs = Over(2)
        Run(f, "tViewMeet_DragOver", f.tViewTask, e)
        Assert.Equal(DragDropEffects.None, e.Effect)
        e = Over(1)
        Run(f, "tViewMeet_DragOver", f.tViewTask, e)
        Assert.Equal(DragDropEffects.Copy, e.Effect)
        Run(f, "tViewMeet_DragDrop", f.tViewTask, e)
        Assert.Equal("2", Value("SELECT [Code] FROM [Task] WHERE [Nr] = ?", 3))
        Assert.Equal({"Build parts", "Design spec"}, GridTexts())
    End Sub
End Class
