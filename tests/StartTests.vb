Imports QUARETRO
Imports Xunit

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub ANewProjectGetsItsTablesAndTheSeededGroups()
        Dim sFile As String = NewProject()
        Assert.True(IO.File.Exists(sFile))
        ' The project's name is the part of its path after the last backslash, so a file at
        ' ...\proj1 gives the company name proj1.
        Assert.Equal(sFile.Substring(sFile.LastIndexOf("\"c) + 1), g_sCompanyName)
        For Each sTable As String In {"Meeting", "Open Item", "Result", "Task", "TestProcess", "CostControl", "Employees", "MDetails"}
            Assert.True(BLLDF.TableExists(1, sTable), sTable)
        Next
        ' The Main tables hold the seeded groups, so each needs at least one row, and the meeting
        ' tree shows them as nodes.
        For Each sTable As String In {"MainMeeting", "MainOI", "MainResult", "MainTask", "MainTestProcess", "MainCostControl"}
            Assert.True(Rows("SELECT * FROM [" & sTable & "]").Rows.Count > 0, sTable)
        Next
        Assert.True(MainForm().tViewMeet.Nodes.Count > 0)
    End Sub

    <Fact>
    Public Sub ALanguageFolderWithoutTrailingBackslashGivesTheLanguageFiles()
        ' LNGFiles is written with no trailing backslash, so Main must add one itself to give
        ' TestFolder\lng\QUARETRO.1FL.
        IO.File.WriteAllText(TestFolder & "\MIVELOR.INI", "[Path Settings]" & vbLf & "LNGFiles=" & TestFolder & "\lng" & vbLf)
        MainForm()
        Main()
        Assert.Equal(TestFolder & "\lng\QUARETRO.1FL", g_sFrmLngFile)
    End Sub
End Class
