Imports System.Globalization
Imports System.Threading
Imports fenmeTia
Imports Xunit

Public Class FormatsTests
    Private ReadOnly F As New Formats

    <Fact>
    Public Sub GetFilenameAndGetPathSplitAtTheLastBackslash()
        Assert.Equal("a.txt", F.GetFilename("C:\dir\sub\a.txt"))
        ' The path keeps its trailing backslash. A name with no backslash gives an empty path and
        ' comes back whole as the file name.
        Assert.Equal("C:\dir\sub\", F.GetPath("C:\dir\sub\a.txt"))
        Assert.Equal("a.txt", F.GetFilename("a.txt"))
        Assert.Equal("", F.GetPath("a.txt"))
    End Sub

    <Fact>
    Public Sub CheckForQuoteDoublesSingleQuotes()
        Assert.Equal("it''s ''x''", F.CheckForQuote("it's 'x'"))
    End Sub

    <Fact>
    Public Sub StripLFFamilyRemovesLineFeeds()
        Dim s As String = "a" & vbCrLf & "b" & vbLf & "c"
        ' StripLF and StripLF1 drop each line feed and keep the carriage return. StripLF2 turns
        ' the CR LF pair into one space and drops the lone LF, giving "a bc".
        Assert.Equal("a" & vbCr & "bc", F.StripLF(s))
        Assert.Equal("a" & vbCr & "bc", F.StripLF1(s))
        Assert.Equal("a bc", F.StripLF2(s))
        Assert.Equal("abc", F.StripLF1("abc"))
    End Sub

    <Fact>
    Public Sub GetPassCharsScramblesAndRestores()
        Dim sStored As String = F.GetPassChars("Secret1", True)
        ' The stored form must differ from the input, and passing False turns it back into the
        ' original.
        Assert.NotEqual("Secret1", sStored)
        Assert.Equal("Secret1", F.GetPassChars(sStored, False))
    End Sub
End Class

Public Class InitVarsTests
    <Fact>
    Public Sub ProfileNameComesFromWindir()
        Dim sOld As String = Environment.GetEnvironmentVariable("Windir")
        Try
            ' GetProfileName puts MIVELOR.INI in the Windir folder. The Finally restores the
            ' variable so later tests see the machine's own value.
            Environment.SetEnvironmentVariable("Windir", "C:\WinTest")
            Dim v As New InitVars
            Assert.Equal("C:\WinTest\MIVELOR.INI", v.GetProfileName)
        Finally
            Environment.SetEnvironmentVariable("Windir", sOld)
        End Try
    End Sub

    <Fact>
    Public Sub DateFormatIsBuiltFromTheCulture()
        Dim oldCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Dim sOld As String = Environment.GetEnvironmentVariable("Windir")
        Try
            Environment.SetEnvironmentVariable("Windir", "C:\WinTest")
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Assert.Equal("MM/dd/yyyy", New InitVars().GetDateFormat)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            ' The separator comes out as "/" for de-DE too, whose own short date uses dots; only
            ' the order of day and month follows the culture.
            Assert.Equal("dd/MM/yyyy", New InitVars().GetDateFormat)
        Finally
            Thread.CurrentThread.CurrentCulture = oldCulture
            Environment.SetEnvironmentVariable("Windir", sOld)
        End Try
    End Sub
End Class
