' Captures once, at construction, the Windows folder, the MIVELOR.INI and MIVELOR.LIC paths inside
' it, and the currency and date settings of the current culture, and exposes each through a
' read-only property. The properties are declared without a type, so they return Object. Every
' culture is built with useUserOverride False, so the culture's defaults are read and user
' customisations in the Control Panel are ignored. Later culture changes are not reflected in an
' existing instance.
Option Explicit On
Imports System.Globalization.CultureInfo
Imports System.Data.OleDb

Public Class InitVars
    Private sGetWindowsDirectory As String = ""
    Private sGetWindowsTempDirectory As String = ""
    Private sGetProfileName As String = ""
    Private sGetLicName As String = ""
    Private sGetDecimalChar As Char = Nothing
    Private sGetThousandChar As Char = Nothing
    Private sGetDecimalDigits As String = ""
    Private sGetDateChar As Char = Nothing
    Private sGetYearInfo As String = ""
    Private sGetDateFormat As String = ""

    Public ReadOnly Property GetWindowsDirectory() 'get windows dir
        Get
            Return sGetWindowsDirectory
        End Get
    End Property

    Public ReadOnly Property GetProfileName() 'get profile name
        Get
            Return sGetProfileName
        End Get
    End Property

    Public ReadOnly Property GetLicName()
        Get
            Return sGetLicName
        End Get
    End Property

    Public ReadOnly Property GetDecimalChar() 'get decimal seperator
        Get
            Return sGetDecimalChar
        End Get
    End Property

    Public ReadOnly Property GetThousandChar() 'get thousand seperator
        Get
            Return sGetThousandChar
        End Get
    End Property

    Public ReadOnly Property GetDecimalDigits() 'get no of digits
        Get
            Return sGetDecimalDigits
        End Get
    End Property

    Public ReadOnly Property GetDateChar() 'get Date seperator
        Get
            Return sGetDateChar
        End Get
    End Property

    Public ReadOnly Property GetYearInfo() 'get year information
        Get
            Return sGetYearInfo
        End Get
    End Property


    Public ReadOnly Property GetDateFormat() 'get date format

        Get
            Return sGetDateFormat
        End Get
    End Property


    'can be used to determine what date format we are adapting in system
    Private Function GetDateInfo() As String

        Dim sCalDateFormat As String = String.Empty
        Try
            Dim dfi As System.Globalization.DateTimeFormatInfo
            Dim sDefaultDatePattern As String
            Dim sDefaultDateSeparator As String
            Dim nCurrentPos As Integer
            Dim nDateBufferLen As Integer
            Dim sOldChar As String
            Dim sChar As String
            dfi = (New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False)).DateTimeFormat
            sDefaultDatePattern = dfi.ShortDatePattern
            sDefaultDateSeparator = dfi.DateSeparator
            sOldChar = ""
            sCalDateFormat = ""
            ' Rebuilds the short date pattern with two-letter day and month, a four- or two-letter
            ' year, and "/" as the only separator. A character equal to the previous one is
            ' skipped. For example, "d.M.yyyy" with separator "." traces d→"dd", "."→"/", M→"MM",
            ' "."→"/", y→"yyyy", giving "dd/MM/yyyy". Characters that match no case are dropped.
            If sDefaultDatePattern = "" Then
                sCalDateFormat = "dd/MM/yyyy"
            Else
                For nCurrentPos = 1 To Len(sDefaultDatePattern)
                    sChar = Mid(sDefaultDatePattern, nCurrentPos, 1)
                    If sChar <> sOldChar Then
                        Select Case sChar
                            Case sDefaultDateSeparator, "/"
                                sCalDateFormat = sCalDateFormat & "/"
                            Case "M", "D", "m", "d"
                                sCalDateFormat = sCalDateFormat & sChar & sChar
                            Case "Y", "y"
                                ' The year width is decided from the whole pattern; InStr returns
                                ' a position, and Or is nonzero when either spelling is found.
                                If InStr(sDefaultDatePattern, "yyyy") Or InStr(sDefaultDatePattern, "YYYY") Then
                                    sCalDateFormat = sCalDateFormat & "yyyy"
                                Else
                                    sCalDateFormat = sCalDateFormat & "yy"
                                End If
                        End Select
                        sOldChar = sChar
                    End If
                Next

            End If
        Catch ex As Exception

        End Try
        ' If anything throws, the partly built string is returned.
        Return sCalDateFormat

    End Function

    'get yeear info of system
    Private Function fnGetYearInfo() As String
        ' The whole pattern is checked for "yyyy": "MMMM yyyy" or "yyyy. MMMM" gives "YYYY",
        ' and an empty remainder after the first space also gives "YYYY".
        Dim sYearInfo As String = New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False).DateTimeFormat.YearMonthPattern
        ' InStr is 1-based and returns 0 when there is no space, so Substring(0, full length)
        ' keeps the whole pattern. For "MMMM yyyy" it returns 5, and Substring(5, 4) gives "yyyy".
        Dim nStartCharPos As Integer = InStr(1, sYearInfo, " ")
        Dim Output As String = String.Empty
        Try
            Dim sFullPattern As String = sYearInfo
            sYearInfo = sYearInfo.Substring(nStartCharPos, (Len(sYearInfo) - nStartCharPos)).Trim
            Output = "YYYY"
            If Len(sYearInfo) > 0 Then
                If InStr(sFullPattern, "yyyy") = 0 Then
                    Output = "YY"
                End If
            End If
        Catch ex As Exception

        End Try
        Return Output
    End Function

    'constructor of initvars class, pre loading some variables
    Public Sub New()
        ' An unset Windir makes ToString throw, so the object is not created. The trailing
        ' backslash lets file names be appended, e.g. C:\Windows\MIVELOR.INI.
        Me.sGetWindowsDirectory = Environment.GetEnvironmentVariable("Windir").ToString & "\"
        ' Both files are expected directly in the Windows folder; INIManager.GetWindowsMivelorIni
        ' uses this profile path as its fallback.
        Me.sGetProfileName = Me.sGetWindowsDirectory & "MIVELOR.INI"
        Me.sGetLicName = Me.sGetWindowsDirectory & "MIVELOR.LIC"
        ' CChar keeps only the first character of each separator string, so a longer separator is
        ' shortened to one character.
        Me.sGetDecimalChar = CChar(New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False).NumberFormat.CurrencyDecimalSeparator)
        Me.sGetThousandChar = CChar(New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False).NumberFormat.CurrencyGroupSeparator)
        ' The digit count is stored as text, e.g. "2".
        Me.sGetDecimalDigits = (New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False).NumberFormat.CurrencyDecimalDigits).ToString
        Me.sGetDateChar = CChar(New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False).DateTimeFormat.DateSeparator)
        ' Both helpers read the culture themselves and use no field set above.
        Me.sGetYearInfo = fnGetYearInfo()
        Me.sGetDateFormat = GetDateInfo()
    End Sub
End Class
