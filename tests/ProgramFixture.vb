Imports System.IO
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
