' Reads and writes Windows INI settings through the ANSI profile-string functions in kernel32, and
' locates the application's mivelor.ini. Each read and write method picks its target file the same
' way: an empty Filename argument falls back to the INIFilename property, so callers either set
' that property once or pass a path each time. Reads fill a buffer of MaxStringLength spaces, call
' the API, then cut the buffer to the returned length. GetWindowsMivelorIni builds a candidate
' path from the Documents and Windows folders, may set INIFilename along the way, and otherwise
' falls back to the profile path held by InitVars.
Option Explicit On

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.AccessControl

Public Class INIManager

    ''' <summary>
    ''' Passing Nothing as lpKeyName deletes the whole section, and Nothing as lpString deletes the
    ''' key; a nonzero result means the write succeeded.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
        (ByVal lpApplicationName As String, _
        ByVal lpKeyName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) As Int32


    ''' <summary>
    ''' Returns the number of characters copied, not counting the terminating null. A value longer
    ''' than nSize is cut and the count is nSize - 1, so with MaxStringLength 2048 at most 2047
    ''' characters come back. For an absent key, lpDefault is copied instead.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
        (ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As String, _
        ByVal nSize As Int32, _
        ByVal lpFileName As String) As Int32


    ''' <summary>
    ''' Target file for every method called with an empty Filename; GetWindowsMivelorIni may
    ''' overwrite it.
    ''' </summary>
    Private propFileName As String
    Private propSection As String
    Private propKeyName As String
    ''' <summary>
    ''' Str(0) gives " 0" and LTrim makes it "0", so a missing key is read back as 0.
    ''' </summary>
    Private DefaultInteger As Long = 0L
    Private MaxStringLength As Integer = 2048
    Private DefaultString As String = ""

    Public Property INIFilename() As String
        ' read Win INI file name
        Get
            Return propFileName
        End Get
        Set(ByVal Value As String)
            ' set Win INI file name
            propFileName = Value
        End Set
    End Property

    Public Sub New()
        Err.Clear()
    End Sub

    ' ==================================================================================
    Public Sub SaveProfileString(ByVal Section As String, ByVal KeyName As String, ByVal _
                                  Text As String, Optional ByVal Filename As String = "")
        Dim iError As Int32
        Dim sWhatINIFile As String
        Dim sWhatSection As String
        Dim sWhatSetting As String
        Dim sWhatValue As String

        ' The API's success flag goes into iError and is not returned, and exceptions are caught
        ' and dropped, so the caller gets no signal either way.
        Try
            ' VB compares Nothing equal to "", so either one selects the INIFilename property.
            If Filename = "" Then
                sWhatINIFile = propFileName
            Else
                sWhatINIFile = Filename
            End If
            sWhatSection = Section
            sWhatSetting = KeyName
            sWhatValue = Text
            iError = WritePrivateProfileString(sWhatSection, sWhatSetting, sWhatValue, sWhatINIFile)
            Err.Clear()
        Catch ex As Exception
        End Try
    End Sub


    ' ==================================================================================
    Public Sub SaveProfileInt(ByVal Section As String, ByVal KeyName As String, ByVal _
                              intVal As Integer, Optional ByVal Filename As String = "")
        Dim iError As Int32
        Dim sWhatINIFile As String
        Dim sWhatSection As String
        Dim sWhatSetting As String
        Dim sWhatValue As String


        Try
            If Filename = "" Then
                sWhatINIFile = propFileName
            Else
                sWhatINIFile = Filename
            End If
            sWhatSection = Section
            sWhatSetting = KeyName
            ' Str puts a leading space before non-negative numbers, which LTrim removes: 42
            ' becomes " 42" and then "42", while -7 stays "-7".
            sWhatValue = LTrim(Str(intVal))
            iError = WritePrivateProfileString(sWhatSection, sWhatSetting, sWhatValue, sWhatINIFile)
            Err.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ' ==================================================================================
    Public Function ReadProfileInt(ByVal Section As String, ByVal KeyName As String, _
                          Optional ByVal Filename As String = "") As Integer
        ' read INI file integer routine, can be called successively without error trap
        Dim iRetLen As String
        Dim sRetVal As String
        Dim sWhatINIFile As String
        Dim sWhatSection As String
        Dim sWhatSetting As String
        Dim sWhatDefault As String
        Dim nRetVal As Integer

        Try
            sRetVal = Space(MaxStringLength)

            If Filename = "" Then
                sWhatINIFile = propFileName
            Else
                sWhatINIFile = Filename
            End If
            sWhatSection = Section
            sWhatSetting = KeyName
            sWhatDefault = LTrim(Str(DefaultInteger))
            iRetLen = GetPrivateProfileString(sWhatSection, sWhatSetting, sWhatDefault, _
                                   sRetVal, Len(sRetVal), sWhatINIFile)

            ' A missing key still returns 1 here, because the default "0" is copied. Val reads the
            ' leading number and ignores the rest, so "42abc" gives 42 and "abc" gives 0. CInt
            ' rounds to even, so "2.5" gives 2. A value beyond Integer range throws and is caught,
            ' and the function then returns 0, the same as a stored 0.
            If iRetLen > 0 Then
                sRetVal = Left(sRetVal, iRetLen)
                nRetVal = CInt(Val(sRetVal))
            End If
            Err.Clear()
        Catch ex As Exception
        End Try
        Return nRetVal
    End Function

    Public Function ReadProfileString(ByVal Section As String, ByVal KeyName As String, _
                                  Optional ByVal Filename As String = "") As String
        ' read INI file string routine, can be called successively without error trap
        Dim sRetVal As String = String.Empty
        Dim sWhatINIFile As String
        Dim sWhatSection As String
        Dim sWhatSetting As String
        Dim iRetLen As Long
        Try

            sRetVal = Space(MaxStringLength)
            If Filename = "" Then
                sWhatINIFile = propFileName
            Else
                sWhatINIFile = Filename
            End If
            sWhatSection = Section
            sWhatSetting = KeyName
            ' A missing key copies the empty DefaultString and returns 0, which selects the
            ' empty-string branch below.
            iRetLen = GetPrivateProfileString(sWhatSection, sWhatSetting, DefaultString, _
                                   sRetVal, sRetVal.Length, sWhatINIFile)
            If iRetLen > 0 Then
                sRetVal = Left(sRetVal, iRetLen)
            Else
                sRetVal = ""
            End If
        Catch ex As Exception
        End Try
        ' Trim also runs after a caught exception, so a buffer still full of spaces comes back as
        ' "". Stored values lose their outer spaces as well: "  abc " becomes "abc".
        ReadProfileString = Trim(sRetVal)
        Err.Clear()

    End Function

    ''' <summary>
    ''' Same lookup as ReadProfileString, but the path is the first and required argument; passing
    ''' "" still falls back to INIFilename.
    ''' </summary>
    Public Function ReadProfileString1(ByVal Filename As String, ByVal Section As String, ByVal KeyName As String) As String
        ' read INI file string routine, can be called successively without error trap
        Dim sRetVal As String = String.Empty
        Dim sWhatINIFile As String
        Dim sWhatSection As String
        Dim sWhatSetting As String
        Dim iRetLen As Long

        Try
            sRetVal = Space(MaxStringLength)
            If Filename = "" Then
                sWhatINIFile = propFileName
            Else
                sWhatINIFile = Filename
            End If
            sWhatSection = Section
            sWhatSetting = KeyName
            iRetLen = GetPrivateProfileString(sWhatSection, sWhatSetting, DefaultString, _
                                   sRetVal, sRetVal.Length, sWhatINIFile)
            If iRetLen > 0 Then
                sRetVal = Left(sRetVal, iRetLen)
            Else
                sRetVal = ""
            End If
        Catch ex As Exception
        End Try
        ReadProfileString1 = Trim(sRetVal)
        Err.Clear()

    End Function

    ''' <summary>
    ''' Looks for mivelor.ini in a folder named like the Windows folder, beside Documents:
    ''' C:\Users\&lt;user&gt;\Documents with Windir C:\Windows gives
    ''' C:\Users\&lt;user&gt;\Windows\mivelor.ini if that folder exists, else the InitVars
    ''' profile. Returns Object.
    ''' </summary>
    Public Function GetWindowsMivelorIni()

        Dim mivelorIniFile As String = String.Empty
        Dim strResult As String = String.Empty
        Dim winDir As String = String.Empty
        Dim firstChar As String = String.Empty
        Dim ptr As Integer
        Dim sTemp As String = String.Empty
        Dim sProfileFolder As String = String.Empty

        ' Created before the Try, so an exception thrown by the InitVars constructor reaches the
        ' caller instead of the Beep handler.
        Dim objInitVars As New InitVars

        Try
            'get path to the user's personal documents folder
            strResult = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If strResult <> String.Empty Then
                'trim off last \
                strResult = strResult.Substring(0, strResult.LastIndexOf("\"))
                sProfileFolder = strResult.Trim

                'reference folder name
                If Right(strResult, 1) <> "\" Then
                    strResult += "\"
                End If

                'reference to the windows dir eg: C:\Windows
                winDir = Environment.GetEnvironmentVariable("winDir").Trim
                If winDir <> String.Empty Then
                    'find out primary drive, like C, which contains windows folder
                    firstChar = Left(winDir, 1)
                    ptr = winDir.LastIndexOf("\") 'return position of last occurance of "\"
                    winDir = Right(winDir, winDir.Length - (ptr + 1)).Trim
                    strResult += winDir

                    If Directory.Exists(strResult) Then
                        strResult += "\mivelor.ini"
                        mivelorIniFile = strResult.Trim
                    Else
                        ' Only a candidate starting with \\, as when Documents lies on a network
                        ' share, gets the rebuilt local path; any other missing folder uses the
                        ' InitVars profile.
                        If strResult.Substring(0, 2) = "\\" Then 'check windows share drive type, exisiting drive will not give path for // folder type eg "\\c" 
                            'put drive letter in buffer
                            ptr = sProfileFolder.LastIndexOf("\") 'return position of last occurance of "\"
                            sProfileFolder = Right(sProfileFolder, sProfileFolder.Length - (ptr + 1)).Trim
                            strResult = "C:\users\" & sProfileFolder & "\" & winDir & "\mivelor.ini"
                            mivelorIniFile = strResult.Trim
                            ' Sets INIFilename so that the read below, called without a Filename,
                            ' probes this candidate. The property keeps this value after the
                            ' method returns, even when the fallback is chosen.
                            propFileName = mivelorIniFile

                            'ensure windows share path contains mivelor.ini file
                            'trap for windows share drive type - no midas or mivelor files - should never open...check windows share drive
                            strResult = Trim(ReadProfileString("General", "sMainMDB3", ""))
                            ' An empty sMainMDB3 under [General] (which is also what a missing
                            ' file yields) switches to the InitVars profile.
                            If strResult = "" Then
                                mivelorIniFile = objInitVars.GetProfileName.ToString
                            End If

                        Else
                            mivelorIniFile = objInitVars.GetProfileName.ToString
                        End If
                    End If
                End If

            Else
                mivelorIniFile = objInitVars.GetProfileName.ToString
            End If

        Catch ex As Exception
            ' On an exception the method beeps and returns whatever path was set so far, possibly
            ' an empty string.
            Beep()
        End Try

        Return mivelorIniFile.Trim
    End Function

End Class
