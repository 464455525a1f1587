' Fills a detail panel from one database record picked by a grid row, and empties that panel.
' ShowDetails reads the record number from the grd grid and queries the table named by m_sTable
' through BLLDF.ExecuteDataTable. It then copies the columns into text, combo, masked date, rich
' text and check box controls, turning stored codes into display text through Get4Combo.
' ClearDetails empties those controls first, unless the m_bFladCMD10 flag is set; in that case the
' flag is consumed and the old values stay. Any exception is swallowed, so a failure part way
' through leaves the panel partly filled.
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nWhat is a row index into grd, and its "Nr" cell holds the key of the record to show.
    ''' </summary>
    Public Sub ShowDetails(ByVal nWhat As Integer)
        Dim Result As DataView
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim row As DataRowView
        Dim nX, nNr As Integer

        nX = 0
        Try
            ' The flag skips clearing once and is then reset to False, so the next call clears
            ' again.
            If m_bFladCMD10 = False Then
                Call ClearDetails()
            Else
                m_bFladCMD10 = False
            End If

            grp2.Enabled = True
            nNr = Val(grd.Item("Nr", nWhat).Value)

            sSQL = "SELECT * FROM [" & m_sTable & "] "
            ' Val reads the leading number of the cell text, so "12abc" gives 12 and a non-numeric
            ' cell gives 0, which makes the query look for Nr = 0.
            sSQL = sSQL & "WHERE (Nr = " & Val(grd.Item("Nr", nWhat).Value) & ") "
            sSQL = sSQL & "ORDER By Nr;"

            Result = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' When no row matches, only cmd4 is disabled and the controls stay as ClearDetails
            ' left them.
            If Result.Count <> 0 Then
                EnabledGrp()
                row = Result(0)

                txt0.Text = row.Item("Title").ToString()

                ' An empty value or "0" means no person is stored, so the combo is left untouched.
                If row.Item("Responsible").ToString() <> "" And row.Item("Responsible").ToString() <> "0" Then
                    sTmp = Get4Combo(row.Item("Responsible"), 1)
                    cbo4.Text = sTmp
                End If

                If row.Item("Requestor").ToString() <> "" And row.Item("Requestor").ToString() <> "0" Then
                    sTmp = Get4Combo(row.Item("Requestor"), 1)
                    cbo3.Text = sTmp
                End If

                If row.Item("Priority").ToString() <> "" Then
                    sTmp = Get4Combo(row.Item("Priority").ToString(), 5)
                    cbo5.Text = sTmp
                End If

                If row.Item("EntryDate").ToString() <> "" Then
                    ' CDate raises on text it cannot parse, and the outer handler then stops all
                    ' later fields from filling.
                    msk0.Text = Format(CDate(row.Item("EntryDate").ToString()), g_sDateFormat)
                End If

                If row.Item("Deadline").ToString() <> "" Then
                    msk1.Text = Format(CDate(row.Item("Deadline").ToString()), g_sDateFormat)
                End If

                If row.Item("DateDone").ToString() <> "" Then
                    msk2.Text = Format(CDate(row.Item("DateDone").ToString()), g_sDateFormat)
                End If

                If row.Item("Version").ToString() <> "" Then
                    txt1.Text = row.Item("Version").ToString()
                End If

                If row.Item("Comments").ToString() <> "" Then
                    sTmp = row.Item("Comments").ToString()

                    ' Text that starts with the RTF header is loaded as RTF; plain text goes
                    ' through frmMain.rtf so it can be read back as RTF.
                    If F.Left(sTmp, 5) = "{\rtf" Then
                        rtf0.Rtf = row.Item("Comments").ToString()
                    Else
                        frmMain.rtf.Text = row.Item("Comments").ToString()
                        rtf0.Rtf = frmMain.rtf.Rtf
                    End If
                    rtf0.ContextMenuStrip = MenuStrip1
                End If

                ' The string is converted to Boolean. A null or empty value leaves the box unticked.
                If row.Item("EmailSent").ToString() <> "" Then
                    ' The string is converted to Boolean implicitly, so "True" or "False" work,
                    ' while any other text throws and halts the remaining fields.
                    chk1.Checked = row.Item("EmailSent").ToString()
                Else
                    chk1.Checked = False
                End If


                ' A stored zero is shown as a blank box, and an empty value leaves the box as
                ' cleared.
                If row.Item("Expenditure").ToString() <> "" Then
                    sTmp = row.Item("Expenditure").ToString()
                    If sTmp = "0" Then
                        Me.txt6.Text = ""
                    Else
                        Me.txt6.Text = row.Item("Expenditure").ToString()
                    End If
                End If

                If row.Item("ExpenActual").ToString() <> "" Then
                    sTmp = row.Item("ExpenActual").ToString()
                    If sTmp = "0" Then
                        Me.txt8.Text = ""
                    Else
                        Me.txt8.Text = row.Item("ExpenActual").ToString()
                    End If
                End If

                If row.Item("ExpenRevised").ToString() <> "" Then
                    sTmp = row.Item("ExpenRevised").ToString()
                    If sTmp = "0" Then
                        Me.txt10.Text = ""
                    Else
                        Me.txt10.Text = row.Item("ExpenRevised").ToString()
                    End If
                End If

                ' The Cost fields follow the same rule: an empty value or "0" shows as blank.
                If row.Item("Cost").ToString() <> "" Then
                    sTmp = row.Item("Cost").ToString()
                    If sTmp <> "" And sTmp <> "0" Then
                        Me.txt7.Text = row.Item("Cost").ToString()
                    Else
                        Me.txt7.Text = ""
                    End If

                End If

                If row.Item("CostActual").ToString() <> "" Then
                    sTmp = row.Item("CostActual").ToString()
                    If sTmp <> "" And sTmp <> "0" Then
                        Me.txt9.Text = row.Item("CostActual").ToString()
                    Else
                        Me.txt9.Text = ""
                    End If
                End If

                If row.Item("CostRevised").ToString() <> "" Then
                    sTmp = row.Item("CostRevised").ToString()
                    If sTmp <> "" And sTmp <> "0" Then
                        Me.txt11.Text = row.Item("CostRevised").ToString()
                    Else
                        Me.txt11.Text = ""
                    End If
                End If

                ' Version fills both txt1, as raw text, and cbo7, through lookup 11.
                If row.Item("Version").ToString() <> "" Then
                    sTmp = Get4Combo(row.Item("Version"), 11)
                    cbo7.Text = sTmp
                End If

                If row.Item("Category").ToString() <> "" And row.Item("Category").ToString() <> "0" Then
                    sTmp = Get4Combo(row.Item("Category").ToString(), 3)
                    cbo11.Text = sTmp
                End If

                If row.Item("Phase").ToString() <> "" And row.Item("Phase").ToString() <> "0" Then
                    sTmp = Get4Combo(row.Item("Phase").ToString(), 4)
                    cbo12.Text = sTmp
                End If

                txt3.Text = ""
                txt4.Text = ""

                ShowAttachmentGrid(grd1, 3, CInt(Val(grd.Item("Nr", nWhat).Value.ToString())))
                ' When m_bFlagRght is set, OI Number is read from row m_nRow instead of the
                ' current row, and either may differ from nWhat.
                If m_bFlagRght = True Then
                    nX = Val(grd.Item("OI Number", m_nRow).Value)
                Else
                    nX = Val(grd.Item("OI Number", grd.CurrentRow.Index).Value)
                End If

                ' cmd21 on the main form is enabled only for a positive OI Number.
                If nX > 0 Then
                    frmMain.cmd21.Enabled = True
                Else
                    frmMain.cmd21.Enabled = False
                End If

                ' A nonzero result from GetCRinTP ticks chk2, and zero unticks it.
                nX = GetCRinTP(CInt(Val(grd.Item("Nr", nWhat).Value.ToString())))
                If nX <> 0 Then
                    Me.chk2.Checked = True
                Else
                    Me.chk2.Checked = False
                End If

                row = Nothing
                cmd4.Enabled = True
            Else
                cmd4.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets the detail controls. chk1 is not reset here, but ShowDetails sets it whenever a
    ''' record is found.
    ''' </summary>
    Private Sub ClearDetails()

        txt0.Text = ""

        txt1.Text = ""

        txt6.Text = ""
        txt7.Text = ""
        txt8.Text = ""
        txt9.Text = ""
        txt10.Text = ""
        txt11.Text = ""

        chk2.Checked = False

        '****************Combo1

        cbo5.SelectedIndex = -1
        cbo4.SelectedIndex = -1
        cbo3.SelectedIndex = -1
        cbo7.SelectedIndex = -1
        cbo11.SelectedIndex = -1
        cbo12.SelectedIndex = -1

        '****************Text

        msk0.Text = ""
        msk1.Text = ""
        msk2.Text = ""

        rtf0.Text = ""

        ' Rows are cleared only when the count is at least two; for example, a count of 2 gives 1
        ' > 0.
        If Me.grd1.Columns.Count > 0 Then Me.grd1.Columns.Clear()
        If Me.grd1.Rows.Count - 1 > 0 Then Me.grd1.Rows.Clear()

    End Sub

End Class
