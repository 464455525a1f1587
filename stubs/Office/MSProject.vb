' Stand-in for Microsoft Project's automation objects (Microsoft.Office.Interop.MSProject:
' Application/ApplicationClass, Project, Tasks, Task, Group, PjSaveType, PjTaskLinkType), as far as
' frmGantt uses them. No Project runs here: a project keeps the tasks and finish-to-start links the
' program hands it. SaveAs writes it as plain text, one tab-separated line a task, and FileOpenEx
' reads such a file back (an empty file is an empty project), so an export then an import gives the
' same tasks and links.
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Text

Namespace Microsoft.Office.Interop.MSProject

    Public Enum PjSaveType
        pjPromptSave
    End Enum

    Public Enum PjTaskLinkType
        pjFinishToStart
    End Enum

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Application
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property ActiveProject As Project

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public Sub FileOpenEx(ByVal Name As String)
            _ActiveProject = Project.Read(Name)
        End Sub

        ''' <summary>Closes the open project; what was not saved with SaveAs is dropped.</summary>
        Public Sub Quit(ByVal SaveChanges As PjSaveType)
            ' SaveChanges is ignored. Project itself, given pjPromptSave, asks whether to save a
            ' changed project; this stub asks nothing and drops the project.
            _ActiveProject = Nothing
        End Sub
    End Class

    Public Class Group
    End Class

    Public Class Project
        Private Const Header As String = "# Project tasks, one a line: Index, Name, Start, Finish, PercentComplete, Status, Priority, Predecessors (Indexes, comma-separated)"
        Public ReadOnly Property Tasks As New Tasks
        Public ReadOnly Property TaskGroups As New List(Of Group)

        Public Sub SaveAs(ByVal Name As String)
            Dim text As New StringBuilder(Header & vbCrLf)
            For Each t As Task In Tasks
                Dim fields() As String = {t.Index.ToString, t.Name.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " "),
                    t.Start.ToString("s"), t.Finish.ToString("s"), t.PercentComplete.ToString(CultureInfo.InvariantCulture),
                    t.Status.ToString, t.Priority.ToString, t.Predecessors}
                text.Append(String.Join(vbTab, fields) & vbCrLf)
            Next
            File.WriteAllText(Name, text.ToString)
        End Sub

        Friend Shared Function Read(ByVal Name As String) As Project
            Dim p As New Project
            Dim links As New List(Of String)
            For Each line As String In File.ReadAllLines(Name)
                If line.Trim = "" OrElse line.StartsWith("#") Then Continue For
                Dim f() As String = line.Split(CChar(vbTab))
                If f.Length <> 8 Then Throw New InvalidDataException(Name & " is not a project text file.")
                Dim t As Task = p.Tasks.Add(f(1))
                t.Start = Date.ParseExact(f(2), "s", CultureInfo.InvariantCulture)
                t.Finish = Date.ParseExact(f(3), "s", CultureInfo.InvariantCulture)
                t.PercentComplete = Double.Parse(f(4), CultureInfo.InvariantCulture)
                t.Status = Integer.Parse(f(5))
                t.Priority = Integer.Parse(f(6))
                links.Add(f(7))
            Next
            For i As Integer = 1 To links.Count
                For Each pre As String In links(i - 1).Split(","c)
                    If pre.Trim <> "" Then p.Tasks(i).LinkPredecessors(p.Tasks(Integer.Parse(pre)), PjTaskLinkType.pjFinishToStart)
                Next
            Next
            Return p
        End Function
    End Class

    Public Class Tasks
        Implements IEnumerable(Of Task)
        Private ReadOnly _list As New List(Of Task)

        Public Function Add(ByVal Name As String) As Task
            Dim t As New Task(Name, _list.Count + 1)
            _list.Add(t)
            Return t
        End Function

        ''' <summary>Index is the task's 1-based Index.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Task
            Get
                Return _list(Index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Task) Implements IEnumerable(Of Task).GetEnumerator
            Return _list.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator
        End Function
    End Class

    Public Class Task
        Private ReadOnly _predecessors As New List(Of Task)

        Friend Sub New(ByVal name As String, ByVal index As Integer)
            Me.Name = name
            _Index = index
        End Sub

        Public ReadOnly Property Index As Integer
        Public Property Name As String
        Public Property Start As Date = Date.Today
        Public Property Finish As Date = Date.Today
        Public Property PercentComplete As Double
        Public Property Status As Integer
        Public Property Priority As Integer = 500

        ''' <summary>The Indexes of the predecessor tasks, comma-separated ("2,4").</summary>
        Public ReadOnly Property Predecessors As String
            Get
                Return String.Join(",", _predecessors.Select(Function(t) t.Index.ToString))
            End Get
        End Property

        Public Sub LinkPredecessors(ByVal Tasks As Task, ByVal Link As PjTaskLinkType)
            ' Link is ignored, so every link kept here is finish-to-start. Linking the same
            ' predecessor again adds nothing.
            If Not _predecessors.Contains(Tasks) Then _predecessors.Add(Tasks)
        End Sub
    End Class

End Namespace
