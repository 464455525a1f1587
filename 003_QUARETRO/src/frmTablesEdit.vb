' Edit dialog for one record (number and description) of a lookup table chosen by nWhat. The
' caller sets nWhat, m_sText, m_nNr and m_nRow before the dialog opens. ShowData fills the text
' boxes through CreateSQL. cmd1 picks the table and calls SaveData, which updates when txt0 holds
' a number and inserts otherwise. SaveData then refreshes frmTables and reselects a grid row
' there.
Imports fenmeTia.modFunctions
Public Class frmTablesEdit
  ''' <summary>
  ''' Table selector: 2 to 6 map to tables in cmd1_Click, and CreateSQL also maps 1.
  ''' </summary>
  Public nWhat As Short
  ''' <summary>
  ''' Row index in frmTables' grid that is reselected after a successful update.
  ''' </summary>
  Public m_nRow As Integer
  ''' <summary>
  ''' Record number that CreateSQL puts in its WHERE clause.
  ''' </summary>
  Public m_nNr As Integer
  Private m_sTable As String
  Public m_sText As String

  Public m_sBtnNameEdit As String
  ''' <summary>
  ''' Err values that UpdateDataWithValidation gives a field: passed, or its value is already used.
  ''' </summary>
  Private Enum gErrBox
    errOK = 0
    errUnique = 2
  End Enum

  Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
    Me.Close()
  End Sub


  Private Sub frmTablesEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ShowLabels(Me)
      ' "Add" gives captions 481, 483, 485, 487, and any other value gives 482 to 488. nWhat 6
      ' leaves the caption unchanged.
      If m_sText = "Add" Then
        Select Case nWhat

          Case 2
            Me.Text = ShowMessage(481)
          Case 3
            Me.Text = ShowMessage(483)
          Case 4
            Me.Text = ShowMessage(485)
          Case 5
            Me.Text = ShowMessage(487)
        End Select
      Else
        Select Case nWhat

          Case 2
            Me.Text = ShowMessage(482)
          Case 3
            Me.Text = ShowMessage(484)
          Case 4
            Me.Text = ShowMessage(486)
          Case 5
            Me.Text = ShowMessage(488)
        End Select

      End If
      ' Saving stays off until txt1_TextChanged sees a non-empty description.
      cmd1.Enabled = False
    Catch ex As Exception

    End Try

  End Sub

  Private Sub SaveData()
    Dim sSQL As String
    Dim bFocusSet As Boolean
    Dim sMsg As String
    Dim bValidationError As Boolean
    Dim nCount As Integer
    Dim nRow As Integer

    On Error GoTo ErrHandler

    nRow = m_nRow

    Erase arrField
    nCount = 0
    ReDim Preserve arrField(nCount)
    arrField(nCount).Name = "Description"
    ' The trimmed description is wrapped in single quotes so it goes into the SQL as a text
    ' literal.
    arrField(nCount).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
    arrField(nCount).Validate = True
    arrField(nCount).bNum = False
    arrField(nCount).Label = lbl2
    arrField(nCount).Textbox = txt1

    nCount = 0
    ' A filled txt0 means an existing record, so the code updates it. An empty txt0 leads to an
    ' insert.
    If txt0.Text <> "" Then
      'update
      ReDim Preserve arrWhere(nCount)
      arrWhere(nCount).Name = "Nr"
      ' Val yields 0 for non-numeric text. For example, "12" becomes " = 12".
      arrWhere(nCount).Value = " = " & CInt(Val(Trim(txt0.Text)))

      sSQL = "SELECT "
      sSQL = sSQL & "[" & m_sTable & "].[Nr] "
      sSQL = sSQL & "FROM [" & m_sTable & "] "
      ' This query selects the record by its Nr and is handed to the validation call along with
      ' the field and where arrays.
      sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(txt0.Text))) & ")) "

      If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then

        frmTables.ShowData()
        ' With a single row only row 0 exists. Otherwise the selection is cleared and the caller's
        ' row index is reselected.
        If frmTables.m_dvTemp.Count = 1 Then
          frmTables.grd.Rows(0).Selected = True

        Else
          frmTables.grd.ClearSelection()
          frmTables.grd.Rows(nRow).Selected = True
        End If
        frmTables.cmd3.Enabled = frmTables.grd.RowCount > 0
        frmTables.cmd4.Enabled = frmTables.grd.RowCount > 0
        Me.Close()
      Else
        bFocusSet = False
        ' On a failed update, each field whose Err is not errOK gets a red label, and only the
        ' first such field takes focus.
        For nCount = 0 To UBound(arrField)

          arrField(nCount).Label.ForeColor = Color.Black

          If arrField(nCount).Err <> gErrBox.errOK Then
            If arrField(nCount).Err = gErrBox.errUnique Then
              bValidationError = True
            End If

            arrField(nCount).Label.ForeColor = Color.Red

            If Not bFocusSet Then
              arrField(nCount).Textbox.focus()
            End If
            bFocusSet = True
          End If
        Next

        If bFocusSet Then
          If bValidationError Then
            ' If a uniqueness failure occurred, message 191 is appended to the general message
            ' 192.
            sMsg = ShowMessage(192) & ShowMessage(191)
          Else
            sMsg = ShowMessage(192)
          End If

          MsgBox(sMsg, vbExclamation, Me.Text)

        End If

      End If
    Else
      ' A failed insert jumps to ErrHandler, which shows the current Err.Description.
      If Not BLLDF.AddData(1, arrField, m_sTable) Then GoTo ErrHandler

      frmTables.ShowData()
      If frmTables.m_dvTemp.Count = 1 Then
        frmTables.grd.Rows(0).Selected = True
      Else
        frmTables.grd.ClearSelection()

        ' After an insert, the last grid row is selected.
        frmTables.grd.Rows(frmTables.grd.RowCount - 1).Selected = True
      End If

      ' Clearing txt1 also fires txt1_TextChanged, which keeps cmd1 disabled until new text is
      ' typed.
      txt0.Text = ""
      txt1.Text = ""
      cmd1.Enabled = False
    End If
    ' Both exit paths erase the shared arrays so the next save starts from empty arrays.
    Erase arrField
    Erase arrWhere
    Exit Sub
ErrHandler:
    MsgBox(Err.Description, vbExclamation, Me.Text)
    Erase arrField
    Erase arrWhere
  End Sub
  Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
    Try
      ' nWhat 1 has no case here, so m_sTable keeps whatever value it held before.
      Select Case nWhat

        Case 2
          m_sTable = "Meeting Type"
          '| "Category" | "Phase" | "MVersion" | "StatusDefinition"

        Case 3
          m_sTable = "Category"
        Case 4
          m_sTable = "Phase"
        Case 5
          m_sTable = "MVersion"
        Case 6
          m_sTable = "StatusDefinition"
      End Select
      SaveData()
      ' Focus goes back to the description, ready for the next entry.
      txt1.Focus()
    Catch ex As Exception

    End Try
  End Sub

  Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
    Try
      cmd1.Enabled = txt1.Text <> ""
    Catch ex As Exception

    End Try
  End Sub
  Private Function CreateSQL() As String
    Dim sSQL As String = String.Empty

    Try

      Select Case nWhat
        Case 1
          m_sTable = "Employees"
        Case 2
          m_sTable = "Meeting Type"
          '| "Category" | "Phase" | "MVersion" | "StatusDefinition"
        Case 3
          m_sTable = "Category"
        Case 4
          m_sTable = "Phase"
        Case 5
          m_sTable = "MVersion"
        Case 6
          m_sTable = "StatusDefinition"

      End Select
      ' For example, nWhat 3 and m_nNr 7 give "SELECT * FROM [Category] WHERE (Nr = 7) ORDER By
      ' Nr;".
      sSQL = "SELECT * FROM [" & m_sTable & "] "
      sSQL = sSQL & "WHERE (Nr = " & m_nNr & ") "
      sSQL = sSQL & "ORDER By Nr;"


    Catch ex As Exception

    End Try
    Return sSQL
  End Function
  Public Sub ShowData()
    Dim dvTemp As DataView = Nothing
    Dim sSQL As String

    Try
      sSQL = CreateSQL()

      dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
      ' When no row matches, the text boxes keep their current contents.
      If dvTemp.Count <> 0 Then
        txt0.Text = dvTemp.Item(0).Item("Nr").ToString
        txt1.Text = dvTemp.Item(0).Item("Description").ToString
      End If
    Catch ex As Exception
      MsgBox(ex.Message, vbExclamation, Me.Text)
      ' On a load error the description box is disabled.
      txt1.Enabled = False
    End Try
  End Sub

End Class
