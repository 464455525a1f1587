''' <summary>
''' Provides startup schema checks, caption lookups and small grid and string helpers shared through
''' module scope. The three Check functions probe one column of MLOBJ01 or Object Documents with a
''' SELECT and, when the probe fails, add that column using the ALTER TABLE syntax picked by
''' g_nDatabaseType; they run under On Error Resume Next and return True whatever the probe or
''' alteration does. The two name functions resolve display captions in layers: a dedicated section
''' of the language file g_sFrmLngFile first, then the caption of the matching frmObjectDetails
''' control, then a built-in English default. CheckWindowsLogin replaces the shared g_oSQLServer
''' object and sets g_sServer only after a trusted connection succeeds.
''' </summary>
Module modFunctions
    Public Function CheckMLOBJ01() As Boolean
        Dim SQL As String = String.Empty
        Dim dvCheck As DataView = Nothing
        Dim bColumnMissing As Boolean = False

        ' Every error from here on is swallowed, so neither the probe nor the ALTER can raise to
        ' the caller.
        On Error Resume Next
        SQL = "SELECT [MLOBJ01].[Objmemo] FROM [MLOBJ01] "
        ' If this statement raises an error, On Error Resume Next skips the assignment and dvCheck
        ' keeps its initial Nothing. Any failure of the probe is therefore read as a missing
        ' column, not only an unknown Objmemo.
        dvCheck = BLLDF.ExecuteDataTable(1, SQL).DefaultView
        bColumnMissing = dvCheck Is Nothing
        ' SQL is cleared so that, for a database type other than the two handled below, no
        ' statement is left ready to run.
        SQL = String.Empty
        Err.Clear()

        If bColumnMissing = True Then
            ' Access takes a MEMO column added with ADD COLUMN, and SQL Server takes nText with
            ' the dbo owner prefix. Any other g_nDatabaseType value leaves the table unchanged.
            If g_nDatabaseType = DatabaseType.Access Then
                SQL = "ALTER TABLE MLOBJ01 ADD COLUMN Objmemo MEMO;"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                SQL = "ALTER TABLE dbo.MLOBJ01 ADD Objmemo nText"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            End If
        End If

        ' The result is True on every path, so callers cannot tell from it whether the column was
        ' present, added or left missing.
        CheckMLOBJ01 = True
    End Function

    Public Function CheckObjectDocuments() As Boolean
        Dim SQL As String = String.Empty
        Dim dvCheck As DataView = Nothing
        Dim bColumnMissing As Boolean = False

        On Error Resume Next
        SQL = "SELECT [Object Documents].[Doctype] FROM [Object Documents] "
        ' Works like the Objmemo probe: an error leaves dvCheck as Nothing and triggers the ALTER
        ' below. The table name contains a space, so it stays bracketed in every statement.
        dvCheck = BLLDF.ExecuteDataTable(1, SQL).DefaultView
        bColumnMissing = dvCheck Is Nothing
        SQL = String.Empty
        Err.Clear()

        If bColumnMissing = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                ' The column is SMALLINT under Access but INT under SQL Server, so the two back
                ' ends store it with different widths.
                SQL = "ALTER TABLE [Object Documents] ADD COLUMN Doctype SMALLINT;"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                SQL = "ALTER TABLE dbo.[Object Documents] ADD Doctype INT"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            End If
        End If

        CheckObjectDocuments = True
    End Function

    Public Function CheckMLOBJ01SerialNo() As Boolean
        Dim SQL As String = String.Empty
        Dim dvCheck As DataView = Nothing
        Dim bColumnMissing As Boolean = False

        On Error Resume Next
        SQL = "SELECT [MLOBJ01].[ObjSerialNo] FROM [MLOBJ01] "
        ' Same probe pattern, this time for ObjSerialNo; GetMLOBJ01FieldName maps that column to
        ' control number 98.
        dvCheck = BLLDF.ExecuteDataTable(1, SQL).DefaultView
        bColumnMissing = dvCheck Is Nothing
        SQL = String.Empty
        Err.Clear()

        If bColumnMissing = True Then
            If g_nDatabaseType = DatabaseType.Access Then
                ' Both dialects give the serial number a 50-character text column: TEXT (50) for
                ' Access and VARCHAR(50) for SQL Server.
                SQL = "ALTER TABLE MLOBJ01 ADD COLUMN ObjSerialNo TEXT (50);"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                SQL = "ALTER TABLE dbo.MLOBJ01 ADD ObjSerialNo VARCHAR(50)"
                BLLDF.ExecuteSQL(1, SQL)
                Err.Clear()
            End If
        End If

        ' Always True, as in the other Check functions.
        CheckMLOBJ01SerialNo = True
    End Function

    Public Function GetObjectHeaderName(ByVal sOrigName As String) As String
        Dim s As String = String.Empty
        Dim FrmName As String = String.Empty
        Dim ColNR As String = String.Empty
        Dim FrmTag As String = String.Empty
        Dim GlobColST As String = String.Empty

        On Error Resume Next
        FrmTag = sOrigName
        ' A non-empty entry in the Object Header Fields section, keyed by the combined name as
        ' passed in, wins outright, and the grid caption below is never read.
        s = profile.ReadProfileString("Object Header Fields", FrmTag, g_sFrmLngFile)
        If s <> "" Then
            FrmName = Trim(s)
        Else
            ' Each key pairs an order field with a purchase-order field. It yields an English
            ' default and the column index of grid 3 on frmObjectDetails.
            Select Case sOrigName
                Case "Orhdateor/Pohdatepo"
                    FrmName = "Order Date"
                    ColNR = "0"
                Case "Orhdeldate/Pohdatedel"
                    FrmName = "Delivery Date"
                    ColNR = "1"
                Case "Orhnum/Pohnum"
                    FrmName = "Order Nr"
                    ColNR = "2"
                Case "Orhdeladnum/Pohdeladnum"
                    FrmName = "Delivery Address"
                    ColNR = "3"
                Case "Orhnuminv/Pohnumpo"
                    FrmName = "Invoice Nr/PO Nr"
                    ColNR = "4"
                Case "Orhcusnum/Pohsupnum"
                    FrmName = "Customer/Supplier"
                    ColNR = "5"
                Case "Orhstatus/Pohstatus"
                    FrmName = "Status"
                    ColNR = "6"
                Case "Orhorby/Pohorby"
                    FrmName = "Order By"
                    ColNR = "7"
            End Select

            ' The key is built from ColNR, so "Orhstatus/Pohstatus" reads grd3_col6 and falls back
            ' to "Status" if that key is empty. An unmatched name leaves ColNR empty, so the bare
            ' key grd3_col is read and the result is empty unless that key exists.
            GlobColST = profile.ReadProfileString("frmObjectDetails", "grd3_col" & ColNR, g_sFrmLngFile)
            If GlobColST <> "" Then
                FrmName = Trim(GlobColST)
            End If
        End If

        GetObjectHeaderName = FrmName
    End Function

    Public Function GetMLOBJ01FieldName(ByVal sOrigName As String) As String
        Dim s As String = String.Empty
        Dim lName As String = String.Empty
        Dim ColNR As String = String.Empty
        Dim FrmTag As String = String.Empty
        Dim ChkNR As String = String.Empty
        Dim FldName As String = String.Empty
        Dim sntemp As String = String.Empty

        On Error Resume Next
        ColNR = ""
        ChkNR = ""
        FrmTag = sOrigName
        ' A non-empty entry in the MLOBJ01 Fields section becomes the result. FldName then stays
        ' empty, so the override near the end does not replace it.
        s = profile.ReadProfileString("MLOBJ01 Fields", FrmTag, g_sFrmLngFile)
        If s <> "" Then
            lName = Trim(s)
        Else
            ' Text, number and date fields set ColNR, which is the suffix of a label control;
            ' checkbox fields set ChkNR instead. Each case sets only one of the two. Control
            ' numbers are not contiguous: Objtext1-10 map to 4-13 and Objtext11-40 to 24-53,
            ' Objdate1-5 to 14-18 and Objdate6-20 to 54-68, Objnumfield1-5 to 19-23 and
            ' Objnumfield6-20 to 69-83.
            Select Case sOrigName
                Case "Nr"
                    ColNR = "0"
                    FldName = "Nr"
                Case "Objname"
                    ColNR = "1"
                    FldName = "Name"
                Case "Objdescription"
                    ColNR = "2"
                    FldName = "Description"
                Case "Objtext1"
                    ColNR = "4"
                    FldName = "Comment 01"
                Case "Objtext2"
                    ColNR = "5"
                    FldName = "Comment 02"
                Case "Objtext3"
                    ColNR = "6"
                    FldName = "Comment 03"
                Case "Objtext4"
                    ColNR = "7"
                    FldName = "Comment 04"
                Case "Objtext5"
                    ColNR = "8"
                    FldName = "Comment 05"
                Case "Objtext6"
                    ColNR = "9"
                    FldName = "Comment 06"
                Case "Objtext7"
                    ColNR = "10"
                    FldName = "Comment 07"
                Case "Objtext8"
                    ColNR = "11"
                    FldName = "Comment 08"
                Case "Objtext9"
                    ColNR = "12"
                    FldName = "Comment 09"
                Case "Objtext10"
                    ColNR = "13"
                    FldName = "Comment 10"
                Case "Objtext11"
                    ColNR = "24"
                    FldName = "Comment 11"
                Case "Objtext12"
                    ColNR = "25"
                    FldName = "Comment 12"
                Case "Objtext13"
                    ColNR = "26"
                    FldName = "Comment 13"
                Case "Objtext14"
                    ColNR = "27"
                    FldName = "Comment 14"
                Case "Objtext15"
                    ColNR = "28"
                    FldName = "Comment 15"
                Case "Objtext16"
                    ColNR = "29"
                    FldName = "Comment 16"
                Case "Objtext17"
                    ColNR = "30"
                    FldName = "Comment 17"
                Case "Objtext18"
                    ColNR = "31"
                    FldName = "Comment 18"
                Case "Objtext19"
                    ColNR = "32"
                    FldName = "Comment 19"
                Case "Objtext20"
                    ColNR = "33"
                    FldName = "Comment 20"
                Case "Objtext21"
                    ColNR = "34"
                    FldName = "Comment 21"
                Case "Objtext22"
                    ColNR = "35"
                    FldName = "Comment 22"
                Case "Objtext23"
                    ColNR = "36"
                    FldName = "Comment 23"
                Case "Objtext24"
                    ColNR = "37"
                    FldName = "Comment 24"
                Case "Objtext25"
                    ColNR = "38"
                    FldName = "Comment 25"
                Case "Objtext26"
                    ColNR = "39"
                    FldName = "Comment 26"
                Case "Objtext27"
                    ColNR = "40"
                    FldName = "Comment 27"
                Case "Objtext28"
                    ColNR = "41"
                    FldName = "Comment 28"
                Case "Objtext29"
                    ColNR = "42"
                    FldName = "Comment 29"
                Case "Objtext30"
                    ColNR = "43"
                    FldName = "Comment 30"
                Case "Objtext31"
                    ColNR = "44"
                    FldName = "Comment 31"
                Case "Objtext32"
                    ColNR = "45"
                    FldName = "Comment 32"
                Case "Objtext33"
                    ColNR = "46"
                    FldName = "Comment 33"
                Case "Objtext34"
                    ColNR = "47"
                    FldName = "Comment 34"
                Case "Objtext35"
                    ColNR = "48"
                    FldName = "Comment 35"
                Case "Objtext36"
                    ColNR = "49"
                    FldName = "Comment 36"
                Case "Objtext37"
                    ColNR = "50"
                    FldName = "Comment 37"
                Case "Objtext38"
                    ColNR = "51"
                    FldName = "Comment 38"
                Case "Objtext39"
                    ColNR = "52"
                    FldName = "Comment 39"
                Case "Objtext40"
                    ColNR = "53"
                    FldName = "Comment 40"
                Case "Objnumfield1"
                    ColNR = "19"
                    FldName = "Nr 01"
                Case "Objnumfield2"
                    ColNR = "20"
                    FldName = "Nr 02"
                Case "Objnumfield3"
                    ColNR = "21"
                    FldName = "Nr 03"
                Case "Objnumfield4"
                    ColNR = "22"
                    FldName = "Nr 04"
                Case "Objnumfield5"
                    ColNR = "23"
                    FldName = "Nr 05"
                Case "Objnumfield6"
                    ColNR = "69"
                    FldName = "Nr 06"
                Case "Objnumfield7"
                    ColNR = "70"
                    FldName = "Nr 07"
                Case "Objnumfield8"
                    ColNR = "71"
                    FldName = "Nr 08"
                Case "Objnumfield9"
                    ColNR = "72"
                    FldName = "Nr 09"
                Case "Objnumfield10"
                    ColNR = "73"
                    FldName = "Nr 10"
                Case "Objnumfield11"
                    ColNR = "74"
                    FldName = "Nr 11"
                Case "Objnumfield12"
                    ColNR = "75"
                    FldName = "Nr 12"
                Case "Objnumfield13"
                    ColNR = "76"
                    FldName = "Nr 13"
                Case "Objnumfield14"
                    ColNR = "77"
                    FldName = "Nr 14"
                Case "Objnumfield15"
                    ColNR = "78"
                    FldName = "Nr 15"
                Case "Objnumfield16"
                    ColNR = "79"
                    FldName = "Nr 16"
                Case "Objnumfield17"
                    ColNR = "80"
                    FldName = "Nr 17"
                Case "Objnumfield18"
                    ColNR = "81"
                    FldName = "Nr 18"
                Case "Objnumfield19"
                    ColNR = "82"
                    FldName = "Nr 19"
                Case "Objnumfield20"
                    ColNR = "83"
                    FldName = "Nr 20"
                Case "Objcheck1"
                    ChkNR = "1"
                    FldName = "Check 1"
                Case "Objcheck2"
                    ChkNR = "2"
                    FldName = "Check 2"
                Case "Objcheck3"
                    ChkNR = "3"
                    FldName = "Check 3"
                Case "Objcheck4"
                    ChkNR = "4"
                    FldName = "Check 4"
                Case "Objcheck5"
                    ChkNR = "5"
                    FldName = "Check 5"
                Case "Objcheck6"
                    ChkNR = "6"
                    FldName = "Check 6"
                Case "Objcheck7"
                    ChkNR = "7"
                    FldName = "Check 7"
                Case "Objcheck8"
                    ChkNR = "8"
                    FldName = "Check 8"
                Case "Objcheck9"
                    ChkNR = "9"
                    FldName = "Check 9"
                Case "Objcheck10"
                    ChkNR = "10"
                    FldName = "Check 10"
                Case "Objcheck11"
                    ChkNR = "11"
                    FldName = "Check 11"
                Case "Objcheck12"
                    ChkNR = "12"
                    FldName = "Check 12"
                Case "Objcheck13"
                    ChkNR = "13"
                    FldName = "Check 13"
                Case "Objcheck14"
                    ChkNR = "14"
                    FldName = "Check 14"
                Case "Objcheck15"
                    ChkNR = "15"
                    FldName = "Check 15"
                Case "Objcheck16"
                    ChkNR = "16"
                    FldName = "Check 16"
                Case "Objcheck17"
                    ChkNR = "17"
                    FldName = "Check 17"
                Case "Objcheck18"
                    ChkNR = "18"
                    FldName = "Check 18"
                Case "Objcheck19"
                    ChkNR = "19"
                    FldName = "Check 19"
                Case "Objcheck20"
                    ChkNR = "20"
                    FldName = "Check 20"
                Case "Objdate1"
                    ColNR = "14"
                    FldName = "Date 01"
                Case "Objdate2"
                    ColNR = "15"
                    FldName = "Date 02"
                Case "Objdate3"
                    ColNR = "16"
                    FldName = "Date 03"
                Case "Objdate4"
                    ColNR = "17"
                    FldName = "Date 04"
                Case "Objdate5"
                    ColNR = "18"
                    FldName = "Date 05"
                Case "Objdate6"
                    ColNR = "54"
                    FldName = "Date 06"
                Case "Objdate7"
                    ColNR = "55"
                    FldName = "Date 07"
                Case "Objdate8"
                    ColNR = "56"
                    FldName = "Date 08"
                Case "Objdate9"
                    ColNR = "57"
                    FldName = "Date 09"
                Case "Objdate10"
                    ColNR = "58"
                    FldName = "Date 10"
                Case "Objdate11"
                    ColNR = "59"
                    FldName = "Date 11"
                Case "Objdate12"
                    ColNR = "60"
                    FldName = "Date 12"
                Case "Objdate13"
                    ColNR = "61"
                    FldName = "Date 13"
                Case "Objdate14"
                    ColNR = "62"
                    FldName = "Date 14"
                Case "Objdate15"
                    ColNR = "63"
                    FldName = "Date 15"
                Case "Objdate16"
                    ColNR = "64"
                    FldName = "Date 16"
                Case "Objdate17"
                    ColNR = "65"
                    FldName = "Date 17"
                Case "Objdate18"
                    ColNR = "66"
                    FldName = "Date 18"
                Case "Objdate19"
                    ColNR = "67"
                    FldName = "Date 19"
                Case "Objdate20"
                    ColNR = "68"
                    FldName = "Date 20"
                Case "ObjSerialNo"
                    ColNR = "98"
                    FldName = "Serial No"
            End Select

            ' Keeps the English default so it can be restored if both caption lookups below come
            ' back empty.
            sntemp = FldName
            ' An unmatched name sets neither number, so this block is skipped and the function
            ' returns an empty string.
            If Len(ColNR) <> 0 Or Len(ChkNR) <> 0 Then
                ' ColNR is tested first, which is safe because no case sets both numbers.
                If ColNR <> "" Then
                    FrmTag = "lbl" & ColNR
                Else
                    FrmTag = "chk" & ChkNR
                End If
                ' Checked in order: GetLabel5 for the current company, then the frmObjectDetails
                ' section of the language file, then the default. For example, "Objdate6" builds
                ' the tag lbl54 and returns "Date 06" only when neither lookup has text.
                FldName = GetLabel5(g_lCompanyNr, "frmObjectDetails", FrmTag)
                If FldName = "" Then
                    FldName = profile.ReadProfileString("frmObjectDetails", FrmTag, g_sFrmLngFile)
                End If
                If FldName = "" Then
                    FldName = sntemp
                End If
            End If
        End If

        ' FldName is non-empty only on the Select path, so a caption found in the MLOBJ01 Fields
        ' section is never overwritten here.
        If FldName <> "" Then
            lName = FldName
        End If

        GetMLOBJ01FieldName = lName
    End Function

    ''' <summary>
    ''' Deletes every occurrence of sRemove and trims the remainder, so " a-b-c " with "-" gives
    ''' "abc". An empty sWhat returns an empty string.
    ''' </summary>
    Public Function RemoveString(ByVal sWhat As String, ByVal sRemove As String) As String
        Dim s2 As String = String.Empty

        On Error Resume Next
        If Len(sWhat) > 0 Then
            ' String.Replace throws for an empty or Nothing sRemove. The error is skipped, s2
            ' stays empty, and the function returns an empty string.
            s2 = sWhat.Replace(sRemove, "")
            s2 = Trim(s2)
        End If
        RemoveString = s2
    End Function

    Public Function CheckWindowsLogin() As Boolean
        Dim sDBServer As String

        Try
            ' Any previous connection is dropped before the shared global is replaced, so a failed
            ' attempt below leaves a new, unconnected object in g_oSQLServer.
            If g_oSQLServer IsNot Nothing Then g_oSQLServer.DisConnect()
            g_oSQLServer = New SQLDMO.SQLServer()

            ' The server name comes from the database settings section and is upper-cased. When it
            ' is blank, SQL-DMO's "(local)" name is used.
            sDBServer = UCase(profile.ReadProfileString("Mivelor Database Settings", "Server", ""))
            If Len(sDBServer) = 0 Then sDBServer = "(local)"

            ' LoginSecure makes SQL-DMO use Windows authentication, which is why Connect receives
            ' an empty login and password.
            g_oSQLServer.LoginSecure = True
            g_oSQLServer.Connect(sDBServer, "", "")
        Catch ex As Exception
            ' On any failure the function returns False, its default value, and g_sServer keeps
            ' its earlier value.
            Exit Function
        End Try
        ' g_sServer is written only after Connect returns, so it names the server of the last
        ' successful trusted login.
        g_sServer = sDBServer
        CheckWindowsLogin = True
    End Function

    ''' <summary>
    ''' Reads a cell by column name and row index. A Nothing value gives "", and a DBNull gives ""
    ''' through its ToString. A bad column name or out-of-range row raises an error that is caught,
    ''' so the function still returns "".
    ''' </summary>
    Public Function GetGridValue(ByVal grd As DataGridView, ByVal sCol As String, ByVal nRow As Short) As String
        Dim s As String = String.Empty

        Try
            If Not IsNothing(grd.Item(sCol, nRow).Value) Then
                s = grd.Item(sCol, nRow).Value.ToString
            Else
                s = ""
            End If
        Catch ex As Exception

        End Try
        GetGridValue = s
    End Function

    ''' <summary>
    ''' CInt rounds rather than truncates, and ties go to the even number: 2.5 gives 2 and "3.7"
    ''' gives 4. A DBNull or non-numeric cell makes CInt throw, and the empty Catch leaves s at 0,
    ''' the same result as an empty cell or a bad column or row.
    ''' </summary>
    Public Function GetGridValueInt(ByVal grd As DataGridView, ByVal sCol As String, ByVal nRow As Short) As Integer
        Dim s As Integer

        Try
            If Not IsNothing(grd.Item(sCol, nRow).Value) Then
                s = CInt(grd.Item(sCol, nRow).Value)
            Else
                s = 0
            End If
        Catch ex As Exception

        End Try
        GetGridValueInt = s
    End Function

End Module
