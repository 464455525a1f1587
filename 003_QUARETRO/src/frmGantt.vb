' Shows rows of the Task table as a Gantt chart, filtered by two combo boxes, and keeps chart and
' table in step. LoadToGantt fills the chart from CreateSQL's query, OpenMPP fills it from a
' Microsoft Project file, and SaveMPP, reached through CopyProject, writes the chart's tasks out
' to a Project file. Chart changes reach the table through SaveGrdUpdate then Save2Table after
' auto-moves and adds; grid edits go through Save2Table_New and deletions through DeleteData. The
' hidden grid grd is scratch space whose column layout each method sets for itself, while grd2
' shows the query's result. The flags bLoading and bAdd decide when a chart change may be saved.
Imports inntactDeclares.innGlobal
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Public Class frmGantt
    ''' <summary>
    ''' Table name used in CreateSQL, in the insert, update and delete calls, and in IsItOkayToEnter
    ''' and ExitOpenForms. The lookups by Nr in Save2Table, Save2Table_New and CheckRecord name Task
    ''' directly, so changing this value alone leaves those queries on the Task table.
    ''' </summary>
    Private m_sTable As String = "Task"
    ''' <summary>
    ''' Set True when a task is added, and False after an import, after a Project export and when
    ''' DeleteData is called with 0.
    ''' </summary>
    Private bChanged As Boolean
    ''' <summary>
    ''' Path of the Project file CopyProject writes: 1new.mpp from cmd0 and Sample.mpp when leaving
    ''' through cmd2, both in the application's startup folder.
    ''' </summary>
    Private sNewCopy As String
    ''' <summary>
    ''' Nr of the table row LoadToGantt is handling; its predecessor pass compares it as a number
    ''' with column 0 of grd to find that row's entry. Save2Table and CheckRecord declare their own
    ''' nNr and leave this one alone.
    ''' </summary>
    Private nNr As Integer
    ''' <summary>
    ''' Keeps the hidden Nr column from being added to ganttDataGrid1 a second time when LoadToGantt
    ''' runs again after a filter change.
    ''' </summary>
    Private bColExist As Boolean

    ''' <summary>
    ''' Chart row last clicked.
    ''' </summary>
    Private nRowIndex As Integer
    ''' <summary>
    ''' While True, Gantt1_AfterAutoMoveItems saves nothing, so chart changes made while loading are
    ''' not written back to the table. It is Public, so other forms can read or set it.
    ''' </summary>
    Public bLoading As Boolean
    ''' <summary>
    ''' Set by Gantt1_BeforeAdd and cleared at the end of Gantt1_AfterAdd. In between,
    ''' Gantt1_AfterAutoMoveItems skips its save, so the add's own save sequence runs once and in
    ''' the order AfterAdd sets.
    ''' </summary>
    Private bAdd As Boolean
    ''' <summary>
    ''' Nr of the row Save2Table inserted last, read back from the table; UpdateGantt1_Nr stamps it
    ''' on chart tasks that have no Nr yet.
    ''' </summary>
    Private nNewNr As Integer

#Region "Form Events"
    ''' <summary>
    ''' Labels and both filter combos are filled before the first load, since CreateSQL reads the
    ''' combos' text and selected index to build its filter.
    ''' </summary>
    Private Sub frmGantt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ShowLabels(Me)
            ShowCombo(cbo1, 3, True)
            ShowCombo(cbo0, 4, True)

            ' LoadToGantt raises and clears bLoading itself, but it catches its own exceptions,
            ' and a failure before its last steps would leave the flag True. Clearing it here
            ' after the call keeps saving enabled either way.
            bLoading = True
            LoadToGantt()
            bLoading = False
            grp0.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the chart for frmTask. Nothing happens unless frmMain has MDI children and the active
    ''' one is this form, named frmGantt.
    ''' </summary>
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Try
            ' Length is an Integer used as a condition, so any child count other than 0 passes.
            If frmMain.MdiChildren.Length Then
                If frmMain.ActiveMdiChild.Name = "frmGantt" Then
                    ' An empty lbl means no Project file was imported and the chart shows table
                    ' data. CheckRecord then rebuilds grd from the chart tasks and checks their Nr
                    ' values against the table, and CopyProject(False) exports the chart to
                    ' Sample.mpp before the form closes.
                    If lbl.Text = "" Then
                        Dim bSave As Boolean = CheckRecord()
                        CopyProject(False)
                    End If
                    ' frmTask reloads its data before this form closes, so saves made from the
                    ' chart show there when it is activated.
                    frmTask.ShowData() 'Reload Task Data
                    Me.Close()
                    frmTask.Show()
                    frmTask.Activate()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Imports a Project file. The chosen path goes into lbl, where OpenMPP reads it, and where
    ''' SaveMPP and cmd2 later treat a non-empty value as meaning an imported file is in use.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            Dim sAccessfileName As String = String.Empty
            Dim sNewAccessFileName As String = String.Empty

            openFile.AddExtension = True
            openFile.Multiselect = False
            ' The dialog's title and filter text come from ShowMessage entries, and only one file
            ' may be chosen.
            openFile.Title = ShowMessage(1354)
            openFile.Filter = ShowMessage(1355)
            Dim result As DialogResult = openFile.ShowDialog
            If result = DialogResult.OK Then
                If openFile.CheckFileExists And openFile.CheckPathExists Then
                    Dim newFile As System.IO.FileInfo = New System.IO.FileInfo(openFile.FileName)
                    lbl.Text = openFile.FileName
                    bChanged = False

                    OpenMPP()
                End If
            End If
            ' grp0 is disabled while lbl holds a path, whether set now or by an earlier import,
            ' and enabled while it is empty, which includes a cancelled dialog with no earlier
            ' import.
            If lbl.Text.Length > 0 Then
                grp0.Enabled = False
            Else
                grp0.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region "Read from MPP"
    ''' <summary>
    ''' Replaces the chart with the tasks of the Project file named in lbl, in three passes. The
    ''' first adds one chart task per non-empty Project task and writes a grd row of its Project
    ''' Index, chart Key and an empty predecessor cell. The second turns each task's comma-separated
    ''' Predecessors, which are Project Index values, into chart Keys joined by ';;' in that cell.
    ''' The third splits each cell and adds the dependences to the chart.
    ''' </summary>
    Private Sub OpenMPP()

        Dim sPreInfo As String = String.Empty
        Dim sPreInfo2 As String = String.Empty

        Dim mppApp As MSProject.Application = Nothing
        Dim sStringArray() As String

        Dim item As KS.Gantt.TaskItem
        Dim res As KS.Gantt.ResourceItem
        Dim res1 As KS.Gantt.ResourceItem
        Dim res2 As KS.Gantt.ResourceItem
        Dim res3 As KS.Gantt.ResourceItem


        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both are cleared first so the Index-to-Key lookups below only see this file's tasks.
            Gantt1.ClearData()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            Gantt1.ShowIcons = False
            Gantt1.SelectionMode = KS.Gantt.Gantt.SelectionModes.CellSelection
            ' A two-month window from today is only a starting range for the chart before
            ' ZoomToFit runs at the end.
            Gantt1.StartDate = Date.Now.AddMonths(0)
            Gantt1.EndDate = Date.Now.AddMonths(2)

            ' Item layout stays suspended while tasks and dependences are added and is resumed
            ' after AutoMoveItems and ZoomToFit.
            Gantt1.SuspendItemLayout()


            ' Four resources, made with the values 200, 140, 75 and 48, are attached to every task
            ' below with 0.5, 0.5, 0.7 and 0.7; LoadToGantt builds the same set.
            res = Gantt1.AddResource("", "", 200)
            res1 = Gantt1.AddResource("", "", 140)
            res2 = Gantt1.AddResource("", "", 75)
            res3 = Gantt1.AddResource("", "", 48)

            If Not Information.IsNothing(mppApp) Then
                mppApp = Nothing
            End If
            ' Project runs as a hidden instance with alerts off, so opening the file shows neither
            ' Project's window nor its prompts.
            mppApp = New MSProject.ApplicationClass
            mppApp.Visible = False
            mppApp.Application.Visible = False
            mppApp.DisplayAlerts = False


            ' FileOpenEx opens the trimmed path from lbl as Project's active project, which every
            ' pass below reads.
            mppApp.FileOpenEx(lbl.Text.ToString.Trim)

            Dim gArray As Microsoft.Office.Interop.MSProject.Group()
            Dim group1 As Microsoft.Office.Interop.MSProject.Group

            gArray = Nothing
            ' A VB array bound is its upper index, so TaskGroups.Count + 1 slots are made and the
            ' loop fills the first Count of them.
            gArray = New Microsoft.Office.Interop.MSProject.Group(mppApp.ActiveProject.TaskGroups.Count) {}
            Dim grpCount As Short = 0
            For Each group1 In mppApp.ActiveProject.TaskGroups
                gArray(grpCount) = group1
                grpCount = grpCount + 1
            Next


            Dim mppTask As MSProject.Task

            Dim i As Short = 0
            For Each mppTask In mppApp.ActiveProject.Tasks
                ' Project's Tasks collection gives Nothing for blank rows; those are skipped, so
                ' there is one grd row and one chart task per real Project task.
                If Not Information.IsNothing(mppTask) Then
                    'add projecttask into our task-list
                    item = Gantt1.AddTask(CDate(mppTask.Start), CDate(mppTask.Finish), mppTask.Name)
                    item.AddResource(res, 0.5)
                    item.AddResource(res1, 0.5)
                    item.AddResource(res2, 0.7)
                    item.AddResource(res3, 0.7)
                    item.Status = mppTask.Status
                    item.Priority = KS.Gantt.TaskItem.TaskPriorities.Medium
                    item.PercentDonePercent = mppTask.PercentComplete
                    item.SetProperty("MyColumn", "Value " & i.ToString)

                    ' Column 0 holds the Project Index as text and column 1 the chart Key; the
                    ' passes below look an Index up in column 0 to reach its Key.
                    sStringArray = New String() {mppTask.Index, item.Key, ""}
                    grd.Rows.Add(sStringArray)
                    i = i + 1
                End If
            Next mppTask

            Dim itemDepend As KS.Gantt.TaskItem
            Dim taskDepend As KS.Gantt.TaskItem
            Dim sRefNr As String

            Dim j As Short = 0
            For Each mppTask In mppApp.ActiveProject.Tasks
                If Not Information.IsNothing(mppTask) Then
                    sPreInfo = mppTask.Predecessors

                    ' Split returns at least one element: an empty Predecessors string gives one
                    ' empty element and falls to the Else branch, where it is skipped, and a
                    ' single Index such as '3' also takes the Else branch.
                    sStringArray = Split(sPreInfo, ",")
                    If sStringArray.Length > 1 Then
                        ' Example: task Index 7 with Predecessors '3,5'. For j = 0 the row whose
                        ' column 0 is '3' gives its Key k3, and k3 followed by ';;' is appended to
                        ' the cell of Index 7's row; for j = 1 the Key k5 is appended with no
                        ' separator, leaving 'k3;;k5'.
                        For j = 0 To sStringArray.Length - 1
                            sPreInfo = sStringArray(j)
                            If sPreInfo <> "" Then
                                For i = 0 To grd.Rows.Count - 1
                                    sPreInfo = grd.Item(0, i).Value.ToString
                                    If sPreInfo = sStringArray(j) Then
                                        sRefNr = grd.Item(1, i).Value.ToString
                                        Exit For
                                    End If
                                Next

                                For i = 0 To grd.Rows.Count - 1
                                    sPreInfo = grd.Item(0, i).Value.ToString
                                    If sPreInfo = mppTask.Index Then
                                        ' The separator goes only between Keys, so the cell does
                                        ' not end in ';;' and the third pass's Split yields no
                                        ' empty part.
                                        If j < sStringArray.Length - 1 Then
                                            grd.Item(2, i).Value = grd.Item(2, i).Value & sRefNr & ";;"
                                        Else
                                            grd.Item(2, i).Value = grd.Item(2, i).Value & sRefNr
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If

                        Next j
                    Else
                        If sPreInfo <> "" Then
                            For i = 0 To grd.Rows.Count - 1
                                sPreInfo = grd.Item(0, i).Value.ToString
                                If sPreInfo = sStringArray(0) Then
                                    sRefNr = grd.Item(1, i).Value.ToString
                                    Exit For
                                End If
                            Next

                            For i = 0 To grd.Rows.Count - 1
                                sPreInfo = grd.Item(0, i).Value.ToString
                                If sPreInfo = mppTask.Index Then
                                    ' With a single predecessor the cell is set rather than
                                    ' appended to, so it holds just that Key.
                                    grd.Item(2, i).Value = sRefNr
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            Next mppTask

            ' In each row the column 1 Key is the dependent task, and every Key split from column
            ' 2 is a task it depends on; Tasks.Item looks each one up by Key.
            If grd.Rows.Count > 0 Then
                For i = 0 To grd.Rows.Count - 1
                    sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                    If sPreInfo <> "" Then
                        sStringArray = Split(sPreInfo, ";;")
                        If sStringArray.Length > 1 Then
                            For j = 0 To sStringArray.Length - 1
                                sPreInfo = sStringArray(j).ToString
                                itemDepend = Gantt1.Tasks.Item(sPreInfo)
                                sPreInfo2 = Trim(grd.Item(1, i).Value.ToString)
                                taskDepend = Gantt1.Tasks.Item(sPreInfo2)
                                taskDepend.AddDependence(itemDepend)
                            Next j
                        Else
                            sPreInfo2 = Trim(grd.Item(1, i).Value.ToString)
                            taskDepend = Gantt1.Tasks.Item(sPreInfo2)
                            sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                            itemDepend = Gantt1.Tasks.Item(sPreInfo)
                            taskDepend.AddDependence(itemDepend)
                        End If
                    End If
                Next
            End If

            ' Unlike LoadToGantt, this import does not set bLoading, so if AutoMoveItems raises
            ' AfterAutoMoveItems, that handler's guard does not hold its save back.
            Gantt1.AutoMoveItems()
            Gantt1.ZoomToFit()
            Gantt1.ResumeItemLayout()
            Gantt1.Focus()

        Catch ex As Exception
        Finally
            ' Finally closes the hidden Project instance and releases its COM reference, then
            ' restores the cursor.
            mppApp.Quit(MSProject.PjSaveType.pjPromptSave)
            ReleaseComObject1(mppApp)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Marshal.ReleaseComObject returns the wrapper's remaining reference count, so the loop calls
    ''' it until that count reaches 0. ByRef lets Finally set the caller's variable to Nothing; an
    ''' error during release is ignored.
    ''' </summary>
    Private Sub ReleaseComObject1(ByRef Reference As Object)
        If Reference Is Nothing Then Exit Sub
        Try
            Do While System.Runtime.InteropServices.Marshal.ReleaseComObject(Reference) > 0
            Loop
        Catch
        Finally
            Reference = Nothing
        End Try
    End Sub

#End Region

#Region "Gantt Events"
    ''' <summary>
    ''' Order matters here. SaveGrdUpdate rebuilds grd from the chart, Save2Table inserts the new
    ''' task and sets nNewNr, UpdateGantt1_Nr stamps that Nr on the task, and GrdRefresh rebinds
    ''' grd2.
    ''' </summary>
    Private Sub Gantt1_AfterAdd(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemEventArgs) Handles Gantt1.AfterAdd
        Try
            ' bAdd is True only when Gantt1_BeforeAdd ran for this add, so other AfterAdd events
            ' do nothing here.
            If bAdd Then
                bChanged = True
                ' Only an Nr that this Save2Table reads back may be stamped on the new task.
                nNewNr = 0
                SaveGrdUpdate()
                Save2Table()

                UpdateGantt1_Nr()

                GrdRefresh() 'update grd
                ' Both flags are cleared once the save sequence has run, so the next auto-move
                ' saves through Gantt1_AfterAutoMoveItems again.
                bLoading = False
                bAdd = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_BeforeAdd(ByVal sender As Object, ByVal e As KS.Gantt.GanttCancelEventArgs) Handles Gantt1.BeforeAdd
        Try


            ' The add itself always proceeds; the flag only makes Gantt1_AfterAutoMoveItems skip
            ' its save until Gantt1_AfterAdd has done the add's saving.
            bAdd = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_ItemClick(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemMouseEventArgs) Handles Gantt1.ItemClick
        Try
            ' nRowIndex takes the row of the clicked chart item; the grid's mouse handlers below
            ' set it from the pointer instead.
            nRowIndex = e.Item.RowIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ganttDataGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ganttDataGrid1.MouseDown
        Try


            ' RowIndexFromPoint is given only e.Y, so the row comes from the pointer's vertical
            ' position alone; MouseClick repeats this once the button is released.
            nRowIndex = ganttDataGrid1.RowIndexFromPoint(e.Y)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ganttDataGrid1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ganttDataGrid1.MouseClick
        Try
            nRowIndex = ganttDataGrid1.RowIndexFromPoint(e.Y)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_ItemsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gantt1.ItemsChanged
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nr is read from the selected chart task: grd2 keeps the query's order, which differs from the
    ''' chart's once a task is moved or added. An Nr of 0 deletes nothing from the
    ''' table, and the chart deletion still goes ahead. Cancel keeps the task in the chart when the
    ''' user declines here or in DeleteData, which asks a second time.
    ''' </summary>
    Private Sub Gantt1_BeforeDelete(ByVal sender As Object, ByVal e As KS.Gantt.GanttCancelEventArgs) Handles Gantt1.BeforeDelete
        Try
            Dim nRows As Integer
            ' Only Yes continues; No and Cancel both cancel the deletion. The prompt includes how
            ' many items are selected.
            If MessageBox.Show(Me, ShowMessage(56) & " " & Gantt1.SelectedItems.Count.ToString & ShowMessage(1356), ShowMessage(1357), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Only the first selected item's Nr is read. Val turns the stored text into a
                ' number, so '42' gives 42 and blank text gives 0.
                nRows = Val(CType(Gantt1.SelectedItems(0), KS.Gantt.TaskItem).GetProperty("Nr"))
                If nRows > 0 Then
                    If DeleteData(nRows) = False Then
                        e.Cancel = True
                    End If
                    bLoading = False
                    Me.ganttDataGrid1.Refresh()
                End If
                Gantt1.ResumeLayout()
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_ItemDoubleClick(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemMouseEventArgs) Handles Gantt1.ItemDoubleClick
        ' A double click opens the chart's own editor for the item.
        Gantt1.EditItem(e.Item)
    End Sub

    Private Sub Gantt1_MovingItem(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemEventArgs) Handles Gantt1.MovingItem

        ' While an item is dragged the status strip follows it; ItemsMoved and ItemsResized clear
        ' it again once the change ends.
        ShowItemStatus(e.Item)
    End Sub

    Private Sub Gantt1_ItemsMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gantt1.ItemsMoved
        Try
            ShowItemStatus(Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_ItemsResized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gantt1.ItemsResized

        ShowItemStatus(Nothing)
    End Sub

    Private Sub Gantt1_ItemHover(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemEventArgs) Handles Gantt1.ItemHover
        Me.ShowItemStatus(e.Item)

    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Passing Nothing blanks all four status labels; an item fills them with the chart's own
    ''' display strings for its name, start, end and duration.
    ''' </summary>
    Private Sub ShowItemStatus(ByVal item As KS.Gantt.GanttItem)
        If item Is Nothing Then
            toolStripStatusLabelTaskName.Text = ""
            toolStripStatusLabelStartDate.Text = ""
            toolStripStatusLabelEndDate.Text = ""
            toolStripStatusLabelDuration.Text = ""
        Else
            toolStripStatusLabelTaskName.Text = item.Text
            toolStripStatusLabelStartDate.Text = item.StartDateForDisplay
            toolStripStatusLabelEndDate.Text = item.EndDateForDisplay
            toolStripStatusLabelDuration.Text = item.DurationForDisplay
        End If
    End Sub

    ''' <summary>
    ''' Exports the chart to 1new.mpp; True makes SaveMPP require the template file to exist.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            CopyProject(True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chart to a Project file. It opens sFile as a template, appends one Project task
    ''' per chart task, links the chart's dependences as finish-to-start links and saves the result
    ''' as sSaveFile. grd is rebuilt here as chart Key, Project Index, predecessor cell, then text,
    ''' percent, status, Nr and dates; only the first three columns are read back below.
    ''' </summary>
    Private Sub SaveMPP(ByVal sFile As String, ByVal sSaveFile As String, ByVal bProject As Boolean)
        Dim sPreInfo As String = String.Empty
        Dim s As String = String.Empty
        Dim sRefNr As String = String.Empty

        Dim mppApp As MSProject.Application = Nothing
        Dim sStringArray() As String

        Dim item As KS.Gantt.TaskItem
        Dim itemRelation As KS.Gantt.TaskRelation

        Dim i As Short = 0
        Dim j As Short = 0

        Dim mppTask As MSProject.Task
        Dim mppTask1 As MSProject.Task
        Dim mppTask2 As MSProject.Task

        Try
            Me.Cursor = Cursors.WaitCursor
            ' An empty chart exports nothing, and with bProject True a missing template also stops
            ' the export here.
            If Gantt1.Tasks.Count <= 0 Then Exit Sub
            If bProject = True Then
                If Not System.IO.File.Exists(sFile) Then Exit Sub
            End If

            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            mppApp = New MSProject.ApplicationClass()
            mppApp.Visible = False
            mppApp.Application.Visible = False
            mppApp.DisplayAlerts = False

            mppApp.FileOpenEx(sFile)

            'Add every gantt task to the project
            For Each item In Gantt1.Tasks
                mppTask = mppApp.ActiveProject.Tasks.Add(item.Text)
                mppTask.Start = item.StartDate
                mppTask.Finish = item.EndDate
                mppTask.PercentComplete = item.PercentDonePercent
                ' Priority is set to 500, the middle of Project's 0 to 1000 scale, for every task;
                ' the chart's own priority is not carried over.
                mppTask.Priority = "500"

                ' Column 0 is the chart Key, which each dependence's Task.Key is matched against,
                ' and column 1 is the Index Project gave the new task, which LinkPredecessors
                ' needs later.
                sStringArray = New String() {item.Key.ToString, mppTask.Index.ToString, "", item.Text, CStr(item.PercentDone), CStr(item.Status), CStr(item.GetProperty("Nr")), CStr(item.StartDate), CStr(item.EndDate)}
                grd.Rows.Add(sStringArray)

            Next item

            i = 0
            'GO through All items
            For Each item In Gantt1.Tasks
                'Adding Dependency
                For Each itemRelation In item.Dependencies
                    ' Each relation's Task is the task this item depends on, as in SaveGrdUpdate;
                    ' its Key is turned into that task's Project Index through column 0.
                    s = itemRelation.Task.Key

                    If s <> "" Then
                        For i = 0 To grd.Rows.Count - 1
                            sPreInfo = grd.Item(0, i).Value.ToString
                            If sPreInfo = s Then
                                sRefNr = grd.Item(1, i).Value.ToString
                                Exit For
                            End If
                        Next

                        For i = 0 To grd.Rows.Count - 1
                            sPreInfo = grd.Item(0, i).Value.ToString
                            If sPreInfo = item.Key Then
                                ' Unlike OpenMPP, every Index here is followed by ';;', so one
                                ' predecessor '3' gives '3;;'. Split then returns '3' and an empty
                                ' part, which the check below skips.
                                grd.Item(2, i).Value = grd.Item(2, i).Value & sRefNr & ";;"
                                Exit For
                            End If
                        Next
                    End If
                Next
            Next

            If grd.Rows.Count > 0 Then
                For i = 0 To grd.Rows.Count - 1
                    sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                    If sPreInfo <> "" Then
                        sStringArray = Split(sPreInfo, ";;")
                        If sStringArray.Length > 1 Then
                            For j = 0 To sStringArray.Length - 1
                                sPreInfo = sStringArray(j).ToString
                                If sPreInfo <> "" Then
                                    ' Tasks.Item takes a Project Index; mppTask1 is the row's own
                                    ' task and mppTask2 its predecessor, linked finish-to-start.
                                    mppTask2 = mppApp.ActiveProject.Tasks.Item(CInt(sPreInfo))
                                    sPreInfo = Trim(grd.Item(1, i).Value.ToString)

                                    mppTask1 = mppApp.ActiveProject.Tasks.Item(CInt(sPreInfo))
                                    mppTask1.LinkPredecessors(mppTask2, MSProject.PjTaskLinkType.pjFinishToStart)
                                End If
                            Next j
                        Else
                            sPreInfo = Trim(grd.Item(1, i).Value.ToString)
                            mppTask1 = mppApp.ActiveProject.Tasks.Item(CInt(sPreInfo))
                            sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                            mppTask2 = mppApp.ActiveProject.Tasks.Item(CInt(sPreInfo))

                            mppTask1.LinkPredecessors(mppTask2, MSProject.PjTaskLinkType.pjFinishToStart)

                        End If
                    End If
                Next
            End If

            ' SaveAs writes the result under sSaveFile; the template sFile is opened but not saved
            ' under its own name here.
            mppApp.ActiveProject.SaveAs(sSaveFile)

            ' Save to original name.mpp
            sPreInfo = lbl.Text
            ' With an imported file in lbl, that file is deleted and replaced by a copy of
            ' sSaveFile. Without one, sSaveFile is the saved project and stays.
            If sPreInfo.Length = 0 Then
                sPreInfo = sSaveFile
            End If
            If sPreInfo <> sSaveFile And System.IO.File.Exists(sSaveFile) Then
                If System.IO.File.Exists(sPreInfo) Then System.IO.File.Delete(sPreInfo)
                System.IO.File.Copy(sSaveFile, sPreInfo)
            End If
            bChanged = False

            ' The success message only appears when every step above completed, since any
            ' exception jumps to the empty Catch.
            MsgBox(ShowMessage(1358), MsgBoxStyle.Information, ShowMessage(1356))

        Catch ex As Exception
        Finally
            mppApp.Quit(MSProject.PjSaveType.pjPromptSave)
            ReleaseComObject1(mppApp)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the chart from the rows CreateSQL selects, in three passes like OpenMPP. The first
    ''' adds a task per row, stores the row's Nr on it and writes a grd row of Nr, chart Key, empty
    ''' predecessor cell and text. The second turns the row's comma-separated Predecessor Nr list
    ''' into chart Keys joined by ';;'. The third adds those dependences. Afterwards GrdRefresh
    ''' rebinds grd2 to the same query.
    ''' </summary>
    Private Sub LoadToGantt()
        Dim dValue As Double
        Dim dtData As DataView
        Dim sSQL As String = String.Empty
        Dim sPhase As String = String.Empty
        Dim sPreInfo As String = String.Empty
        Dim sInfo As String = String.Empty
        Dim sPercent As String = String.Empty
        Dim sArray() As String
        Dim i, j As Short
        Dim mppApp As MSProject.Application = Nothing


        Try
            Me.Cursor = Cursors.WaitCursor
            bLoading = True

            If Gantt1.Tasks.Count > 0 Then
                Gantt1.Tasks.Clear()
                'Unload task gantt
            End If
            If grd.Rows.Count > 0 Then grd.Rows.Clear()
            Gantt1.ShowIcons = False
            Gantt1.SelectionMode = KS.Gantt.Gantt.SelectionModes.CellSelection

            'add column Nr in ganttgrid which is not visible
            If bColExist = False Then
                ' The column is created read-only, and only once per form instance because of
                ' bColExist.
                ganttDataGrid1.TaskColumns.Add("Nr", "Nr").CanEdit = False
                bColExist = True
            End If
            Gantt1.SuspendItemLayout()

            Dim res As KS.Gantt.ResourceItem
            Dim res1 As KS.Gantt.ResourceItem
            Dim res2 As KS.Gantt.ResourceItem
            Dim res3 As KS.Gantt.ResourceItem

            res = Gantt1.AddResource("", "", 200)
            res1 = Gantt1.AddResource("", "", 140)
            res2 = Gantt1.AddResource("", "", 75)
            res3 = Gantt1.AddResource("", "", 48)

            mppApp = New MSProject.ApplicationClass()

            sSQL = CreateSQL()
            dtData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dtData.Count > 0 Then
                Dim item As KS.Gantt.TaskItem

                Dim itemPre As KS.Gantt.TaskItem
                Dim itemProject As KS.Gantt.TaskItem

                Dim dr As DataRowView
                Dim dr1 As DataRowView


                For i = 0 To dtData.Count - 1
                    dr = dtData(i)
                    nNr = dr.Item("Nr")
                    'don't use this column if linking any more
                    item = Gantt1.AddTask(dr.Item("EndBudget").ToString, dr.Item("EndBudget").ToString, dr.Item("Description").ToString, dr.Item("Nr"))
                    item.StartDate = dr.Item("StartBudget").ToString
                    item.EndDate = dr.Item("EndBudget").ToString
                    item.AddResource(res, 0.5)
                    item.AddResource(res1, 0.5)
                    item.AddResource(res2, 0.7)
                    item.AddResource(res3, 0.7)

                    ' A blank GanttStatus becomes 0; any other value is converted and cast to
                    ' TaskStates.
                    If dr.Item("GanttStatus").ToString <> "" Then
                        j = dr.Item("GanttStatus")
                    Else
                        j = 0
                    End If
                    item.Status = CType(j, KS.Gantt.TaskItem.TaskStates)
                    ' Priority text maps H to 0, M to 2 and L to 4, and '0' also to 4. Any other
                    ' text, blank included, leaves j at 0, the same as H. Example: 'M' gives
                    ' TaskPriorities value 2.
                    sPhase = dr.Item("Priority").ToString
                    j = 0
                    If sPhase <> "0" Then
                        If sPhase = "H" Then
                            j = 0
                        ElseIf sPhase = "M" Then
                            j = 2
                        ElseIf sPhase = "L" Then
                            j = 4
                        End If
                    Else
                        j = 4 'no selection make the priority low
                    End If

                    item.Priority = CType(j, KS.Gantt.TaskItem.TaskPriorities)
                    ' The table value is multiplied by 100 for PercentDonePercent, so 0.25 shows
                    ' as 25 and blank gives 0. Saving writes the task's PercentDone back to the
                    ' table.
                    If dr.Item("PercentDone").ToString <> "" Then
                        dValue = dr.Item("PercentDone") * 100
                    Else
                        dValue = 0
                    End If
                    item.PercentDonePercent = dValue
                    item.SetProperty("MyColumn", "Value " & i.ToString)
                    ' Nr is kept on the task so that saving, CheckRecord and UpdateGantt1_Nr can
                    ' find its table row.
                    item.SetProperty("Nr", nNr.ToString)

                    ' This grd layout is Nr, chart Key, predecessor cell, text; the passes below
                    ' find a Nr in column 0 and read its Key from column 1.
                    sArray = New String() {nNr, item.Key, "", item.Text}
                    j = grd.Rows.Add(sArray)
                    dr = Nothing
                Next 'i


                'In Gantt1 portion'
                j = 0
                For i = 0 To dtData.Count - 1
                    dr1 = dtData(i)
                    nNr = dr1.Item("Nr")
                    ' A predecessor that matches no row (none, or filtered out) links to nothing.
                    sPercent = String.Empty
                    sPreInfo = dr1.Item("Predecessor").ToString

                    ' Example: row Nr 12 with Predecessor '3,7'. Each part is looked up as text in
                    ' column 0, the Key of the match goes into sPercent, and that Key is appended
                    ' to the cell of the row whose column 0 equals 12 as a number, with ';;'
                    ' between Keys but not after the last.
                    Dim astr() As String = Split(sPreInfo, ",", -1)
                    If astr.Length > 1 Then 'More than one Predecessor
                        For j = 0 To astr.Length - 1
                            sPreInfo = astr(j)
                            If sPreInfo <> "" Then
                                For z As Integer = 0 To grd.RowCount - 1
                                    sInfo = grd.Item(0, z).Value.ToString
                                    If sInfo = sPreInfo Then
                                        sPercent = grd.Item(1, z).Value.ToString
                                        Exit For
                                    End If
                                Next
                                For z As Integer = 0 To grd.Rows.Count - 1
                                    sInfo = grd.Item(0, z).Value.ToString
                                    If CDbl(sInfo) = nNr Then
                                        If j < astr.Length - 1 Then
                                            grd.Item(2, z).Value = grd.Item(2, z).Value & sPercent & ";;"
                                        Else
                                            grd.Item(2, z).Value = grd.Item(2, z).Value & sPercent
                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    Else ' take from 1 as sPreInfo = 0 wouldn't be true
                        ' A single value of '0' stands for no predecessor and is skipped; any
                        ' other single value is looked up and written over the row's cell.
                        If sPreInfo <> "0" Then
                            For z As Integer = 0 To grd.Rows.Count - 1
                                sInfo = grd.Item(0, z).Value.ToString
                                If sInfo = sPreInfo Then
                                    sPercent = grd.Item(1, z).Value.ToString
                                    Exit For
                                End If
                            Next
                            For z As Integer = 0 To grd.Rows.Count - 1
                                sInfo = grd.Item(0, z).Value.ToString
                                If CDbl(sInfo) = nNr Then
                                    grd.Item(2, z).Value = sPercent
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    dr1 = Nothing
                Next i

                'from Grd
                If grd.Rows.Count > 0 Then
                    For i = 0 To grd.RowCount - 1
                        sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                        If sPreInfo <> "" Then
                            sArray = Split(sPreInfo, ";;", -1)
                            If sArray.Length > 1 Then
                                For j = 0 To sArray.Length - 1
                                    sPreInfo = sArray(j).ToString
                                    ' The cell's Keys are split again; each names a task that the
                                    ' row's column 1 Key depends on.
                                    itemPre = Gantt1.Tasks.Item(sPreInfo)
                                    sPreInfo = Trim(grd.Item(1, i).Value.ToString)
                                    itemProject = Gantt1.Tasks.Item(sPreInfo)
                                    itemProject.AddDependence(itemPre)
                                Next
                            Else
                                sPreInfo = Trim(grd.Item(1, i).Value.ToString)
                                itemProject = Gantt1.Tasks.Item(sPreInfo)
                                sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                                itemPre = Gantt1.Tasks.Item(sPreInfo)
                                itemProject.AddDependence(itemPre)
                            End If
                        End If
                    Next 'i
                End If
            End If

            ' The AfterAutoMoveItems handler saves only while bLoading and bAdd are both False, so
            ' a reload (a filter change) writes nothing to the table.
            Gantt1.AutoMoveItems()
            Gantt1.ZoomToFit()
            Gantt1.ResumeItemLayout()
            Gantt1.Focus()
            bLoading = False
            ' GrdRefresh runs only after bLoading is False and rebinds grd2 to the query that just
            ' filled the chart.
            GrdRefresh() 'update grd

        Catch ex As Exception
        Finally
            mppApp.Quit(MSProject.PjSaveType.pjPromptSave)
            ReleaseComObject1(mppApp)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes every grd row, in SaveGrdUpdate's layout, to the Task table. For each row it fills
    ''' the shared arrField with Description, StartBudget, EndBudget, Predecessor, PercentDone,
    ''' GanttStatus and, when the filters are set, Category and Phase. A row whose column 6 Nr is
    ''' found is updated by that Nr; a row without Nr is inserted with Responsible, Requestor and
    ''' EntryDate added, and the new Nr is read back into grd, the chart task and nNewNr.
    ''' </summary>
    Private Sub Save2Table()
        Dim bAdded As Boolean
        Dim sArray() As String
        Dim bExists As Boolean
        Dim dtTemp As DataView

        Dim nNr As Integer
        Dim nField As Integer
        Dim j, i As Integer
        Dim iValue As Integer
        Dim nRefNr As Integer

        Dim sInfo As String = String.Empty
        Dim sPreInfo As String = String.Empty
        Dim sDate As String = String.Empty
        Dim sPreInfo1 As String

        Try
            bExists = False

            If grd.RowCount > 0 Then
                For i = 0 To grd.RowCount - 1
                    sPreInfo1 = ""
                    nField = 0
                    ' ReDim Preserve to a single element trims the shared arrField back to one
                    ' entry for each row, so the fields appended for an earlier insert do not
                    ' carry over into this row's update.
                    ReDim Preserve arrField(nField)
                    '1
                    arrField(nField).Name = "Description"
                    If Not Information.IsNothing(grd.Item(3, i).Value) Then
                        ' The description is sent as a literal in single quotes, so a missing cell
                        ' gives ''.
                        sPreInfo = "'" & F.CheckForQuote(Trim(grd.Item(3, i).Value.ToString)) & "'"
                    Else
                        sPreInfo = "''"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '2
                    nField = nField + 1
                    'startdate
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "StartBudget"
                    ' A date equal to frmTask.sBLMSK stores NULL. Otherwise the text is parsed and
                    ' written as a literal for the active database: between # signs for Access,
                    ' where \/ keeps the slash literal whatever the regional date separator, or
                    ' inside CONVERT(DATETIME,...) with g_sDateFormat for SQL Server 2000. The
                    ' Access format keeps only month, day and year.
                    If grd.Item(7, i).Value.ToString <> frmTask.sBLMSK Then
                        If g_nDatabaseType = DatabaseType.Access Then
                            sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(7, i).Value.ToString))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                            sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(7, i).Value.ToString))), g_sDateFormat) & "')"
                        End If
                        arrField(nField).Value = sDate
                    Else
                        arrField(nField).Value = "NULL"
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '3
                    nField = nField + 1
                    'enddate
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "EndBudget"
                    If grd.Item(8, i).Value.ToString <> frmTask.sBLMSK Then
                        If g_nDatabaseType = DatabaseType.Access Then
                            sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(8, i).Value.ToString))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                            sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd.Item(8, i).Value.ToString))), g_sDateFormat) & "')"
                        End If
                        arrField(nField).Value = sDate
                    Else
                        arrField(nField).Value = "NULL"
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '4
                    nField = nField + 1
                    'predecessor
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Predecessor"

                    ' Column 2 holds predecessor keys joined by ";;". Each key is mapped to a
                    ' table Nr through ReturnNR, and the Nr values are stored comma-separated, as
                    ' LoadToGantt reads them. Empty text stores 0.
                    If Not Information.IsNothing(grd.Item(2, i).Value) Then
                        sPreInfo = Trim(grd.Item(2, i).Value.ToString)
                        If sPreInfo <> "" Then
                            sArray = Split(sPreInfo, ";;", -1)
                            ' SaveGrdUpdate ends every Key with ';;', so even one predecessor
                            ' splits into at least two parts and takes this branch. Example:
                            ' '5;;9;;' splits into '5', '9' and an empty part; the empty part
                            ' gives Val 0 and is skipped, and ReturnNR turns 5 and 9 into their Nr
                            ' values, stored as, say, '12,30'. A key above 32767 makes CShort
                            ' throw, which ends the save in the Catch.
                            If sArray.Length > 1 Then
                                For j = 0 To sArray.Length - 1
                                    sPreInfo = sArray(j).ToString
                                    nNr = Val(sArray(j))
                                    If nNr > 0 Then
                                        nRefNr = ReturnNR(CShort(nNr))
                                        If sPreInfo1.Length > 0 Then
                                            sPreInfo1 = sPreInfo1 & "," & nRefNr.ToString
                                        Else
                                            sPreInfo1 = nRefNr.ToString
                                        End If
                                    End If
                                Next j
                            End If
                        Else
                            sPreInfo1 = "0"
                        End If
                    End If
                    ' A Nothing cell leaves sPreInfo1 empty, so the column is written as ''.
                    arrField(nField).Value = "'" & Trim(sPreInfo1) & "'"
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '5
                    nField = nField + 1
                    'PercentDone
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "PercentDone"
                    If Not Information.IsNothing(grd.Item(4, i).Value) Then
                        ' Column 4 holds PercentDone and column 5 the status; each is written as
                        ' unquoted text, and a missing cell writes 0.
                        sPreInfo = grd.Item(4, i).Value.ToString
                    Else
                        sPreInfo = "0"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '6
                    nField = nField + 1
                    'GanttStatus
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "GanttStatus"
                    If Not Information.IsNothing(grd.Item(5, i).Value) Then
                        sPreInfo = grd.Item(5, i).Value.ToString
                    Else
                        sPreInfo = "0"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '7
                    nField = nField + 1
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Category"
                    ' Category and Phase are taken from this form's filters, not from the task.
                    ' With blank text or index 0 (all) the column is left out, so the task keeps
                    ' its own.
                    If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                        sPreInfo = Get100Code(Trim(cbo1.Text))
                        arrField(nField).Value = Val(Trim(sPreInfo))
                    Else
                        arrField(nField).Name = ""
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '8
                    nField = nField + 1
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Phase"
                    If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                        sPreInfo = Get100Code(Trim(cbo0.Text))
                        arrField(nField).Value = Val(Trim(sPreInfo))
                    Else
                        arrField(nField).Name = ""
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '------------'
                    ' ADD AND/or UPDATE to tables here'
                    iValue = Val(grd.Item(6, i).Value)
                    '--------------
                    'UPDATE

                    If iValue > 0 Then
                        sInfo = "SELECT * FROM Task WHERE Nr = " & iValue & ""
                        dtTemp = BLLDF.executedatatable(1, sInfo).defaultview
                        If dtTemp.Count > 0 Then
                            'Update
                            nField = 0
                            ReDim Preserve arrWhere(nField)
                            arrWhere(nField).Name = "Nr"
                            arrWhere(nField).Value = " = " & CInt(Val(iValue))
                            ' The where clause is Nr = n. A False result is turned into an
                            ' exception, which ends the loop and shows its message.
                            If Not BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sInfo) Then Throw New Exception(Err.Description)
                        Else
                            ' A Nr that is not in the table is only inserted when bAdded is True,
                            ' which happens only after a row without Nr was inserted earlier in
                            ' this same call; otherwise the row is passed over.
                            If bExists = False Then
                                bExists = True
                            End If
                            If bAdded Then
                                ' Responsible, Requestor and EntryDate are appended after the
                                ' eight update fields, at the next indexes of arrField, only for
                                ' inserts.
                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "Responsible"
                                If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                                    sPreInfo = Get100Code(Trim(cbo0.Text))
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                Else
                                    sPreInfo = CStr(frmMain.EmpNrMain)
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                End If
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "Requestor"
                                If Trim(frmTask.cbo4.Text) <> "" And frmTask.cbo4.SelectedIndex <> 0 Then
                                    sPreInfo = Get100Code(Trim(frmTask.cbo4.Text))
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                Else
                                    arrField(nField).Value = 0
                                End If
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                ''''''''''''FINISH UP EntryDate'''''''''
                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "EntryDate"
                                ' EntryDate is the current moment written in the same literal form
                                ' as the budget dates.
                                sPreInfo = Now.ToString
                                If g_nDatabaseType = DatabaseType.Access Then
                                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), "MM\/dd\/yyyy") & "#"
                                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), g_sDateFormat) & "')"
                                End If
                                arrField(nField).Value = sDate
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                If Not BLLDF.AddData(1, arrField, m_sTable) Then Throw New Exception(Err.Description)

                                'Need to get nNR from Reloaded return to put into grd and Gantt1
                                sInfo = "SELECT * FROM Task ORDER BY Nr Desc"
                                dtTemp = BLLDF.executedatatable(1, sInfo).defaultview
                                If dtTemp.Count > 0 Then
                                    iValue = dtTemp.Item(0).Item("Nr")
                                    nNewNr = iValue
                                    ' Writing the new Nr into column 6 makes later passes treat
                                    ' the row as existing. nNewNr is the value UpdateGantt1_Nr
                                    ' stamps on the chart task.
                                    grd.Item(6, i).Value = iValue
                                    ' The chart task is found by column 0's Key and gets the Nr as
                                    ' text, so a later save updates its row rather than inserting
                                    ' again.
                                    Gantt1.Tasks.Item(grd.Item(0, i).Value.ToString).SetProperty("Nr", iValue.ToString)

                                End If
                            End If
                        End If
                    Else
                        ' The first row without Nr sets both flags, and bAdded then stays True for
                        ' the rest of the call, so each later row without Nr is inserted too, as
                        ' is a later row whose Nr is missing from the table. Example: rows with Nr
                        ' 0, 0 and 55, where 55 is missing, give three inserts.
                        If bExists = False Then
                            bExists = True
                            bAdded = True
                        End If
                        If bAdded Then
                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "Responsible"
                            ' For an insert, Responsible comes from frmTask's cbo0 when it has a
                            ' selection other than index 0, otherwise from frmMain.EmpNrMain;
                            ' Requestor comes from frmTask's cbo4, else 0.
                            If Trim(frmTask.cbo0.Text) <> "" And frmTask.cbo0.SelectedIndex <> 0 Then
                                sPreInfo = Get100Code(Trim(frmTask.cbo0.Text))
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            Else
                                sPreInfo = CStr(frmMain.EmpNrMain)
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            End If
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "Requestor"
                            If Trim(frmTask.cbo4.Text) <> "" And frmTask.cbo4.SelectedIndex <> 0 Then
                                sPreInfo = Get100Code(Trim(frmTask.cbo4.Text))
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            Else
                                arrField(nField).Value = 0
                            End If
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            ''''''''''''FINISH UP EntryDate'''''''''
                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "EntryDate"
                            sPreInfo = Now.ToString
                            If g_nDatabaseType = DatabaseType.Access Then
                                sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), "MM\/dd\/yyyy") & "#"
                            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), g_sDateFormat) & "')"
                            End If
                            arrField(nField).Value = sDate
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            If Not BLLDF.AddData(1, arrField, m_sTable) Then Throw New Exception(Err.Description)

                            'Need to get nNR from Reloaded return to put into grd and Gantt1
                            sInfo = "SELECT * FROM Task ORDER BY Nr Desc"
                            dtTemp = BLLDF.executedatatable(1, sInfo).defaultview
                            If dtTemp.Count > 0 Then
                                iValue = dtTemp.Item(0).Item("Nr")
                                nNewNr = iValue

                                grd.Item(6, i).Value = iValue
                                Gantt1.Tasks.Item(grd.Item(0, i).Value.ToString).SetProperty("Nr", iValue.ToString)

                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure ends the whole pass, so rows after the failing one are not written.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Writes grd2, the grid bound to CreateSQL's result, back to the Task table, reading cells by
    ''' column name rather than position. Fields and the update-or-insert rules follow Save2Table,
    ''' but a False result from the update or insert call is not turned into an exception, errors
    ''' are dropped without a message, and an insert writes its new Nr only into grd2, not into the
    ''' chart or nNewNr.
    ''' </summary>
    Private Sub Save2Table_New()
        Dim bAdded As Boolean
        Dim sArray() As String
        Dim bExists As Boolean
        Dim dtTemp As DataView

        Dim nNr As Integer
        Dim nField As Integer
        Dim j, i As Integer
        Dim iValue As Integer
        Dim nRefNR As Integer

        Dim sInfo As String = String.Empty
        Dim sPreInfo As String = String.Empty
        Dim sDate As String = String.Empty
        Dim sPreInfo1 As String

        Try
            bExists = False

            If grd2.RowCount > 0 Then
                For i = 0 To grd2.RowCount - 1
                    sPreInfo1 = ""
                    nField = 0
                    ReDim Preserve arrField(nField)
                    '1
                    arrField(nField).Name = "Description"
                    If Not Information.IsNothing(grd2.Item("Description", i).Value) Then
                        sPreInfo = "'" & F.CheckForQuote(Trim(grd2.Item("Description", i).Value.ToString)) & "'"
                    Else
                        sPreInfo = "''"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '2
                    nField = nField + 1
                    'startdate
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "StartBudget"
                    If grd2.Item("StartBudget", i).Value.ToString <> frmTask.sBLMSK Then
                        If g_nDatabaseType = DatabaseType.Access Then
                            sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd2.Item("StartBudget", i).Value.ToString))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                            sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd2.Item("StartBudget", i).Value.ToString))), g_sDateFormat) & "')"
                        End If
                        arrField(nField).Value = sDate
                    Else
                        arrField(nField).Value = "NULL"
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '3
                    nField = nField + 1
                    'enddate
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "EndBudget"
                    If grd2.Item("EndBudget", i).Value.ToString <> frmTask.sBLMSK Then
                        If g_nDatabaseType = DatabaseType.Access Then
                            sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(grd2.Item("EndBudget", i).Value.ToString))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                            sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(grd2.Item("EndBudget", i).Value.ToString))), g_sDateFormat) & "')"
                        End If
                        arrField(nField).Value = sDate
                    Else
                        arrField(nField).Value = "NULL"
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '4
                    nField = nField + 1
                    'predecessor
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Predecessor"

                    If Not Information.IsNothing(grd2.Item("Predecessor", i).Value) Then
                        sPreInfo = Trim(grd2.Item("Predecessor", i).Value.ToString)
                        If sPreInfo <> "" Then
                            ' A cell holding a ';;' list is rewritten with each part mapped
                            ' through ReturnNR and joined again by ';;', not by commas as in
                            ' Save2Table.
                            sArray = Split(sPreInfo, ";;", -1)
                            If sArray.Length > 1 Then
                                For j = 0 To sArray.Length - 1
                                    sPreInfo = sArray(j).ToString
                                    nNr = Val(sArray(j))
                                    If nNr > 0 Then
                                        nRefNR = ReturnNR(CShort(nNr))
                                        If sPreInfo1.Length > 0 Then
                                            sPreInfo1 = sPreInfo1 & ";;" & nRefNR.ToString
                                        Else
                                            sPreInfo1 = nRefNR.ToString
                                        End If
                                    End If
                                Next j
                            Else
                                ' The table's own Nr list, such as "1,2", is kept as it is.
                                sPreInfo1 = sPreInfo
                            End If
                        Else
                            sPreInfo1 = "0"
                        End If
                    End If
                    arrField(nField).Value = "'" & Trim(sPreInfo1) & "'"
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '5
                    nField = nField + 1
                    'PercentDone
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "PercentDone"
                    If Not Information.IsNothing(grd2.Item("PercentDone", i).Value) Then
                        sPreInfo = grd2.Item("PercentDone", i).Value.ToString
                    Else
                        sPreInfo = "0"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing
                    '6
                    nField = nField + 1
                    'GanttStatus
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "GanttStatus"
                    If Not Information.IsNothing(grd2.Item("GanttStatus", i).Value) Then
                        sPreInfo = grd2.Item("GanttStatus", i).Value.ToString
                    Else
                        sPreInfo = "0"
                    End If
                    arrField(nField).Value = sPreInfo
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '7
                    nField = nField + 1
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Category"
                    If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                        sPreInfo = Get100Code(Trim(cbo1.Text))
                        arrField(nField).Value = Val(Trim(sPreInfo))
                    Else
                        arrField(nField).Name = ""
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '8
                    nField = nField + 1
                    ReDim Preserve arrField(nField)
                    arrField(nField).Name = "Phase"
                    If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                        sPreInfo = Get100Code(Trim(cbo0.Text))
                        arrField(nField).Value = Val(Trim(sPreInfo))
                    Else
                        arrField(nField).Name = ""
                    End If
                    arrField(nField).Validate = False
                    arrField(nField).bNum = False
                    arrField(nField).Label = Nothing
                    arrField(nField).Textbox = Nothing

                    '------------'
                    ' ADD AND/or UPDATE to tables here'
                    iValue = grd2.Item("Nr", i).Value
                    '--------------
                    'UPDATE

                    If iValue > 0 Then
                        sInfo = "SELECT * FROM Task WHERE Nr = " & iValue & ""
                        dtTemp = BLLDF.executedatatable(1, sInfo).defaultview
                        If dtTemp.Count > 0 Then
                            'Update
                            nField = 0
                            ReDim Preserve arrWhere(nField)
                            arrWhere(nField).Name = "Nr"
                            arrWhere(nField).Value = " = " & CInt(Val(iValue))
                            BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sInfo)
                        Else
                            If bExists = False Then
                                bExists = True
                            End If
                            If bAdded Then
                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "Responsible"
                                If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                                    sPreInfo = Get100Code(Trim(cbo0.Text))
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                Else
                                    sPreInfo = CStr(frmMain.EmpNrMain)
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                End If
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "Requestor"
                                If Trim(frmTask.cbo4.Text) <> "" And frmTask.cbo4.SelectedIndex <> 0 Then
                                    sPreInfo = Get100Code(Trim(frmTask.cbo4.Text))
                                    arrField(nField).Value = Val(Trim(sPreInfo))
                                Else
                                    arrField(nField).Value = 0
                                End If
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                ''''''''''''FINISH UP EntryDate'''''''''
                                nField = nField + 1
                                ReDim Preserve arrField(nField)
                                arrField(nField).Name = "EntryDate"
                                sPreInfo = Now.ToString
                                If g_nDatabaseType = DatabaseType.Access Then
                                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), "MM\/dd\/yyyy") & "#"
                                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), g_sDateFormat) & "')"
                                End If
                                arrField(nField).Value = sDate
                                arrField(nField).Validate = False
                                arrField(nField).bNum = False
                                arrField(nField).Label = Nothing
                                arrField(nField).Textbox = Nothing

                                BLLDF.AddData(1, arrField, m_sTable)
                            End If
                        End If
                    Else
                        If bExists = False Then
                            bExists = True
                            bAdded = True
                        End If
                        If bAdded Then
                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "Responsible"
                            If Trim(frmTask.cbo0.Text) <> "" And frmTask.cbo0.SelectedIndex <> 0 Then
                                sPreInfo = Get100Code(Trim(frmTask.cbo0.Text))
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            Else
                                sPreInfo = CStr(frmMain.EmpNrMain)
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            End If
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "Requestor"
                            If Trim(frmTask.cbo4.Text) <> "" And frmTask.cbo4.SelectedIndex <> 0 Then
                                sPreInfo = Get100Code(Trim(frmTask.cbo4.Text))
                                arrField(nField).Value = Val(Trim(sPreInfo))
                            Else
                                arrField(nField).Value = 0
                            End If
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            ''''''''''''FINISH UP EntryDate'''''''''
                            nField = nField + 1
                            ReDim Preserve arrField(nField)
                            arrField(nField).Name = "EntryDate"
                            sPreInfo = Now.ToString
                            If g_nDatabaseType = DatabaseType.Access Then
                                sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), "MM\/dd\/yyyy") & "#"
                            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                                sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sPreInfo))), g_sDateFormat) & "')"
                            End If
                            arrField(nField).Value = sDate
                            arrField(nField).Validate = False
                            arrField(nField).bNum = False
                            arrField(nField).Label = Nothing
                            arrField(nField).Textbox = Nothing

                            BLLDF.AddData(1, arrField, m_sTable)

                            'Need to get nNR from Reloaded return to put into grd and Gantt1
                            sInfo = "SELECT * FROM Task ORDER BY Nr Desc"
                            dtTemp = BLLDF.executedatatable(1, sInfo).defaultview
                            If dtTemp.Count > 0 Then
                                iValue = dtTemp.Item(0).Item("Nr")
                                ' Only grd2 receives the new Nr; the chart task keeps whatever Nr
                                ' it had.
                                grd2.Item("Nr", i).Value = iValue
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns column 6 of the first grd row whose column 0, the Gantt key, equals nNr. With grd in
    ''' the SaveGrdUpdate layout, column 6 is the table Nr stored on the task. An empty grd gives 0.
    ''' </summary>
    Public Function ReturnNR(ByVal nNr As Short) As Integer 'to return Nr from a gantt row index 
        Dim i As Short
        Dim nRefNr As Integer

        Try
            For i = 0 To grd.RowCount - 1
                nRefNr = grd.Item(0, i).Value
                If nRefNr = nNr Then
                    nRefNr = grd.Item(6, i).Value
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Return nRefNr
    End Function
#End Region

#Region "Copy Project"

    ''' <summary>
    ''' Exports the chart through SaveMPP with new.mpp in the application's startup folder as the
    ''' template. bFlag picks the output name, 1new.mpp when True and Sample.mpp when False, and is
    ''' passed on as SaveMPP's bProject.
    ''' </summary>
    Private Sub CopyProject(ByVal bFlag As Boolean)
        Dim sOrg As String
        Dim sCurrent As String

        Try
            Me.Cursor = Cursors.WaitCursor

            sCurrent = System.Windows.Forms.Application.StartupPath
            sOrg = sCurrent & "\new.mpp"
            sNewCopy = sCurrent & "\1new.mpp"

            If bFlag Then
                sNewCopy = sCurrent & "\1new.mpp"
            Else
                sNewCopy = sCurrent & "\Sample.mpp"
            End If
            ' Without the template nothing is exported and no message is shown. With it, any
            ' existing output file is deleted and replaced by a fresh copy of the template before
            ' SaveMPP writes its result under that name.
            If sOrg <> "" And System.IO.File.Exists(sOrg) Then
                If System.IO.File.Exists(sNewCopy) Then System.IO.File.Delete(sNewCopy)
                System.IO.File.Copy(sOrg, sNewCopy)
                SaveMPP(sOrg, sNewCopy, bFlag)
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Builds the query behind both the chart and grd2: the task columns of the table in m_sTable,
    ''' only rows with both budget dates set, optionally narrowed by category from cbo1 and phase
    ''' from cbo0, ordered by start, end, description and Nr. An exception returns the text built so
    ''' far.
    ''' </summary>
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty
        Dim sInfo As String = String.Empty

        Try
            sSQL = "SELECT [" & m_sTable & "].Nr, [" & m_sTable & "].Responsible, [" & m_sTable & "].Description, "
            sSQL = sSQL & "[" & m_sTable & "].Initials, "
            sSQL = sSQL & "[" & m_sTable & "].StartBudget, [" & m_sTable & "].EndBudget, [" & m_sTable & "].ActualEndDate, [" & m_sTable & "].Priority, "
            sSQL = sSQL & "[" & m_sTable & "].Predecessor, [" & m_sTable & "].PercentDone, [" & m_sTable & "].GanttStatus "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE ([" & m_sTable & "].StartBudget IS NOT NULL) "
            sSQL = sSQL & "AND ([" & m_sTable & "].EndBudget IS NOT NULL) "
            ' A filter is added only when the combo has text, a selection other than index 0 and
            ' Get100Code returns a value; the value goes in unquoted. Example: code 7 in cbo1 adds
            ' AND ([Task].Category = 7).
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                sInfo = Get100Code(Trim(cbo1.Text))
                If sInfo <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Category = " & sInfo & ") "
            End If
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                sInfo = Get100Code(Trim(cbo0.Text))
                If sInfo <> "" Then sSQL = sSQL & "AND ([" & m_sTable & "].Phase = " & sInfo & ") "
            End If
            sSQL = sSQL & "ORDER BY StartBudget, EndBudget, Description, Nr;"

        Catch ex As Exception
        End Try

        Return sSQL

    End Function

#Region "Comboboxes"
    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click 'Phase
        ' Select(0, 0) puts the caret at the start with nothing highlighted; it is repeated on
        ' click, focus and mouse capture change so the combo's text does not stay selected after
        ' these events.
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)

    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, cbo1.GotFocus
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged
        DirectCast(sender, System.Windows.Forms.ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged
        Try
            ' Focus moves on to the next tab stop, wrapping at the end, and the chart is reloaded
            ' with the new filter unless bShowcombo is True.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            If bShowcombo = False Then
                LoadToGantt()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds grd from the chart tasks as Nr, start date, empty cell and text, then looks each Nr
    ''' above 0 up in the Task table. It returns True at the first Nr with no table row, and False
    ''' when every one is found, when the chart is empty or when an exception ends the check.
    ''' </summary>
    Private Function CheckRecord() As Boolean
        Dim dtData As DataView

        Dim nNr As Integer
        Dim i As Short
        Dim objMPP As MSProject.Application = Nothing
        Dim item As KS.Gantt.TaskItem

        Try
            If grd.RowCount > 0 Then grd.Rows.Clear()

            For Each item In Gantt1.Tasks
                Dim sArray() As String = {item.GetProperty("Nr"), item.StartDate, "", item.Text}
                grd.Rows.Add(sArray)
            Next

            For i = 0 To grd.RowCount - 1
                nNr = grd.Item(0, i).Value
                If nNr > 0 Then
                    Dim sSQL As String = "SELECT * FROM Task WHERE Nr = " & nNr & ""
                    dtData = BLLDF.executedatatable(1, sSQL).defaultview
                    If dtData.Count > 0 Then
                    Else
                        ' Returning from inside Try still runs Finally, which restores the cursor.
                        Return True
                    End If
                End If
            Next i

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Return False
    End Function

#Region "Delete Table and Field from DeletedData"

    ''' <summary>
    ''' Deletes the Task row with Nr nRow, and then its Documents rows with TypeNr nRow and Type 4,
    ''' each only when IsItOkayToEnter allows. Returns True whenever the user confirms, even if neither
    ''' delete ran. nRow 0 clears bChanged and returns False. ExitOpenForms also runs in Finally on
    ''' every path.
    ''' </summary>
    Public Function DeleteData(ByVal nRow As Integer) As Boolean
        Dim bFlag As Boolean
        Dim sRef As String = String.Empty
        Dim nField As Integer

        Try
            If nRow > 0 Then
                ' A second confirmation with No as the default button; declining returns False,
                ' which makes Gantt1_BeforeDelete cancel the chart deletion.
                If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.Text) = vbYes Then
                    sRef = nRow.ToString
                    If IsItOkayToEnter(m_sTable, sRef) = True Then
                        arrWhere = Nothing
                        nField = 0
                        ReDim arrWhere(nField)
                        arrWhere(nField).Name = "Nr"
                        arrWhere(nField).Value = " = " & nRow
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        ' nRowIndex is moved back one row after the table delete.
                        nRowIndex = nRowIndex - 1
                        bFlag = ExitOpenForms(m_sTable, sRef)

                    ' Though indented level with the outer If, this block sits inside the Task
                    ' check, so Documents rows are only considered after the Task delete was
                    ' issued.
                    If IsItOkayToEnter("Documents", sRef) = True Then
                        arrWhere = Nothing
                        nField = 0
                        ReDim Preserve arrWhere(nField)
                        arrWhere(nField).Name = "TypeNr"
                        arrWhere(nField).Value = " = " & nRow
                        nField = nField + 1
                        ReDim Preserve arrWhere(nField)
                        arrWhere(nField).Name = "Type"
                        arrWhere(nField).Value = " =4"
                        BLLDF.DeleteData(1, "Documents", arrWhere)
                        bFlag = ExitOpenForms("Documents", sRef)
                    End If
                    End If


                    Return True
                Else
                    Return False
                End If
            ElseIf nRow = 0 Then
                bChanged = False
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
        Finally
            bFlag = ExitOpenForms(m_sTable, sRef)
        End Try
    End Function

    ''' <summary>
    ''' Rebinds grd2 to a fresh DataTable from CreateSQL; setting DataSource to Nothing first
    ''' detaches the old table before the new one is bound. Save2Table_New reads grd2 by this
    ''' query's column names.
    ''' </summary>
    Private Sub GrdRefresh()
        Dim dtData As DataTable
        Dim sSQL As String

        Try
            sSQL = CreateSQL()
            dtData = BLLDF.executedatatable(1, sSQL)
            grd2.DataSource = Nothing
            grd2.DataSource = dtData

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Datagrid"

    ''' <summary>
    ''' Builds four text columns on grd from arrGrdCol, so LoadGridNames must have filled entries 0
    ''' to 3 first. Each header is read from the language file under this form's name and the key
    ''' grd_col plus the index, falling back to the column name when none is found.
    ''' </summary>
    Private Sub ShowData()
        Dim sColumn As String = String.Empty
        Dim sDesc As String = String.Empty

        Dim column0 As System.Windows.Forms.DataGridViewTextBoxColumn = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor

            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            ' Rows are cleared only when Count - 1 is above 0, that is with two rows or more.
            If grd.Rows.Count - 1 > 0 Then grd.Rows.Clear()

            For i As Short = 0 To 3
                column0 = New System.Windows.Forms.DataGridViewTextBoxColumn
                With column0
                    sDesc = profile.ReadProfileString(Me.Name, "grd_col" & i, g_sFrmLngFile)
                    If sDesc = "" Then sDesc = arrGrdCol(i).ColumnName
                    .Name = arrGrdCol(i).ColumnName
                    .HeaderText = sDesc
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With 'column_0
                grd.Columns.Add(column0)
            Next i

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Describes a four-column grd layout of Nr, StartDate, Ref Nr with data field RefNr, and Text,
    ''' each 100 wide and left aligned, the same order CheckRecord fills. arrGrdCol is reset to
    ''' Nothing first so ReDim Preserve starts from one entry.
    ''' </summary>
    Private Sub LoadGridNames()
        Try
            arrGrdCol = Nothing
            Dim i As Integer = 0
            ReDim Preserve arrGrdCol(i)
            arrGrdCol(i).ColumnName = "Nr"
            arrGrdCol(i).ColumnDatafield = "Nr"
            arrGrdCol(i).ColumnWidth = 100
            arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            i = i + 1
            ReDim Preserve arrGrdCol(i)
            arrGrdCol(i).ColumnName = "StartDate"
            arrGrdCol(i).ColumnDatafield = "StartDate"
            arrGrdCol(i).ColumnWidth = 100
            arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            i = i + 1
            ReDim Preserve arrGrdCol(i)
            arrGrdCol(i).ColumnName = "Ref Nr"
            arrGrdCol(i).ColumnDatafield = "RefNr"
            arrGrdCol(i).ColumnWidth = 100
            arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            i = i + 1
            ReDim Preserve arrGrdCol(i)
            arrGrdCol(i).ColumnName = "Text"
            arrGrdCol(i).ColumnDatafield = "Text"
            arrGrdCol(i).ColumnWidth = 100
            arrGrdCol(i).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds grd in the nine-column layout Save2Table reads by position. Changing the order here
    ''' means changing the indexes there. Column 2 holds the predecessor keys, each followed by ";;".
    ''' </summary>
    Private Sub SaveGrdUpdate()
        Dim item As KS.Gantt.TaskItem

        Try
            ' Each call starts from an empty grd, so rows from other layouts are not mixed into
            ' this one.
            If grd.RowCount > 0 Then grd.Rows.Clear()

            For Each item In Gantt1.Tasks
                Dim sPre As String = String.Empty
                For Each itemRelation As KS.Gantt.TaskRelation In item.Dependencies
                    sPre = sPre & itemRelation.Task.Key & ";;"
                Next
                ' Example row: Key, the Dependencies collection's text, 'k3;;k5;;', text,
                ' PercentDone, status, Nr, start, end. Column 1 is not read by Save2Table, and a
                ' task added since loading has a blank Nr, which is what makes Save2Table insert
                ' it.
                Dim sArray() As String = {item.Key.ToString, item.Dependencies.ToString, sPre, item.Text, CStr(item.PercentDone), CStr(item.Status), CStr(item.GetProperty("Nr")), CStr(item.StartDate), CStr(item.EndDate)}
                grd.Rows.Add(sArray)
            Next


        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateGrd()
        Dim dtData As DataView
        Dim nNr As Integer
        Dim sSQL As String

        Try
            sSQL = CreateSQL()
            dtData = BLLDF.executedatatable(1, sSQL)

            If dtData.Count > 0 Then
                Dim dr As DataRowView
                For nNr = 0 To dtData.Count - 1
                    dr = dtData(nNr)

                    dr = Nothing
                Next nNr
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ganttDataGrid1_ItemUpdated(ByVal sender As Object, ByVal e As KS.Gantt.GanttItemEventArgs) Handles ganttDataGrid1.ItemUpdated
        Try
            ' After an edit in the task grid, grd2's rows are written to the table and grd2 is
            ' then rebound to what was saved.
            Save2Table_New()
            GrdRefresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Gantt1_AfterAutoMoveItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gantt1.AfterAutoMoveItems
        Try
            ' Skipped during loads and while an add is in progress. The order matters: Save2Table
            ' reads grd by position, so SaveGrdUpdate must rebuild it from the chart first, and
            ' grd2 is rebound only after the save.
            If bLoading = False And bAdd = False Then
                SaveGrdUpdate()
                Save2Table()
                GrdRefresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every task whose Nr is still blank gets nNewNr, the Nr that the add's Save2Table read back
    ''' (0 when it read none). If more than one task lacks an Nr, they all get the same value.
    ''' </summary>
    Private Sub UpdateGantt1_Nr()
        Dim sNr As String
        Dim item As KS.Gantt.TaskItem

        Try
            For Each item In Gantt1.Tasks
                sNr = CStr(item.GetProperty("Nr"))
                ' CStr of Nothing is '', so a task that never had Nr set counts as blank too.
                If sNr = "" Then
                    item.SetProperty("Nr", nNewNr.ToString)
                End If
            Next item

        Catch ex As Exception
        End Try
    End Sub

End Class
