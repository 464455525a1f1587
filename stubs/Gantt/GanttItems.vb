' Stand-in for the KS.Gantt chart library: its items (GanttItem, TaskItem with TaskStates and
' TaskPriorities, ResourceItem, TaskRelation), the task and data-column collections and the event
' arguments, as far as frmGantt uses them. Items only keep what the program hands them; the Gantt
' control (Gantt.vb) and its grid (GanttDataGrid.vb) show them.
Imports System.ComponentModel
Imports System.Linq

Namespace KS.Gantt

    ''' <summary>A bar of the chart: a row with a text, a start and an end.</summary>
    Public Class GanttItem
        Friend Owner As Gantt

        Public Property Key As String
        Public Property Text As String
        Public Property StartDate As Date
        Public Property EndDate As Date

        ''' <summary>The item's row in the chart, from 0; -1 once it is out of the chart.</summary>
        Public ReadOnly Property RowIndex As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Tasks.IndexOf(Me))
            End Get
        End Property

        Public ReadOnly Property StartDateForDisplay As String
            Get
                Return StartDate.ToShortDateString
            End Get
        End Property

        Public ReadOnly Property EndDateForDisplay As String
            Get
                Return EndDate.ToShortDateString
            End Get
        End Property

        Public ReadOnly Property DurationForDisplay As String
            Get
                Return String.Format("{0:0.#} d", (EndDate - StartDate).TotalDays)
            End Get
        End Property
    End Class

    Public Class TaskItem
        Inherits GanttItem

        Public Enum TaskStates
            None = 0
        End Enum

        ''' <summary>frmGantt stores H, M and L as 0, 2 and 4.</summary>
        Public Enum TaskPriorities
            High = 0
            Medium = 2
            Low = 4
        End Enum

        Private ReadOnly _properties As New Dictionary(Of String, Object)
        Private ReadOnly _resources As New List(Of KeyValuePair(Of ResourceItem, Double))

        Public Property Status As TaskStates
        Public Property Priority As TaskPriorities
        ''' <summary>The part done, from 0 to 1.</summary>
        Public Property PercentDone As Double
        Public ReadOnly Property Dependencies As New TaskRelationCollection

        ''' <summary>The part done in percent, from 0 to 100.</summary>
        Public Property PercentDonePercent As Double
            Get
                Return PercentDone * 100
            End Get
            Set(ByVal value As Double)
                PercentDone = value / 100
            End Set
        End Property

        ''' <summary>Makes this task follow task (finish to start). Nothing or the task itself adds no link.</summary>
        Public Sub AddDependence(ByVal task As TaskItem)
            If task Is Nothing OrElse task Is Me OrElse Dependencies.Any(Function(r) r.Task Is task) Then Exit Sub
            Dependencies.Add(New TaskRelation(task))
        End Sub

        Public Sub AddResource(ByVal resource As ResourceItem, ByVal units As Double)
            _resources.Add(New KeyValuePair(Of ResourceItem, Double)(resource, units))
        End Sub

        Public Sub SetProperty(ByVal name As String, ByVal value As Object)
            _properties(name) = value
        End Sub

        ''' <summary>Nothing for a property never set.</summary>
        Public Function GetProperty(ByVal name As String) As Object
            Dim value As Object = Nothing
            _properties.TryGetValue(name, value)
            Return value
        End Function
    End Class

    Public Class ResourceItem
        Public Sub New(ByVal key As String, ByVal text As String, ByVal amount As Double)
            Me.Key = key
            Me.Text = text
            Me.Amount = amount
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Text As String
        Public ReadOnly Property Amount As Double
    End Class

    ''' <summary>A finish-to-start link: Task is the predecessor.</summary>
    Public Class TaskRelation
        Public Sub New(ByVal task As TaskItem)
            Me.Task = task
        End Sub

        Public ReadOnly Property Task As TaskItem
    End Class

    Public Class TaskRelationCollection
        Inherits List(Of TaskRelation)

        ''' <summary>The keys of the predecessors, comma-separated.</summary>
        Public Overrides Function ToString() As String
            Return String.Join(",", Me.Select(Function(r) r.Task.Key))
        End Function
    End Class

    ''' <summary>The chart's tasks in row order.</summary>
    Public Class TaskCollection
        Implements IEnumerable(Of TaskItem)
        Private ReadOnly _owner As Gantt
        Private ReadOnly _list As New List(Of TaskItem)

        Friend Sub New(ByVal owner As Gantt)
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>The task with this key, or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal key As String) As TaskItem
            Get
                Return _list.FirstOrDefault(Function(t) t.Key = key)
            End Get
        End Property

        Public Sub Clear()
            For Each t As TaskItem In _list
                t.Owner = Nothing
            Next
            _list.Clear()
            _owner.SelectedItems.Clear()
            _owner.RefreshItems()
        End Sub

        Friend Function IndexOf(ByVal item As GanttItem) As Integer
            Return _list.IndexOf(TryCast(item, TaskItem))
        End Function

        Friend Sub Add(ByVal item As TaskItem)
            item.Owner = _owner
            _list.Add(item)
        End Sub

        ''' <summary>Takes the task out, and out of the links of the tasks that follow it.</summary>
        Friend Sub Remove(ByVal item As TaskItem)
            _list.Remove(item)
            item.Owner = Nothing
            For Each t As TaskItem In _list
                t.Dependencies.RemoveAll(Function(r) r.Task Is item)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of TaskItem) Implements IEnumerable(Of TaskItem).GetEnumerator
            Return _list.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator
        End Function
    End Class

    ''' <summary>A column of GanttDataGrid that shows the task property of its name.</summary>
    Public Class GanttDataColumn
        Public Sub New(ByVal name As String, ByVal headerText As String)
            Me.Name = name
            Me.HeaderText = headerText
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property HeaderText As String
        Public Property CanEdit As Boolean = True
    End Class

    Public Class GanttDataColumnCollection
        Inherits List(Of GanttDataColumn)

        Public Overloads Function Add(ByVal name As String, ByVal headerText As String) As GanttDataColumn
            Dim column As New GanttDataColumn(name, headerText)
            MyBase.Add(column)
            Return column
        End Function
    End Class

    Public Class GanttItemEventArgs
        Inherits EventArgs

        Public Sub New(ByVal item As GanttItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As GanttItem
    End Class

    ''' <summary>For a click or double-click on an item.</summary>
    Public Class GanttItemMouseEventArgs
        Inherits GanttItemEventArgs

        Public Sub New(ByVal item As GanttItem)
            MyBase.New(item)
        End Sub
    End Class

    ''' <summary>Setting Cancel stops the add or delete.</summary>
    Public Class GanttCancelEventArgs
        Inherits CancelEventArgs
    End Class

End Namespace
