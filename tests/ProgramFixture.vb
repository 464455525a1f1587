Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' The program as its start joins it: frmMain's constructor runs modMain.Main (the window is not
''' shown), with Windir pointing at a folder of the tests' own for MIVELOR.INI. NewProject makes a
''' project file as frmOpen's "Create New Project" does. The program keeps its state in modules, so
''' the tests share one program and run one at a time (xunit.runner.json). A test class of the
''' program inherits ProgramTest, whose constructor sets Windir before the program's modules start.
''' </summary>
Friend Module ProgramFixture
    Friend ReadOnly TestFolder As String = Path.Combine(Path.GetTempPath(), "QuaretroTests" & Guid.NewGuid().ToString("N"))
    Private nProjects As Integer

    ''' <summary>
    ''' The program's main window (My.Forms' default instance), created on first use.
    ''' </summary>
    Friend Sub SetUp()
        If Environment.GetEnvironmentVariable("Windir") <> TestFolder Then
            Directory.CreateDirectory(TestFolder)
            Environment.SetEnvironmentVariable("Windir", TestFolder)
            Jet.JetFactory.Register()
        End If
    End Sub

    Friend Function MainForm() As frmMain
        Return Global.QUARETRO.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>
    ''' A new project file, opened and seeded as frmOpen.OpenNew and frmMain.CreateInitialEntry do.
    ''' </summary>
    Friend Function NewProject() As String
        Dim f As frmMain = MainForm()
        nProjects += 1
        Dim sFile As String = TestFolder & "\Project" & nProjects & ".mdb"
        Assert.True(OpenDatabase(sFile, True))
        f.CreateInitialEntry()
        Return sFile
    End Function

    ''' <summary>
    ''' The rows of a query on the open project, through the program's BLLDF.
    ''' </summary>
    Friend Function Rows(ByVal sSQL As String) As DataTable
        Return BLLDF.ExecuteDataTable(1, sSQL)
    End Function

    ''' <summary>The program's default form instances (My.Forms).</summary>
    Friend ReadOnly Property Forms As Global.QUARETRO.My.MyProject.MyForms
        Get
            Return Global.QUARETRO.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs a form's own (private) method or handler as the user's action reaches it.</summary>
    Friend Function Run(ByVal o As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Friend Function Field(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Friend Function NewNr(ByVal sTable As String) As Integer
        Return CInt(Rows("SELECT MAX(Nr) AS N FROM [" & sTable & "]").Rows(0)("N"))
    End Function

    Friend Function AddEmployee(ByVal sLast As String, ByVal sFirst As String) As Integer
        BLLDF.ExecuteSQL(1, "INSERT INTO Employees (LastName, FirstName, Email, Inactive) VALUES (?, ?, ?, 0)", sLast, sFirst, sFirst & "@example.test")
        Return NewNr("Employees")
    End Function

    ''' <summary>A press of the mouse on a control: for a click on a combo box Mono raises MouseDown, no MouseClick.</summary>
    Friend Sub Press(ByVal ctl As Control)
        Run(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>Text typed into a cell of the grid's new row, as the user types it and ends the edit.</summary>
    Friend Sub TypeIntoNewRow(ByVal grd As DataGridView, ByVal sColumn As String, ByVal sText As String)
        grd.CurrentCell = grd(sColumn, grd.NewRowIndex)
        grd.BeginEdit(False)
        grd.EditingControl.Text = sText
        grd.EndEdit()
    End Sub

    ''' <summary>
    ''' Another user holds record sNr of sTable: his entry in the lock table of a shared database, which a
    ''' new project lacks.
    ''' </summary>
    Friend Sub HeldElsewhere(ByVal sTable As String, ByVal sNr As String)
        BLLDF.ExecuteSQL(1, "CREATE TABLE [Open Forms] ([ID Nr] TEXT(50), [Record Nr] TEXT(50))")
        IsItOkayToEnter(sTable, sNr)
    End Sub

    ''' <summary>A user's action whose message boxes (MsgBox) are answered Yes; how many there were.</summary>
    Friend Function AnswerYes(ByVal action As Action) As Integer
        Dim answered As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                       answered.Add(f)
                                       f.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return answered.Count
    End Function

    ''' <summary>The index of the combo entry whose code is sCode, or -1.</summary>
    Friend Function Item(ByVal cbo As ComboBox, ByVal sCode As String) As Integer
        For i As Integer = 0 To cbo.Items.Count - 1
            If Get100Code(cbo.Items(i).ToString) = sCode Then Return i
        Next
        Return -1
    End Function
End Module

Public MustInherit Class ProgramTest
    Protected Sub New()
        SetUp()
        ' A docked window that an earlier test left open would stand in the way of frmMain's handlers.
        For Each c As System.Windows.Forms.Form In MainForm().MdiChildren
            c.Dispose()
        Next
    End Sub
End Class
