''' <summary>
''' Collects a target folder and file name for a new .mdb database, an optional source company from
''' a list, and a set of table checkboxes, then passes those choices to frmOpen and closes. On load,
''' the list is filled from up to ten saved settings, and the copy options stay disabled until a
''' list item is clicked. Saving validates and joins the path, lets OpenSelectedFile write the
''' source and comma-separated table list onto frmOpen, and clears g_bCancel. Closing sets g_bCancel
''' instead, so the caller can tell which way the form ended.
''' </summary>
Public Class frmCreateDatabase
    Public File2BCopy As String
    Public Table2BCopy As String

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

        Dim sTargetFolder As String = String.Empty
        Dim sFileName As String = String.Empty

        ' A failing statement is skipped rather than ending the handler, so g_bCancel is still
        ' cleared and the form still closes.
        On Error Resume Next

'********************************************
' Path target
'********************************************

If Trim(txt0.Text) = "" Then
    MsgBox(ShowMessage(321), MsgBoxStyle.Information, Me.Text)
    Exit Sub
End If

'********************************************
' Name target
'********************************************
If Trim(txt1.Text) = "" Then
    MsgBox(ShowMessage(339), MsgBoxStyle.Information, Me.Text)
    Exit Sub
End If

'********************************************
' concatenate and open
'********************************************
sTargetFolder = Trim(txt0.Text)
' The blank check above guarantees at least one character, so Length - 1 is valid. For example,
' "C:\Data" becomes "C:\Data\", and a path already ending in a backslash is left as is.
If sTargetFolder.Substring(sTargetFolder.Length - 1) <> "\" Then
    sTargetFolder = sTargetFolder & "\"
End If

sFileName = Trim(txt1.Text)
' Only ".mdb" or ".MDB" anywhere in the name counts as an extension, so "Sales" becomes
' "Sales.mdb".
If sFileName.Contains(".mdb") Or sFileName.Contains(".MDB") Then
Else
    sFileName = sFileName & ".mdb"
End If

'*************************************************
'Open MDB file
'*************************************************
frmOpen.g_sNew = sTargetFolder & sFileName

' This must run before Close, because it reads this form's list selection and checkboxes.
Call OpenSelectedFile()

' False marks the dialog as accepted; Close_Click sets True on the other path.
g_bCancel = False

Close()
End Sub

    Private Sub lkp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Try
            If folder.ShowDialog() = DialogResult.OK Then
                txt0.Text = folder.SelectedPath
            End If
            ' The folder dialog is disposed after each use, here and in the F4 handler.
            folder.Dispose()

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        g_bCancel = True
        Me.Close()
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'List all caption controls
        Call ShowLabels(Me)

        Dim iCount As Short
        Dim sTemp As String

        Try
            frmMain.sTempPath = My.Settings.LastCompany.ToString.Trim

            lst.Items.Clear()
            ' Settings Company1 through Company10 are read in order and blanks are skipped, so the
            ' list can hold fewer than ten entries. An exception stops filling at that point.
            For iCount = 1 To 10
                sTemp = My.Settings.Item("Company" & iCount).ToString.Trim
                If sTemp <> "" Then lst.Items.Add(sTemp)
            Next
            ' The copy group stays disabled until lst_Click enables it; chk4 to chk7 are always
            ' disabled here.
            grp1.Enabled = False
            If True Then
                chk4.Enabled = False
                chk5.Enabled = False
                chk6.Enabled = False
                chk7.Enabled = False
            End If


        Catch ex As Exception

        End Try
    End Sub
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown

        Try
            If e.KeyCode = Keys.F4 Then
                If folder.ShowDialog() = DialogResult.OK Then txt0.Text = folder.SelectedPath
                folder.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
        On Error Resume Next
        ' Any edit to the folder box re-enables the save button.
        cmd1.Enabled = True
    End Sub
    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged
        ' Toggling chk0 either way clears both the folder and the name.
        txt0.Text = ""
        txt1.Text = ""
    End Sub

    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.Click
        grp1.Enabled = True
    End Sub


    Private Sub OpenSelectedFile()

        Dim sTempFile As String = String.Empty
        Dim bFlag As Boolean = False
        Dim iRecCntr As Short = 0


        Try

            Me.Cursor = Cursors.WaitCursor

            ' With nothing selected, frmOpen.File2BCopy keeps whatever value it already had.
            If lst.SelectedIndex >= 0 Then
                sTempFile = lst.SelectedItem.ToString.Trim
                frmOpen.File2BCopy = sTempFile
            End If

            ' The variable is reused to build the table list in fixed order: Employee, [Meeting
            ' Type], Category, Phases, RA, RB, RC, RD. Checking chk0 and chk2, for example, gives
            ' "Employee,Category". Meeting Type is bracketed because its name contains a space.
            sTempFile = String.Empty

            If chk0.Checked Then
                sTempFile = "Employee"

            End If

            If chk1.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",[Meeting Type]"
                Else
                    sTempFile = "[Meeting Type]"
                End If
            End If

            If chk2.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",Category"
                Else
                    sTempFile = "Category"
                End If
            End If

            If chk3.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",Phases"
                Else
                    sTempFile = "Phases"
                End If
            End If

            If chk4.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",RA"
                Else
                    sTempFile = "RA"
                End If
            End If

            If chk5.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",RB"
                Else
                    sTempFile = "RB"
                End If
            End If

            If chk6.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",RC"
                Else
                    sTempFile = "RC"
                End If
            End If

            If chk7.Checked Then
                If sTempFile.Length > 0 Then
                    sTempFile = sTempFile & ",RD"
                Else
                    sTempFile = "RD"
                End If
            End If

            ' When no box is checked, this is an empty string.
            frmOpen.Table2BCopy = sTempFile


        Catch ex As Exception

        End Try

    End Sub
End Class
