' Drives the meeting list grid and the detail panel beside it. Keystrokes in the grid reload it,
' open the selected meeting in frmMeetingS inside the main MDI window, delete a row, or move the
' tracked cell position m_nCol and m_nRow. When the selection moves, a row flagged by bChanged and
' nIndex is saved first: its leader name is turned into a code, and a new row is given the Nr the
' database assigned. ShowDetails then normally reloads the panel from the table named by m_sTable,
' and the main window's buttons are set to match the current row. ClearDetails empties the panel
' before each load.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid

Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one of F5, Enter and Del is handled per keystroke, but the F2, F4, Tab and arrow checks
    ''' below run independently of that chain and of each other.
    ''' </summary>
    Private Sub grd_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        Dim bCancel As Boolean = False

        Try
            If e.KeyCode = Keys.F5 Then
                Call ShowData()
            ElseIf e.KeyCode = Keys.Return Then
                If grid.Rows.Count <> 0 Then
                    ' Enter opens a meeting only when the current row has a non-empty Nr, so a row
                    ' not yet saved opens nothing.
                    If Not IsNothing(grid("Nr", grid.CurrentRow.Index).Value) Then
                        If grid("Nr", grid.CurrentRow.Index).Value.ToString <> "" Then
                            frmMain.cbo0.Enabled = True
                            ' Val turns the Nr text into the number frmMeetingS loads, e.g. "42"
                            ' gives 42; m_sMainCodeM is handed over below as well.
                            frmMeetingS.nNr = Val(grid("Nr", grd.CurrentRow.Index).Value.ToString)
                            ' The active MDI child is disposed before frmMeetingS is docked to
                            ' fill the main window, and mnu1_1 is turned off while it is shown.
                            frmMain.ActiveMdiChild.Dispose()
                            frmMain.Update()
                            frmMain.mnuDetails.Enabled = True
                            frmMeetingS.m_sMainCodeMS = m_sMainCodeM
                            frmMeetingS.MdiParent = frmMain
                            frmMeetingS.Dock = DockStyle.Fill
                            frmMeetingS.Show()
                            frmMeetingS.Activate()
                            frmMain.mnu1_1.Enabled = False

                        End If
                    Else
                        bCancel = True
                    End If
                Else
                    bCancel = True
                End If
            ElseIf e.KeyCode = Keys.Delete AndAlso Not grid.CurrentRow.IsNewRow Then
                ' The grid deletes no row itself (Mono would, raising no UserDeletingRow), so the
                ' Del key takes the grid's own delete path here.
                grd_UserDeletingRow(grid, New DataGridViewRowCancelEventArgs(grid.CurrentRow))
            End If
            If e.KeyCode = Keys.F2 Then
                ' F2 switches to cell-level selection and records it in bCellM; the next
                ' SelectionChanged switches back to full-row selection.
                grd.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                bCellM = True
            End If
            If e.KeyCode = Keys.F4 Then
                ' Column 5 is the only one with a date lookup, opened on the cell at the tracked
                ' position.
                If m_nCol = 5 Then DateLookupValue(grd.Item(m_nCol, m_nRow))
            End If
            If e.KeyCode = Keys.Tab Then
                ' Tab walks columns 2 to 7 and wraps, e.g. row 3, column 7 becomes row 4, column
                ' 2.
                m_nCol = m_nCol + 1
                If m_nCol > 7 Then
                    m_nRow = m_nRow + 1
                    m_nCol = 2
                End If
            End If
            If e.KeyCode = Keys.Right Then
                ' Arrow keys move in the same range but stop at its ends: Right at column 7 stays
                ' at 7, Left at column 2 stays at 2.
                If m_nCol < 7 Then m_nCol = m_nCol + 1
            ElseIf e.KeyCode = Keys.Left Then
                If m_nCol > 2 Then m_nCol = m_nCol - 1
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub grd_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles grd.SelectionChanged
        Dim dv As DataView
        Dim iCount As Integer
        Dim sApplType As String = String.Empty
        Dim sInitials As String = String.Empty
        Dim sBuffer As String = String.Empty
        Dim bFlag As Boolean = False
        Dim sInit As String = String.Empty
        Try

            ' Any selection change leaves the cell mode that F2 turned on.
            grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            bCellM = False

            ' A row edited since the last move is saved here before the new selection is shown;
            ' nIndex is its index, and -1 means none.
            If bChanged = True And nIndex >= 0 Then

                If Not IsNothing(grd.Item("Meeting Leader", nIndex).Value) Then
                    sApplType = grd.Item("Meeting Leader", nIndex).Value.ToString
                Else
                    sApplType = ""
                End If
                ' The leader column shows a name; unless it equals the text of message 389 it is
                ' turned into its code by Get100Code, otherwise "0" is stored, which ShowDetails
                ' reads back as no leader.
                sInit = ShowMessage(389)
                If sApplType <> sInit Then
                    sApplType = Get100Code(sApplType)
                Else
                    sApplType = "0"
                End If
                sInitials = sApplType
                grd.Item("InitialsNr", nIndex).Value = sApplType

                ' A row whose Nr is empty or missing is new and has no number until the database
                ' assigns one.
                If Not IsNothing(grd.Item("Nr", nIndex).Value) Then
                    If grd.Item("Nr", nIndex).Value.ToString = "" Then
                        bFlag = True
                    End If
                Else
                    bFlag = True
                End If

                Call SaveDataRow(nIndex)

                If bFlag Then
                    ' After a new row is saved, the first row returned by the CreateSQLTop query
                    ' supplies the assigned Nr, which is written back so Enter and later detail
                    ' loads can find the record.
                    sBuffer = CreateSQLTop(m_sTable)
                    dv = BLLDF.ExecuteDataTable(1, sBuffer).DefaultView
                    If dv.Count <> 0 Then
                        sApplType = dv.Item(0).Item("Nr").ToString
                        grd.Item("Nr", nIndex).Value = sApplType
                    End If
                End If
                ' Clearing the flag and index stops the same row from being saved again on the
                ' next selection change.
                bChanged = False
                nIndex = -1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The panel is refreshed even when saving failed. With m_bFlagRght1 set it shows row 0
            ' if the last load found no record, else the tracked row m_nRow; otherwise it follows
            ' the current row when the grid has more than one row.
            If m_bFlagRght1 Then
                If bNewRow Then
                    Call ShowDetails(0)
                Else
                    Call ShowDetails(m_nRow)
                End If
            Else
                If grd.RowCount - 1 <> 0 Then Call ShowDetails(Val(grd.CurrentRow.Index))
            End If

            If grd.RowCount - 1 <> 0 Then
                iCount = Val(grd.CurrentRow.Index)
            Else
                iCount = 0
            End If
            ' frmMeetingS.m_iTempMS is updated only when the current row is not the first.
            If iCount > 0 Then frmMeetingS.m_iTempMS = Val(grd.CurrentRow.Index)
            ' With more than one row, the buttons depend on whether the current row has an Nr;
            ' without one, cmd6, cmd10 and cmd7 are turned off.
            If grd.Rows.Count > 1 Then
                If Not IsNothing(grd.Item("Nr", grd.CurrentRow.Index).Value) Then
                    frmMain.cmd6.Enabled = True
                    frmMain.cbo0.Enabled = True
                    frmMain.cmd22.Enabled = True
                    frmMain.cmd9.Enabled = True
                    frmMain.cmd10.Enabled = True
                    frmMain.cmd8.Enabled = False
                    frmMain.cmd7.Enabled = True
                    frmMain.mnuDetails.Enabled = True
                Else
                    frmMain.cmd6.Enabled = False
                    frmMain.cbo0.Enabled = True
                    frmMain.cmd22.Enabled = True
                    frmMain.cmd9.Enabled = True
                    frmMain.cmd10.Enabled = False
                    frmMain.cmd8.Enabled = False
                    frmMain.cmd7.Enabled = False
                    frmMain.mnuDetails.Enabled = True
                    If grd.RowCount = 1 Then Call DisableMainKeys()
                End If
            Else
                ' With at most one row the detail group and the main keys are disabled.
                grp3.Enabled = False
                frmMain.cmd6.Enabled = False
                Call DisableMainKeys()
            End If
        End Try
    End Sub
    Public Sub ShowDetails(nWhat As Integer)
        Dim sBuffer As String = String.Empty
        Dim iTemp As Integer
        Dim dv As DataView
        Dim sText As String
        Dim sInitials As String = String.Empty
        Try
            Call ClearDetails()
            grp3.Enabled = True
            ' With one grid row or fewer, or no Nr in row nWhat, iTemp stays 0 and the query looks
            ' up Nr 0.
            If grd.RowCount - 1 > 0 Then
                If Not IsNothing(grd.Item("Nr", nWhat).Value) Then
                    iTemp = Val(grd.Item("Nr", nWhat).Value)
                Else
                    iTemp = 0
                End If
            End If

            sBuffer = "SELECT * FROM [" & m_sTable & "] "
            ' iTemp is an Integer, so only a number is placed in the WHERE clause.
            sBuffer = sBuffer & "WHERE (Nr = " & iTemp & ") "
            sBuffer = sBuffer & "ORDER By Nr;"

            dv = BLLDF.ExecuteDataTable(1, sBuffer).DefaultView
            ' A found record fills the fields, clears bNewRow and enables cmd4; no record sets
            ' bNewRow, which SelectionChanged uses to choose row 0.
            If dv.Count <> 0 Then
                Call EnabledGrp()
                With dv(0)
                    txt0.Text = .Item("Title").ToString

                    ' Empty and "0" both mean no value; Get4Combo turns the stored code back into
                    ' the combo's display text, with 1 for leaders and 2 for meeting types.
                    If .Item("MeetingLeader").ToString <> "" And .Item("MeetingLeader").ToString <> "0" Then
                        sInitials = Get4Combo(.Item("MeetingLeader"), 1)
                        cbo2.Text = sInitials
                    End If

                    If .Item("MeetingType").ToString <> "" And .Item("MeetingType").ToString <> "0" Then
                        sInitials = Get4Combo(.Item("MeetingType").ToString, 2)
                        cbo3.Text = sInitials
                    End If

                    ' The stored date is parsed with CDate and shown in the g_sDateFormat format.
                    If .Item("MeetingDate").ToString <> "" Then msk0.Text = Format(CDate(.Item("MeetingDate").ToString), g_sDateFormat)

                    If .Item("MeetingText").ToString <> "" Then
                        sText = .Item("MeetingText").ToString
                        sText = Trim(sText)
                        ' Text under three characters is never taken as RTF.
                        If Len(sText) >= 3 Then
                            ' Text is treated as RTF when it starts with "{" and ends with "}" before
                            ' its line end. For example, "{\rtf1 x}" followed by CR LF (Windows) or
                            ' LF (Mono) passes, because Trim removes only spaces.
                            If sText.Substring(0, 1) = "{" And sText.TrimEnd(ControlChars.Cr, ControlChars.Lf).EndsWith("}") Then
                                rtf0.Rtf = .Item("MeetingText").ToString
                            Else
                                ' Plain text is put into frmMain.rtf and the RTF it generates is
                                ' copied to rtf0, so rtf0 always receives RTF markup.
                                frmMain.rtf.Text = .Item("MeetingText").ToString
                                rtf0.Rtf = frmMain.rtf.Rtf
                            End If
                        Else
                            frmMain.rtf.Text = .Item("MeetingText").ToString
                            rtf0.Rtf = frmMain.rtf.Rtf
                        End If
                        rtf0.ContextMenuStrip = MenuStrip1

                    End If

                    If .Item("TimeM").ToString <> "" And .Item("TimeM").ToString <> "0" Then txt2.Text = .Item("TimeM").ToString

                    If .Item("OILink").ToString <> "" And .Item("OILink").ToString <> "0" Then
                        txt1.Text = .Item("OILink").ToString
                        ' The linked open item's title is shown next to its number when ShowTitle
                        ' returns one.
                        sInitials = Trim(ShowTitle("Open Item", .Item("OILink").ToString))
                        If sInitials <> "" Then lblOI.Text = sInitials
                    End If

                    txt3.Text = ""
                    txt4.Text = ""
                    ' Attachments for this meeting are listed in grd1, keyed by the grid row's Nr.
                    Call ShowAttachmentGrid(grd1, 1, Val(grd.Item("Nr", nWhat).Value.ToString))
                End With

                bNewRow = False
                cmd4.Enabled = True
            Else
                bNewRow = True
                cmd4.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Empties the detail controls so nothing from the previous record remains; ShowDetails depends
    ''' on this because it fills only fields that have values.
    ''' </summary>
    Private Sub ClearDetails()

        txt0.Text = ""
        txt1.Text = ""
        txt2.Text = ""

        ' SelectedIndex -1 leaves both combos with no selection.
        cbo2.SelectedIndex = -1
        cbo3.SelectedIndex = -1

        msk0.Text = ""
        rtf0.Text = ""

        lblOI.Text = ""

        ' The attachment grid loses its columns and rows before the next record's attachments are
        ' listed.
        If grd1.Columns.Count > 0 Then grd1.Columns.Clear()
        If grd1.Rows.Count > 0 Then grd1.Rows.Clear()

    End Sub

End Class
