''' <summary>
''' Checks a typed user name and password, reports the result through the shared g_lTempUserNr and
''' g_sTempDBUser, then hides the form. cmd1_Click runs CheckUserPass, which reads the stored
''' password from CTF for "Supervisor" or from MLB002 for anyone else. Failures are counted on
''' cmd1.Tag (unknown name) and cmd0.Tag (wrong password), and the third failure of either kind ends
''' the dialog. After the form hides, 0 means no login, -1 means the supervisor, and any other value
''' is a user number.
''' </summary>
Public Class frmUserLogIn

    Public lCompanyNr As Long

    Private Function CheckUserPass() As Boolean
        On Error Resume Next
        Dim sWhere As String
        Dim sName As String
        Dim sPass As String
        Dim sPass2 As String
        Dim bMatch As Boolean
        Dim dvUser As DataView
        Dim Msg As String

        sName = Trim(txt0.Text)
        ' The entered password is passed through F.GetPassChars first, so the stored column is
        ' compared with that result and not with the raw text.
        sPass = F.GetPassChars(txt1.Text, True)
        If (sName = "Supervisor") Then
            bMatch = True
            ' Quotes in the name are doubled so that the literal stays closed inside the SQL
            ' string.
            sWhere = "SELECT * FROM [CTF] " & _
                        "WHERE (([CTF].[Code]='" & Replace(sName, "'", "''") & "'))"
        Else
            sWhere = "SELECT * FROM [MLB002] " & _
                        "WHERE (([MLB002].[UserName]='" & Replace(sName, "'", "''") & "'))"
        End If
        dvUser = BLLDF.ExecuteDataTable(2, sWhere).DefaultView
        ' If the query fails, On Error Resume Next leaves dvUser as Nothing and the check returns
        ' False without counting an attempt.
        If dvUser Is Nothing Then Exit Function
        If dvUser.Count <= 0 Then
            ' The Tag holds the count as text. An empty Tag gives Val 0 and Str(1) gives " 1", so
            ' the third miss stores " 3" (Val 3) and returns silently for cmd1_Click to report.
            cmd1.Tag = Str(Val(cmd1.Tag) + 1)
            If Val(cmd1.Tag) = 3 Then Exit Function
            Msg = ShowMessage(507)
            MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            txt0.Focus()
            Exit Function
        End If

        Err.Clear()
        If bMatch Then
            sPass2 = dvUser(0)("Text").ToString
        Else
            sPass2 = dvUser(0)("UserPaswr").ToString
        End If
        If Err.Number <> 0 Then Exit Function

        If sPass <> sPass2 Then
            ' Wrong passwords have their own counter on cmd0.Tag, with the same cutoff at the
            ' third attempt.
            cmd0.Tag = Str(Val(cmd0.Tag) + 1)
            cmd0.Focus()
            If Val(cmd0.Tag) = 3 Then Exit Function
            Msg = ShowMessage(501)
            MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
            txt1.Focus()
            Exit Function
        End If

        If bMatch Then
            g_lTempUserNr = -1
            g_sTempDBUser = ""
        Else
            g_lTempUserNr = Val(dvUser(0)("UserNr").ToString)
            g_sTempDBUser = Trim(txt0.Text)
        End If
        CheckUserPass = True
    End Function

    Private Function SetDefault() As Boolean
        On Error Resume Next
        Dim sName As String
        Dim sKey As String

        sName = txt0.Text

        If Len(sName) > 0 Then
            sKey = "Login" & lCompanyNr
        End If

        SetDefault = True
    End Function

    Private Function ShowDefault() As Boolean
        On Error Resume Next
        Dim vDefault As String
        Dim sKey As String

        sKey = "Login" & lCompanyNr
        vDefault = ""
        If vDefault.Length > 0 Then
            txt0.Text = vDefault
            txt0.Tag = "1"
        End If

        ShowDefault = True
    End Function

    Private Sub frmUserLogIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        ' txt0.Tag is set only when ShowDefault prefills the name. Focus then moves once to the
        ' password box and the flag is cleared.
        If txt0.Tag <> "" Then
            If txt0.Text.Length > 0 Then
                txt1.Focus()
            End If
            txt0.Tag = ""
        End If
    End Sub

    Private Sub frmUserLogIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ShowLabels(Me)
        ShowDefault()
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        On Error Resume Next
        g_lTempUserNr = 0
        g_sTempDBUser = ""
        Me.Hide()
    End Sub


    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt0.TextChanged
        On Error Resume Next
        cmd1.Enabled = True
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        On Error Resume Next
        Dim Result As Boolean
        Dim Msg As String
        If CheckUserPass() Then
            Result = True
            SetDefault()
        Else
            ' When either counter reaches 3, the dialog ends with no user, as it does on cancel.
            ' Below 3, Result stays False and the form stays open for another try.
            If Val(cmd1.Tag) = 3 Then
                Msg = ShowMessage(502) & vbCrLf & ShowMessage(504)
                MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
                Result = True
                g_lTempUserNr = 0
                g_sTempDBUser = ""
            ElseIf Val(cmd0.Tag) = 3 Then
                Msg = ShowMessage(502) & vbCrLf & ShowMessage(503)
                MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, g_sAppTitle)
                Result = True
                g_lTempUserNr = 0
                g_sTempDBUser = ""
            End If
        End If
        If Result Then Me.Hide()
    End Sub

End Class
