' A search dialog that lists numbered records from one table, filtered by two combo boxes, and
' passes the chosen row back to the form that opened it. The caller sets m_sWhat before the form
' loads. That value picks the table ("Result" for frmActivities, otherwise "Open Item"), the
' second grid column and what selecting does. Shown and every combo change call ShowData, which
' rebuilds the columns from LoadGridNames and then lets ShowData1 fill rows from the query
' CreateSQL builds. The select button, a double-click and Enter on the grid all go to the same
' caller-specific handler, which writes into the caller form and closes this one.
#Region " Imports "
Imports inntactDeclares.innGlobal
#End Region

Public Class frmSearch

#Region " Public variables "

  ''' <summary>
  ''' Name of the calling form; it must be set before Load, which uses it to choose m_sTable. It is
  ''' compared exactly with "frmActivities", "frmMeeting" and "frmResultOI", and any other value
  ''' makes selecting do nothing.
  ''' </summary>
  Public m_sWhat As String
#End Region

#Region " Private variables "

  ''' <summary>
  ''' Table name is put in square brackets in the SQL because it contains a space.
  ''' </summary>
  Private m_sTable As String = "Open Item"
  Private gCo As New DataGridViewComboBoxColumn

#End Region

#Region " cmdExit "

  Private Sub cmd0_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles cmd0.Click

    Close()

  End Sub

#End Region

#Region " combobox "

  ''' <summary>
  ''' Select(0, 0) puts the caret at the start with nothing highlighted, so the chosen text never
  ''' shows as selected; one handler serves both combos.
  ''' </summary>
  Private Sub cbo0_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles cbo0.Click, cbo1.Click

    DirectCast(sender, ComboBox).Select(0, 0)

  End Sub

  Private Sub cbo0_GotFocus( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles cbo0.GotFocus, cbo1.GotFocus

    DirectCast(sender, ComboBox).Select(0, 0)

  End Sub

  Private Sub cbo0_MouseCaptureChanged( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged

    DirectCast(sender, ComboBox).Select(0, 0)

  End Sub

  Private Sub cbo0_SelectedIndexChanged( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged

    ' Focus moves on to the next control in tab order, wrapping round, before the grid is reloaded
    ' with the new filter.
    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

    ShowData()

  End Sub

#End Region

#Region " frmDatabase_Load "

  Private Sub frmSearch_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles Me.Load

    ShowLabels(Me)

    ShowCombo(cbo0, 1, False, "")
    ShowOtherCombo(cbo1, 1)

    ' The table must be switched here, before Shown runs the first ShowData.
    If m_sWhat = "frmActivities" Then
      m_sTable = "Result"
    End If

  End Sub

#End Region

#Region " CreateSQL "

  Private Function CreateSQL() As String

    Dim sSQLCmd As String = String.Empty
    Dim sCode As String = String.Empty

    Try

      If m_sWhat = "frmActivities" Then
        sSQLCmd = "SELECT Nr, Title, Responsible, Initials, EntryDate FROM [" & m_sTable & "] "
      Else
        sSQLCmd = "SELECT Nr, Title, Responsible, Initials, OpenItem FROM [" & m_sTable & "] "
      End If

      sSQLCmd &= "WHERE (Nr <> 0) "

      ' Blank text or the entry at index 0 adds no Responsible filter. The code from Get100Code is
      ' added unquoted, so it is compared as a number.
      If Trim(cbo0.Text) <> "" And _
        cbo0.SelectedIndex <> 0 Then

        sCode = Get100Code(Trim(cbo0.Text))

        If sCode <> "" Then
          sSQLCmd &= "AND (Responsible = " & sCode & ") "
        End If

      End If

      If Trim(cbo1.Text) <> "" Then

        sCode = Get100Code(Trim(cbo1.Text))

        If sCode <> "" Then

          ' Code "0" keeps rows whose Show is anything but '1', NULL included; code "1" keeps only
          ' Show = '1'; any other code adds no Show filter.
          If sCode = "0" Then
            sSQLCmd &= "AND ((Show <> '1') OR (Show IS NULL)) "
          ElseIf sCode = "1" Then
            sSQLCmd &= "AND (Show = '" & sCode & "') "
          End If

        End If

      End If

      ' Highest Nr first, so the newest records head the grid.
      sSQLCmd &= "ORDER By Nr desc;"

    Catch ex As Exception
    End Try

    ' If building throws, the partly built text is returned as it stands.
    Return sSQLCmd

  End Function

#End Region

#Region " LoadGridNames "

  ''' <summary>
  ''' Fills the shared arrGrdCol with four entries: Ref Nr, then EntryDate or OpenItem, then Title,
  ''' then Responsible. The column names become grid column Names, which the select handlers look up
  ''' by string.
  ''' </summary>
  Private Sub LoadGridNames()

    On Error Resume Next

    Dim idx As Int32 = 0

    ' The array is reset first because each entry is added by growing it with ReDim Preserve;
    ' without the reset, entries from an earlier call would stay.
    arrGrdCol = Nothing

    ReDim Preserve arrGrdCol(idx)
    arrGrdCol(idx).ColumnName = "Ref Nr"
    arrGrdCol(idx).ColumnDatafield = "RefNr"
    ' Width 0 is for the key column, which ShowData hides.
    arrGrdCol(idx).ColumnWidth = 0
    arrGrdCol(idx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    If m_sWhat = "frmActivities" Then

      idx += 1
      ReDim Preserve arrGrdCol(idx)
      arrGrdCol(idx).ColumnName = "EntryDate"
      arrGrdCol(idx).ColumnDatafield = "EntryDate"
      arrGrdCol(idx).ColumnWidth = 80
      arrGrdCol(idx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    Else

      idx += 1
      ReDim Preserve arrGrdCol(idx)
      arrGrdCol(idx).ColumnName = "OpenItem"
      arrGrdCol(idx).ColumnDatafield = "OpenItem"
      arrGrdCol(idx).ColumnWidth = 80
      arrGrdCol(idx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    End If

    idx += 1
    ReDim Preserve arrGrdCol(idx)
    arrGrdCol(idx).ColumnName = "Title"
    arrGrdCol(idx).ColumnDatafield = "Title"
    arrGrdCol(idx).ColumnWidth = 300
    arrGrdCol(idx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    idx += 1
    ReDim Preserve arrGrdCol(idx)
    arrGrdCol(idx).ColumnName = "Responsible"
    arrGrdCol(idx).ColumnDatafield = "Responsible"
    arrGrdCol(idx).ColumnWidth = 130
    arrGrdCol(idx).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

  End Sub

#End Region

#Region " ShowData "

  Sub ShowData()

    Dim sIniSearchFile As String = String.Empty
    Dim sKeyDescription As String = String.Empty
    Dim iKey As Int16

    Dim oCol As DataGridViewTextBoxColumn = Nothing

    Try

      Me.Cursor = Cursors.WaitCursor

      ' Columns and rows are cleared so each call rebuilds the grid from scratch; the Finally
      ' restores the cursor even when loading fails.
      If grd.Columns.Count > 0 Then
        grd.Columns.Clear()
      End If

      If grd.Rows.Count > 0 Then
        grd.Rows.Clear()
      End If

      ' Load grid option
      LoadGridNames()

      ' Runs 0 to 3 to match the four entries from LoadGridNames. Header text comes from the
      ' language file under the form name and key "grd_col0" to "grd_col3", falling back to the
      ' column name when empty.
      For iKey = 0 To 3

        oCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        With oCol

          sKeyDescription = profile.ReadProfileString(Me.Name, "grd_col" & iKey, g_sFrmLngFile)

          If sKeyDescription = "" Then
            sKeyDescription = arrGrdCol(iKey).ColumnName
          End If

          .Name = arrGrdCol(iKey).ColumnName
          .HeaderText = sKeyDescription
          .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

          .DefaultCellStyle.Format = arrGrdCol(iKey).ColumnFormat
          .DefaultCellStyle.Alignment = CType(arrGrdCol(iKey).ColumnAlignment, DataGridViewContentAlignment)

          ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
          .Width = Math.Max(CInt(arrGrdCol(iKey).ColumnWidth), .MinimumWidth)

        End With

        grd.Columns.Add(oCol)

        If iKey = 0 Then
          grd.Columns(iKey).Visible = False
        End If

      Next iKey

      ' Show Data
      ShowData1()

      EnableB()

    Catch ex As Exception
    Finally
      Me.Cursor = Cursors.Default
    End Try

  End Sub

  Sub ShowData1()

    Dim dvContacts As DataView = Nothing
    Dim bSuccess As Boolean = False

    Dim iResp As Integer = 0
    Dim sItem As String = String.Empty

    Dim gr As Int32 = 0

    Dim sSQLCmd As String
    Dim sResp As String = String.Empty

    Try

      sSQLCmd = CreateSQL()

      ' Rows are added in the order the view returns them, which is the ORDER BY from CreateSQL.
      dvContacts = BLLDF.ExecuteDataTable(1, sSQLCmd).DefaultView

      If dvContacts.Count <> 0 Then

        For iResp = 0 To dvContacts.Count - 1

          With dvContacts

            ' An empty or "0" Responsible is shown blank; any other value is turned into display
            ' text by Get4Combo.
            If .Item(iResp)("Responsible").ToString <> "" And _
              .Item(iResp)("Responsible").ToString <> "0" Then
              sResp = Get4Combo(.Item(iResp)("Responsible").ToString, 6)
            Else
              sResp = ""
            End If

            If m_sWhat = "frmActivities" Then

              If .Item(iResp)("EntryDate").ToString <> "" Then
                ' An EntryDate is reformatted with g_sDateFormat, while OpenItem is shown as
                ' stored.
                sItem = Format(CDate(.Item(iResp)("EntryDate").ToString), g_sDateFormat)
              Else
                sItem = ""
              End If

            Else
              sItem = .Item(iResp)("OpenItem").ToString
            End If

            ' The array order must match the column order: Nr goes into the hidden "Ref Nr"
            ' column, then the date or open item, Title and Responsible.
            Dim row As String() = New String() {.Item(iResp)("Nr").ToString, sItem, .Item(iResp)("Title").ToString, sResp}
            gr = grd.Rows.Add(row)

          End With

        Next

      End If

    Catch ex As Exception
    Finally

    End Try

  End Sub

#End Region

#Region " frmSearch_Shown "

  Private Sub frmOpenItem_Shown( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles Me.Shown

    ' The first grid load happens here, after Load has set the table.
    ShowData()

  End Sub

#End Region

#Region " cmdSelect_Click "

  Private Sub cmd1_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles cmd1.Click

    ' Same dispatch as the grid double-click; Enter on the grid also comes here.
    Select Case m_sWhat

      Case Is = "frmResultOI"

        SaveResultOI()

      Case Is = "frmMeeting"

        SetMeetingOI()

      Case Is = "frmActivities"

        SetActivitiesNr()

    End Select

  End Sub

#End Region

#Region " SetActivitiesNr "

  ''' <summary>
  ''' Copies the current row's Ref Nr and Title into the frmActivities default instance and closes.
  ''' A blank Ref Nr keeps the dialog open, and any exception, such as a missing current row, is
  ''' swallowed.
  ''' </summary>
  Private Sub SetActivitiesNr()

    Try

      If grd.Rows.Count <> 0 Then

        If grd("Ref Nr", grd.CurrentRow.Index).Value.ToString <> "" Then

          frmActivities.txt0.Text = grd("Ref Nr", grd.CurrentRow.Index).Value.ToString
          frmActivities.lblDesc.Text = grd("Title", grd.CurrentRow.Index).Value.ToString

          Me.Close()

        End If

      End If

    Catch ex As Exception

    End Try

  End Sub

#End Region

#Region " SetMeetingOI "

  ''' <summary>
  ''' Same as SetActivitiesNr, but writes into frmMeeting's txt1 and lblOI.
  ''' </summary>
  Private Sub SetMeetingOI()

    Try

      If grd.Rows.Count <> 0 Then

        If grd("Ref Nr", grd.CurrentRow.Index).Value.ToString <> "" Then

          frmMeeting.txt1.Text = grd("Ref Nr", grd.CurrentRow.Index).Value.ToString
          frmMeeting.lblOI.Text = grd("Title", grd.CurrentRow.Index).Value.ToString

          Me.Close()

        End If

      End If

    Catch ex As Exception

    End Try

  End Sub

#End Region

#Region " SaveResultOI "

  ''' <summary>
  ''' Inserts a ResultOI link row from frmResultOI.nResultNr and the current row's Ref Nr, then adds
  ''' the row to frmResultOI's grid and closes. Both numbers pass through Val, so a Ref Nr of "42"
  ''' gives OINr 42 and non-numeric text gives 0.
  ''' </summary>
  Private Sub SaveResultOI()

    Dim iField As Integer

    Dim sSQLCmd As String = String.Empty
    Dim sRow() As String

    Try

      If grd.Rows.Count <> 0 Then

        If grd("Ref Nr", grd.CurrentRow.Index).Value.ToString <> "" Then

          ' Save resultOI
          arrField = Nothing

          iField = 0
          ReDim Preserve arrField(iField)
          arrField(iField).Name = "ResultNr"
          arrField(iField).Value = Val(frmResultOI.nResultNr.ToString)
          arrField(iField).Validate = False
          arrField(iField).bNum = False
          arrField(iField).Label = Nothing
          arrField(iField).Textbox = Nothing

          iField += 1
          ReDim Preserve arrField(iField)
          arrField(iField).Name = "OINr"
          arrField(iField).Value = Val(grd("Ref Nr", grd.CurrentRow.Index).Value.ToString)
          arrField(iField).Validate = False
          arrField(iField).bNum = False
          arrField(iField).Label = Nothing
          arrField(iField).Textbox = Nothing

          iField = 0
          BLLDF.AddData(1, arrField, "ResultOI")
          ' The shared field and where arrays are cleared after the insert so later callers do not
          ' reuse them.
          arrField = Nothing
          arrWhere = Nothing

          ' Add to grid frmResultOI
          sRow = New String() {grd("OpenItem", grd.CurrentRow.Index).Value.ToString, grd("Title", grd.CurrentRow.Index).Value.ToString, _
                               grd("Responsible", grd.CurrentRow.Index).Value.ToString}
          ' The display row is added only after AddData returns; if AddData throws, the catch
          ' skips both this row and Close.
          frmResultOI.grd.Rows.Add(sRow)

          Me.Close()

        End If

      End If

    Catch ex As Exception
    End Try

  End Sub

#End Region

#Region " grdUsersDisplay_CellContentDoubleClick "

  Private Sub grd_CellDoubleClick(ByVal sender As Object, _
                                            ByVal e As DataGridViewCellEventArgs) _
                                        Handles grd.CellDoubleClick

    Select Case m_sWhat

      Case Is = "frmResultOI"

        SaveResultOI()

      Case Is = "frmMeeting"

        SetMeetingOI()

      Case Is = "frmActivities"

        SetActivitiesNr()

    End Select

  End Sub

#End Region

#Region " EnableB "

  Private Sub EnableB()

    ' Selecting is possible only when the grid has at least one row.
    If grd.Rows.Count <> 0 Then
      cmd1.Enabled = True
    Else
      cmd1.Enabled = False
    End If

  End Sub

#End Region

#Region " grd KeyDown "

  Private Sub grd_KeyDown(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) _
                         Handles grd.KeyDown

    Try

      ' Enter on the grid does the same as the select button; the Nothing argument is never read
      ' by cmd1_Click.
      If e.KeyCode = Keys.Enter Then
        cmd1_Click(cmd1, Nothing)
      End If

    Catch ex As Exception
    End Try

  End Sub

#End Region

End Class
