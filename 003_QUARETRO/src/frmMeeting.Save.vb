' Saves and deletes meeting records shown in the form's grid. SaveData fills the shared arrField
' list with one entry per column, each value already written as an SQL literal. It updates the row
' through BLLDF when the grid row's Nr cell holds a number and inserts otherwise, then copies the
' saved values back into the grid cells and calls MeetingLeaderPChange. When the user deletes a
' grid row, the handler sends it to DeleteData and cancels the grid's own removal. DeleteData
' removes the meeting, then its MDetails, Participant and Documents rows, keyed by the meeting
' number, and then sets whether frmMain.CopyMeeting is enabled.
Imports System.Math
Imports mivelorDeclares.modGlobal

Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one field list per column, then updates the row when the grid row has a Nr and
    ''' inserts otherwise. bShow only controls the success message. Any exception ends the save and
    ''' shows its message.
    ''' </summary>
    Public Sub SaveData(ByVal bShow As Boolean)
        Dim bGO As Boolean
        Dim bErrorFound As Boolean
        Dim nC As Integer
        Dim nRow As Integer
        Dim sMsg As String
        Dim sDate As String = String.Empty
        Dim sTmp As String
        Dim sGet As String = String.Empty
        Dim sLeader As String
        Try
            ' With exactly one grid row, row 0 is used without reading CurrentRow; otherwise the
            ' current row's index decides which record is saved.
            If (grd.RowCount() - 1) <> 0 Then
                nRow = grd.CurrentRow.Index
            Else
                nRow = 0
            End If
            ' The shared array is cleared so that each ReDim Preserve below grows it from empty,
            ' and no entries from an earlier save carry over.
            arrField = Nothing

            nC = 0
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("Title")
            ' Title is required: the trimmed, quote-escaped text is wrapped in single quotes as an
            ' SQL string literal. If it is empty, the user is told, focus moves to txt0 and the
            ' sub exits before any database call.
            If F.CheckForQuote(Trim(txt0.Text)) <> "" Then
                arrField(nC).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
            Else
                MsgBox(ShowMessage(492), MsgBoxStyle.Information, ShowMessage(390))
                txt0.Focus()
                Exit Sub
            End If
            arrField(nC).Validate = False
            arrField(nC).bNum = False
            ' Label and Textbox are read only on a failed update, when the label turns red and the
            ' textbox takes focus. Most later fields point at lbl2 and txt0.
            arrField(nC).Label = lbl1
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("MeetingLeader")
            ' A new row (no Nr) takes the leader from cbo1 and falls back to frmMain.EmpNrMain. An
            ' existing row takes it from cbo2 and falls back to 0. Index 0 counts as no selection.
            ' Val keeps only the leading number, so a code of " 12 " is stored as "12".
            If IsNothing(grd.Item("Nr", nRow).Value) Then
                If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                    sGet = Get100Code(Trim(cbo1.Text))
                    arrField(nC).Value = CStr(Val(Trim(sGet)))
                Else
                    sGet = CStr(frmMain.EmpNrMain)
                    arrField(nC).Value = CStr(Val(Trim(sGet)))
                End If
            Else
                If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                    sGet = Get100Code(Trim(cbo2.Text))
                    arrField(nC).Value = CStr(Val(Trim(sGet)))
                Else
                    arrField(nC).Value = 0
                    sGet = "0"
                End If
            End If
            ' sLeader keeps the code before Val is applied ("0" in the existing-row fallback) and
            ' is handed to MeetingLeaderPChange after the save.
            sLeader = sGet

            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("MeetingType")
            If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                sGet = Get100Code(Trim(cbo3.Text))
                arrField(nC).Value = CStr(Val(Trim(sGet)))
            Else
                arrField(nC).Value = 0
            End If

            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("Code")
            ' The Code column uses nCTCode when it is not empty and nTCode otherwise; both are
            ' quoted as string literals.
            If nCTCode = "" Then
                arrField(nC).Value = "'" & nTCode & "'"

            Else
                arrField(nC).Value = "'" & nCTCode & "'"
            End If
            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("MeetingDate")
            ' A new row is stamped with the current date. An existing row takes msk0 unless it
            ' still equals the blank mask sBLMSK, in which case the column is set to SQL NULL.
            If IsNothing(grd.Item("Nr", nRow).Value) Then
                Dim sMeetingDate As Date = Now
                ' The current time goes to text and back through Date.Parse, so both steps use the
                ' current culture.
                sGet = sMeetingDate.ToString()
                If g_nDatabaseType = DatabaseType.Access Then
                    ' The escaped slashes in "MM\/dd\/yyyy" stay literal slashes whatever the
                    ' culture's date separator is. The Access literal keeps only the day, so the
                    ' time of day is lost.
                    sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(sGet))), "MM\/dd\/yyyy") & "#"

                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' For SQL Server the date is formatted with g_sDateFormat and wrapped in
                    ' CONVERT(DATETIME,...), so the server parses it according to that format.
                    sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(sGet))), g_sDateFormat) & "')"
                End If
                arrField(nC).Value = sDate
            Else
                If msk0.Text <> sBLMSK Then
                    If g_nDatabaseType = DatabaseType.Access Then
                        sDate = "#" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"

                    ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                        sDate = "CONVERT(DATETIME,'" & Format(Date.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                    End If
                    arrField(nC).Value = sDate
                Else
                    arrField(nC).Value = "NULL"
                End If
            End If
            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("MeetingText")

            ' The RTF markup is stored, not the plain text, so formatting survives the save.
            ' Single quotes in it are escaped like any other string.
            arrField(nC).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"

            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl1
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("OILink")
            ' An empty box stores 0. Otherwise Val reads the leading number, so "12abc" becomes
            ' "12" and "abc" becomes "0".
            If txt1.Text = "" Then
                arrField(nC).Value = (0)
            Else
                arrField(nC).Value = CStr(Val(Trim(txt1.Text)))
            End If
            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = nC + 1
            ReDim Preserve arrField(nC)
            arrField(nC).Name = ("TimeM")
            If txt2.Text = "" Then
                arrField(nC).Value = (0)
            Else
                arrField(nC).Value = CStr(Val(Trim(txt2.Text)))
            End If
            arrField(nC).Validate = False
            arrField(nC).bNum = False
            arrField(nC).Label = lbl2
            arrField(nC).Textbox = txt0
            'end

            nC = 0
            ' The record is updated only when the Nr cell is present and not an empty string. Both
            ' other cases fall through to AddData.
            If Not IsNothing(grd.Item("Nr", nRow).Value) Then
                If grd.Item("Nr", nRow).Value.ToString() <> "" Then
                    arrWhere = Nothing
                    ReDim Preserve arrWhere(nC)
                    arrWhere(nC).Name = "Nr"
                    ' The where value carries its own operator. Val then CInt turns a cell of " 42
                    ' " into " = 42", and CInt rounds any fraction.
                    arrWhere(nC).Value = " = " & CStr(CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString()))))

                    ' sTmp selects the same row by Nr and is passed to UpdateDataWithValidation
                    ' with the field and where lists.
                    sTmp = "SELECT "
                    sTmp = sTmp & "[" & m_sTable & "].[Nr] "
                    sTmp = sTmp & "FROM [" & m_sTable & "] "

                    sTmp = sTmp & "WHERE (([" & m_sTable & "].[Nr]=" & CStr(CInt(Val(Trim(grd.Item("Nr", nRow).Value.ToString())))) & ")) "

                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sTmp) Then
                        If bShow = True Then
                            sMsg = ShowMessage(385)
                            MsgBox(sMsg, MsgBoxStyle.Information, Text)
                        End If
                        ' After a successful update the grid cells are refreshed from the
                        ' controls, so the grid matches the database without a reload. InitialsNr
                        ' gets the trimmed code of the cbo2 leader.
                        grd.Item("Agenda/Title", nRow).Value = txt0.Text
                        If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                            grd.Item("Meeting Leader", nRow).Value = cbo2.Text
                            sGet = Get100Code(Trim(cbo2.Text))
                            If sGet <> "" Then
                                grd.Item("InitialsNr", nRow).Value = Trim(sGet)
                            Else
                                grd.Item("InitialsNr", nRow).Value = ""
                            End If
                        Else
                            grd.Item("Meeting Leader", nRow).Value = ""
                            grd.Item("InitialsNr", nRow).Value = ""
                        End If

                        If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                            grd.Item("Meeting Type", nRow).Value = cbo3.Text
                        Else
                            grd.Item("Meeting Type", nRow).Value = ""
                        End If

                        If msk0.Text <> sBLMSK Then
                            grd.Item("Meeting Date", nRow).Value = msk0.Text
                        Else
                            grd.Item("Meeting Date", nRow).Value = ""
                        End If

                        ' The unsaved-changes flag is cleared only here, after a successful
                        ' update.
                        bChanged = False
                    Else
                        ' On failure every field's label is reset to black. Labels of fields with
                        ' a nonzero Err turn red, and only the first such field's textbox gets
                        ' focus, because bGO is still False then. An Err of 2 adds message 191 to
                        ' the warning.
                        bGO = False
                        For nC = 0 To UBound(arrField)
                            arrField(nC).Label.ForeColor = Color.Black
                            If arrField(nC).Err <> 0 Then
                                If arrField(nC).Err = 2 Then
                                    bErrorFound = True
                                End If
                                arrField(nC).Label.ForeColor = Color.Red
                                If bGO = False Then
                                    arrField(nC).Textbox.focus()
                                End If
                                bGO = True
                            End If
                        Next nC
                        If bGO = True Then
                            If bErrorFound = True Then
                                sMsg = ShowMessage(192) & ShowMessage(191)
                            Else
                                sMsg = ShowMessage(192)
                            End If
                            MsgBox(sMsg, MsgBoxStyle.Exclamation, Text)
                        End If
                    End If
                Else
                    ' The insert's result is not checked. No success message is shown and the grid
                    ' is not refreshed on this path.
                    BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                BLLDF.AddData(1, arrField, m_sTable)
            End If
            ' Both shared arrays are cleared so that the next save or delete starts from empty.
            arrField = Nothing
            arrWhere = Nothing
            ' This runs after an insert, a successful update or a failed update. It does not run
            ' after the Title early exit or an exception.
            MeetingLeaderPChange(sLeader, grd.Item("Nr", nRow).Value)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)

        End Try
    End Sub

    ''' <summary>
    ''' DeleteData asks for confirmation and removes the row itself. Setting e.Cancel stops the grid
    ''' from deleting the row on its own, so a row leaves the grid only through DeleteData.
    ''' </summary>
    Private Sub grd_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grd.UserDeletingRow

        DeleteData(e.Row.Index)
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Deletes the meeting and then its details, participants and documents. Each table is checked
    ''' with IsItOkayToEnter on its own, and the child deletes run only after the meeting itself was
    ''' deleted.
    ''' </summary>
    Public Sub DeleteData(ByVal nRow As Integer)
        Dim nC As Integer
        Dim nOrganisationNumber As Integer
        Dim sRecordName As String = String.Empty
        Dim blnGo As Boolean
        Try
            ' The cell is converted implicitly to Integer; a Nothing cell becomes 0, which leads
            ' to the unsaved-row branch below.
            nOrganisationNumber = grd.Item("Nr", nRow).Value
            If nRow >= 0 And nOrganisationNumber <> 0 Then
                ' DefaultButton2 makes No the default button, so pressing Enter does not confirm
                ' the delete.
                If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Text) = MsgBoxResult.Yes Then
                    'check for another usage
                    sRecordName = nOrganisationNumber.ToString()
                    ' sRecordName, the meeting number as text, is the key passed to every
                    ' IsItOkayToEnter and ExitOpenForms call below. If the meeting check fails,
                    ' nothing is deleted.
                    If IsItOkayToEnter(m_sTable, sRecordName) = True Then
                        arrWhere = Nothing
                        nC = 0
                        ReDim arrWhere(nC)
                        arrWhere(nC).Name = "Nr"
                        arrWhere(nC).Value = " = " & CStr(nOrganisationNumber)
                        'perform the delete
                        BLLDF.DeleteData(1, m_sTable, arrWhere)
                        ' This removes row nRow, which is not necessarily the current row.
                        grd.Rows.RemoveAt(nRow)
                        ' A removed row moves the selection to the row above it, with Max keeping
                        ' it at 0. Removing row 3 selects row 2, and removing row 0 selects row 0.
                        ' When only one row remains, the details are cleared instead.
                        If grd.Rows.Count() - 1 > 0 Then
                            grd.Rows(Max(nRow - 1, 0)).Selected = True
                            grd.SelectedCells(0).Selected = True
                        Else
                            ClearDetails()
                        End If

                        blnGo = ExitOpenForms(m_sTable, sRecordName)
                    If IsItOkayToEnter("MDetails", sRecordName) = True Then
                        arrWhere = Nothing
                        nC = 0
                        ReDim arrWhere(nC)
                        arrWhere(nC).Name = "Meeting"
                        arrWhere(nC).Value = " = " & CStr(nOrganisationNumber)
                        'perform the delete
                        BLLDF.DeleteData(1, "MDetails", arrWhere)
                        blnGo = ExitOpenForms("MDetails", sRecordName)
                    End If
                    If IsItOkayToEnter("Participant", sRecordName) = True Then
                        arrWhere = Nothing
                        nC = 0
                        ReDim arrWhere(nC)
                        arrWhere(nC).Name = "Meeting"
                        arrWhere(nC).Value = " = " & CStr(nOrganisationNumber)
                        'perform the delete
                        BLLDF.DeleteData(1, "Participant", arrWhere)
                        blnGo = ExitOpenForms("Participant", sRecordName)
                    End If
                    ' Documents are matched on two columns: TypeNr equal to the meeting number and
                    ' Type equal to 1. Documents with another Type are kept.
                    If IsItOkayToEnter("Documents", sRecordName) = True Then
                        arrWhere = Nothing
                        nC = 0
                        ReDim Preserve arrWhere(nC)
                        arrWhere(nC).Name = "TypeNr"
                        arrWhere(nC).Value = " = " & CStr(nOrganisationNumber)
                        nC = nC + 1
                        ReDim Preserve arrWhere(nC)
                        arrWhere(nC).Name = "Type"
                        arrWhere(nC).Value = " =" & 1
                        'perform the delete
                        BLLDF.DeleteData(1, "Documents", arrWhere)
                        blnGo = ExitOpenForms("Documents", sRecordName)
                    End If
                    End If
                End If
            Else
                ' A row with no saved number is removed without confirmation or a database call,
                ' and the pending-changes flag is dropped. Here CurrentRow is removed, not row
                ' nRow.
                If nOrganisationNumber = 0 Then
                    bChanged = False
                    grd.Rows.Remove(grd.CurrentRow)
                End If
            End If
            ' Copying is enabled only while the grid has more than one row.
            If grd.Rows.Count() > 1 Then
                frmMain.CopyMeeting.Enabled = True
            Else
                frmMain.CopyMeeting.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
        Finally
            ' This runs on every path, including a cancelled confirmation and an exception, so the
            ' meeting table's ExitOpenForms call always happens.
            blnGo = ExitOpenForms(m_sTable, sRecordName)
        End Try
    End Sub

End Class
