' Lets the user type a description and adds it as a new row to m_sTable, which defaults to
' "MDetails" and is public so a caller can change it before showing the form. Pressing cmd0 runs
' AddLeiferumfangDel, which numbers the row one above the top code that ReturnTopCode gives for
' m_lNr. It fills the shared arrField array with five name/value pairs and passes it to
' BLLDF.AddData. Any failure surfaces as an exception and is shown in a message box.
Imports INNTACTDECLARES
Public Class frmAddRoot
    Public m_sTable As String = "MDetails"
    Public m_lNr As Integer

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            AddLeiferumfangDel(True)
        Catch ex As Exception
            ' Resetting DialogResult to None keeps a modal form open after a failed save, so the
            ' user can correct the text and retry.
            Me.DialogResult = Windows.Forms.DialogResult.None
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub AddLeiferumfangDel(ByVal bAdd As Boolean)
        Dim nField As Short
        Dim sTmp As String
        Dim sTmpLeiferumfang As String = String.Empty

        Dim sCode As String = String.Empty
        Dim sDescr As String = String.Empty
        Dim sMeeting As String = String.Empty
        Dim sSystem As String = String.Empty

        ' Disabling VB error handling lets any runtime error, such as a non-numeric top code,
        ' propagate to the Try in cmd0_Click.
        On Error GoTo 0

        sCode = ReturnTopCode(m_lNr, m_sTable)
        ' The next number is the top code plus one, so a top code of "7" gives "8". It is written
        ' quoted as Code and unquoted as System.
        sSystem = CStr(CInt(sCode) + 1)

        ' arrField is shared state, so it is cleared before each slot is appended with ReDim
        ' Preserve.
        arrField = Nothing
        nField = 0

        ReDim Preserve arrField(nField)
        arrField(nField).Name = "Code"
        arrField(nField).Value = "'" & sSystem & "'"
        arrField(nField).Validate = False
        arrField(nField).bNum = False
        arrField(nField).Label = Nothing
        arrField(nField).Textbox = Nothing
        nField = nField + 1

        ReDim Preserve arrField(nField)
        arrField(nField).Name = "Description"
        ' Quotes in the trimmed text go through F.CheckForQuote before the value is wrapped in
        ' single quotes.
        arrField(nField).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
        arrField(nField).Validate = False
        arrField(nField).bNum = False
        arrField(nField).Label = Nothing
        arrField(nField).Textbox = Nothing
        nField = nField + 1

        ReDim Preserve arrField(nField)
        arrField(nField).Name = "System"
        arrField(nField).Value = sSystem
        arrField(nField).Validate = False
        arrField(nField).bNum = False
        arrField(nField).Label = Nothing
        arrField(nField).Textbox = Nothing
        nField = nField + 1

        ReDim Preserve arrField(nField)
        arrField(nField).Name = "Kind"
        arrField(nField).Value = "0"
        arrField(nField).Validate = False
        arrField(nField).bNum = False
        arrField(nField).Label = Nothing
        arrField(nField).Textbox = Nothing
        nField = nField + 1

        ReDim Preserve arrField(nField)
        arrField(nField).Name = "Meeting"
        arrField(nField).Value = CStr(m_lNr)
        arrField(nField).Validate = False
        arrField(nField).bNum = False
        arrField(nField).Label = Nothing
        arrField(nField).Textbox = Nothing

        nField = 0
        ' AddData reports failure by returning False, and Err.Description becomes the message
        ' shown to the user.
        If Not BLLDF.AddData(1, arrField, m_sTable) Then Throw New Exception(Err.Description)

        ' Both shared arrays are cleared only on success, because a thrown exception skips these
        ' lines.
        arrField = Nothing
        arrWhere = Nothing
    End Sub

    Private Sub txt0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
        ' The add button is enabled only while the textbox holds text.
        If txt0.Text <> "" Then
            cmd0.Enabled = True
        Else
            cmd0.Enabled = False
        End If
    End Sub

End Class
