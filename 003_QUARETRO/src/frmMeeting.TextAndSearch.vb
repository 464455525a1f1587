' Handles the meeting form's text editing, search and detail actions. A right click on the rich
' text box sets which clipboard menu items are shown and enabled, and those items cut, copy, paste
' or, after confirmation, clear the box. Typing in the search box empties the grid and refills it
' through ShowData1 while the form-level bSearch flag is set. Participant rows and document
' imports go through BLLDF and frmDocument, and when the grid loses focus a changed row is saved
' if bChanged is set.
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar

Partial Public Class frmMeeting

  Inherits System.Windows.Forms.Form


#Region "Events Control"

  Private Sub rtf0_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtf0.MouseDown
    Try

      ' A right click shows all four items. Paste stays enabled even with no selection, since it
      ' can insert at the caret. Any other button hides and disables them all.
      If e.Button = Windows.Forms.MouseButtons.Right Then
        Me.ToolStripMenuCut.Visible = True
        Me.ToolStripMenuCopy.Visible = True
        Me.ToolStripMenuPaste.Visible = True
        Me.ToolStripMenuDelete.Visible = True

        If Me.rtf0.SelectedText.Length > 0 Then
          Me.ToolStripMenuCut.Enabled = True
          Me.ToolStripMenuCopy.Enabled = True
          Me.ToolStripMenuPaste.Enabled = True
          Me.ToolStripMenuDelete.Enabled = True
        Else
          Me.ToolStripMenuCut.Enabled = False
          Me.ToolStripMenuCopy.Enabled = False
          Me.ToolStripMenuPaste.Enabled = True
          Me.ToolStripMenuDelete.Enabled = False
        End If

      Else
        Me.ToolStripMenuCut.Visible = False
        Me.ToolStripMenuCopy.Visible = False
        Me.ToolStripMenuPaste.Visible = False
        Me.ToolStripMenuDelete.Visible = False
        Me.ToolStripMenuCut.Enabled = False
        Me.ToolStripMenuCopy.Enabled = False
        Me.ToolStripMenuPaste.Enabled = False
        Me.ToolStripMenuDelete.Enabled = False
      End If

    Catch ex As Exception

    End Try
  End Sub

  Private Sub ToolStripMenuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCut.Click
    Try
      ' The length check keeps an empty selection from overwriting the clipboard, and clearing
      ' SelectedText removes the cut text from the box.
      If Me.rtf0.SelectedText.Length > 0 Then
        Clipboard.SetText(Me.rtf0.SelectedText)
        Me.rtf0.SelectedText = ""
      End If

    Catch ex As Exception

    End Try

  End Sub

  Private Sub ToolStripMenuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuCopy.Click
    Try
      If Me.rtf0.SelectedText.Length > 0 Then
        Clipboard.SetText(Me.rtf0.SelectedText)
      End If

    Catch ex As Exception

    End Try

  End Sub

  Private Sub ToolStripMenuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuPaste.Click
    Try
      ' Assigning SelectedText replaces the current selection, or inserts at the caret when
      ' nothing is selected; only the clipboard's text format is taken.
      Me.rtf0.SelectedText = Clipboard.GetText()
    Catch ex As Exception

    End Try

  End Sub

  Private Sub ToolStripMenuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuDelete.Click
    Try
      ' Clears the whole box, not just the selection, and only when the user answers OK.
      If MsgBoxResult.Ok = MsgBox(modLanguage.ShowMessage(1339), MsgBoxStyle.OkCancel, modLanguage.ShowMessage(1340)) Then
        Me.rtf0.Rtf = ""
        Me.rtf0.Text = ""
      End If

    Catch ex As Exception

    End Try

  End Sub


  ''' <summary>
  ''' Builds the shared arrField array one element at a time with four columns: the meeting number,
  ''' the employee number, CCAbsent as "0" and Leader as "-1". It then hands the array to
  ''' BLLDF.AddData for the Participant table and clears arrField and arrWhere, so later calls start
  ''' from empty arrays.
  ''' </summary>
  Private Sub UpdateParticipantLdr(ByVal nEmpNr As Integer, ByVal nTempNR As Integer)
    Try
      ' Setting arrField to Nothing first makes the ReDim Preserve below start a fresh one-element
      ' array instead of keeping fields from an earlier call.
      arrField = Nothing
      Dim idx As Integer = 0
      ReDim Preserve arrField(idx)
      arrField(idx).Name = "Meeting"
      arrField(idx).Value = CStr(nTempNR)
      arrField(idx).Validate = False
      arrField(idx).bNum = False
      arrField(idx).Label = Nothing
      arrField(idx).Textbox = Nothing

      idx += 1
      ReDim Preserve arrField(idx)
      arrField(idx).Name = "Participant"
      arrField(idx).Value = CStr(Val(nEmpNr))
      arrField(idx).Validate = False
      arrField(idx).bNum = False
      arrField(idx).Label = Nothing
      arrField(idx).Textbox = Nothing

      idx += 1
      ReDim Preserve arrField(idx)
      arrField(idx).Name = "CCAbsent"
      arrField(idx).Value = "0"
      arrField(idx).Validate = False
      arrField(idx).bNum = False
      arrField(idx).Label = Nothing
      arrField(idx).Textbox = Nothing

      idx += 1
      ReDim Preserve arrField(idx)
      arrField(idx).Name = "Leader"
      arrField(idx).Value = "-1"
      arrField(idx).Validate = False
      arrField(idx).bNum = False
      arrField(idx).Label = Nothing
      arrField(idx).Textbox = Nothing

      idx = 0
      ' Any failure here is passed on to the caller.
      BLLDF.AddData(1, arrField, "Participant")
      arrField = Nothing
      arrWhere = Nothing

    Catch e As Exception
      Throw
    End Try

  End Sub

#End Region

#Region "Search"

  Private Sub txtSearch1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
    Try
      ' The rows are cleared first so the refill does not append to the previous result.
      If Me.grd.RowCount > 0 Then
        Me.grd.Rows.Clear()
      End If

      sTxtSearch = String.Empty

      ' ShowData1 runs with bSearch True and sTxtSearch holding the typed text, and the flag is
      ' reset right after the call.
      sTxtSearch = Me.txtSearch1.Text
      bSearch = True 'set
      ShowData1()
      bSearch = False 'reset

      Me.txtSearch1.Focus()

    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "Expander"

  Private Sub Exp0Language()
    Try
      'aktuellen Text auslesen
      Dim sString As String = profile.ReadProfileString(Me.Name, "Exp0", g_sFrmLngFile)

      ' When the language profile has no Exp0 entry, the title set at design time is kept.
      If sString = "" Then sString = exp0.TitleText
      'Im Expander: 3 Leerzeichen voranstellen

      exp0.TitleText = Space(3) & sString

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Whichever way the expander toggles, the search picture, search box and group panel are shown
  ''' and cboS is hidden.
  ''' </summary>
  Private Sub exp0_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles exp0.ExpandedChanged
    Try
      Me.PictureBox2.Visible = True
      Me.txtSearch1.Visible = True
      Me.GroupPanel1.Visible = True
      Me.cboS.Visible = False

    Catch ex As Exception

    End Try
  End Sub

  Private Sub grd_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Leave
    Try
      ' On leaving the grid with unsaved changes, the current row is reselected, its Agenda/Title
      ' is copied into txt0, and SaveDataRow is called with nIndex.
      If bChanged Then 'wurde geändert und nicht gespeichert
        grd.Rows(grd.CurrentRow.Index).Selected = True
        grd.SelectedCells(5).Selected = True

        Dim sTO As String = Me.grd.Item("Agenda/Title", Me.grd.CurrentRow.Index).Value.ToString
        Me.txt0.Text = Me.grd.Item("Agenda/Title", Me.grd.CurrentRow.Index).Value.ToString
        SaveDataRow(nIndex)
      End If

    Catch ex As Exception

    End Try
  End Sub

  Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
    Try
      Dim nNr As Short
      Dim nType As Short = 1 'Meeting import

      ' The current row's Nr becomes the document's owner number. Val turns a non-numeric value
      ' into 0, and CShort throws for values outside the Short range, which ends the handler in
      ' the empty Catch.
      nNr = CShort(Val(Me.grd.Item("Nr", Me.grd.CurrentRow.Index).Value.ToString))
      frmDocument.nType = nType
      frmDocument.nTypeNr = nNr
      frmDocument.ShowDialog()
      ' The dialog is disposed once it closes, and the details are reloaded only when the grid has
      ' more than one row.
      frmDocument.Dispose()

      If Me.grd.Rows.Count > 1 Then ShowDetails(Me.grd.CurrentRow.Index)

    Catch ex As Exception

    End Try
  End Sub

#End Region

  ''' <summary>
  ''' Returns the Nr of the first row only, or 0 when the query returns no rows. An exception is
  ''' passed on to the caller.
  ''' </summary>
  Private Function GetMeetingNr(ByVal sSQL As String) As Integer
    Dim dtData As DataView

    Try
      ' DefaultView lets the first row be read by index, and under Option Strict Off the Nr value
      ' is converted to Integer implicitly.
      dtData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

      If dtData.Count > 0 Then
        Return dtData(0)("Nr")
      Else
        Return 0
      End If

    Catch e As Exception
      Throw
    End Try

  End Function


End Class
