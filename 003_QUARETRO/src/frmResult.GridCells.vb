' Sets up the result grid's columns and handles the form's lookup buttons and grid events.
' InitializeButtons gives each data column a caption from the form's language profile, falls back
' to the arrGrdCol column name, and styles the "..." button and check box columns. A double click
' on the grid does one of several things: it looks up a date for a date cell or for the cell left
' of a button; it switches column 4 to in-place editing; or it opens the row's document by its Nr
' value. It then refreshes the details for the current row. Value changes mark the form as changed
' and copy columns 4 and 5 into txt0 and cbo5, except while bLoading is set.
Imports mivelor_Services.VB.Net

Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each captioned column follows the same steps. It reads key "grd_col" plus its gCol index
    ''' from this form's section of g_sFrmLngFile and uses the arrGrdCol name when that gives an
    ''' empty string. The column's Name always comes from arrGrdCol, so code can find it by name in
    ''' any language. An exception ends setup silently, and the columns after the failing one keep
    ''' their earlier settings.
    ''' </summary>
    Private Sub InitializeButtons()
        Dim sCaption As String = String.Empty

        Try
            With gCo
                sCaption = profile.ReadProfileString(Me.Name, "grd_col" & gCol.lResult, g_sFrmLngFile)
                If sCaption = "" Then sCaption = arrGrdCol(gCol.lResult).ColumnName
                .Name = arrGrdCol(gCol.lResult).ColumnName
                .HeaderText = sCaption
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 123
                ' AutoSizeMode None keeps the fixed width of 123 from being changed by the grid's
                ' sizing.
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
            '
            ShowDatagridviewCombo(gCo, 1, True)
            '
            With gC
                sCaption = profile.ReadProfileString(Me.Name, "grd_col" & gCol.lKez, g_sFrmLngFile)
                If sCaption = "" Then sCaption = arrGrdCol(gCol.lKez).ColumnName
                .Name = arrGrdCol(gCol.lKez).ColumnName
                .HeaderText = sCaption
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                '
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            With gB
                ' UseColumnTextForButtonValue makes every cell of this column show "...". The Name
                ' "gB" is what grd_CellDoubleClick uses to find this column's index.
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            gC1 = New DataGridViewCheckBoxColumn()
            With gC1
                sCaption = String.Empty
                sCaption = profile.ReadProfileString(Me.Name, "grd_col" & gCol.lStat, g_sFrmLngFile)
                If sCaption = "" Then sCaption = arrGrdCol(gCol.lStat).ColumnName
                .Name = arrGrdCol(gCol.lStat).ColumnName
                .HeaderText = sCaption
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                '
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            gC2 = New DataGridViewCheckBoxColumn()
            With gC2
                sCaption = String.Empty
                sCaption = profile.ReadProfileString(Me.Name, "grd_col" & gCol.lData01, g_sFrmLngFile)
                If sCaption = "" Then sCaption = arrGrdCol(gCol.lData01).ColumnName
                .Name = arrGrdCol(gCol.lData01).ColumnName
                .HeaderText = sCaption
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                .ReadOnly = True
                '
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            gC3 = New DataGridViewCheckBoxColumn()
            With gC3
                sCaption = String.Empty
                sCaption = profile.ReadProfileString(Me.Name, "grd_col" & gCol.lFree, g_sFrmLngFile)
                If sCaption = "" Then sCaption = arrGrdCol(gCol.lFree).ColumnName
                .Name = arrGrdCol(gCol.lFree).ColumnName
                .HeaderText = sCaption
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 65
                '
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            With gB1
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB1"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
            '
            With gB2
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = 20
                .Name = "gB2"
                .HeaderText = ""
                .FlatStyle = FlatStyle.Standard
                .CellTemplate.Style.BackColor = Color.Honeydew
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons, told apart by the sender's Name. lkp1 to lkp3 each
    ''' start a date lookup into their own masked box. lkp4 passes rtf0's RTF to frmTextRTF, takes
    ''' back whatever sText holds after the dialog closes, and disposes the form.
    ''' </summary>
    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp4.Click, lkp1.Click, lkp2.Click, lkp3.Click
        Select Case DirectCast(sender, Button).Name
            Case Is = "lkp1"
                DateLookup(msk0)
            Case Is = "lkp2"
                DateLookup(msk1)
            Case Is = "lkp3"
                DateLookup(msk2)
            Case Is = "lkp4"
                frmTextRTF.sText = rtf0.Rtf
                frmTextRTF.ShowDialog()
                rtf0.Rtf = frmTextRTF.sText
                rtf0.Focus()
                frmTextRTF.Dispose()
        End Select
        ' This is set after any of the four buttons, whether or not the lookup changed anything.
        bTChange = True
    End Sub

    Private Sub grd_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Dim bDocument As Boolean = False
        Try
            If grd.Rows.Count <> 0 Then
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                    If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString <> "" Then
                        ' VB gives Or and OrElse the same precedence, so this reads left to right.
                        ' It is true for a header click (row below 0) or a click in the gB or gB1
                        ' column. Such clicks are handled after this If chain through bDocument.
                        If e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB").Index Or _
                            e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB1").Index Or _
                            e.RowIndex < 0 Then
                            bDocument = True
                        ElseIf e.ColumnIndex = 4 Then
                            If e.RowIndex >= 0 Then
                                ' Double-clicking column 4 lets its cells be typed into directly,
                                ' and bCellCR records that this mode was entered.
                                grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                                grd.EditMode = DataGridViewEditMode.EditOnEnter
                                bCellCR = True
                            End If
                        ElseIf e.ColumnIndex = 6 Or e.ColumnIndex = 8 Or e.ColumnIndex = 10 Then
                            DateLookupValue(grd.Item(e.ColumnIndex, e.RowIndex))
                        Else
                            ' Any other cell of a row with a Nr opens the document form for that
                            ' number. For example, Nr "42" gives nTypeNr 42, and text not starting
                            ' with digits gives 0. bChanged is cleared after the dialog closes.
                            frmDocument.nType = DokArt.lResult
                            frmDocument.nTypeNr = CInt(Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
                            frmDocument.ShowDialog()
                            frmDocument.Dispose()
                            bChanged = False
                            bDocument = False
                        End If
                    Else
                        bDocument = True
                    End If
                Else
                    bDocument = True
                End If
            Else
                ' This branch is also taken for an empty grid or a row whose Nr is blank or
                ' Nothing, so the date buttons still work on rows that have no number yet.
                bDocument = True
            End If
            If bDocument Then
                If e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB").Index Or _
                    e.RowIndex < 0 OrElse e.ColumnIndex = grd.Columns("gB1").Index Or _
                    e.RowIndex < 0 Then
                    If e.RowIndex >= 0 Then
                        ' A button's date sits in the column just left of it. A click on a button
                        ' in column k looks up the date in column k - 1 of the same row.
                        DateLookupValue(grd.Item(e.ColumnIndex - 1, e.RowIndex))
                    End If
                End If
            End If

            ' ShowDetails runs only when the grid has at least two rows.
            If grd.Rows.Count > 1 Then
                Call ShowDetails(CInt(Val(grd.CurrentRow.Index)))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        Dim sCode As String
        ' Mono sets the values of a row being added (bLoading) after it is in the grid, and raises
        ' this for each; .NET sets them before, so a loaded row is no change.
        If bLoading Then Exit Sub
        Try
            ' Any edit marks the form as changed and stores the row index. Every column except 1
            ' also copies nTCode into nCTCode.
            bChanged = True
            nIndex = e.RowIndex
            If Not e.ColumnIndex = 1 Then
                nCTCode = nTCode
            End If
            '************************************************
            'Note in Text and Code
            '************************************************
            If e.ColumnIndex = 4 Then
                sCode = CStr(grd.Item(4, e.RowIndex).Value)
                txt0.Text = sCode
            ElseIf e.ColumnIndex = 5 Then
                sCode = CStr(grd.Item(5, e.RowIndex).Value)
                cbo5.Text = sCode
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
