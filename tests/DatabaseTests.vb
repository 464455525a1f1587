Imports System.IO
Imports inntactBusinessLogic
Imports inntactDeclares.innGlobal
Imports Xunit

''' <summary>
''' The project database through DatabaseFunctionBL as the program uses it (late bound, as BLLDF is an
''' Object there): a new project file, opened as the company database (1) with the OleDb factory (2)
''' and the Access database type (0).
''' </summary>
Public Class DatabaseTests
    Implements IDisposable
    ''' <summary>
    ''' Declared As Object, so every call on it below is bound at run time. A wrong member name or
    ''' argument count fails only when a test runs, not when it compiles.
    ''' </summary>
    Private ReadOnly BLLDF As Object = New DatabaseFunctionBL(0)
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so the Guid gives each test its own
    ''' database file. Dispose deletes that file afterwards.
    ''' </summary>
    Private ReadOnly sFile As String = Path.Combine(Path.GetTempPath(), "DatabaseTests" & Guid.NewGuid().ToString("N") & ".mdb")
    ''' <summary>
    ''' The INI file takes the database file's name with another extension. Only the INIManager test
    ''' writes it, and Dispose deletes it with the rest.
    ''' </summary>
    Private ReadOnly sIniFile As String = Path.ChangeExtension(sFile, ".INI")

    ''' <summary>
    ''' Creates the file as modMain.CreateDatabase does, opens it and makes the table that
    ''' TableDefinition describes.
    ''' </summary>
    Private Function OpenNewProject() As Boolean
        Dim cat As New ADOX.Catalog
        ' The file must exist before InitDB. JetConnection opens with FailIfMissing, so a Data
        ' Source naming no file makes the open fail.
        cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile & ";")
        ' bOK is kept but CreateTable runs anyway. A failed InitDB therefore shows up either as
        ' the False returned here or as an error from CreateTable.
        Dim bOK As Boolean = BLLDF.InitDB(1, 2, "", sFile, "", "", False)
        BLLDF.CreateTable(1, TableDefinition())
        Return bOK
    End Function

    ''' <summary>
    ''' A table built the way modCreateTable.LoadTableDefinition builds one.
    ''' </summary>
    Private Shared Function TableDefinition() As TableType
        Dim OpenItem As TableType
        ' ReDim takes upper bounds: Fields(3) gives four fields, 0 to 3, and Indexes(0) gives one
        ' index holding one field.
        ReDim OpenItem.Fields(3) : ReDim OpenItem.Indexes(0) : ReDim OpenItem.Indexes(0).Fields(0)
        OpenItem.Name = "Open Item"
        ' The tests rely on the database numbering Nr in insert order. The first item added gets 1
        ' and the second gets 2, which the validation test's WHERE Nr = 2 depends on.
        OpenItem.Fields(0).Name = "Nr" : OpenItem.Fields(0).Type = 3 : OpenItem.Fields(0).AutoInc = True
        OpenItem.Fields(1).Name = "Title" : OpenItem.Fields(1).Type = 130 : OpenItem.Fields(1).Len = 100
        OpenItem.Fields(2).Name = "DueDate" : OpenItem.Fields(2).Type = 7
        OpenItem.Fields(3).Name = "Documents" : OpenItem.Fields(3).Type = 11
        OpenItem.Indexes(0).Name = "PrimaryKey" : OpenItem.Indexes(0).Fields(0).Name = "Nr" : OpenItem.Indexes(0).PrimaryKey = True
        Return OpenItem
    End Function

    Private Shared Function Field(ByVal sName As String, ByVal sValue As String) As utField
        ' Field names the function's own return value, so these lines fill the utField that is
        ' returned when the function ends.
        Field.Name = sName
        Field.Value = sValue
    End Function

    Private Function AddItem(ByVal sTitle As String) As Boolean
        ' Values are SQL text. O'Brien's task becomes 'O''Brien''s task', and the date becomes
        ' #03/05/2024#; the backslashes keep "/" literal whatever the culture. JetSql then turns
        ' that literal into '2024-03-05 00:00:00'.
        Return BLLDF.AddData(1, {Field("Title", "'" & sTitle.Replace("'", "''") & "'"),
                                 Field("DueDate", "#" & Format(New Date(2024, 3, 5), "MM\/dd\/yyyy") & "#")}, "Open Item")
    End Function

    Private Function Items() As DataTable
        ' Ordering by Nr makes Rows(0) and Rows(1) the first and second items added.
        Return BLLDF.ExecuteDataTable(1, "SELECT * FROM [Open Item] ORDER BY [Open Item].[Nr]")
    End Function

    Public Sub New()
        ' Registering in the constructor puts JetFactory under System.Data.OleDb before every
        ' test. A second call only writes the same value into the same row again.
        Jet.JetFactory.Register()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does not throw for a missing file. This matters for the INI test, which
        ' never creates the database, and for the database tests, which never write the INI file.
        File.Delete(sFile)
        File.Delete(sIniFile)
    End Sub

    <Fact>
    Public Sub InitDBOpensANewProjectFileAndCreateTableMakesTheTable()
        Assert.True(OpenNewProject())
        Assert.True(BLLDF.TableExists(1, "Open Item"))
        Assert.False(BLLDF.TableExists(1, "Meeting"))
    End Sub

    <Fact>
    Public Sub AddDataAndUpdateDataStoreTextAndDates()
        OpenNewProject()
        Assert.True(AddItem("O'Brien's task"))
        Dim row As DataRow = Items().Rows(0)
        Assert.Equal("O'Brien's task", row("Title"))
        Assert.IsType(Of Date)(row("DueDate"))
        Assert.Equal(New Date(2024, 3, 5), row("DueDate"))

        ' Fields are bound by name, not table order. Each where value carries its own operator,
        ' here " = 1" for the row just read.
        Assert.True(BLLDF.UpdateData(1, {Field("DueDate", "#12/31/2024#"), Field("Title", "'Done'")}, "Open Item", {Field("Nr", " = " & row("Nr"))}))
        row = Items().Rows(0)
        Assert.Equal("Done", row("Title"))
        Assert.Equal(New Date(2024, 12, 31), row("DueDate"))
    End Sub

    <Fact>
    Public Sub DeleteDataRemovesTheSelectedRows()
        OpenNewProject()
        AddItem("A")
        AddItem("B")
        BLLDF.DeleteData(1, "Open Item", {Field("Title", " = 'A'")})
        Dim dt As DataTable = Items()
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("B", dt.Rows(0)("Title"))
    End Sub

    <Fact>
    Public Sub ValuesFillTheParametersOfNewSql()
        OpenNewProject()
        AddItem("A")
        ' The ? markers are filled in order by the trailing values. "It's B" needs no doubled
        ' quote because it goes in as a parameter, not as SQL text.
        BLLDF.ExecuteSQL(1, "UPDATE [Open Item] SET [Title] = ? WHERE [Title] = ?", "It's B", "A")
        Dim dt As DataTable = BLLDF.ExecuteDataTable(1, "SELECT * FROM [Open Item] WHERE [Title] = ?", "It's B")
        Assert.Equal(1, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdateDataWithValidationRefusesADuplicateWithErr2()
        OpenNewProject()
        AddItem("A")
        AddItem("B")
        Dim arrField() As utField = {Field("Title", "'A'")}
        arrField(0).Validate = True
        Dim arrWhere() As utField = {Field("Nr", " = 2")}
        ' Validate on Title makes UpdateData refuse to give B (Nr 2) the title A, which Nr 1
        ' already has. The call returns False, sets Err to 2, and leaves row B as it was.
        Assert.False(BLLDF.UpdateDataWithValidation(1, arrField, "Open Item", arrWhere, "SELECT [Open Item].[Nr] FROM [Open Item] WHERE (([Open Item].[Nr]=2)) "))
        Assert.Equal(2, arrField(0).Err)
        Assert.Equal("B", Items().Rows(1)("Title"))
    End Sub

    <Fact>
    Public Sub INIManagerReadsBackWhatItSavedAndTheDefaultForAMissingKey()
        Dim profile As New fenmeTia.INIManager
        profile.INIFilename = sIniFile
        profile.SaveProfileString("General", "sMainMDB3", "C:\Projects\Main.mdb")
        Assert.Equal("C:\Projects\Main.mdb", profile.ReadProfileString("General", "sMainMDB3"))
        ' A key never saved reads back as an empty string, not as Nothing.
        Assert.Equal("", profile.ReadProfileString("General", "Missing"))
    End Sub
End Class
