' Stand-in for the KS.Gantt task grid (KS.Gantt.GanttDataGrid), as far as frmGantt uses it: a
' DataGridView that lists the tasks of its GanttControl row by row beside the chart (text, start,
' end, part done, then one column a TaskColumns entry, showing the task property of that name).
' A user edits a cell to change the task (the grid raises ItemUpdated), selects a row to select the
' task in the chart and presses Delete to delete it there.
Imports System.Linq

Namespace KS.Gantt

    Public Class GanttDataGrid
        Inherits DataGridView

        Private Const FixedColumns As Integer = 4
        Private WithEvents _gantt As Gantt
        Private _taskColumns As New GanttDataColumnCollection
        Private _filling As Boolean

        Public Event ItemUpdated(ByVal sender As Object, ByVal e As GanttItemEventArgs)

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersVisible = False
            MultiSelect = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersHeight = Gantt.HeaderHeight
            RowTemplate.Height = Gantt.RowHeight
        End Sub

        Public Property GanttControl As Gantt
            Get
                Return _gantt
            End Get
            Set(ByVal value As Gantt)
                _gantt = value
                ShowTasks()
            End Set
        End Property

        ''' <summary>The extra columns; Nothing leaves none.</summary>
        Public Property TaskColumns As GanttDataColumnCollection
            Get
                Return _taskColumns
            End Get
            Set(ByVal value As GanttDataColumnCollection)
                _taskColumns = If(value, New GanttDataColumnCollection)
                ShowTasks()
            End Set
        End Property

        ''' <summary>The row at height y, or -1.</summary>
        Public Function RowIndexFromPoint(ByVal y As Integer) As Integer
            Return HitTest(1, y).RowIndex
        End Function

        Private Sub AddColumn(ByVal header As String, ByVal type As Type, ByVal width As Integer, ByVal canEdit As Boolean)
            Dim column As New DataGridViewTextBoxColumn With {.HeaderText = header, .ValueType = type, .Width = width, .ReadOnly = Not canEdit}
            If type Is GetType(Date) Then column.DefaultCellStyle.Format = "d"
            Columns.Add(column)
        End Sub

        Private Sub ShowTasks() Handles _gantt.ItemsRefreshed
            _filling = True
            Try
                If Columns.Count <> FixedColumns + _taskColumns.Count Then
                    Columns.Clear()
                    AddColumn("Task", GetType(String), 160, True)
                    AddColumn("Start", GetType(Date), 75, True)
                    AddColumn("End", GetType(Date), 75, True)
                    AddColumn("% done", GetType(Double), 50, True)
                    For Each c As GanttDataColumn In _taskColumns
                        AddColumn(c.HeaderText, GetType(String), 60, c.CanEdit)
                    Next
                End If
                Rows.Clear()
                If _gantt Is Nothing Then Exit Sub
                For Each t As TaskItem In _gantt.Tasks
                    Dim values As New List(Of Object) From {t.Text, t.StartDate, t.EndDate, t.PercentDonePercent}
                    values.AddRange(_taskColumns.Select(Function(c) t.GetProperty(c.Name)))
                    Rows(Rows.Add(values.ToArray)).Tag = t
                Next
            Finally
                _filling = False
            End Try
            ShowSelection()
        End Sub

        Private Sub ShowSelection() Handles _gantt.SelectionChanged
            If _filling OrElse _gantt Is Nothing Then Exit Sub
            _filling = True
            ClearSelection()
            For Each r As DataGridViewRow In Rows
                r.Selected = _gantt.SelectedItems.Contains(CType(r.Tag, GanttItem))
            Next
            _filling = False
        End Sub

        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If _filling OrElse e.RowIndex < 0 Then Exit Sub
            Dim t As TaskItem = CType(Rows(e.RowIndex).Tag, TaskItem)
            Dim value As Object = Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Select Case e.ColumnIndex
                Case 0 : t.Text = CStr(value)
                Case 1 : t.StartDate = CDate(value)
                Case 2 : t.EndDate = CDate(value)
                Case 3 : t.PercentDonePercent = CDbl(value)
                Case Else : t.SetProperty(_taskColumns(e.ColumnIndex - FixedColumns).Name, value)
            End Select
            RaiseEvent ItemUpdated(Me, New GanttItemEventArgs(t))
            ' The chart moves the followers and shows the change once the edit is over.
            BeginInvoke(New MethodInvoker(AddressOf _gantt.AutoMoveItems))
        End Sub

        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            ' A value that is no date or number stays in the cell until the user corrects it.
            MyBase.OnDataError(False, e)
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If _filling OrElse _gantt Is Nothing OrElse CurrentRow Is Nothing Then Exit Sub
            _filling = True
            _gantt.SelectItem(CType(CurrentRow.Tag, TaskItem))
            _filling = False
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Delete AndAlso Not IsCurrentCellInEditMode AndAlso _gantt IsNot Nothing Then _gantt.DeleteByUser()
        End Sub

        Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
            MyBase.OnScroll(e)
            ' Keeps the chart's rows beside the grid's.
            If _gantt IsNot Nothing AndAlso FirstDisplayedScrollingRowIndex >= 0 Then _gantt.AutoScrollPosition = New Point(0, FirstDisplayedScrollingRowIndex * Gantt.RowHeight)
        End Sub
    End Class

End Namespace
