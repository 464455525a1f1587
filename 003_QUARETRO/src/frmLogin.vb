''' <summary>
''' Lets the user pick Windows authentication or a SQL Server login before the main database is
''' used. The form opens with the Windows option selected and the credential boxes disabled, but
''' prefilled with the saved login name. Choosing the other option enables those boxes. On OK, a SQL
''' login is opened against the configured server and accepted only if a known table is reachable;
''' the login name is then saved and the form disposed. The Windows path only sets the shared flag.
''' Both accepting paths signal success by setting the Tag of a button on frmAbout to "OK", while
''' Cancel ends the application.
''' </summary>
Public Class frmLogin
    Public bOK As Boolean = False

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        On Error Resume Next

        If opt1.Checked Then
            ' Both boxes must be non-empty here, but the stored values are trimmed afterwards.
            If (Len(txt0.Text) <> 0) And (Len(txt1.Text) <> 0) Then
                g_sLoginName = Trim(txt0.Text)
                g_sPassword = Trim(txt1.Text)
                g_bWindowsAuthentication = False 'SQL server login

                Dim bDBOpen As Boolean
                Dim sFile As String
                sFile = profile.ReadProfileString("General", "sMainMDB3", "")
                Dim sName As String

                If g_nDatabaseType = DatabaseType.Access Then
                Else
                    sName = F.GetFilename(sFile)
                    sFile = F.Left(sName, Len(sName) - 4)
                    g_sServer = profile.ReadProfileString("inntact Database Settings", "Server", "")

                End If
                bDBOpen = BLLDF.InitDB(2, Factory, g_sServer, sFile, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

                ' Success is decided by whether table MLB001 is visible over the new connection;
                ' this check replaces the result returned by InitDB.
                bDBOpen = BLLDF.TableExists(2, "MLB001")
                If Not bDBOpen Then
                    Beep()
                    MsgBox(ShowMessage(521), MsgBoxStyle.Information, g_sAppTitle)
                    txt0.Focus()
                    Exit Sub
                End If

                frmAbout.cmd0.Tag = "OK"
                ' Only the login name is persisted; the password stays in the shared variable.
                profile.SaveProfileString("inntact Database Settings", "LoginName", g_sLoginName, "")
                Me.Dispose()
            Else
                Beep()
                MsgBox(ShowMessage(521), MsgBoxStyle.Information, g_sAppTitle)
                txt0.Focus()
                Exit Sub
            End If
        Else

            'Windows Security
            g_bWindowsAuthentication = True
            frmAbout.cmd0.Tag = "OK"
            Dispose()
        End If


    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        On Error Resume Next
        F = Nothing
        BLLDF = Nothing
        End
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ShowLabels(Me)

        opt0.Checked = True
        If opt0.Checked Then
            lbl0.Enabled = False
            lbl1.Enabled = False
            txt0.Enabled = False
            txt1.Enabled = False
        End If

        ' The name is filled in even while the box is disabled, so switching to SQL login can
        ' focus the password box directly.
        txt0.Text = profile.ReadProfileString("inntact Database Settings", "LoginName", "")

    End Sub

    Private Sub opt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.CheckedChanged
        On Error Resume Next
        If opt1.Checked Then
            lbl0.Enabled = True
            lbl1.Enabled = True
            txt0.Enabled = True
            txt1.Enabled = True

            If txt0.Text.Length > 0 Then
                txt1.Text = ""
                txt1.Focus()
            Else
                txt0.Focus()
            End If
        End If
    End Sub

    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged
        On Error Resume Next
        If opt0.Checked Then
            lbl0.Enabled = False
            lbl1.Enabled = False
            txt0.Enabled = False
            txt1.Enabled = False
        End If
    End Sub
End Class
