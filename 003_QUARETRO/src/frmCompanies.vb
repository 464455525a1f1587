' Fills lst with the companies listed in table MLB001 whose database can actually be found,
' ordered by company name. For Access, this means a data file on disk. For SQL Server, it means a
' database name in sysdatabases. Each list entry is the company name, 100 spaces, then its number.
' select_Click splits on that same separator to store the chosen number in g_lSelectedCompanyNr
' and close the form.
Imports INNTACTDECLARES
Imports SQLDMO

Public Class frmCompanies

    Public Sub LoadCompanies()
        Dim objCol As Object
        Dim dv As DataView
        Dim dv1 As DataView
        Dim i As Integer
        Dim sStr As String
        Dim sError As String = ""
        Dim bIs2000 As Boolean = False
        Dim sResult As String = ""
        Dim sTmp As String = ""
        Dim sNewStr As String
        Dim sFilename As String


        On Error GoTo LoadErr
        If g_nDatabaseType = DatabaseType.SQLServer2000 Then
            ' For SQL Server 2000, connection 2 is opened on the master database so that
            ' sysdatabases can be queried later. Otherwise the catalog folder is kept to resolve
            ' relative Access paths.
            bIs2000 = BLLDF.InitDB(2, Factory, g_sServer, "master", g_sLoginName, g_sPassword, g_bWindowsAuthentication)
        Else
            sTmp = F.GetPath(g_sInntactCatalog)
        End If

        lst.Items.Clear()

        sResult = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
        sResult = sResult & "FROM MLB001 "
        sResult = sResult & "ORDER BY [Cpyname] "

        ' Connection 0 reads the company table.
        dv = BLLDF.ExecuteDataTable(0, sResult).DefaultView
        If dv.Count > 0 Then

            For i = 0 To dv.Count - 1
                sError = dv(i)("Cpymdb").ToString
                If g_nDatabaseType = DatabaseType.Access Then

                    ' A path that is not empty, has no drive colon and does not start with "\\" is
                    ' treated as relative. For example, "firm.mdb" is prefixed with the catalog
                    ' folder.
                    If (sError <> "" And InStr(sError, ":") = 0 And F.Left(sError, 2) <> "\\") Then
                        sError = sTmp & sError
                    End If

                    If System.IO.File.Exists(sError) Then
                        sError = dv(i)("Cpyname").ToString & Space(100) & dv(i)("Cpynum").ToString
                        lst.Items.Add(sError)
                    End If
                Else
                    sNewStr = F.GetFilename(sError)
                    ' The last four characters are dropped as the extension, so "Firm.mdb" gives
                    ' the database name "Firm". Names shorter than four characters give an empty
                    ' name.
                    If Len(sNewStr) >= 4 Then
                        sFilename = sNewStr.Substring(0, (sNewStr.Length - 4))
                    Else
                        sFilename = ""
                    End If

                    sResult = "SELECT [Name] FROM dbo.sysdatabases "
                    ' Single quotes are doubled so that a name containing an apostrophe still
                    ' forms a valid SQL literal.
                    sResult = sResult & "WHERE (([Name]='" & Replace(sFilename, "'", "''") & "')) "

                    dv1 = BLLDF.ExecuteDataTable(2, sResult).DefaultView
                    If dv1.Count > 0 Then

                        sError = dv(i)("Cpyname").ToString & Space(100) & dv(i)("Cpynum").ToString
                        lst.Items.Add(sError)
                    End If
                End If
            Next
            If lst.Items.Count > 0 Then lst.SelectedIndex = 0
        End If
        objCol = Nothing
        Exit Sub
' Any error ends the loading and shows its description, leaving whatever entries were already
' added in the list.
LoadErr:
        MsgBox(Err.Description)
        objCol = Nothing
    End Sub

    Private Sub frmCompanies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ShowLabels(Me)
    End Sub

    Private Sub cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        On Error Resume Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking an entry selects it just like cmd1.
    ''' </summary>
    Private Sub select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click, lst.DoubleClick
        Dim sLst As String
        Dim sSplitChar() As String
        ' With Resume Next, an empty selection or an entry without the separator makes the lookup
        ' fail silently. The form then closes with g_lSelectedCompanyNr unchanged.
        On Error Resume Next

        sLst = lst.SelectedItem.ToString
        sSplitChar = Split(sLst, Space(100))
        g_lSelectedCompanyNr = CType(sSplitChar(1).ToString, Long)

        Me.Close()

    End Sub
End Class
