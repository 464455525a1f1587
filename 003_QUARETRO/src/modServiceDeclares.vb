' Holds the constants and module-level variables shared across the application: titles,
' number-format defaults, connection settings, the late-bound BLLDF data object, language file
' paths, session identifiers and the report arrays. Report code reads BLLDF, g_sAppTitle and
' sReportVars from here, and BLLDF must be assigned before a report Sub runs, since those Subs
' call it directly.
Option Strict Off
Option Explicit On
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports inntactDeclares
''' <summary>
''' With no access modifier the module is Friend, so its members need no qualification anywhere in
''' the project and exist once for the whole process.
''' </summary>
Module modServiceDeclares
#Region "Public variables declaration for shared use by forms"
    Public Const APP_REAL_TITLE = "Alpha Project Workbench.net"
    Public Const APP_NET_TITLE = "v1.0 Network"
    Public Const APP_BASIC_TITLE = "v1.0"
    Public Const APP_SIGN = "NTSRV"
    Public Const SupervisorName As String = "Supervisor"
    Public Const SupervisorCode As String = "Superv"
    Public g_sBLMSK As String

    ''' <summary>
    ''' Two sentinel dates: the first is day zero of the OLE Automation date scale, and the second
    ''' equals Date.MinValue, the value any unassigned Date holds.
    ''' </summary>
    Public Const NULLDATE1 As Date = #12/30/1899#
    Public Const NULLDATE2 As Date = #1/1/0001#
    ''' <summary>
    ''' Number-format defaults that hold until other code assigns new values.
    ''' </summary>
    Public g_sDecimalChar As String = "."
    Public g_sThousandChar As String = ","
    Public g_nDecimalDigits As Integer = 2
    Public g_bGL1ModOK As Boolean = True
    Public Const NUM_TABLES_MAIN As Integer = 2
    Public Const NUM_TABLES_ML As Integer = 30
    Public Const NUM_MODULE As Integer = 21
    Public Const NUM_REPORT_VARS As Integer = 123
    ''' <summary>
    ''' Being a Const, this is fixed at compile time and cannot be switched at run time.
    ''' </summary>
    Public Const g_bTrial As Boolean = True

    ' For connection
    Public g_sUserName, g_sPassword As String
    Public g_sServer As String
    Public g_sLoginName As String
    Public g_bWindowsAuthentication As Boolean

    Public g_sTempFilename As String
    Public g_bStatistics As Boolean
    Public bShowcombo As Boolean
    Public g_oSQLServer As SQLDMO.SQLServer
    Public g_oSQLApplication As SQLDMO.Application
    Public Factory As Integer
    Public g_nDatabaseType As Integer  ' save the Backend database type

    ''' <summary>
    ''' Declared As Object, so with Option Strict Off, calls such as ExecuteDataTable are bound at
    ''' run time. A wrong member name or argument fails only when the call runs, and a call made
    ''' while the object is unassigned raises a NullReferenceException.
    ''' </summary>
    Public BLLDF As Object
    Public BLLDF1 As Object
    ''' <summary>
    ''' These three helpers are created once, when the module is first used, and every caller shares
    ''' them.
    ''' </summary>
    Public F As fenmeTia.Formats = New fenmeTia.Formats
    Public iniVars As fenmeTia.InitVars = New fenmeTia.InitVars
    Public profile As fenmeTia.INIManager = New fenmeTia.INIManager

    ''' <summary>
    ''' These arrays stay Nothing until assigned, so reading their length beforehand throws.
    ''' </summary>
    Public arrField As innGlobal.utField()
    Public arrWhere As innGlobal.utField()
    Public arrOrder As innGlobal.utField()
    Public arrGrdCol As innGlobal.GridColumns()
    Public nGrdCols As Integer

    Public Const nBase As Integer = 500
    Public Const nBase2 As Integer = 600
    Public Const nBase3 As Integer = 700
    Public Const nBase4 As Integer = 1000

    Public bLoading As Boolean
    Public g_bLngFileOK As Boolean
    Public g_sMessLngFile As String
    Public g_sFrmLngFile As String
    Public g_sRepLngFile As String
    Public g_nLanguage As String
    Public g_sAppTitle As String
    Public g_bNetFlag As Boolean
    Public g_sCompanyCatalog As String
    Public g_sInntactCatalog As String
    ''' <summary>
    ''' Unlike the other strings here, which start as Nothing, this one starts empty, so its Length
    ''' can be read before any assignment.
    ''' </summary>
    Public g_sFilterDef As String = String.Empty
    Public g_lUserNr As Long
    Public g_lTempUserNr As Long
    Public g_lCompanyNr As Long
    Public g_lSelectedCompanyNr As Long
    Public g_sCompanyName As String ' active company name
    Public g_sCompanyNameT As String ' temp company name
    Public g_sPathT As String
    Public g_bCancel As Boolean
    Public g_sCompanyCurrency As String
    Public g_sDBUser As String
    Public g_sTempDBUser As String
    Public g_nListPage As Integer
    Public g_sWindowsDirectory As String
    Public g_sWindowsTempDirectory As String   ' windows temp directory
    Public g_sAppRootName As String ' root name of application program

    Public g_sProfileName As String ' name of profile in use
    Public g_sDateFormat As String ' active date format - session
    Public g_sYearFormat As String ' active Year format - session
    Public g_sDateChar As String
    Public g_sErrFileName As String
    Public g_sAppPath As String ' application path
    Public g_sLICName As String
    Public g_bSQLReady As String
    Public g_sLNGPath As String
    Public g_nLangNr As Integer
    Public g_sDateFromTool As String

    ' true when user wants to add rather than modify (for records and lines)
    Public bAdding As Boolean

    ' tracks when the forms are loaded
    Public g_bInitFlag As Boolean

    ''' <summary>
    ''' Report Subs call LoadReportArrays and then read this array by row at column 1, for example
    ''' row 117 for the version list title.
    ''' </summary>
    Public sReportVars(,) As String
    Public sReportOrigVars() As String
    Public nReportPtrs() As Long
    Public CompanyVars(,) As String ' this array will keep Company Context information

    Public bFileCopyOnly As Boolean


#End Region

End Module
