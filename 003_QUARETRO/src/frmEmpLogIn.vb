Imports VB = Microsoft.VisualBasic
''' <summary>
''' Employee login dialog that looks up the typed initials among active employees, checks the
''' password, and reports the outcome through shared fields on frmMain, frmOpen and frmEmployee
''' rather than through a dialog result. cmd0 runs CheckUserPass. Each failure raises a counter, one
''' for unknown names and one for wrong passwords. Those counters live on frmOpen when
''' frmMain.m_sLogin is "True" and on frmMain otherwise. When a counter reaches 3, cmd0 sets sReturn
''' to "Cancel" and hides the form. cmd1 cancels and, on the frmOpen path, may offer to restart
''' project selection.
''' </summary>
Public Class frmEmpLogIn
    Public lCompanyNr As Int64

    ''' <summary>
    ''' Returns True only when the name matches and the password matches or none is stored. Each
    ''' Exit Function path returns the Boolean default, False, which cmd0 treats as a failed
    ''' attempt.
    ''' </summary>
    Private Function CheckUserPass() As Boolean
        Dim sMsg As String
        Dim sName As String
        Dim sSQL As String
        Dim nRecords As Short
        Dim dv As DataView

        ' Current user password
        Dim sUserPass As String = String.Empty
        Dim sPassword As String = String.Empty


        Try

        txt0.Focus()
        sName = Trim(txt0.Text)

        If sName.Length > 0 Then

            ' Single quotes are doubled so initials containing an apostrophe stay inside the SQL
            ' string literal; only rows with Inactive = 0 can match.
            sSQL = "SELECT * FROM Employees WHERE (Initials = '" & sName.Replace("'", "''") & "') AND (Inactive = 0)"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dv.Count > 0 Then
                ' nRecords is never assigned, so it is 0 and this reads the first matching row, as
                ' the lookups below do.
                sUserPass = dv(nRecords)("Pword").ToString()
                If sUserPass.Length > 0 Then
                    ' Check password
                    sPassword = Trim(txt1.Text)
                    sUserPass = F.GetPassChars(dv(nRecords)("Pword").ToString(), False)
                    ' The trimmed entry is compared as a plain string with the value
                    ' F.GetPassChars returns for the stored Pword.
                    If sPassword <> sUserPass Then
                        sMsg = ShowMessage(501)
                        MsgBox(sMsg, MsgBoxStyle.Information, g_sAppTitle)
                        txt1.Focus()
                        frmMain.bLogIn = False
                        frmMain.sReturn = ""


                        ' cmd0.Tag starts at 0 in Load and counts wrong passwords here, as
                        ' cmd1.Tag does for unknown names below.
                        cmd0.Tag = cmd0.Tag + 1
                        If frmMain.m_sLogin = "True" Then
                            frmOpen.m_ncount2 = frmOpen.m_ncount2 + 1
                        Else
                            frmMain.nCount2 = frmMain.nCount2 + 1
                        End If

                        Exit Function
                    End If

                    frmMain.bLogIn = True
                    frmOpen.bloginOpen = True
                    frmMain.sReturn = ""

                Else
                    ' An account with an empty stored password logs in whatever is typed; a typed
                    ' password only triggers a notice first.
                    sPassword = Trim(txt1.Text)
                    If sPassword.Length > 0 Then
                        sMsg = ShowMessage(414) ' No password exists!
                        MsgBox(sMsg, MsgBoxStyle.Information, g_sAppTitle)
                    End If

                    frmMain.bLogIn = True
                    frmOpen.bloginOpen = True
                    frmMain.sReturn = ""
                End If

                If frmMain.bLogIn = True Then

                    ' Both fields get the same Nr from the first matching row.
                    frmMain.EmpNrMain = dv(0)("Nr").ToString()
                    frmMain.EmpMainNr = dv(0)("Nr").ToString()

                End If
            Else

                sMsg = ShowMessage(507) ' Name not recognised!
                MsgBox(sMsg, MsgBoxStyle.Information, g_sAppTitle)
                txt0.Focus()
                frmMain.bLogIn = False

                If frmMain.m_sLogin = "True" Then
                    frmOpen.m_nCount1 = frmOpen.m_nCount1 + 1
                Else
                    frmMain.nCount1 = frmMain.nCount1 + 1
                End If
                cmd1.Tag = cmd1.Tag + 1

                Exit Function
            End If

        Else
            ' An empty name fails silently and raises no counter.
            txt0.Focus()
            frmMain.bLogIn = False
            Exit Function
        End If

        Return True

        Catch ex As Exception
            ' Any error during lookup counts as a failure but leaves the attempt counters
            ' unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_sAppTitle)
            frmMain.bLogIn = False
            Return False
        End Try

    End Function

    Private Sub frmUserLogIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next

        ' A non-empty txt0.Tag acts as a one-shot flag: on the first activation, focus moves to
        ' the password box if a name is filled, then the flag is cleared.
        If txt0.Tag <> "" Then
            If txt0.Text.Length > 0 Then
                txt1.Focus()
            End If
            txt0.Tag = ""
        End If
    End Sub

    Private Sub frmUserLogIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        On Error Resume Next

        StartPosition = FormStartPosition.CenterParent
        ShowLabels(Me)

        ' The Tags must hold numbers before CheckUserPass adds 1 to them.
        cmd1.Tag = 0
        cmd0.Tag = 0

        ' Default 
        cmd0.Enabled = False



    End Sub

    ' Cancel
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click

        Try
            g_lTempUserNr = 0
            g_sTempDBUser = ""
            ' Cancel still sets bLogIn and bLogIn1 to True; callers tell it apart by sReturn being
            ' "Cancel".
            frmMain.bLogIn = True
            frmMain.bLogIn1 = True
            If frmMain.m_sLogin = "True" Then
                frmOpen.sReturn = "Cancel"
                frmOpen.bloginOpen = True
            Else
                frmMain.sReturn = "Cancel"

            End If
            Me.Hide()

            If frmMain.m_sLogin = "True" Then

                If frmEmployee.bEmployee Then
                    frmEmployee.bloginOpen = True
                    Me.Dispose()
                Else

                    ' No is the default button; answering No just disposes this dialog.
                    If MsgBox(ShowMessage(512), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                        ' The Select Project dialog and this one are still modal: hidden, not disposed, so
                        ' that their loops end. Cleared default instances give the new ones fresh forms.
                        frmOpen.Hide()
                        My.Forms.m_frmOpen = Nothing
                        My.Forms.m_frmEmpLogIn = Nothing
                        frmOpen.ShowDialog()
                        frmOpen.Hide()
                        ' Runs after the new frmOpen dialog has closed, clearing its result and
                        ' marking frmMain.m_nOpenTemp.
                        frmOpen.sReturn = ""
                        frmMain.m_nOpenTemp = 1
                    Else
                        Me.Dispose()
                    End If

                End If
            Else
                Me.Dispose()
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt0.TextChanged
        On Error Resume Next

        ' Only the name is required, since accounts without a stored password accept an empty
        ' entry.
        cmd0.Enabled = txt0.Text <> ""

    End Sub

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim nEvalPointer As Short = 0
        Dim bIsValid As Boolean
        Dim sMsg As String

        On Error Resume Next

        If CheckUserPass() Then
            bIsValid = True

            If frmEmployee.bEmployee Then
                frmEmployee.bloginOpen = True
                Me.Dispose()
                Exit Sub
            End If
        Else

            ' Example: a third unknown name takes nCount1 from 2 to 3 inside CheckUserPass, so
            ' this branch shows messages 502 and 504 and ends the login as Cancel. The
            ' unknown-name check runs before the wrong-password check.
            If frmMain.nCount1 = 3 Or frmOpen.m_nCount1 = 3 Then
                sMsg = ShowMessage(502) & vbCrLf & ShowMessage(504)
                MsgBox(sMsg, MsgBoxStyle.Information, g_sAppTitle)
                bIsValid = True
                If frmMain.m_sLogin = "True" Then
                    frmOpen.sReturn = "Cancel"
                    frmOpen.bloginOpen = True
                Else
                    frmMain.sReturn = "Cancel"
                    frmMain.bLogIn = True
                End If
            Else
                If Val(frmMain.nCount2) = 3 Or (frmOpen.m_ncount2 = 3) Then
                    sMsg = ShowMessage(502) & vbCrLf & ShowMessage(503)
                    MsgBox(sMsg, MsgBoxStyle.Information, g_sAppTitle)
                    bIsValid = True
                    If frmMain.m_sLogin = "True" Then
                        frmOpen.sReturn = "Cancel"
                        frmOpen.bloginOpen = True
                    Else
                        frmMain.sReturn = "Cancel"
                        frmMain.bLogIn = True
                    End If
                End If
            End If
        End If


        ' Other failures leave the form open for another try; on success with
        ' frmEmployee.bEmployee set, the form was already disposed above.
        If bIsValid = True Then
            Me.Hide()
        End If


    End Sub

End Class
