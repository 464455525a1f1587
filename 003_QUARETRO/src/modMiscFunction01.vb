Imports inntact
Imports inntact.inntactDeclares
Imports inntact.inntactBusinessLogic.Queue
Imports inntact.inntactBusinessLogic.BLLAccessPK
Imports inntact.inntactBusinessLogic.BLLAccessFK
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports Microsoft.Win32
Imports System.IO
''' <summary>
''' Shared helper routines for a Windows Forms application, most of which run one SQL query through
''' BLLDF.ExecuteDataTable and read the first row of the resulting DataView. Writes go through the
''' module-level arrays arrField and arrWhere, which BLLDF.AddData, UpdateData,
''' UpdateDataWithValidation and DeleteData consume. Every writer rebuilds these arrays before its
''' call, so two writers must not interleave. Per-user settings live in columns of the Employees row
''' whose Nr is frmMain.EmpMainNr; SaveSortINI and GetSortINI pair up, as do SaveGrdWidth and
''' GetGrdWidth. The rest covers currency rounding, work-week numbering, document copying, clipboard
''' pasting into grids and amount formatting. Many routines swallow errors through On Error Resume
''' Next or an empty Catch and return an empty string or a default instead.
''' </summary>
Module modMiscFunction01
    ''' <summary>
    ''' Hands the path to the Windows shell with the "open" verb, so the file opens in whatever
    ''' program is registered for its type. There is no error handling, so a missing file or an
    ''' unregistered type raises to the caller.
    ''' </summary>
    Public Sub OpenDocument(ByVal sDocPathFile As String)
        Dim p As New System.Diagnostics.Process
        With p.StartInfo
            .FileName = sDocPathFile
            .UseShellExecute = True
            .Verb = "open"
        End With
        p.Start()
    End Sub
    ''' <summary>
    ''' Late-bound date picker for any control with a Text property. The current text is handed to
    ''' frmDate through the global g_sDateFromTool, and whatever frmDate leaves in that global after
    ''' its modal dialog is copied back.
    ''' </summary>
    Public Sub DateLookup(ByVal sender As Object)

        g_sDateFromTool = sender.text
        frmDate.ShowDialog()

        ' Assigns Text only when the value changed, so an unchanged date does not raise the
        ' control's TextChanged handlers.
        If Not sender.Text = g_sDateFromTool Then
            sender.Text = g_sDateFromTool
        End If

        ' Disposing the default instance means the next lookup gets a fresh frmDate rather than
        ' one holding the previous state.
        frmDate.Dispose()
        sender.Focus()

    End Sub
    ''' <summary>
    ''' Same round trip as DateLookup but reads and writes the control's Value property, and does
    ''' not return focus to the control afterwards.
    ''' </summary>
    Public Sub DateLookupValue(ByVal sender As Object)

        g_sDateFromTool = sender.value
        frmDate.ShowDialog()

        If Not sender.value = g_sDateFromTool Then
            sender.value = g_sDateFromTool
        End If

        frmDate.Dispose()

    End Sub
    ''' <summary>
    ''' Looks up Agrname in MLA003 for the numeric group number. It returns an empty string when no
    ''' row matches, and also when the query fails, because errors are skipped.
    ''' </summary>
    Public Function GetGroupName(ByVal lAdrgrp As Long) As String
        Dim sMessage As String = ""
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT [MLA003].* FROM [MLA003] WHERE (([MLA003].[Agrnum]=" & lAdrgrp & ")) "


        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If DataView1.Count > 0 Then
            sMessage = DataView1.Item(0).Item("Agrname").ToString
        End If

        Return sMessage

    End Function
    ''' <summary>
    ''' Returns the numeric Format of a currency code from Currencies, converted with Val. An empty
    ''' code, a missing row or a failed query leaves the function's default of 0.
    ''' </summary>
    Public Function ReturnFormat(ByVal sWhatCode As String) As Long
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        ' An empty code skips the query entirely, so the result stays 0.
        If Not sWhatCode = "" Then
            sSql = "SELECT [Currencies].[Format] FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
            DataView1 = BLLDF.ExecuteDataTable(0, sSql).DefaultView

            If DataView1.Count > 0 Then
                ReturnFormat = Val(DataView1.Item(0).Item("Format").ToString)
            End If

        End If

    End Function
    ''' <summary>
    ''' Rounds a number using the Decimal Digits and Rounding settings stored in the Currency
    ''' Formats row whose Nr is the given format, typically a value from ReturnFormat. The actual
    ''' arithmetic is done by ReturnRoundVal.
    ''' </summary>
    Public Function ReturnRoundedNum1(ByVal dWhatNum As Double, ByVal lWhatformat As Long) As Double
        Dim bUseformat As Boolean
        Dim sSql As String
        Dim DataView1 As DataView
        Dim nPlaces, nHowRound As Integer

        On Error Resume Next

        sSql = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "
        DataView1 = BLLDF.ExecuteDataTable(0, sSql).DefaultView

        ' With no matching format row, it falls back to the global g_nDecimalDigits and rounding
        ' option 1, which is two-decimal rounding unless ReturnRoundVal remaps it.
        If DataView1.Count > 0 Then
            bUseformat = True
            nPlaces = Val(DataView1.Item(0).Item("Decimal Digits").ToString)
            nHowRound = Val(DataView1.Item(0).Item("Rounding").ToString)
        Else
            bUseformat = True
            nPlaces = g_nDecimalDigits
            nHowRound = 1
        End If

        If bUseformat = True Then
            ReturnRoundedNum1 = ReturnRoundVal(dWhatNum, nHowRound, nPlaces)
        Else
            ReturnRoundedNum1 = ReturnRoundVal(dWhatNum, nHowRound, g_nDecimalDigits)
        End If

    End Function
    ''' <summary>
    ''' Rounds only the fractional part of the absolute value, then restores the integer part and
    ''' the sign. Option 0 rounds to 0.05, 1 to hundredths, 2 to tenths, 3 to a whole number and 4
    ''' to nPlaces digits. Any other option leaves the fraction unrounded.
    ''' </summary>
    Public Function ReturnRoundVal(ByVal dWhatNum As Double, ByVal nWhatOption As Integer, ByVal nPlaces As Integer) As Double
        'FUNCTION-PROCEDURE
        Dim dDecPart As Double
        Dim dIntPart As Double
        Dim iTotSign As Integer
        Dim nNewOption As Integer

        On Error Resume Next

        ' More than six places is capped at six before the 10 ^ nPlaces arithmetic of option 4.
        If nPlaces > 6 Then
            nPlaces = 6
        End If

        '1 decimal places
        '2 decimal places
        '0 no decimal places
        '3 dont
        nNewOption = nWhatOption
        ' The option is adjusted to fit the place count. Zero places forces whole numbers (option
        ' 3), and one place turns options 0 and 1 into tenths (option 2). More than two places
        ' turns hundredths into nPlaces-digit rounding (4), so nPlaces 3 with option 1 keeps three
        ' digits. Exactly two places keeps the option as given.
        If nPlaces = 0 Then
            If nNewOption < 3 Then
                nNewOption = 3
            End If

        ElseIf nPlaces = 1 Then
            If nNewOption < 2 Then
                nNewOption = 2
            End If
        ElseIf nPlaces > 2 Then
            If nNewOption = 1 Then
                nNewOption = 4
            End If
        End If

        ' Math.Sign gives 0 for zero, and it is set to 1 so the final multiplication behaves as
        ' for a positive number.
        iTotSign = Math.Sign(dWhatNum)
        If iTotSign = 0 Then iTotSign = 1
        ' The work is done on the absolute value, so negatives round symmetrically: -2.346 with
        ' option 1 becomes 2 + 0.35, then times -1, which is -2.35.
        dIntPart = Int(Math.Abs(dWhatNum))
        dDecPart = (Math.Abs(dWhatNum)) - dIntPart

        ' Each case computes Int(fraction × scale + 0.49999999999) / scale. Because the offset is
        ' just under one half, an exact half rounds toward zero. With option 1, a fraction of
        ' 0.125 gives Int(12.5 + 0.49999999999) = 12, which is 0.12. A fraction of 0.346 gives
        ' Int(35.09…) = 35, which is 0.35.
        Select Case nNewOption
            Case 0
                ' Scale 20 rounds to twentieths. A fraction of 0.37 gives Int(7.4 + 0.49999999999)
                ' = 7, and 7 / 20 = 0.35.
                dDecPart = Int((dDecPart * 20) + 0.49999999999) / 20
            Case 1
                dDecPart = Int((dDecPart * 100) + 0.49999999999) / 100
            Case 2
                dDecPart = Int((dDecPart * 10) + 0.49999999999) / 10
            Case 3
                ' With no scale, a fraction of 0.6 becomes 1 and is carried into the integer part
                ' when added back, while 0.5 becomes 0.
                dDecPart = Int(dDecPart + 0.49999999999)
            Case 4
                dDecPart = Int((dDecPart * 10 ^ nPlaces) + 0.49999999999) / 10 ^ nPlaces
        End Select

        ReturnRoundVal = (dIntPart + dDecPart) * iTotSign

    End Function
    ''' <summary>
    ''' Returns a two-digit week number in which week 1 starts on the Monday that GetFirstMonday
    ''' gives for the year. A date before that Monday counts in the previous year's last week, and a
    ''' date on or after next year's first Monday is week 1. The year is worked out as well, but
    ''' only the week text is returned.
    ''' </summary>
    Public Function GetWorkWeek(ByVal dtWhat As Date) As String
        Dim dtSeconddate As Date
        Dim lDiffdays As Long = Nothing
        Dim dDiffNum As Double
        Dim nHalfyear As Integer
        Dim nYear As Integer
        Dim nWeek As Integer
        Dim nTempWeek As Integer

        On Error Resume Next

        'get year of the what
        nYear = Year(dtWhat)

        'get week nr then
        'get first monday of the what year
        'get first monday of the year after the what year
        'get differene of second monday by dtwhat
        dtSeconddate = GetFirstMonday(nYear + 1)
        ' ToOADate includes the time of day, and the difference is rounded. A moment within half a
        ' day before next year's first Monday therefore rounds to 0 and is already treated as week
        ' 1.
        dDiffNum = Math.Round(dtWhat.ToOADate - dtSeconddate.ToOADate)

        ' Any date on or after next year's first Monday is week 1.
        If dDiffNum >= 0 Then
            'then put next year and week 1
            nYear = nYear + 1
            nWeek = 1
            nTempWeek = nYear
        Else
            'else get differene of what first monday of actual year by dtwhat
            dtSeconddate = GetFirstMonday(nYear)
            dDiffNum = Math.Round(dtWhat.ToOADate - dtSeconddate.ToOADate)

            ' The date falls before this year's first Monday, so weeks are counted from the
            ' previous year's first Monday instead.
            If dDiffNum < 0 Then
                'if negative put previous year
                nYear = nYear - 1
                dtSeconddate = GetFirstMonday(nYear)
            End If
            'put appropiate weeek
            'get the week number
            nHalfyear = (DateDiff("d", dtSeconddate, dtWhat) \ 7) + 1
            nWeek = nHalfyear
            nTempWeek = nYear
        End If

        ' The format "00" pads to two digits, so week 2 becomes "02".
        GetWorkWeek = Format(nWeek, "00")

    End Function
    ''' <summary>
    ''' Returns the Monday of the week that contains January 4 of the given year, which can fall in
    ''' the last days of the previous December.
    ''' </summary>
    Public Function GetFirstMonday(ByVal iWhatYear As Integer) As Date
        Dim dtFirstSeconddate As Date
        Dim iWeekDay As Integer

        On Error Resume Next

        ' Weekday with vbMonday numbers Monday as 1 through Sunday as 7. Going back (iWeekDay - 1)
        ' days therefore always lands on a Monday.
        dtFirstSeconddate = DateSerial(iWhatYear, 1, 4)
        iWeekDay = Weekday(dtFirstSeconddate, vbMonday)

        Select Case iWeekDay
            Case 1
            Case Else
                ' For example, when January 4 is a Thursday (4), the date moves back 3 days to
                ' January 1. When it is a Sunday (7), it moves back 6 days to December 29 of the
                ' previous year.
                dtFirstSeconddate = DateAdd("d", ((iWeekDay * -1) + 1), dtFirstSeconddate)
        End Select

        GetFirstMonday = dtFirstSeconddate

    End Function
    ''' <summary>
    ''' Searches the first column of the global sReportVars table for sWhatLabel. nIndex 0 returns
    ''' the matching label itself, and any other value returns the second column of that row. With
    ''' no match, or an error during the scan, the result is an empty string.
    ''' </summary>
    Public Function ShowReportLabels(ByVal sWhatLabel As String, ByVal nIndex As Integer) As String
        Dim nIndx As Integer
        Dim nCnt As Long
        Dim sWhat As String

        ShowReportLabels = String.Empty
        Try
            nCnt = 123
            sWhat = sWhatLabel
            ' The scan covers rows 0 through 123 and stops at the first match, so if a label
            ' appears twice only its first row counts.
            For nIndx = 0 To nCnt
                If sReportVars(nIndx, 0) = sWhat Then
                    If nIndex = 0 Then
                        ShowReportLabels = sReportVars(nIndx, 0)
                        Exit For
                    Else
                        ShowReportLabels = sReportVars(nIndx, 1)
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Fills the global CompanyVars as a 10×2 table. Column 0 holds the report variable names and
    ''' column 1 the database column names paired with them. Only rows 0 to 7 have an entry in
    ''' column 1.
    ''' </summary>
    Public Sub LoadReportArrays()
        CompanyVars = New String(9, 1) {}
        CompanyVars(0, 0) = "Co_Name"
        CompanyVars(1, 0) = "Co_Add_1"
        CompanyVars(2, 0) = "Co_Add_2"
        CompanyVars(3, 0) = "Co_Add_3"
        CompanyVars(4, 0) = "Co_Add_4"
        CompanyVars(5, 0) = "Co_Zip_Code"
        CompanyVars(6, 0) = "Co_Place"
        CompanyVars(7, 0) = "Co_Country"
        CompanyVars(8, 0) = "Co_Country_Name"
        CompanyVars(9, 0) = "Co_Currency"
        CompanyVars(0, 1) = "Cpyname"
        CompanyVars(1, 1) = "Cpyaddr1"
        CompanyVars(2, 1) = "Cpyaddr2"
        CompanyVars(3, 1) = "Cpyaddr3"
        CompanyVars(4, 1) = "Cpyaddr4"
        CompanyVars(5, 1) = "Cpyzipc"
        CompanyVars(6, 1) = "Cpyplace"
        CompanyVars(7, 1) = "Cpycount"
    End Sub
    ''' <summary>
    ''' Builds a unique .mdb path in the application folder and copies the template Temp.mdb there,
    ''' returning the new path. The system temp-file call is used only to obtain a unique name; the
    ''' file it creates is deleted at once, and only the name from F.GetFilename is kept.
    ''' </summary>
    Public Function GetTemporaryFilename() As String
        Dim sTemp As String = String.Empty

        Dim sTempFile As String = String.Empty
        Dim sPathtemp As String = String.Empty

        Try
            sTempFile = My.Computer.FileSystem.GetTempFileName
            Kill(sTempFile)
            sTempFile = F.GetFilename(sTempFile)

            sTempFile = sTempFile & ".mdb"
            sTemp = sTemp & g_sAppPath & sTempFile
            sPathtemp = sPathtemp & g_sAppPath & "Temp.mdb"
            ' Kill removes any existing file at the target so File.Copy, which does not overwrite,
            ' can succeed. When the target does not exist yet, Kill raises instead, and the
            ' handler below then performs the copy.
            Kill(sTemp)

            File.Copy(sPathtemp, sTemp)
        Catch ex As Exception
            ' For error 53 the copy is retried in the handler. Any other error returns 1, which
            ' the String return type turns into "1".
            If Err.Number = 53 Then
                File.Copy(sPathtemp, sTemp)
            Else
                Return 1
            End If

        End Try

        Return sTemp

    End Function
    ''' <summary>
    ''' Stores the widths of a late-bound grid's columns as one semicolon-separated string in the
    ''' profile. For example, widths 100, 80 and 120 are saved as "100;80;120" under the GridWidths
    ''' key "&lt;sName&gt;_&lt;grid name&gt;".
    ''' </summary>
    Public Sub SaveGridWidth(ByVal sName As String, ByVal obj As Object)
        Dim i As Integer
        Dim sSave As String = ""
        Dim sWidth As String = ""

        On Error Resume Next

        For i = 0 To obj.columns.count - 1
            If sSave <> "" Then sSave = sSave & ";"
            sSave = sSave & obj.columns.item(i).Width.ToString
        Next i
        ' The key combines the caller's name with the grid's own Name, so two grids on one form
        ' keep separate entries.
        profile.SaveProfileString("GridWidths", "" & sName & "_" & obj.Name, sSave)
    End Sub
    ''' <summary>
    ''' Shows the main form's print dialog with new default page and printer settings, then disposes
    ''' the dialog.
    ''' </summary>
    Public Function SetupPrinter() As Boolean
        On Error Resume Next

        frmMain.dlg1.AllowPrinter = True
        ' Fresh settings objects are assigned each time, so choices from a previous call are not
        ' carried over.
        frmMain.dlg1.PageSettings = New System.Drawing.Printing.PageSettings
        frmMain.dlg1.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        frmMain.dlg1.ShowDialog()
        frmMain.dlg1.Dispose()
    End Function
    ''' <summary>
    ''' Returns Adrplace from MLA001 for an address number. Zero returns an empty string without a
    ''' query, as does a missing row or an error.
    ''' </summary>
    Public Function ShowAddressPlace(ByVal lWhat As Long) As String
        Dim sSql As String
        Dim DataView1 As DataView
        ShowAddressPlace = String.Empty
        Try

            If Not lWhat = 0 Then
                sSql = "SELECT MLA001.Adrplace FROM MLA001 WHERE (MLA001.Adrnum = " & Trim(lWhat) & ") "

                DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

                If DataView1.Count > 0 Then
                    ShowAddressPlace = DataView1.Item(0).Item("Adrplace").ToString
                Else
                    ShowAddressPlace = ""
                End If

            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the Color text of the Performance TypeS row with the given Code. Both a missing row
    ''' and an empty Color give "0", while an exception gives an empty string.
    ''' </summary>
    Public Function GetColor(ByVal sWhat As String) As String
        Dim DataView1 As DataView
        GetColor = String.Empty
        Dim sTemp As String
        Try

            sTemp = "SELECT "
            sTemp = sTemp & "[Performance TypeS].* FROM [Performance TypeS] "
            sTemp = sTemp & "WHERE (([Performance TypeS].[Code]='" & F.CheckForQuote(sWhat) & "')) "

            DataView1 = BLLDF.ExecuteDataTable(1, sTemp).DefaultView

            If DataView1.Count > 0 Then
                If Not DataView1.Item(0).Item("Color").ToString = "" Then
                    GetColor = DataView1.Item(0).Item("Color").ToString
                Else
                    GetColor = "0"
                End If
            Else
                GetColor = "0"
            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the Name of the TechnicalPersonS row with the given code. An empty code, a missing
    ''' row or an error gives an empty string.
    ''' </summary>
    Public Function GetTechnicalPerson(ByVal sWhatCode As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        GetTechnicalPerson = String.Empty
        On Error Resume Next

        If Not sWhatCode = "" Then
            sSql = "SELECT [TechnicalPersonS].* FROM [TechnicalPersonS] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "
            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If DataView1.Count > 0 Then
                GetTechnicalPerson = DataView1.Item(0).Item("Name").ToString
            End If

        End If

    End Function

    ''' <summary>
    ''' Increments and returns a per-code counter kept in the Option column of Utility. A stored
    ''' "41" becomes "42" and is written back. A code with no row is inserted with "1", which is
    ''' returned.
    ''' </summary>
    Public Function GetQouteCounter(ByVal sWhatCode As String) As String
        Dim sSql, sTempSql As String
        Dim DataView1 As DataView
        Dim nOption As Integer
        Dim sOption As String = String.Empty
        Dim bDone As Boolean

        GetQouteCounter = Nothing
        ' The string "0" is what an empty code returns, because nothing else touches sOption in
        ' that case.
        sOption = 0
        bDone = False

        On Error Resume Next

        If Not sWhatCode = "" Then
            sTempSql = "SELECT [Utility].* FROM [Utility] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "
            DataView1 = BLLDF.ExecuteDataTable(1, sTempSql).DefaultView

            ' bDone records whether the row already exists, which decides between an update and an
            ' insert below.
            If DataView1.Count > 0 Then
                sOption = DataView1.Item(0).Item("Option").ToString
                sOption = Val(sOption) + 1
                bDone = True
            Else
                sOption = 1
            End If

            ' The shared field array is reset and rebuilt with Code and Option. Option is written
            ' as quoted text, matching how it is read back through Val.
            arrField = Nothing
            nOption = 0
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Code"
            arrField(nOption).Value = "'" & F.CheckForQuote(Trim(sWhatCode)) & "'"
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            nOption = nOption + 1
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Option"
            arrField(nOption).Value = "'" & sOption.ToString & "'"
            arrField(nOption).Validate = True
            arrField(nOption).bNum = False
            ' Assigning Nothing to an Integer sets it to 0, so arrWhere gets a single condition at
            ' index 0.
            nOption = Nothing
            If bDone Then
                ReDim Preserve arrWhere(nOption)
                arrWhere(nOption).Name = "Code"
                arrWhere(nOption).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"

                BLLDF.UpdateData(1, arrField, "Utility", arrWhere)

            Else
                BLLDF.AddData(1, arrField, "Utility")
            End If

        End If
        Return sOption.ToString

    End Function
    ''' <summary>
    ''' Returns the Nr of the row whose Code matches, from a table named by the caller, or an empty
    ''' string when there is none. ReturnKind, ReturnSystem and ReturnGroup follow the same pattern
    ''' for their own columns.
    ''' </summary>
    Public Function ReturnNr(ByVal sWhatCode As String, ByVal m_sTable As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_sTable & "].Nr "
        sSql = sSql & "FROM [" & m_sTable & "] "
        sSql = sSql & "WHERE (([" & m_sTable & "].[Code]='" & F.CheckForQuote(sWhatCode) & "'))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnNr = DataView1.Item(0).Item("Nr").ToString
        Else
            ReturnNr = ""
        End If

    End Function
    ''' <summary>
    ''' Same lookup as ReturnNr, but reads the Kind column.
    ''' </summary>
    Public Function ReturnKind(ByVal sWhatCode As String, ByVal m_sTable As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_sTable & "].Kind "
        sSql = sSql & "FROM [" & m_sTable & "] "
        sSql = sSql & "WHERE (([" & m_sTable & "].[Code]='" & F.CheckForQuote(sWhatCode) & "'))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnKind = DataView1.Item(0).Item("Kind").ToString
        Else
            ReturnKind = ""
        End If


    End Function
    ''' <summary>
    ''' Same lookup as ReturnNr, but reads the System column.
    ''' </summary>
    Public Function ReturnSystem(ByVal sWhatCode As String, ByVal m_stable As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].System "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[Code]='" & F.CheckForQuote(sWhatCode) & "'))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnSystem = DataView1.Item(0).Item("System").ToString
        Else
            ReturnSystem = ""
        End If


    End Function
    ''' <summary>
    ''' Same lookup as ReturnNr, but reads the Group column.
    ''' </summary>
    Public Function ReturnGroup(ByVal sWhatCode As String, ByVal m_stable As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].Group "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[Code]='" & F.CheckForQuote(sWhatCode) & "'))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnGroup = DataView1.Item(0).Item("Group").ToString
        Else
            ReturnGroup = ""
        End If

    End Function
    ''' <summary>
    ''' Recovers the code from display text in the "Code - Description" form that ReturnFilter
    ''' builds. With no dash, the whole text is returned trimmed.
    ''' </summary>
    Public Function GetCode(ByVal sWhatText As String) As String
        Dim nCnt As Short

        On Error Resume Next

        If sWhatText.Contains("-") Then
            For nCnt = 0 To sWhatText.Length - 1
                If sWhatText.Substring(nCnt, 1) = "-" Then
                    Exit For
                End If
            Next
            ' The cut ends one character before the first dash, dropping the space that precedes
            ' it. For "AB - Desc", the dash is at index 3, so Substring(0, 2) gives "AB".
            GetCode = sWhatText.Substring(0, nCnt - 1)
        Else
            GetCode = sWhatText
        End If
        GetCode = Trim(GetCode)

    End Function
    ''' <summary>
    ''' Builds the display text "Code - Description" for the row with the given Code in the caller's
    ''' table. An empty string means no row; GetCode reverses this format.
    ''' </summary>
    Public Function ReturnFilter(ByVal sWhatCode As String, ByVal m_stable As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].* "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[Code]='" & F.CheckForQuote(sWhatCode) & "'))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnFilter = DataView1.Item(0).Item("Code").ToString & " - " & DataView1.Item(0).Item("Description").ToString
        Else
            ReturnFilter = ""
        End If

    End Function
    ''' <summary>
    ''' Builds a SELECT of every column for one Nr in the named table. sNr is inserted without
    ''' quotes, so it must be numeric text.
    ''' </summary>
    Private Function CreateSQLAll(ByVal sWhatTable As String, ByVal sNr As String) As String
        CreateSQLAll = String.Empty
        Try

            'if variable then build it 
            CreateSQLAll = "SELECT * FROM [" & sWhatTable & "] "
            CreateSQLAll = CreateSQLAll & "WHERE (Nr = " & sNr & ")"

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the Code of the highest-Nr row with the given Meeting and Kind 0, or "0" when none
    ''' exists.
    ''' </summary>
    Public Function ReturnTopCode(ByVal sWhatCode As String, ByVal m_stable As String) As String
        Dim sSql As String
        Dim sTemp As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "TOP 1 [" & m_stable & "].Code "
        sSql = sSql & "FROM [" & m_stable & "] "
        ' sWhatCode is inserted without quotes, because it is compared with the numeric Meeting
        ' column.
        sSql = sSql & "WHERE (([" & m_stable & "].[Meeting]=" & sWhatCode & ") AND ([" & m_stable & "].[Kind]=0)) "
        sSql = sSql & "Order By Nr desc;"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            'get value of first item: but if 002
            sTemp = DataView1.Item(0).Item("Code").ToString

            ReturnTopCode = sTemp
            Exit Function
        End If
        If DataView1.Count = 0 Then
            sTemp = "0"
            ReturnTopCode = sTemp
        Else
            ReturnTopCode = ""
        End If

    End Function
    ''' <summary>
    ''' Returns True when at least one row of the caller's table has MeetingDNr equal to the given
    ''' value, which is inserted unquoted as a number.
    ''' </summary>
    Public Function ReturnIfExists(ByVal sWhatCode As String, ByVal m_stable As String) As Boolean
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].MeetingDNr "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[MeetingDNr]=" & sWhatCode & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnIfExists = True
        Else
            ReturnIfExists = False
        End If

    End Function
    ''' <summary>
    ''' Inserts one row into Open Item, built field by field in the shared arrField. Text values
    ''' pass through F.CheckForQuote and quotes. The responsible, requestor, version, category,
    ''' phase and priority values are converted with Get100Code before use. The OpenItem number is
    ''' the highest existing one plus 1.
    ''' </summary>
    Public Sub AddOpenItem(ByVal sTitle As String, ByVal sResponsible As String, ByVal sPriority As String, ByVal sDuedate As String, ByVal sComments As String, ByVal CRNumber As String, ByVal bDoc As Boolean, ByVal bTP As Boolean, ByVal sRequestor As String, ByVal sVersion As String, ByVal sCat As String, ByVal sPhase As String)
        Dim sTemp As String = String.Empty
        Dim sSql As String
        Dim lClosedOINr As Integer
        Dim nOption As Integer
        Dim DataView1 As DataView = Nothing
        Dim lOpenNumber As Integer = Nothing
        Dim sTempDate As String = String.Empty

        On Error Resume Next

        ' The shared array is cleared first so no fields from an earlier caller are inserted with
        ' this row.
        arrField = Nothing
        nOption = Nothing

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Title"
        arrField(nOption).Value = "'" & F.CheckForQuote(Trim(sTitle)) & "'"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Responsible"
        ' An empty responsible stores 0 rather than a code. Otherwise Val turns the text from
        ' Get100Code into a number.
        If Not sResponsible = "" Then
            sTemp = Get100Code(Trim(sResponsible))
            arrField(nOption).Value = Val(Trim(sTemp))
        Else
            arrField(nOption).Value = 0
        End If

        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Requestor"
        If Not sRequestor = "" Then
            sTemp = Get100Code(Trim(sRequestor))
            arrField(nOption).Value = Val(Trim(sTemp))
        Else
            arrField(nOption).Value = 0
        End If

        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Version"
        If Not sVersion = "" Then
            sTemp = Get100Code(Trim(sVersion))
            sTemp = Trim(sTemp)
        Else
            sTemp = ""
        End If
        arrField(nOption).Value = "'" & Trim(sTemp) & "'"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        ' Category and Phase are added only when given. Unlike the fixed fields, they increment
        ' the index before their ReDim, so a skipped block leaves no empty slot in arrField.
        If Not sCat = "" Then
            nOption = nOption + 1
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Category"
            sTemp = Get100Code(Trim(sCat))
            sTemp = Trim(sTemp)
            arrField(nOption).Value = "'" & Trim(sTemp) & "'"
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            arrField(nOption).Label = Nothing
            arrField(nOption).Textbox = Nothing
        End If
        If Not sPhase = "" Then
            nOption = nOption + 1
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Phase"
            sTemp = Get100Code(Trim(sPhase))
            sTemp = Trim(sTemp)
            arrField(nOption).Value = "'" & Trim(sTemp) & "'"
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            arrField(nOption).Label = Nothing
            arrField(nOption).Textbox = Nothing
        End If
        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "MeetingType"
        arrField(nOption).Value = 0
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Priority"
        ' An empty priority stores the unquoted number 0, while a given one is stored as a quoted
        ' code.
        If Not sPriority = "" Then
            sTemp = Get100Code(Trim(sPriority))
            arrField(nOption).Value = "'" & Trim(sTemp) & "'"
        Else
            arrField(nOption).Value = 0
        End If
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Code"
        arrField(nOption).Value = "'1'"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "EntryDate"
        ' The entry date is today's date as a database literal: a #MM/dd/yyyy# literal for Access,
        ' or CONVERT(DATETIME, ...) using g_sDateFormat for SQL Server 2000. Any other database
        ' type leaves it an empty string.
        If g_nDatabaseType = DatabaseType.Access Then
            sTempDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(Now.ToShortDateString))), "MM\/dd\/yyyy") & "#"

        ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
            sTempDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(Now.ToShortDateString))), g_sDateFormat) & "')"
        End If

        arrField(nOption).Value = sTempDate
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "DueDate"
        ' The due date text is passed through unchanged, so the caller must supply it as a ready
        ' SQL date literal. The same value also fills OriginalDDate; when empty, both are NULL.
        If Not sDuedate = "" Then
            arrField(nOption).Value = sDuedate
        Else
            arrField(nOption).Value = "NULL"
        End If
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "DateDone"
        arrField(nOption).Value = "NULL"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Show"
        arrField(nOption).Value = "'0'"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "OriginalDDate"
        If Not sDuedate = "" Then
            arrField(nOption).Value = sDuedate
        Else
            arrField(nOption).Value = "NULL"
        End If
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing
        nOption = nOption + 1

        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Comments"
        arrField(nOption).Value = "'" & F.CheckForQuote(Trim(sComments)) & "'"
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        ' The same number goes into TPNumber when bTP is set, or into CRNumber otherwise, never
        ' into both.
        If bTP Then

            nOption = nOption + 1
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "TPNumber"
            arrField(nOption).Value = Val(Trim(CRNumber))
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            arrField(nOption).Label = Nothing
            arrField(nOption).Textbox = Nothing
        Else
            nOption = nOption + 1
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "CRNumber"
            arrField(nOption).Value = Val(Trim(CRNumber))
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            arrField(nOption).Label = Nothing
            arrField(nOption).Textbox = Nothing
        End If
        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "OpenItem"
        ' CreateSQLTopOpenItem's query supplies the current top OpenItem number. When the table is
        ' empty, lOpenNumber stays 0 and the new item gets 1; a top of 57 gives 58.
        sSql = CreateSQLTopOpenItem("Open Item")

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            lOpenNumber = Val(DataView1.Item(0).Item("OpenItem").ToString.Trim)
        End If
        arrField(nOption).Value = lOpenNumber + 1
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        nOption = nOption + 1
        ReDim Preserve arrField(nOption)
        arrField(nOption).Name = "Documents"
        arrField(nOption).Value = bDoc
        arrField(nOption).Validate = False
        arrField(nOption).bNum = False
        arrField(nOption).Label = Nothing
        arrField(nOption).Textbox = Nothing

        ' After the insert, both shared arrays are cleared so later writers start empty.
        nOption = 0
        BLLDF.AddData(1, arrField, "Open Item")
        arrField = Nothing
        arrWhere = Nothing


    End Sub
    ''' <summary>
    ''' Returns True only when the CrOpenItem of the row with the given Nr is "1" after trimming. A
    ''' missing row or an error gives False.
    ''' </summary>
    Public Function ReturnIfCreatedOI(ByVal sWhatCode As String, ByVal m_stable As String) As Boolean
        Dim sSql, sTemp As String
        Dim DataView1 As DataView

        sTemp = String.Empty
        ReturnIfCreatedOI = False
        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].CrOpenItem "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[Nr]=" & sWhatCode & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        ' A non-zero Count converts to True, so this branch runs whenever at least one row was
        ' found.
        If DataView1.Count Then
            sTemp = DataView1.Item(0).Item("CrOpenItem").ToString
            If Trim(sTemp) = "1" Then
                ReturnIfCreatedOI = True
            Else
                ReturnIfCreatedOI = False
            End If
        Else
            ReturnIfCreatedOI = False
        End If
    End Function
    ''' <summary>
    ''' Returns True when the OINr of the row with the given Nr is neither empty nor "0".
    ''' </summary>
    Public Function ReturnIfCreatedOITP(ByVal sWhatCode As String, ByVal m_stable As String) As Boolean
        Dim sSql, sTemp As String
        Dim DataView1 As DataView

        sTemp = String.Empty
        ReturnIfCreatedOITP = False
        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[" & m_stable & "].OINr "
        sSql = sSql & "FROM [" & m_stable & "] "
        sSql = sSql & "WHERE (([" & m_stable & "].[Nr]=" & sWhatCode & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If DataView1.Count Then
            sTemp = DataView1.Item(0).Item("OINr").ToString
            If Not Trim(sTemp) = "" And Not Trim(sTemp) = "0" Then
                ReturnIfCreatedOITP = True
            Else
                ReturnIfCreatedOITP = False
            End If
        Else
            ReturnIfCreatedOITP = False
        End If

    End Function
    ''' <summary>
    ''' Stores a text value for a code in CTF, replacing any previous one. All rows with the code
    ''' are deleted, then one new row is inserted, and the result of the insert is returned.
    ''' </summary>
    Public Function SaveCTF(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean
        Dim lOption As Integer
        Dim sSql As String = ""

        On Error Resume Next

        arrWhere = Nothing
        lOption = 0
        ReDim Preserve arrWhere(lOption)
        arrWhere(lOption).Name = "Code"
        arrWhere(lOption).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"

        ' Deleting first keeps at most one row per code, which GetCTF relies on when it reads the
        ' first row.
        BLLDF.DeleteData(1, "CTF", arrWhere)

        arrField = Nothing
        lOption = 0

        ReDim Preserve arrField(lOption)
        arrField(lOption).Name = "Code"
        arrField(lOption).Value = "'" & F.CheckForQuote(sWhatCode) & "'"

        lOption = lOption + 1
        ReDim Preserve arrField(lOption)
        arrField(lOption).Name = "Text"
        arrField(lOption).Value = "'" & F.CheckForQuote(sWhatValue) & "'"

        SaveCTF = BLLDF.AddData(1, arrField, "CTF")

    End Function
    ''' <summary>
    ''' Returns the CTF text for a code. The optional default is used when no row exists or the
    ''' stored text is empty.
    ''' </summary>
    Public Function GetCTF(ByVal sWhatCode As String, Optional ByVal sWhatDefault As String = "") As String
        Dim sSql As String
        Dim DataView1 As DataView

        GetCTF = ""
        On Error Resume Next

        sSql = "SELECT [CTF].* FROM [CTF] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        If DataView1.Count > 0 Then
            GetCTF = DataView1.Item(0).Item("Text").ToString
        End If
        If GetCTF = "" Then
            GetCTF = sWhatDefault
        End If

    End Function
    ''' <summary>
    ''' Disables the main form's command buttons 6 to 14 and 22 and its combo box, while making the
    ''' list menu available.
    ''' </summary>
    Public Sub DisableMainKeys()
        frmMain.cmd6.Enabled = False
        frmMain.cmd7.Enabled = False
        frmMain.cmd8.Enabled = False
        frmMain.cmd9.Enabled = False
        frmMain.cmd10.Enabled = False
        frmMain.cmd11.Enabled = False
        frmMain.cmd12.Enabled = False
        frmMain.cmd13.Enabled = False
        frmMain.cmd14.Enabled = False
        frmMain.cbo0.Enabled = False
        frmMain.cmd22.Enabled = False
        frmMain.mnuList.Enabled = True

    End Sub
    ''' <summary>
    ''' Like DisableMainKeys, but leaves cmd7, cmd22 and cbo0 in whatever state they are.
    ''' </summary>
    Public Sub DisableMainKeysMS()
        frmMain.cmd6.Enabled = False
        frmMain.cmd8.Enabled = False
        frmMain.cmd9.Enabled = False
        frmMain.cmd10.Enabled = False
        frmMain.cmd11.Enabled = False
        frmMain.cmd12.Enabled = False
        frmMain.cmd13.Enabled = False
        frmMain.cmd14.Enabled = False
        frmMain.mnuList.Enabled = True

    End Sub
    ''' <summary>
    ''' Builds "Code - Description" from the MDetails row matching both the code and the meeting.
    ''' The meeting number is inserted unquoted, and an empty string means no row.
    ''' </summary>
    Public Function ReturnFilterM(ByVal sWhatCode As String, ByVal sWhatMeeting As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[MDetails].* "
        sSql = sSql & "FROM [MDetails] "
        sSql = sSql & "WHERE (([MDetails].[Code]='" & F.CheckForQuote(sWhatCode) & "') AND ([MDetails].[Meeting]=" & sWhatMeeting & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnFilterM = DataView1.Item(0).Item("Code").ToString & " - " & DataView1.Item(0).Item("Description").ToString
        Else
            ReturnFilterM = ""
        End If

    End Function
    ''' <summary>
    ''' MDetails lookup of System by code and meeting, giving an empty string when there is no row.
    ''' </summary>
    Public Function ReturnSystemM(ByVal sWhatCode As String, ByVal sWhatMeeting As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[MDetails].System "
        sSql = sSql & "FROM [MDetails] "
        sSql = sSql & "WHERE (([MDetails].[Code]='" & F.CheckForQuote(sWhatCode) & "') AND ([MDetails].[Meeting]=" & sWhatMeeting & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnSystemM = DataView1.Item(0).Item("System").ToString
        Else
            ReturnSystemM = ""
        End If

    End Function
    ''' <summary>
    ''' MDetails lookup of Kind by code and meeting, giving an empty string when there is no row.
    ''' </summary>
    Public Function ReturnKindM(ByVal sWhatCode As String, ByVal sWhatMeeting As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[MDetails].Kind "
        sSql = sSql & "FROM [MDetails] "
        sSql = sSql & "WHERE (([MDetails].[Code]='" & F.CheckForQuote(sWhatCode) & "') AND ([MDetails].[Meeting]=" & sWhatMeeting & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnKindM = DataView1.Item(0).Item("Kind").ToString
        Else
            ReturnKindM = ""
        End If

    End Function
    ''' <summary>
    ''' MDetails lookup of Group by code and meeting, giving an empty string when there is no row.
    ''' </summary>
    Public Function ReturnGroupM(ByVal sWhatCode As String, ByVal sWhatMeeting As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[MDetails].Group "
        sSql = sSql & "FROM [MDetails] "
        sSql = sSql & "WHERE (([MDetails].[Code]='" & F.CheckForQuote(sWhatCode) & "') AND ([MDetails].[Meeting]=" & sWhatMeeting & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnGroupM = DataView1.Item(0).Item("Group").ToString
        Else
            ReturnGroupM = ""
        End If

    End Function
    ''' <summary>
    ''' Same as GetCTF, except the default must always be supplied.
    ''' </summary>
    Public Function GetCTF1(ByVal sWhatCode As String, ByVal sWhatDefault As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        GetCTF1 = ""
        On Error Resume Next

        sSql = "SELECT [CTF].* FROM [CTF] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
        If DataView1.Count > 0 Then
            GetCTF1 = DataView1.Item(0).Item("Text").ToString
        End If
        If GetCTF1 = "" Then
            GetCTF1 = sWhatDefault
        End If

    End Function
    ''' <summary>
    ''' MDetails lookup of Nr by code and meeting, giving an empty string when there is no row.
    ''' </summary>
    Public Function ReturnNrM(ByVal sWhatCode As String, ByVal sWhatMeeting As String) As String
        Dim sSql As String
        Dim DataView1 As DataView

        On Error Resume Next

        sSql = "SELECT "
        sSql = sSql & "[MDetails].Nr "
        sSql = sSql & "FROM [MDetails] "
        sSql = sSql & "WHERE (([MDetails].[Code]='" & F.CheckForQuote(sWhatCode) & "') AND ([MDetails].[Meeting]=" & sWhatMeeting & "))"

        DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If Not DataView1.Count = 0 Then
            ReturnNrM = DataView1.Item(0).Item("Nr").ToString
        Else
            ReturnNrM = ""
        End If

    End Function
    ''' <summary>
    ''' Moves the CCAbsent value 2 within one meeting to a single participant. Every row of meeting
    ''' nTemp holding 2 is reset to 0, then the row for participant sTemp is set to 2. The order
    ''' matters: doing it the other way round would clear the new participant again.
    ''' </summary>
    Public Sub MeetingLeaderPChange(ByVal sTemp As String, ByVal nTemp As Integer)
        Dim sSql As String = String.Empty
        Dim nOption As Short
        Dim nIndex As Short
        Dim DataView1 As DataView = Nothing

        Try
            nOption = 0

            ' The condition array selects the meeting's rows that currently have CCAbsent 2, and
            ' sSql queries the same rows.
            ReDim Preserve arrWhere(nOption)
            arrWhere(nOption).Name = "Meeting"
            arrWhere(nOption).Value = " = " & CInt(Val(nTemp))

            nOption = nOption + 1

            ReDim Preserve arrWhere(nOption)
            arrWhere(nOption).Name = "CCAbsent"
            arrWhere(nOption).Value = " = " & 2

            sSql = "SELECT "
            sSql = sSql & "[Participant].[Meeting] "
            sSql = sSql & "FROM [Participant] "
            sSql = sSql & "WHERE ([Participant].[Meeting]=" & CInt(Val(nTemp)) & ") AND ([Participant].[CCAbsent]= 2 )"

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' The loop repeats the same update once per found row. Because the update's conditions
            ' cover all matching rows, the first pass already resets them all.
            If DataView1.Count > 0 Then
                For nIndex = 0 To DataView1.Count - 1
                    nOption = 0
                    ReDim Preserve arrField(nOption)
                    arrField(nOption).Name = "CCAbsent"
                    arrField(nOption).Value = "0"
                    arrField(nOption).Validate = False
                    arrField(nOption).bNum = False
                    arrField(nOption).Label = Nothing
                    arrField(nOption).Textbox = Nothing

                    BLLDF.UpdateDataWithValidation(1, arrField, "Participant", arrWhere, sSql)
                Next
            End If

            ' The conditions are rebuilt for the chosen participant before the second update.
            nOption = 0
            ReDim Preserve arrWhere(nOption)
            arrWhere(nOption).Name = "Meeting"
            arrWhere(nOption).Value = " = " & CInt(Val(nTemp))

            nOption = nOption + 1

            ReDim Preserve arrWhere(nOption)
            arrWhere(nOption).Name = "Participant"
            arrWhere(nOption).Value = " = " & CInt(Val(sTemp))

            sSql = "SELECT "
            sSql = sSql & "[Participant].[Meeting] "
            sSql = sSql & "FROM [Participant] "
            sSql = sSql & "WHERE ([Participant].[Meeting]=" & CInt(Val(nTemp)) & ") AND ([Participant].[Participant]=" & CInt(Val(sTemp)) & ")"

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' The value 2 is written only when the participant has a row in this meeting.
            ' Otherwise the meeting ends up with no participant marked.
            If DataView1.Count > 0 Then
                nOption = 0
                ReDim Preserve arrField(nOption)
                arrField(nOption).Name = "CCAbsent"
                arrField(nOption).Value = "2"
                arrField(nOption).Validate = False
                arrField(nOption).bNum = False
                arrField(nOption).Label = Nothing
                arrField(nOption).Textbox = Nothing

                BLLDF.UpdateDataWithValidation(1, arrField, "Participant", arrWhere, sSql)
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Stores a sort value in the current employee's Employees row, in the column named by
    ''' sFormName. Nothing is written when that row does not exist, and errors are ignored.
    ''' </summary>
    Public Sub SaveSortINI(ByVal ntemp As Short, ByVal sFormName As String)

        Dim DataView1 As DataView
        Dim nOption As Short
        Dim sTemp As String
        Dim sSql As String

        Try
            sTemp = ntemp.ToString
            nOption = 0
            ReDim Preserve arrWhere(nOption)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & CInt(Val(frmMain.EmpMainNr))

            sSql = "SELECT * FROM [Employees] "
            sSql = sSql & "WHERE ([Employees].[Nr]=" & CInt(Val(frmMain.EmpMainNr)) & ") "

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If DataView1.Count > 0 Then
                nOption = 0
                ReDim Preserve arrField(nOption)
                arrField(nOption).Name = sFormName
                arrField(nOption).Value = "'" & F.CheckForQuote(Trim(sTemp)) & "'"
                arrField(nOption).Validate = False
                arrField(nOption).bNum = False
                arrField(nOption).Label = Nothing
                arrField(nOption).Textbox = Nothing

                BLLDF.UpdateDataWithValidation(1, arrField, "Employees", arrWhere, sSql)
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reads the current employee's sort value from the column named sFormname. An empty value or
    ''' "0" gives 50, and a missing row or any error, such as non-numeric text, gives 0.
    ''' </summary>
    Public Function GetSortINI(ByVal sFormname As String) As Short

        Dim sValue As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim sSql As String
        Dim DataView1 As DataView

        Try
            sSql = "SELECT * FROM [Employees] "
            sSql = sSql & "WHERE ([Employees].[Nr]=" & CInt(Val(frmMain.EmpMainNr)) & ") "

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If DataView1.Count > 0 Then
                sTemp = sFormname
                sValue = DataView1.Item(0).Item(sTemp).ToString
                ' And evaluates both sides, which is harmless here because neither side can fail.
                If (sValue.Length > 0) And (Not (sValue = "0")) Then
                    Return CShort(CInt(sValue))
                Else
                    Return 50
                End If
            End If

        Catch ex As Exception

        End Try

        Return Nothing

    End Function
    ''' <summary>
    ''' Stores a width string such as the one SaveGridWidth builds in the current employee's
    ''' Employees column named by sWhat, provided the row exists.
    ''' </summary>
    Public Sub SaveGrdWidth(ByVal sTemp As String, ByVal sWhat As String)

        Dim DataView1 As DataView
        Dim nOption As Short
        Dim sSql As String

        Try
            nOption = 0
            ReDim Preserve arrWhere(nOption)
            arrWhere(0).Name = "Nr"
            arrWhere(0).Value = " = " & CInt(Val(frmMain.EmpMainNr))

            sSql = "SELECT * FROM [Employees] "
            sSql = sSql & "WHERE ([Employees].[Nr]=" & CInt(Val(frmMain.EmpMainNr)) & ") "

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If DataView1.Count > 0 Then
                nOption = 0
                ReDim Preserve arrField(nOption)
                arrField(nOption).Name = sWhat
                arrField(nOption).Value = "'" & F.CheckForQuote(Trim(sTemp)) & "'"
                arrField(nOption).Validate = False
                arrField(nOption).bNum = False
                arrField(nOption).Label = Nothing
                arrField(nOption).Textbox = Nothing

                BLLDF.UpdateDataWithValidation(1, arrField, "Employees", arrWhere, sSql)
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns the text in the current employee's Employees column named by sWhat, or an empty
    ''' string when the row is missing, the value is empty or an error occurs.
    ''' </summary>
    Public Function GetGrdWidth(ByVal sWhat As String) As String

        Dim DataView1 As DataView = Nothing
        Dim sValue As String = String.Empty
        Dim sSql As String = String.Empty

        Try
            sSql = "SELECT * FROM [Employees] "
            sSql = sSql & "WHERE ([Employees].[Nr]=" & CInt(Val(frmMain.EmpMainNr)) & ") "

            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If DataView1.Count <> 0 Then
                If DataView1.Item(0).Item(sWhat).ToString <> "" Then
                    sValue = DataView1.Item(0).Item(sWhat).ToString
                Else
                    sValue = ""
                End If
            End If
            DataView1 = Nothing

        Catch ex As Exception

        End Try

        Return sValue

    End Function
    ''' <summary>
    ''' Repeatedly deletes the first row of frmOpenItem's grid through its DeleteDataTvMain.
    ''' </summary>
    Public Sub DelgrdCountOI()

        Dim nIndex As Short = Nothing
        Dim nTempOpenItem As Short = Nothing
        Dim nTmpCount As Integer = Nothing

        Try
            nTmpCount = frmOpenItem.grd.RowCount
            ' The loop runs RowCount - 1 times, always at index 0. With 5 rows it deletes 4 times,
            ' and one row is left.
            For nIndex = 0 To nTmpCount - 2
                frmOpenItem.DeleteDataTvMain(0)
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Inserts one attachment row with Type, TypeNr, Document and DocumentPath into the named
    ''' table. Any failure is ignored.
    ''' </summary>
    Public Sub SaveAttachment(ByVal sFileName As String, ByVal sPath As String, ByVal m_sTable As String, ByVal nType As Short, ByVal nTypeNr As Long, ByVal bOverwrite As Boolean)

        Try
            arrField = Nothing
            Dim nOption As Integer = 0
            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Type"
            arrField(nOption).Value = nType
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            nOption = nOption + 1

            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "TypeNr"
            arrField(nOption).Value = nTypeNr
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            nOption = nOption + 1

            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "Document"
            arrField(nOption).Value = "'" & F.CheckForQuote(sFileName) & "'"
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False
            nOption = nOption + 1

            ReDim Preserve arrField(nOption)
            arrField(nOption).Name = "DocumentPath"
            arrField(nOption).Value = "'" & F.CheckForQuote(sPath) & "'"
            arrField(nOption).Validate = False
            arrField(nOption).bNum = False

            BLLDF.AddData(1, arrField, m_sTable)

        Catch ex As Exception

        End Try

        ' The shared arrays are cleared outside the Try, so they are reset even when the insert
        ' fails.
        arrField = Nothing
        arrWhere = Nothing

    End Sub
    ''' <summary>
    ''' Copies sPath &amp; sFilename into the Documents folder under the application path, creating
    ''' the folder if needed and replacing any file of the same name. A missing source file does
    ''' nothing.
    ''' </summary>
    Public Sub CopyFilesDoc(ByVal sPath As String, ByVal sFilename As String)
        Dim sDevFolder As String
        Dim s1, s2 As String

        sDevFolder = g_sAppPath & "Documents"
        s1 = sDevFolder & "\" & sFilename
        ' The path and file name are joined without a separator, so sPath must already end with
        ' one.
        s2 = sPath & sFilename
        Try
            If Not s2 = "" Then
                If File.Exists(s2) = True Then
                    If Not Directory.Exists(sDevFolder) Then
                        Directory.CreateDirectory(sDevFolder)
                    End If
                    If File.Exists(s2) Then
                        ' File.Copy does not overwrite, so an existing copy is deleted first.
                        If File.Exists(s1) Then File.Delete(s1)
                        File.Copy(s2, s1)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Same copy as CopyFilesDoc, but the target folder comes from the CTF entry 'CRDoc' when that
    ''' entry exists.
    ''' </summary>
    Public Sub CopyFilesDoc2(ByVal sPath As String, ByVal sFilename As String)
        Dim sDevFolder As String
        Dim s1, s2, sSql, sWhatText As String
        Dim DataView1 As DataView = Nothing
        Try

            sSql = "Select * FROM CTF WHERE Code = 'CRDoc'"
            DataView1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If DataView1.Count <> 0 Then
                sWhatText = DataView1.Item(0).Item("Text").ToString
                If sWhatText.Length = 0 Then sWhatText = g_sAppPath & "Documents" & "\"
                ' The stored folder is expected to end with a separator, which is dropped before
                ' "\" is appended again. "X\Docs\" becomes "X\Docs", and the file goes to
                ' "X\Docs\name". An empty entry falls back to the application's Documents folder.
                sDevFolder = Strings.Left(sWhatText, sWhatText.Length - 1)
            Else
                sDevFolder = g_sAppPath & "Documents"
            End If

            s1 = sDevFolder & "\" & sFilename
            s2 = sPath & sFilename

            If Not s2 = "" Then
                If File.Exists(s2) = True Then
                    If Not Directory.Exists(sDevFolder) Then
                        Directory.CreateDirectory(sDevFolder)
                    End If
                    If File.Exists(s2) Then
                        If File.Exists(s1) Then File.Delete(s1)
                        File.Copy(s2, s1)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Pastes tab-separated clipboard text, as copied from a spreadsheet, into the grid starting at
    ''' the current cell. Each line fills one row and each tab-separated part one column.
    ''' </summary>
    Public Sub PasteData(ByRef dgv As DataGridView)
        Dim sText As String = Clipboard.GetText()
        Dim arrCells() As String
        Dim nStartCol, nCol, nLine, nCell, nRow As Integer
        Dim arrLines() As String

        ' Lines are split on Environment.NewLine. For example, "1<tab>2" and "3<tab>4" on two
        ' lines pasted at row 2, column 1 fill cells (2,1), (2,2), (3,1) and (3,2).
        arrLines = sText.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
        nRow = dgv.CurrentRow.Index
        nStartCol = dgv.CurrentCell.ColumnIndex
        For nLine = 0 To arrLines.Length - 1
            ' Empty lines, including the one left by a trailing line break, are skipped without
            ' moving to the next row.
            If Not arrLines(nLine) = "" Then
                arrCells = arrLines(nLine).Split(ControlChars.Tab)
                nCol = nStartCol
                For nCell = 0 To arrCells.Length - 1
                    ' Parts beyond the last column are dropped. Running past the last row ends the
                    ' whole paste, so later lines are lost.
                    If nCol > dgv.ColumnCount - 1 Then Exit For
                    If nRow > dgv.Rows.Count - 1 Then Exit Sub
                    ' Item takes the column first and the row second. Leading spaces are trimmed
                    ' from each pasted value.
                    With dgv.Item(nCol, nRow)
                        .Value = arrCells(nCell).TrimStart()
                    End With
                    nCol = nCol + 1
                Next
                nRow = nRow + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Normalises amount text to digits with a decimal point. Every character other than a digit or
    ''' "." is removed, so "1,234.50" becomes "1234.50".
    ''' </summary>
    Public Function GetCommaAmount(ByVal sAmount As String) As Object
        Dim nPos, nCnt As Short
        Dim sTemp As String = String.Empty
        Dim sResult As String = String.Empty

        Try
            If sAmount.Length > 0 Then
                For nCnt = 1 To Len(sAmount)
                    Select Case Mid(sAmount, nCnt, 1)
                        Case "0" To "9"
                            sResult = sResult & Mid(sAmount, nCnt, 1)
                        Case "."
                            sResult = sResult & "."
                    End Select
                Next
                nPos = InStr(sResult, ".")
                ' When no point remains, the last two digits are treated as cents. "1,250" becomes
                ' "1250" and then "12.50".
                If nPos <= 0 Then
                    sTemp = F.Left(sResult, sResult.Length - 2)
                    sTemp = sTemp & "."
                    sTemp = sTemp & F.Right(sResult, 2)
                    sResult = sTemp
                End If
            End If
        Catch ex As Exception

        End Try

        Return sResult

    End Function
    ''' <summary>
    ''' Keeps the digits of the amount and turns every other character into a comma. "12.50" becomes
    ''' "12,50" and "1.234.50" becomes "1,234,50".
    ''' </summary>
    Public Function PutCommaAmount(ByVal sAmount As String) As Object
        Dim nCnt As Short
        Dim sTemp As String = String.Empty
        Dim sResult As String = String.Empty

        Try
            sTemp = sAmount
            ' The scan runs from the end and prepends each character to the result, so the
            ' original order is kept.
            For nCnt = Len(sTemp) To 1 Step -1
                Select Case Mid(sTemp, nCnt, 1)
                    Case "0" To "9"
                        sResult = Mid(sTemp, nCnt, 1) & sResult
                    Case Else
                        ' This changes only the local copy sTemp; the caller's string is not
                        ' affected.
                        Mid(sTemp, nCnt, 1) = ","
                        sResult = "," & sResult
                End Select
            Next
        Catch ex As Exception

        End Try

        Return sResult

    End Function
End Module
