' Stand-in for the KS.Gantt chart control (KS.Gantt.Gantt), as far as frmGantt uses it. It keeps the
' tasks the program adds and paints one row a task: a bar from start to end with its part done, the
' text beside it and a line from each predecessor. A user selects a bar by clicking it, drags it to
' move it (by its right edge to resize it), double-clicks it to edit it, double-clicks below the rows
' or presses Insert to add a task and presses Delete to delete the selected one; the chart raises
' the events of each step. After a move, a resize or an edit, AutoMoveItems pushes each task behind
' its predecessors and raises AfterAutoMoveItems.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Linq

Namespace KS.Gantt

    Public Class Gantt
        Inherits Panel
        Implements ISupportInitialize

        Public Enum SelectionModes
            CellSelection
        End Enum

        Friend Const HeaderHeight As Integer = 24
        Friend Const RowHeight As Integer = 22

        Public Event BeforeAdd(ByVal sender As Object, ByVal e As GanttCancelEventArgs)
        Public Event AfterAdd(ByVal sender As Object, ByVal e As GanttItemEventArgs)
        Public Event BeforeDelete(ByVal sender As Object, ByVal e As GanttCancelEventArgs)
        Public Event ItemClick(ByVal sender As Object, ByVal e As GanttItemMouseEventArgs)
        Public Event ItemDoubleClick(ByVal sender As Object, ByVal e As GanttItemMouseEventArgs)
        Public Event ItemHover(ByVal sender As Object, ByVal e As GanttItemEventArgs)
        Public Event MovingItem(ByVal sender As Object, ByVal e As GanttItemEventArgs)
        Public Event ItemsMoved As EventHandler
        Public Event ItemsResized As EventHandler
        Public Event ItemsChanged As EventHandler
        Public Event AfterAutoMoveItems As EventHandler
        ''' <summary>Tells GanttDataGrid to show the tasks again.</summary>
        Friend Event ItemsRefreshed As EventHandler
        ''' <summary>Tells GanttDataGrid to select the rows of SelectedItems.</summary>
        Friend Event SelectionChanged As EventHandler

        Private ReadOnly _resources As New List(Of ResourceItem)
        Private _layoutSuspended As Integer
        Private _nextKey As Integer
        Private _hover As GanttItem
        Private _drag As TaskItem
        Private _dragX As Integer
        Private _dragStart, _dragEnd As Date
        Private _resize, _moved As Boolean

        Public Sub New()
            Tasks = New TaskCollection(Me)
            DoubleBuffered = True
            AutoScroll = True
            TabStop = True
            SetStyle(ControlStyles.Selectable Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Tasks As TaskCollection
        Public ReadOnly Property SelectedItems As New List(Of GanttItem)
        Public Property ShowIcons As Boolean
        Public Property SelectionMode As SelectionModes
        Public Property StartDate As Date = Date.Today
        Public Property EndDate As Date = Date.Today.AddMonths(1)
        ''' <summary>How much smaller than its bar the part-done bar is drawn.</summary>
        Public Property PercentBarDeflate As Size

        Public Function AddResource(ByVal key As String, ByVal text As String, ByVal amount As Double) As ResourceItem
            Dim resource As New ResourceItem(key, text, amount)
            _resources.Add(resource)
            Return resource
        End Function

        ''' <summary>Adds a task in a new last row. Without a key it gets a number no other task has.</summary>
        Public Function AddTask(ByVal start As Date, ByVal [end] As Date, ByVal text As String, Optional ByVal key As Object = Nothing) As TaskItem
            Dim item As New TaskItem With {.StartDate = start, .EndDate = [end], .Text = text}
            If key Is Nothing Then
                Do
                    _nextKey += 1
                Loop Until Tasks(_nextKey.ToString) Is Nothing
                item.Key = _nextKey.ToString
            Else
                item.Key = key.ToString
            End If
            Tasks.Add(item)
            RefreshItems()
            Return item
        End Function

        Public Sub ClearData()
            _resources.Clear()
            Tasks.Clear()
        End Sub

        Public Sub SuspendItemLayout()
            _layoutSuspended += 1
        End Sub

        Public Sub ResumeItemLayout()
            If _layoutSuspended > 0 Then _layoutSuspended -= 1
            RefreshItems()
        End Sub

        ''' <summary>Moves every task that starts before the end of one of its predecessors to that end.</summary>
        Public Sub AutoMoveItems()
            For pass As Integer = 1 To Tasks.Count
                Dim moved As Boolean = False
                For Each t As TaskItem In Tasks
                    For Each r As TaskRelation In t.Dependencies
                        If t.StartDate < r.Task.EndDate Then
                            Dim length As TimeSpan = t.EndDate - t.StartDate
                            t.StartDate = r.Task.EndDate
                            t.EndDate = t.StartDate + length
                            moved = True
                        End If
                    Next
                Next
                If Not moved Then Exit For
            Next
            RefreshItems()
            RaiseEvent AfterAutoMoveItems(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Sets StartDate and EndDate so that every task shows.</summary>
        Public Sub ZoomToFit()
            If Tasks.Count = 0 Then Exit Sub
            Dim first As Date = Tasks.Min(Function(t) t.StartDate).Date
            Dim last As Date = Tasks.Max(Function(t) t.EndDate).Date
            StartDate = first.AddDays(-1)
            EndDate = last.AddDays(2 + (last - first).TotalDays / 5)
            Invalidate()
        End Sub

        ''' <summary>Lets the user change the item's text, dates and part done in a small dialog.</summary>
        Public Sub EditItem(ByVal item As GanttItem)
            Dim task As TaskItem = TryCast(item, TaskItem)
            Using f As New Form With {.Text = item.Text, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False,
                                      .MaximizeBox = False, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent,
                                      .ClientSize = New Size(320, 170)}
                Dim txt As New TextBox With {.Text = item.Text, .Location = New Point(100, 10), .Width = 210}
                Dim dtStart As New DateTimePicker With {.Value = item.StartDate, .Format = DateTimePickerFormat.Short, .Location = New Point(100, 40), .Width = 120}
                Dim dtEnd As New DateTimePicker With {.Value = item.EndDate, .Format = DateTimePickerFormat.Short, .Location = New Point(100, 70), .Width = 120}
                Dim num As New NumericUpDown With {.Maximum = 100, .DecimalPlaces = 1, .Location = New Point(100, 100), .Width = 70, .Enabled = task IsNot Nothing}
                If task IsNot Nothing Then num.Value = CDec(Math.Max(0, Math.Min(100, task.PercentDonePercent)))
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(154, 135)}
                Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(235, 135)}
                Dim y As Integer = 13
                For Each caption As String In {"Task", "Start", "End", "% done"}
                    f.Controls.Add(New Label With {.Text = caption, .Location = New Point(10, y), .AutoSize = True})
                    y += 30
                Next
                f.Controls.AddRange(New Control() {txt, dtStart, dtEnd, num, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                item.Text = txt.Text
                item.StartDate = dtStart.Value
                item.EndDate = If(dtEnd.Value < dtStart.Value, dtStart.Value, dtEnd.Value)
                If task IsNot Nothing Then task.PercentDonePercent = num.Value
            End Using
            RaiseEvent ItemsChanged(Me, EventArgs.Empty)
            AutoMoveItems()
        End Sub

        Friend Sub RefreshItems()
            If _layoutSuspended > 0 Then Exit Sub
            AutoScrollMinSize = New Size(0, HeaderHeight + Tasks.Count * RowHeight)
            Invalidate()
            RaiseEvent ItemsRefreshed(Me, EventArgs.Empty)
        End Sub

        Friend Sub SelectItem(ByVal item As GanttItem)
            SelectedItems.Clear()
            If item IsNot Nothing Then SelectedItems.Add(item)
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Friend Sub AddByUser(ByVal start As Date)
            Dim e As New GanttCancelEventArgs
            RaiseEvent BeforeAdd(Me, e)
            If e.Cancel Then Exit Sub
            Dim item As TaskItem = AddTask(start, start.AddDays(1), "New task")
            SelectItem(item)
            RaiseEvent AfterAdd(Me, New GanttItemEventArgs(item))
            RaiseEvent ItemsChanged(Me, EventArgs.Empty)
            RefreshItems()
        End Sub

        Friend Sub DeleteByUser()
            If SelectedItems.Count = 0 Then Exit Sub
            Dim e As New GanttCancelEventArgs
            RaiseEvent BeforeDelete(Me, e)
            If e.Cancel Then Exit Sub
            For Each item As TaskItem In SelectedItems.OfType(Of TaskItem).ToArray
                Tasks.Remove(item)
            Next
            SelectedItems.Clear()
            RaiseEvent ItemsChanged(Me, EventArgs.Empty)
            RefreshItems()
        End Sub

#Region "Drawing"
        Private ReadOnly Property DayWidth As Double
            Get
                Return Math.Max(0.5, ClientSize.Width / Math.Max(1, (EndDate - StartDate).TotalDays))
            End Get
        End Property

        Private Function XOf(ByVal d As Date) As Integer
            Return CInt((d - StartDate).TotalDays * DayWidth)
        End Function

        Private Function BarOf(ByVal row As Integer, ByVal item As GanttItem) As Rectangle
            Dim x As Integer = XOf(item.StartDate)
            Dim y As Integer = HeaderHeight + row * RowHeight + AutoScrollPosition.Y
            Return New Rectangle(x, y + 4, Math.Max(3, XOf(item.EndDate) - x), RowHeight - 8)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim rows As List(Of TaskItem) = Tasks.ToList
            Using linePen As New Pen(Color.DimGray) With {.EndCap = LineCap.ArrowAnchor}
                For row As Integer = 0 To rows.Count - 1
                    Dim bar As Rectangle = BarOf(row, rows(row))
                    g.DrawLine(Pens.Gainsboro, 0, bar.Bottom + 4, ClientSize.Width, bar.Bottom + 4)
                    For Each r As TaskRelation In rows(row).Dependencies
                        Dim pre As Rectangle = BarOf(rows.IndexOf(r.Task), r.Task)
                        g.DrawLine(linePen, pre.Right, pre.Top + pre.Height \ 2, bar.Left, bar.Top + bar.Height \ 2)
                    Next
                Next
            End Using
            For row As Integer = 0 To rows.Count - 1
                Dim item As TaskItem = rows(row)
                Dim bar As Rectangle = BarOf(row, item)
                g.FillRectangle(Brushes.LightSteelBlue, bar)
                Dim done As Rectangle = Rectangle.Inflate(bar, -PercentBarDeflate.Width \ 2, -PercentBarDeflate.Height \ 2)
                done.Width = CInt(done.Width * Math.Max(0, Math.Min(1, item.PercentDone)))
                g.FillRectangle(Brushes.SteelBlue, done)
                g.DrawRectangle(If(SelectedItems.Contains(item), Pens.Red, Pens.SteelBlue), bar)
                g.DrawString(item.Text, Font, Brushes.Black, bar.Right + 4, bar.Top)
            Next
            ' The date scale stays on top while the rows scroll.
            g.FillRectangle(SystemBrushes.Control, 0, 0, ClientSize.Width, HeaderHeight)
            Dim stepDays As Integer = CInt(Math.Ceiling(80 / DayWidth))
            Dim d As Date = StartDate.Date
            Do While d < EndDate
                Dim x As Integer = XOf(d)
                g.DrawLine(Pens.Gray, x, 0, x, HeaderHeight)
                g.DrawString(d.ToShortDateString, Font, Brushes.Black, x + 2, 5)
                d = d.AddDays(stepDays)
            Loop
            g.DrawLine(Pens.Gray, 0, HeaderHeight - 1, ClientSize.Width, HeaderHeight - 1)
        End Sub
#End Region

#Region "Mouse and keys"
        ''' <summary>The task of the row under the point, or Nothing; onBar tells whether the point is on its bar.</summary>
        Private Function ItemAt(ByVal p As Point, ByRef onBar As Boolean, ByRef onEnd As Boolean) As TaskItem
            onBar = False
            onEnd = False
            If p.Y < HeaderHeight Then Return Nothing
            Dim row As Integer = (p.Y - HeaderHeight - AutoScrollPosition.Y) \ RowHeight
            If row >= Tasks.Count Then Return Nothing
            Dim item As TaskItem = Tasks.ElementAt(row)
            Dim bar As Rectangle = BarOf(row, item)
            onBar = p.X >= bar.Left - 2 AndAlso p.X <= bar.Right + 2
            onEnd = onBar AndAlso p.X >= bar.Right - 4
            Return item
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim onBar, onEnd As Boolean
            Dim item As TaskItem = ItemAt(e.Location, onBar, onEnd)
            SelectItem(item)
            If item Is Nothing Then Exit Sub
            RaiseEvent ItemClick(Me, New GanttItemMouseEventArgs(item))
            If e.Button = MouseButtons.Left AndAlso onBar Then
                _drag = item
                _dragX = e.X
                _dragStart = item.StartDate
                _dragEnd = item.EndDate
                _resize = onEnd
                _moved = False
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _drag IsNot Nothing AndAlso e.Button = MouseButtons.Left Then
                Dim days As Double = Math.Round((e.X - _dragX) / DayWidth)
                If days = 0 AndAlso Not _moved Then Exit Sub
                If _resize Then
                    _drag.EndDate = If(_dragEnd.AddDays(days) < _dragStart, _dragStart, _dragEnd.AddDays(days))
                Else
                    _drag.StartDate = _dragStart.AddDays(days)
                    _drag.EndDate = _dragEnd.AddDays(days)
                End If
                _moved = True
                Invalidate()
                RaiseEvent MovingItem(Me, New GanttItemEventArgs(_drag))
                Exit Sub
            End If
            Dim onBar, onEnd As Boolean
            Dim item As TaskItem = ItemAt(e.Location, onBar, onEnd)
            Cursor = If(onEnd, Cursors.SizeWE, Cursors.Default)
            If Not onBar Then item = Nothing
            If item IsNot _hover Then
                _hover = item
                If item IsNot Nothing Then RaiseEvent ItemHover(Me, New GanttItemEventArgs(item))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim moved As Boolean = _drag IsNot Nothing AndAlso _moved
            _drag = Nothing
            If Not moved Then Exit Sub
            If _resize Then
                RaiseEvent ItemsResized(Me, EventArgs.Empty)
            Else
                RaiseEvent ItemsMoved(Me, EventArgs.Empty)
            End If
            RaiseEvent ItemsChanged(Me, EventArgs.Empty)
            AutoMoveItems()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            _drag = Nothing
            Dim onBar, onEnd As Boolean
            Dim item As TaskItem = ItemAt(e.Location, onBar, onEnd)
            If item IsNot Nothing Then
                RaiseEvent ItemDoubleClick(Me, New GanttItemMouseEventArgs(item))
            ElseIf e.Y >= HeaderHeight Then
                AddByUser(StartDate.AddDays(Math.Floor(e.X / DayWidth)))
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Delete Then DeleteByUser()
            If e.KeyCode = Keys.Insert Then AddByUser(Date.Today)
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub
#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            SuspendItemLayout()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ResumeItemLayout()
        End Sub
    End Class

End Namespace
