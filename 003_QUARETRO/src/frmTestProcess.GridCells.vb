' Handles the form's lookup buttons and its grid grd. Four buttons open a date lookup for a masked
' field. Two buttons pass an RTF box's content through frmTextRTF for editing and copy the result
' back. Double-clicks on the grid either run a date lookup or open frmDocument for the current
' row's Nr, then refresh the details via ShowDetails. The handlers share form-level flags:
' bTChange after any button, bChanged on any cell change (cleared after the document pop-up), and
' nIndex/nCTCode for the last changed row.
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp1.Click, lkp2.Click, lkp3.Click, lkp4.Click, lkp5.Click, lkp6.Click
        Try
            ' All six buttons share this handler and are told apart by control Name, so renaming a
            ' button silently disables its branch.
            Dim buttonName As String = CType(sender, Button).Name
            Select Case buttonName
                Case "lkp1"                    '//--- Lookup Project SDate
                    DateLookup(msk0)
                Case "lkp2"                    '//--- Lookup Project FDate
                    DateLookup(msk1)
                Case "lkp4"                    '//--- Lookup Phase SDate
                    DateLookup(msk2)
                Case "lkp5"                    '//--- Lookup Phase FDate
                    DateLookup(msk3)
                Case "lkp3"                    '//--- Dokument
                    ' The RTF goes out through the shared sText field, is edited in the modal
                    ' dialog and is read back after it closes, so the read must come before
                    ' Dispose.
                    frmTextRTF.sText = rtf0.Rtf
                    frmTextRTF.ShowDialog()
                    rtf0.Rtf = frmTextRTF.sText
                    rtf0.Focus()
                    frmTextRTF.Dispose()
                Case "lkp6"                    '//--- Dokument
                    frmTextRTF.sText = rtf1.Rtf
                    frmTextRTF.ShowDialog()
                    rtf1.Rtf = frmTextRTF.sText
                    rtf1.Focus()
                    frmTextRTF.Dispose()
            End Select
            ' This is set after every click, even when the dialog or lookup changed nothing.
            bTChange = True
        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try
    End Sub

    Private Sub grd_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grd.CellBeginEdit
        '//--- Store value for undo if ESC
        frmTextRTF.sText = rtf1.Text

    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Dim bCancel As Boolean = False
        Try
            If grd.Rows.Count <> 0 Then
                ' The Nr check uses the grid's current row, not e.RowIndex, so it depends on the
                ' click having already moved the current row.
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                    If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        ' Or and OrElse share one precedence level and evaluate left to right, so
                        ' this amounts to: header row, or any of the columns gB, gB1, gB2.
                        If e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB").Index _
                          Or e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB1").Index _
                          Or e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB2").Index Then
                            bCancel = True
                        Else
                            Select Case e.ColumnIndex
                                ' Double-clicking one of these four column indexes edits that
                                ' cell's date directly.
                                Case 5, 7, 10, 12
                                    DateLookupValue(grd(e.ColumnIndex, e.RowIndex))
                                Case Else
                                    '///--- Aufruf der Pop-Up Tickler
                                    frmDocument.nType = 5
                                    frmDocument.nTypeNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)
                                    frmDocument.ShowDialog()
                                    frmDocument.Dispose()
                                    bChanged = False
                                    bCancel = False
                            End Select
                        End If
                    Else
                        bCancel = True
                    End If
                Else
                    bCancel = True
                End If
            Else
                bCancel = True
            End If

            If bCancel Then
                ' bCancel is also true for rows without Nr, so the button columns still work
                ' there. The date edited is the column just left of the button; for example, a
                ' button at column 6 edits column 5.
                If e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB").Index _
                  Or e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB1").Index _
                  Or e.RowIndex < 0 OrElse e.ColumnIndex = Me.grd.Columns("gB2").Index Then

                    If e.RowIndex >= 0 Then
                        DateLookupValue(grd(e.ColumnIndex - 1, e.RowIndex))
                    End If
                End If
            End If

            ' Count minus one must exceed zero, so a grid with exactly one row shows no details.
            If grd.Rows.Count - 1 > 0 Then
                ShowDetails(Val(grd.CurrentRow.Index))
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message)
        End Try
    End Sub

    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        Dim sTempT() As String
        Dim sValue As String

        ' Errors here are swallowed without a message, unlike the other handlers.
        Try
            bChanged = True

            Select Case e.RowIndex
                Case -1
                    ' A header-row change (-1) is mapped to row 0 for the value read below.
                    nIndex = 0
                Case Else
                    nIndex = e.RowIndex
            End Select
            nCTCode = nTCode

            Select Case e.ColumnIndex
                Case 14
                    sValue = grd.Item(e.ColumnIndex, nIndex).Value
                    If sValue <> Nothing Or sValue <> "" Then
                        ' The cell holds text and a status letter separated by 100 spaces. For
                        ' example, "Open" & Space(100) & "O" splits into {"Open", "O"} and colours
                        ' the cell light green. Any letter other than O, V or N leaves the colour
                        ' unchanged.
                        sTempT = Split(sValue, Space(100))
                        If sTempT.Length >= 2 Then
                            sValue = sTempT(1).ToString
                            Select Case sValue
                                Case "O"
                                    grd.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                                Case "V"
                                    grd.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(255, 255, 128)
                                Case "N"
                                    grd.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.IndianRed
                            End Select
                        End If
                    End If
            End Select

        Catch exp As Exception
        End Try
    End Sub

End Class
