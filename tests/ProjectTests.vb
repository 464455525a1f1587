Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports QUARETRO
Imports Xunit

''' <summary>
''' Projects, log-in and the main window's menus: frmOpen, frmCreateDatabase, frmEmpLogIn, the File
''' and Extras menus' forms, the section trees' group dialog, Project Information and the main catalog.
''' </summary>
Public Class ProjectTests
    Inherits ProgramTest

    ''' <summary>Runs a form's own (private) event handler as the user's action reaches it.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal sHandler As String, Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        ' GetMethod is given a name only, so it searches public and non-public instance members;
        ' an overloaded name throws AmbiguousMatchException, and a name not found leaves m as
        ' Nothing.
        Dim m As MethodInfo = target.GetType().GetMethod(sHandler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' A method without parameters is invoked with no arguments; a handler gets the sender as
        ' passed and EventArgs.Empty when e is omitted, so callers may leave out both.
        m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, {sender, If(e, EventArgs.Empty)}))
        ' DoEvents lets messages queued by the handler, such as BeginInvoke calls, run before the
        ' test reads any state.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs a user's action that opens modal dialogs; a timer hands each modal dialog, as it comes
    ''' up, to answer, which does there what the user would.
    ''' </summary>
    Private Shared Sub WithDialogs(ByVal action As Action, ByVal answer As Action(Of Form))
        ' A dialog shown again gets a new window handle, so each showing is answered once.
        Dim done As New HashSet(Of IntPtr)
        ' A WinForms timer ticks on this thread's message loop, so it fires only while action is
        ' inside a modal loop (ShowDialog, DoEvents); at 100 ms, open dialogs are looked for ten
        ' times a second.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' LastOrDefault takes the most recently opened visible modal
                                   ' form, so when one dialog opens another, the inner one is
                                   ' answered first.
                                   Dim d As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   ' done.Add returns False for a handle already seen, so a dialog
                                   ' still open at the next tick is not answered twice;
                                   ' BeginInvoke runs answer after the tick, so answer may open
                                   ' further dialogs outside the timer handler.
                                   If d IsNot Nothing AndAlso done.Add(d.Handle) Then d.BeginInvoke(Sub() answer(d))
                               End Sub
            ' The timer starts before action because action blocks until its last dialog closes;
            ' End Using disposes the timer, which stops it.
            t.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the Text stored under sCode in the open project's CTF table, or Nothing when no row
    ''' has that code, so a missing value differs from an empty one; sCode is pasted into the SQL
    ''' and must not contain a quote.
    ''' </summary>
    Private Shared Function CTF(ByVal sCode As String) As String
        Dim t As DataTable = Rows("SELECT [Text] FROM [CTF] WHERE [Code] = '" & sCode & "'")
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0).ToString)
    End Function

    <Fact>
    Public Sub OpenLastProjectUsedOpensTheSavedProject()
        ' The first project is the one reopened later; its checks run first so that the columns
        ' dropped below exist.
        Dim sFirst As String = NewProject()
        CheckEmployees()
        CheckResult()
        ' An older project: Employees without Pword, Result without Expenditure, Cost and OINumber.
        For Each sDrop As String In {"Employees DROP COLUMN Pword", "Result DROP COLUMN Expenditure", "Result DROP COLUMN Cost", "Result DROP COLUMN OINumber"}
            BLLDF.ExecuteSQL(1, "ALTER TABLE " & sDrop)
        Next
        ' A second project is now open, so the assertions can only pass if cmd1_Click switched
        ' back to sFirst.
        NewProject()
        ' With opt0 ticked, cmd1_Click opens the file named by LastCompany, and the setting must
        ' still name it afterwards.
        Global.QUARETRO.My.MySettings.Default.LastCompany = sFirst
        Dim o As frmOpen = Forms.frmOpen
        o.opt0.Checked = True
        Raise(o, "cmd1_Click", o.cmd1)
        Assert.Equal(sFirst, g_sCompanyCatalog)
        Assert.Equal(Path.GetFileName(sFirst), g_sCompanyName)
        Assert.Equal(sFirst, Global.QUARETRO.My.MySettings.Default.LastCompany)
        Assert.True(MainForm().tViewOI.Nodes.Count > 0)
        ' The open's checks gave the older project its missing columns.
        Assert.NotNull(Rows("SELECT [Pword] FROM [Employees]"))
        ' These queries name the dropped columns, so they pass only if opening the project added
        ' the columns back.
        Assert.NotNull(Rows("SELECT [Expenditure], [Cost], [OINumber] FROM [Result]"))
        o.Dispose()
    End Sub

    <Fact>
    Public Sub ANewProjectTakesTheTickedTablesOfTheChosenProject()
        Dim sSource As String = NewProject()
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Initials], [LastName]) VALUES (?, ?)", "AB", "Berg")
        BLLDF.ExecuteSQL(1, "INSERT INTO [Category] ([Nr], [Description]) VALUES (7, ?)", "Civil")
        Dim c As frmCreateDatabase = Forms.frmCreateDatabase
        ' chk0 and chk2 are the ticks that become "Employee,Category" in Table2BCopy; Phase is not
        ' among them.
        c.chk0.Checked = True
        c.txt0.Text = TestFolder
        c.txt1.Text = "Copied"
        c.lst.Items.Add(sSource)
        c.lst.SelectedIndex = 0
        c.chk2.Checked = True
        ' Save_Click puts the new file's path, built from txt0, "\", txt1 and ".mdb"
        ' (TestFolder\Copied.mdb), and the ticked table list into frmOpen's default instance.
        Raise(c, "Save_Click", c.cmd1)
        Dim o As frmOpen = Forms.frmOpen
        Assert.Equal(TestFolder & "\Copied.mdb", o.g_sNew)
        Assert.Equal("Employee,Category", o.Table2BCopy)
        ' cmd1_Click's steps after frmCreateDatabase: the new file, the copy, the new file again.
        Assert.True(OpenDatabase(o.g_sNew, True))
        Raise(o, "CopyTable")
        ' It is reopened as an existing file (False), so the copied rows are read back from the
        ' new file itself.
        Assert.True(OpenDatabase(o.g_sNew, False))
        Assert.Equal("Berg", Rows("SELECT [LastName] FROM [Employees]").Rows(0)(0))
        Assert.Equal("Civil", Rows("SELECT [Description] FROM [Category] WHERE [Nr] = 7").Rows(0)(0))
        ' Phase was not ticked, so none of its rows reach the new project.
        Assert.Equal(0, Rows("SELECT * FROM [Phase]").Rows.Count)
        c.Dispose()
        o.Dispose()
    End Sub

    <Fact>
    Public Sub TickingEmployeeClearsPathAndName()
        Dim c As frmCreateDatabase = Forms.frmCreateDatabase
        c.txt0.Text = TestFolder
        c.txt1.Text = "X"
        ' Ticking chk0 after the folder and name are typed clears both boxes; the joined text is
        ' empty only if each box is.
        c.chk0.Checked = True
        Assert.Equal("", c.txt0.Text & c.txt1.Text)
        c.Dispose()
    End Sub

    <Fact>
    Public Sub TheRightInitialsAndPasswordLogIn()
        NewProject()
        CheckEmployees()
        ' The stored Pword is what F.GetPassChars returns for "secret" and True, while the log-in
        ' box gets the plain text.
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Initials], [LastName], [Inactive], [Pword]) VALUES (?, ?, 0, ?)", "JD", "Doe", F.GetPassChars("secret", True))
        Dim l As frmEmpLogIn = Forms.frmEmpLogIn
        ' bLogIn is reset first, so the assertion below can only pass if cmd0_Click sets it.
        MainForm().bLogIn = False
        l.txt0.Text = "JD"
        l.txt1.Text = "secret"
        Raise(l, "cmd0_Click", l.cmd0)
        Assert.True(MainForm().bLogIn)
        Assert.Equal(CInt(Rows("SELECT [Nr] FROM [Employees]").Rows(0)(0)), CInt(MainForm().EmpNrMain))
        l.Dispose()
    End Sub

    <Fact>
    Public Sub AUsersRightsAreReadFromTheLogInDatabase()
        NewProject()
        For Each n As Integer In {0, 2}
            ' Databases 0 and 2 are pointed at new files with unique names, so the rights tables
            ' below cannot meet tables left by another test; database 1 stays the project.
            Dim sFile As String = Path.Combine(TestFolder, "Rights" & n & Guid.NewGuid().ToString("N") & ".mdb")
            CreateDatabase(sFile)
            BLLDF.InitDB(n, Factory, g_sServer, sFile, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
        Next
        ' The log-in database (2) gives user 7 level 1 in module 21, the project has no rights table
        ' entries, and the main catalog (0) asks level 1 to read process 21.01.
        For Each n As Integer In {1, 2}
            ' MLB003 exists in both the project (1) and the log-in database (2), but only database
            ' 2 has a row, so the level can only come from there.
            BLLDF.ExecuteSQL(n, "CREATE TABLE [MLB003] ([UserPNr] INTEGER, [UserPModNr] INTEGER, [UserPAccess] INTEGER)")
        Next
        BLLDF.ExecuteSQL(2, "INSERT INTO [MLB003] VALUES (7, 21, 1)")
        BLLDF.ExecuteSQL(0, "CREATE TABLE [MLB005] ([AcrProCode] TEXT(20), [AcrRead] INTEGER, [AcrWrite] INTEGER)")
        BLLDF.ExecuteSQL(0, "INSERT INTO [MLB005] VALUES ('21.01', 1, 1)")
        Dim bOK As Boolean
        ' AnswerYes counts zero message boxes here, so the right was granted without the user
        ' being asked.
        Assert.Equal(0, AnswerYes(Sub() bOK = AccessRight(7, "21.01", 1, 0)))
        Assert.True(bOK)
        ' Database 0 is pointed back at the main catalog so that later tests do not read the
        ' throwaway file.
        BLLDF.InitDB(0, Factory, g_sServer, g_sInntactCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
    End Sub

    <Fact>
    Public Sub AFileThatIsNoProjectIsRefusedAndTheOpenProjectStays()
        Dim sFile As String = NewProject()
        Dim sOther As String = Path.Combine(TestFolder, "NoProject.mdb")
        File.WriteAllText(sOther, "no database")
        Dim bOK As Boolean = True
        ' Exactly one message box appears for the text file posing as a database, and OpenDatabase
        ' returns False.
        Assert.Equal(1, AnswerYes(Sub() bOK = OpenDatabase(sOther, False)))
        Assert.False(bOK)
        ' g_sCompanyCatalog still names the earlier project and its tables still answer queries:
        ' the failed open leaves the current project in place.
        Assert.Equal(sFile, g_sCompanyCatalog)
        Assert.NotNull(Rows("SELECT * FROM [Employees]"))
    End Sub

    <Fact>
    Public Sub DatabaseInfoShowsTheFilesAndEachTablesRows()
        Dim sFile As String = NewProject()
        Dim d As frmDatabaseInfo = Forms.frmDatabaseInfo
        d.Show()
        Assert.Equal(Path.GetFileName(sFile), d.info0.Text)
        ' grd0 has one row per table; the count and the first row's figures are those of a freshly
        ' created project.
        Assert.Equal(30, d.grd0.Rows.Count)
        Assert.Equal("MainMeeting", d.grd0.Rows(0).Cells(0).Value)
        Assert.Equal(4, CInt(d.grd0.Rows(0).Cells(1).Value))
        d.Dispose()
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndShownAgain()
        NewProject()
        Dim o As frmOptions = Forms.frmOptions
        o.Show()
        o.txt0.Text = "ACME Ltd"
        ' txt10 is saved under both MailH and GTo, and opt2 is saved as "2" under MSet.
        o.txt10.Text = "127.0.0.1"
        o.txt7.Text = "2525"
        o.txt12.Text = TestFolder
        o.opt2.Checked = True
        o.chk4.Checked = True
        Raise(o, "cmd0_Click", o.cmd0)
        Assert.Equal("ACME Ltd", CTF("CLine1"))
        Assert.Equal("127.0.0.1", CTF("MailH"))
        Assert.Equal("127.0.0.1", CTF("GTo"))
        Assert.Equal("2", CTF("MSet"))
        Assert.Equal(TestFolder, CTF("TDoc"))
        ' chk4 is kept in the user settings (SortbyPriority), not in CTF.
        Assert.True(Global.QUARETRO.My.MySettings.Default.SortbyPriority)
        ' The form is fetched from My.Forms again and shown, and it must display the stored
        ' values, including txt7, which is not read from CTF above.
        o = Forms.frmOptions
        o.Show()
        Assert.Equal("ACME Ltd", o.txt0.Text)
        Assert.Equal("127.0.0.1", o.txt10.Text)
        Assert.Equal("2525", o.txt7.Text)
        Assert.True(o.chk4.Checked)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub TheHideBoxesDriveTheirOwnSections()
        NewProject()
        Dim f As frmMain = MainForm()
        Dim o As frmOptions = Forms.frmOptions
        o.Show()
        ' chk0 is clear and chk1 is ticked: nav1 alone is hidden, nav0 stays shown, and nav2, nav5
        ' and nav6 stay hidden.
        o.chk0.Checked = False
        o.chk1.Checked = True
        Raise(o, "ShowNavButtons")
        Assert.True(f.nav0.Visible)
        Assert.False(f.nav1.Visible)
        ' Or over the three Visible flags is False only if each of them is hidden.
        Assert.False(f.nav5.Visible Or f.nav2.Visible Or f.nav6.Visible)
        ' Clearing chk1 again brings nav1 back, so that box alone drives nav1.
        o.chk1.Checked = False
        Raise(o, "ShowNavButtons")
        Assert.True(f.nav1.Visible)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub EmailSettingsSavesTheMailSettingsOptionsShows()
        NewProject()
        Dim m As frmEmailSettings = Forms.frmEmailSettings
        m.Show()
        ' txt0 is stored under MailH; txt4, txt1 and opt2 are checked only as frmOptions shows
        ' them afterwards.
        m.txt0.Text = "mail.local"
        m.txt4.Text = "127.0.0.1"
        m.txt7.Text = "2525"
        m.txt1.Text = "pm@example.test"
        m.opt2.Checked = True
        Raise(m, "cmd0_Click", m.cmd0)
        Assert.Equal("mail.local", CTF("MailH"))
        Dim o As frmOptions = Forms.frmOptions
        o.Show()
        Assert.Equal("127.0.0.1", o.txt10.Text)
        Assert.Equal("pm@example.test", o.txt9.Text)
        Assert.True(o.opt2.Checked)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub AGroupIsAddedAndEditedInTheMeetingTree()
        NewProject()
        Dim f As frmMain = MainForm()
        Dim g As frmtvGroup = Forms.frmtvGroup
        ' These fields are set before Show; m_sCombo takes the text of the meeting tree's first
        ' top node.
        g.m_sTable = "MainMeeting"
        g.m_sCombo = f.tViewMeet.Nodes(0).Text
        g.m_sKind = "0"
        g.Show()
        g.txt0.Text = "G1"
        g.txt1.Text = "Kickoff"
        Raise(g, "cmd0_Click", g.cmd0)
        Dim t As DataTable = Rows("SELECT [Nr], [System], [Kind], [Group] FROM [MainMeeting] WHERE [Code] = 'G1'")
        ' The three fields are joined into one string, so a single assertion shows each of them,
        ' e.g. "1|1|G1".
        Assert.Equal("1|1|G1", t.Rows(0)("System").ToString & "|" & t.Rows(0)("Kind").ToString & "|" & t.Rows(0)("Group").ToString)
        ' ShowData(1) reloads the meeting tree, so the new group appears under the first node as
        ' "code - description".
        f.ShowData(1)
        Assert.Equal("G1 - Kickoff", f.tViewMeet.Nodes(0).Nodes(0).Text)
        g = Forms.frmtvGroup
        ' As frmMain.EditData hands the selected group over.
        g.m_sTable = "MainMeeting"
        g.m_sCode = "G1"
        g.m_lNr = CInt(t.Rows(0)("Nr"))
        ' ShowRecord runs before Show, so the fields are filled from m_lNr, and the second
        ' cmd0_Click writes the new description back to G1.
        g.ShowRecord()
        g.Show()
        Assert.Equal("G1", g.txt0.Text)
        g.txt1.Text = "Kickoff Mtg"
        Raise(g, "cmd0_Click", g.cmd0)
        Assert.Equal("Kickoff Mtg", Rows("SELECT [Description] FROM [MainMeeting] WHERE [Code] = 'G1'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ARecordDroppedOnAnotherGroupMovesThere()
        NewProject()
        ' A single meeting with Code "1" is the record that is dragged.
        BLLDF.ExecuteSQL(1, "INSERT INTO [Meeting] ([Title], [Code]) VALUES (?, ?)", "Kickoff", "1")
        Dim f As frmMain = MainForm()
        Raise(f, "navcmd0_Click", f.nav0)
        Dim tv As TreeView = f.tViewMeet
        ' PointToScreen needs the tree's window handle, so calling it creates the handle and lays
        ' out the nodes that GetNodeAt reads.
        tv.PointToScreen(Drawing.Point.Empty)
        ' Each pixel row at x = 5 is tried until the node found there is the second top node;
        ' First throws if none is found.
        Dim y As Integer = Enumerable.Range(0, tv.Height).First(Function(i) tv.GetNodeAt(5, i) Is tv.Nodes(1))
        Dim pt As Drawing.Point = tv.PointToScreen(New Drawing.Point(5, y))
        Dim nr As String = Rows("SELECT [Nr] FROM [Meeting]").Rows(0)(0).ToString
        ' The drag data is "Nr;frmMeeting", as a grid starts a drag, and the drop point is in
        ' screen coordinates.
        Raise(f, "tViewMeet_DragDrop", tv, New DragEventArgs(New DataObject(DataFormats.StringFormat, nr & ";frmMeeting"), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal("2", Rows("SELECT [Code] FROM [Meeting]").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ProjectInformationIsSavedAndShownAgain()
        NewProject()
        Dim f As frmMain = MainForm()
        ' frmMain's cmd0_Click handler is raised with cmd34 as the sender to open Project
        ' Information.
        Raise(f, "cmd0_Click", f.cmd34)
        Dim p As frmProjectInfo = Forms.frmProjectInfo
        p.txt0.Text = "P100"
        ' txt0_Leave serves both txt0 and txt3, saving each value as focus leaves it, so nothing
        ' else has to be pressed.
        Raise(p, "txt0_Leave", p.txt0)
        p.txt3.Text = "Lea"
        Raise(p, "txt0_Leave", p.txt3)
        p.msk1.Text = "12/30/2026"
        Raise(p, "msk0_Leave", p.msk1)
        Assert.Equal("P100", CTF("PrID"))
        Assert.Equal("Lea", CTF("PrLEAD"))
        Assert.Equal("12/30/2026", CTF("PrEND"))
        ' A disposed default instance is replaced by a new one from My.Forms, so the shown fields
        ' must come from storage.
        p.Dispose()
        p = Forms.frmProjectInfo
        p.Show()
        Assert.Equal("P100", p.txt0.Text)
        Assert.Equal("12/30/2026", p.msk1.Text)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub TheMainCatalogFromTheIniGivesTheCompanyLines()
        Dim sCatalog As String = TestFolder & "\MIVELOR.MDB"
        ' Windir points at TestFolder, so the program reads this INI, whose [General] section
        ' names the catalog in sMainMDB3.
        File.WriteAllText(TestFolder & "\MIVELOR.INI", "[General]" & vbLf & "sMainMDB3=" & sCatalog & vbLf)
        ' The README's start provides the INI entry and the catalog file with its company table.
        MainForm()
        Assert.True(CreateDatabase(sCatalog))
        Main()
        Assert.Equal(sCatalog, g_sInntactCatalog)
        ' The catalog (database 0) gets the company table MLB001 that frmCompanyInfo saves into.
        BLLDF.ExecuteSQL(0, "CREATE TABLE [MLB001] ([Cpynum] INTEGER, [Cpyname] TEXT(50), [Cpymdb] TEXT(255), [Cpyaddr1] TEXT(50), [Cpyaddr2] TEXT(50), [Cpyaddr3] TEXT(50), [Cpyaddr4] TEXT(50), [Cpyzipc] TEXT(10), [Cpyplace] TEXT(50), [Cpycount] TEXT(50))")
        NewProject()
        Dim c As frmCompanyInfo = Forms.frmCompanyInfo
        c.Show()
        c.txt0.Text = "ACME Ltd"
        c.txt6.Text = "Basel"
        Raise(c, "cmd0_Click", c.cmd0)
        c = Forms.frmCompanyInfo
        c.Show()
        Assert.Equal("Basel", c.txt6.Text)
        c.Dispose()
        ' SendValues fills the report's Co_Name formula with the company name wrapped in double
        ' quotes.
        Dim fmla = (New Con25l).DataDefinition.FormulaFields("Co_Name")
        SendValues(fmla)
        Assert.Equal(ChrW(34) & "ACME Ltd" & ChrW(34), fmla.Text)
        Dim d As frmDatabaseInfo = Forms.frmDatabaseInfo
        d.Show()
        ' info2 shows the main catalog's file name.
        Assert.Equal("MIVELOR.MDB", d.info2.Text)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub ANewProjectUnderTheOpenProjectsNameAsksTheLogInOnce()
        Dim sFile As String = NewProject()
        CheckEmployees()
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Initials], [LastName], [Inactive], [Pword]) VALUES (?, ?, 0, ?)", "JD", "Doe", F.GetPassChars("pw1", True))
        Dim o As frmOpen = Forms.frmOpen
        Dim nLogIns As Integer = 0
        ' m_sLogin "True" turns the log-in on for this open; it is reset to "" afterwards so that
        ' later tests run without it.
        MainForm().m_sLogin = "True"
        ' opt1 is the new-project choice, so cmd1_Click brings up frmCreateDatabase as a dialog.
        o.opt1.Checked = True
        WithDialogs(Sub() Raise(o, "cmd1_Click", o.cmd1),
                    Sub(d)
                        If TypeOf d Is frmCreateDatabase Then
                            Dim c As frmCreateDatabase = DirectCast(d, frmCreateDatabase)
                            c.txt0.Text = TestFolder
                            ' The name typed is the open project's own, which brings up the
                            ' "already exists" message answered below.
                            c.txt1.Text = Path.GetFileNameWithoutExtension(sFile)
                            Raise(c, "Save_Click", c.cmd1)
                        ElseIf TypeOf d Is frmEmpLogIn Then
                            Dim l As frmEmpLogIn = DirectCast(d, frmEmpLogIn)
                            nLogIns += 1
                            ' A log-in asked again would be asked for ever: the test ends that loop.
                            If nLogIns > 1 Then o.bloginOpen = True
                            l.txt0.Text = "JD"
                            l.txt1.Text = "pw1"
                            Raise(l, "cmd0_Click", l.cmd0)
                        Else
                            ' "Project already exists in this directory."
                            d.DialogResult = DialogResult.OK
                        End If
                    End Sub)
        MainForm().m_sLogin = ""
        ' There is exactly one log-in in all, and the open project is still sFile.
        Assert.Equal(1, nLogIns)
        Assert.Equal(sFile, g_sCompanyCatalog)
        o.Dispose()
    End Sub

    <Fact>
    Public Sub CancelAtTheLogInThenYesShowsTheSelectProjectDialogAgain()
        Dim sFile As String = NewProject()
        CheckEmployees()
        ' JD has no password; the log-in is only ever cancelled here.
        BLLDF.ExecuteSQL(1, "INSERT INTO [Employees] ([Initials], [LastName], [Inactive]) VALUES (?, ?, 0)", "JD", "Doe")
        Global.QUARETRO.My.MySettings.Default.LastCompany = sFile
        Dim f As frmMain = MainForm()
        Dim opened As New List(Of Form)
        f.m_sLogin = "True"
        WithDialogs(Sub() Raise(f, "ChangeCompany_Click", f.mnu0_2),
                    Sub(d)
                        ' The first frmOpen reopens LastCompany; its log-in is cancelled, the
                        ' program asks about selecting another company, and Yes must bring up a
                        ' second frmOpen.
                        If TypeOf d Is frmOpen AndAlso opened.Count = 0 Then
                            opened.Add(d)
                            Dim o As frmOpen = DirectCast(d, frmOpen)
                            o.opt0.Checked = True
                            Raise(o, "cmd1_Click", o.cmd1)
                        ElseIf TypeOf d Is frmOpen Then
                            opened.Add(d)
                            ' Pressing cmd0 on the second frmOpen ends the action.
                            DirectCast(d, frmOpen).cmd0.PerformClick()
                        ElseIf TypeOf d Is frmEmpLogIn Then
                            Raise(d, "cmd1_Click", DirectCast(d, frmEmpLogIn).cmd1)
                        Else
                            ' "Select another company?"
                            d.DialogResult = DialogResult.Yes
                        End If
                    End Sub)
        f.m_sLogin = ""
        Assert.Equal(2, opened.Count)
        ' NotSame shows that the second dialog is a new form instance, not the first one shown
        ' again.
        Assert.NotSame(opened(0), opened(1))
    End Sub
End Class
