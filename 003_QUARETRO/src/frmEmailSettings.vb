''' <summary>
''' Edits the program's mail settings: on Load it reads stored values with GetCTF into the text
''' boxes, checkbox and option buttons, and cmd0 writes them back with SaveCTF under the same keys.
''' The checkbox chk0 governs the user name and password fields. Their controls are enabled only
''' while it is ticked, and GUser and GPass are saved only then. NPSet records its state so the next
''' Load can restore it. MSet holds the chosen option as a digit string that Load maps back to a
''' button. cmd1 closes without saving.
''' </summary>
Public Class frmEmailSettings

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click

        Const sProcName As String = "cmd0_Click"
        Dim sValue As String = String.Empty
        Dim bResult As Boolean = False

        Try
            'Save connection data
            sValue = txt0.Text.Trim
            ' Saves run one after another, and only a thrown exception stops the rest. Keys saved
            ' before the failure keep their new values.
            bResult = SaveCTF("MailH", sValue)

            '******************************************************************************
            'Save test mail scheme
            sValue = txt1.Text.Trim
            bResult = SaveCTF("MailF", sValue)


            'Default CC
            sValue = txt3.Text.Trim
            bResult = SaveCTF("MCCto", sValue)
            '******************************************************************************

            'save settings for external mail-server (GMail)****************
            sValue = txt4.Text.Trim
            bResult = SaveCTF("GTo", sValue)

            ' With chk0 unticked, GUser is not written, so any earlier stored user name stays in
            ' place.
            If chk0.Checked Then
                sValue = txt8.Text.Trim
                bResult = SaveCTF("GUser", sValue)
            End If

            sValue = txt7.Text.Trim
            bResult = SaveCTF("GPort", sValue)

            ' NPSet is stored as the literal text "True" or "False", matching the exact comparison
            ' in Load.
            If chk0.Checked Then
                bResult = SaveCTF("NPSet", "True")
                sValue = txt5.Text.Trim
                bResult = SaveCTF("GPass", sValue)
            Else
                bResult = SaveCTF("NPSet", "False")
            End If
            '*****************************************************************


            'set the default message settings
            If opt0.Checked Then
                sValue = "5"
            ElseIf opt1.Checked Then
                sValue = "5"
            ElseIf opt2.Checked Then
                sValue = "2"
            ElseIf opt3.Checked Then
                sValue = "3"
            ElseIf opt4.Checked Then
                sValue = "4"
            ElseIf opt5.Checked Then
                sValue = "5"
            End If

            ' The digit stored here is what the Select Case in Load matches to decide which option
            ' button starts checked.
            bResult = SaveCTF("MSet", sValue)

        Catch ex As Exception
            'report the error to the user
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Runs on success and after the error message alike, so the form always closes once a
            ' save is attempted.
            Me.Close()
        End Try
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub


    Private Sub frmEmailSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Const sProcName As String = "frmEmailsettings_Load"

        Dim sValue As String = String.Empty
        Dim tooltip1 As New ToolTip()

        ShowLabels(Me)

        '***************************************************************************
        'Default Mailserver

        sValue = GetCTF("MailH", "")
        txt0.Text = sValue

        '******************************************************************************
        'Test mail scheme
        sValue = GetCTF("MailF", "")
        txt1.Text = sValue


        '***************************************************************************
        'externen Mailserver abrufen
        'CC to
        sValue = GetCTF("MCCto", "")
        txt3.Text = sValue

        'GMail


        sValue = GetCTF("GTo", "")
        txt4.Text = sValue

        sValue = GetCTF("GServName", "")

        sValue = GetCTF("GPort", "")
        txt7.Text = sValue

        sValue = GetCTF("NPSet", "")
        ' The comparison is an exact string match. A missing key returns the empty default and
        ' takes the Else branch, so the credential fields start disabled and empty.
        If sValue = "True" Then

            ' The integer 1 is converted to True here. Setting Checked also raises
            ' chk0_CheckedChanged.
            chk0.Checked = 1

            txt5.Enabled = True
            txt8.Enabled = True
            lbl5.Enabled = True
            lbl9.Enabled = True

            sValue = GetCTF("GUser", "")
            txt8.Text = sValue

            sValue = GetCTF("GPass", "")
            txt5.Text = sValue

        Else
            chk0.Checked = False

            txt8.Enabled = False
            txt5.Enabled = False
            lbl5.Enabled = False
            lbl9.Enabled = False

        End If

        'get the default message settings
        sValue = GetCTF("MSet", "5")

        ' A stored value outside "0" to "5" matches no case and leaves the option buttons as the
        ' designer set them. A missing key falls back to "5".
        Select Case sValue
            Case "0"
                opt0.Checked = True
            Case "1"
                opt1.Checked = True
            Case "2"
                opt2.Checked = True
            Case "3"
                opt3.Checked = True
            Case "4"
                opt4.Checked = True
            Case "5"
                opt5.Checked = True
        End Select


        ' The ToolTip is created anew on each Load, and its text for the CC field comes from
        ' ShowMessage.
        tooltip1.SetToolTip(Me.txt3, ShowMessage(434))

    End Sub

    ''' <summary>
    ''' Handles both opt0 and opt1, toggling between the txt0 group and the txt5 group.
    ''' chk0_CheckedChanged also switches txt5 and lbl5, so whichever handler runs last decides
    ''' their state.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged

        Const sProcName As String = "opt0_CheckedChanged"

        Try

            If opt0.Checked = True Then
                lbl5.Enabled = False
                txt5.Enabled = False
                lbl0.Enabled = True
                txt0.Enabled = True
            ElseIf opt1.Checked = True Then
                lbl5.Enabled = True
                txt5.Enabled = True
                lbl0.Enabled = False
                txt0.Enabled = False
            End If

        Catch ex As Exception
            'do nothing

        End Try

    End Sub

    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged

        Const sProcName As String = "chk0_CheckedChanged"

        Try
            ' Keeps both credential fields and their labels in step with the checkbox, mirroring
            ' the state Load sets from NPSet.
            If chk0.Checked = True Then
                txt5.Enabled = True
                txt8.Enabled = True
                lbl5.Enabled = True
                lbl9.Enabled = True


            Else
                txt5.Enabled = False
                txt8.Enabled = False
                lbl5.Enabled = False
                lbl9.Enabled = False
            End If

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

End Class
