''' <summary>
''' Edits the invitation text (title, place and time, and an RTF header and footer) for one meeting,
''' given by nNr, and can preview, print or email it. On load, ShowData reads the invitation row
''' whose Meeting equals nNr and keeps its Nr in txt0.Tag. SaveData uses that tag to choose between
''' updating that row and inserting a new one; after an insert it writes the new Nr back into the
''' tag. Buttons cmd2 to cmd4 first save silently and then call ShowMeetingI with different flags,
''' and a True result from cmd4 leads to SendEmail. Text edits enable the save button, which loading
''' disables.
''' </summary>
Public Class frmMeetingI

    ''' <summary>
    ''' Meeting key the caller sets before showing the form; it filters the invitation, participant
    ''' and document queries and is stored in the Meeting column on save.
    ''' </summary>
    Public nNr As Integer
    Public sTitle As String
    ''' <summary>
    ''' SendEmail reads this after SendEmailMessageM. An empty value gives the success message 318;
    ''' any other text is shown after message 466.
    ''' </summary>
    Public sEmailError As String = String.Empty
    ''' <summary>
    ''' Set to True once the form has loaded and cleared by cmd0; closing through cmd1 leaves it
    ''' True.
    ''' </summary>
    Public bInvitation As Boolean = False

    ''' <summary>
    ''' Table used by CreateSQL and by the update path of SaveData; the insert path's follow-up
    ''' query names Invitation directly.
    ''' </summary>
    Private m_sTable As String = "Invitation"

    ''' <summary>
    ''' One handler for five buttons, chosen by button name. cmd2 to cmd4 save without a
    ''' confirmation first, so ShowMeetingI works on the current text. They pass the flag pairs
    ''' (False, False), (True, False) and (True, True).
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click
        Dim bRet As Boolean
        Select Case CType(sender, System.Windows.Forms.Button).Name
            Case "cmd0"
                bInvitation = False
                Me.Close()
            Case "cmd1"
                SaveData(True)
                Me.Close()
            Case "cmd2"
                Try
                    Me.Cursor = Cursors.WaitCursor
                    SaveData(False)
                    bRet = ShowMeetingI(False, nNr, False)
                    Me.Cursor = Cursors.Default
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
                End Try
            Case "cmd3"
                Try
                    Me.Cursor = Cursors.WaitCursor
                    SaveData(False)
                    bRet = ShowMeetingI(True, nNr, False)
                    Me.Cursor = Cursors.Default
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
                End Try
            Case "cmd4"
                Try
                    Me.Cursor = Cursors.WaitCursor
                    SaveData(False)
                    bRet = ShowMeetingI(True, nNr, True)
                    Me.Cursor = Cursors.Default
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
                End Try
                ' Only cmd4 looks at bRet. If ShowMeetingI threw, bRet keeps its default False and
                ' no email is sent.
                If bRet Then
                    SendEmail()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds the invitation email and sends it through SendEmailMessageM. The subject and body
    ''' come from the text now on the form, not from the saved row. Recipients come from the
    ''' Participant rows and attachments from the Documents rows, with Invitation.pdf from the
    ''' application path always included.
    ''' </summary>
    Private Sub SendEmail()
        Dim sSQL As String = String.Empty
        Dim dv As DataView = Nothing
        Dim dv1 As DataView = Nothing
        Dim sAttachment As String = String.Empty
        Dim sBody As String = String.Empty
        Dim arrMailTo() As String = Nothing
        Dim sMailFrom As String = String.Empty
        Dim sSubject As String = String.Empty
        Dim arrPath() As String = Nothing
        Dim x As Short = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Without a MailH setting, nothing is queried or sent.
            If GetCTF("MailH", "") = "" Then
                MsgBox("Please set up email settings first.", MsgBoxStyle.Information, Me.Text)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            'Get the Meeting Data
            sSQL = "SELECT * FROM [Meeting] "
            sSQL &= "WHERE (Nr = " & Val(nNr) & ") "
            sSQL &= "ORDER By Nr;"
            dv = CType(BLLDF.ExecuteDataTable(1, sSQL).DefaultView, DataView)
            ' When no Meeting row matches, the subject, body, recipients and attachments stay
            ' empty or Nothing, and the send call below still runs with them.
            If dv.Count Then
                Dim dr As DataRowView = dv(0)
                ' The body uses the plain text of the header and footer boxes, not their RTF
                ' markup. It ends with the meeting type resolved through Get4Combo with 9.
                sSubject = ShowMessage(496) & txt0.Text & vbNewLine & vbNewLine
                sBody = ShowMessage(496) & txt0.Text & vbNewLine & vbNewLine
                sBody &= ShowMessage(1328) & txt1.Text & vbNewLine & vbNewLine
                sBody &= ShowMessage(1329) & rtf0.Text & vbNewLine & vbNewLine
                sBody &= ShowMessage(1330) & rtf1.Text & vbNewLine & vbNewLine
                sBody &= ShowMessage(1318) & Get4Combo(dr.Item("MeetingType").ToString.Trim, 9) & vbNewLine
                'Get the Participants
                sSQL = "SELECT * FROM [Participant] "
                sSQL &= "WHERE (Meeting = " & Val(nNr) & ") "
                sSQL &= "ORDER By Nr;"
                dv1 = CType(BLLDF.ExecuteDataTable(1, sSQL).DefaultView, DataView)
                If dv1.Count Then
                    With dv1
                        ' One recipient slot per participant row, each resolved through Get4Combo
                        ' with 7. For example, three rows fill arrMailTo(0) to arrMailTo(2).
                        ReDim arrMailTo(dv1.Count - 1)
                        For x = 0 To dv1.Count - 1
                            arrMailTo(x) = Get4Combo(dv1(x).Item("Participant").ToString.Trim, 7)
                        Next
                    End With
                End If
                'Get the Attachments, either a document we want to upload as an attachment or the default attachment 
                If dr.Item("Documents") = True Then
                    sSQL = "SELECT * FROM [Documents] "
                    sSQL &= "WHERE (Type = 1) AND (TypeNr = " & Val(nNr) & ") "
                    sSQL &= "ORDER By Nr;"
                    dv1 = CType(BLLDF.ExecuteDataTable(1, sSQL).DefaultView, DataView)
                    If dv1.Count Then
                        With dv1
                            ' Sized one larger than the row count so the last slot holds
                            ' Invitation.pdf. With two document rows, indexes 0 and 1 get the
                            ' document paths and index 2 gets the PDF. A row whose file is not
                            ' found leaves its slot Nothing.
                            ReDim arrPath(dv1.Count)
                            For x = 0 To dv1.Count - 1
                                If System.IO.File.Exists(dv1.Item(x).Item("DocumentPath").ToString.Trim & dv1.Item(x).Item("Document").ToString.Trim) Then
                                    arrPath(x) = dv1.Item(x).Item("DocumentPath").ToString.Trim & dv1.Item(x).Item("Document").ToString.Trim
                                End If
                            Next
                            arrPath(dv1.Count) = g_sAppPath & "Invitation.pdf"
                        End With
                    Else
                        ReDim arrPath(0)
                        arrPath(0) = g_sAppPath & "Invitation.pdf"
                    End If
                Else
                    ReDim arrPath(0)
                    arrPath(0) = g_sAppPath & "Invitation.pdf"
                End If
            End If
            ' The sender comes from the MailF setting, with a built-in default when it is unset.
            sMailFrom = GetCTF("MailF", "info@company.example")
            Call SendEmailMessageM(sMailFrom, arrMailTo, sSubject, sBody, arrPath)
            If sEmailError = "" Then
                MsgBox(ShowMessage(318), MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox(ShowMessage(466) & " " & sEmailError, MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
            MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes the form to the Invitation table through the shared arrField and arrWhere arrays.
    ''' Text values are wrapped in single quotes with embedded quotes doubled, so O'Neil becomes
    ''' 'O''Neil'. Header and Footer store RTF markup. bShow only controls the confirmation after a
    ''' successful update.
    ''' </summary>
    Private Sub SaveData(ByVal bShow As Boolean)
        Dim sErr As String, bErr As Boolean, bErr1 As Boolean, nReturn As Integer
        Dim nCount As Integer
        Dim sMessage As String = String.Empty
        Dim bRet As Boolean
        Dim sSQL, sWhere As String, sNr As String = String.Empty

        ' Errors do not stop the method; the insert path checks Err.Number itself after AddData.
        On Error Resume Next
        Erase arrField
        nCount = 0
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Meeting" : arrField(nCount).Value = nNr
        ' Each field entry points at lbl1 and txt0, so a validation failure on any column turns
        ' lbl1 red and focuses txt0.
        arrField(nCount).Validate = False : arrField(nCount).bNum = False : arrField(nCount).Label = lbl1 : arrField(nCount).Textbox = txt0
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Title" : arrField(nCount).Value = "'" & Replace(txt0.Text, "'", "''") & "'"
        arrField(nCount).Validate = False : arrField(nCount).bNum = False : arrField(nCount).Label = lbl1 : arrField(nCount).Textbox = txt0
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "PlaceTime" : arrField(nCount).Value = "'" & Replace(txt1.Text, "'", "''") & "'"
        arrField(nCount).Validate = False : arrField(nCount).bNum = False : arrField(nCount).Label = lbl1 : arrField(nCount).Textbox = txt0
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Header" : arrField(nCount).Value = "'" & Replace(rtf0.Rtf, "'", "''") & "'"
        arrField(nCount).Validate = False : arrField(nCount).bNum = False : arrField(nCount).Label = lbl1 : arrField(nCount).Textbox = txt0
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Footer" : arrField(nCount).Value = "'" & Replace(rtf1.Rtf, "'", "''") & "'"
        arrField(nCount).Validate = False : arrField(nCount).bNum = False : arrField(nCount).Label = lbl1 : arrField(nCount).Textbox = txt0

        ' A non-empty txt0.Tag holds the invitation Nr from ShowData or from an earlier insert,
        ' and leads to an update of that row. An empty tag leads to an insert.
        nCount = 0
        If txt0.Tag.ToString <> "" Then
            nReturn = CInt(txt0.Tag)
            ReDim Preserve arrWhere(nCount) : arrWhere(nCount).Name = "Nr" : arrWhere(nCount).Value = " = " & Val(Trim(txt0.Tag.ToString))
            sSQL = "SELECT " & "[" & m_sTable & "].[Nr] "
            sSQL &= "FROM [" & m_sTable & "] "
            sSQL &= "WHERE (([" & m_sTable & "].[Nr]=" & Val(Trim(txt0.Tag.ToString)) & ")) "
            ' The update is filtered by Nr through arrWhere. On failure, the Err values it leaves
            ' in arrField drive the loop below.
            bRet = BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL)
            If bRet Then
                If bShow Then
                    sMessage = ShowMessage(385)
                    MsgBox(sMessage, MsgBoxStyle.Information, Me.Text)
                End If
            Else
                Dim bFocus As Boolean = False
                ' Resets each label to black, turns failing ones red and focuses the first failing
                ' textbox. An Err value of 2 appends message 191 to message 192.
                For nCount = 0 To UBound(arrField)
                    arrField(nCount).Label.ForeColor = Color.Black
                    If arrField(nCount).Err Then
                        If arrField(nCount).Err = 2 Then bErr1 = True
                        arrField(nCount).Label.ForeColor = Color.Red
                        If Not bFocus Then arrField(nCount).Textbox.focus()
                        bFocus = True
                    End If
                Next

                If bFocus Then
                    If bErr1 Then
                        sMessage = ShowMessage(192) & ShowMessage(191)
                    Else
                        sMessage = ShowMessage(192)
                    End If
                    MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Else
            Err.Clear()
            BLLDF.AddData(1, arrField, m_sTable)
            If Err.Number <> 0 Then
                MsgBox("Error encountered." & vbNewLine & Err.Description, MsgBoxStyle.Information, Me.Text)
                Erase arrField, arrWhere
                Exit Sub
            End If
            ' Takes the highest Nr as the row just inserted and stores it in txt0.Tag, so the next
            ' save updates that row instead of inserting again. This relies on the new row getting
            ' the largest Nr.
            sSQL = "SELECT TOP 1 [Invitation].Nr FROM [Invitation] ORDER BY [Invitation].Nr DESC;"
            Dim sWhereClause As String = String.Empty
            Dim dv As DataView = CType(BLLDF.ExecuteDataTable(1, sSQL).DefaultView, DataView)
            If dv.Count Then
                With dv.Item(0)
                    sNr = .Item("Nr").ToString
                    txt0.Tag = sNr
                End With
            End If
            dv = Nothing
        End If
        ' Both shared arrays are emptied so the next user of arrField and arrWhere starts clean.
        Erase arrField, arrWhere
    End Sub

    ''' <summary>
    ''' cmd1 is disabled after ShowData because filling the controls raises TextChanged, which
    ''' enables it. This leaves saving enabled only after a user edit.
    ''' </summary>
    Private Sub frmMeetingI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        Call ShowData()
        bInvitation = True
        cmd1.Enabled = False
    End Sub

    ''' <summary>
    ''' Selects the invitation rows for meeting nNr, ordered by Nr.
    ''' </summary>
    Private Function CreateSQL() As String
        CreateSQL = String.Empty
        Try
            CreateSQL = "SELECT * FROM [" & m_sTable & "] "
            CreateSQL &= "WHERE (Meeting = " & nNr & ")  "
            CreateSQL &= "ORDER By Nr;"
        Catch Ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' When several rows match, the loop overwrites the controls each time, so the row with the
    ''' highest Nr is the one shown. With no match, the title comes from sTitle and the empty tag
    ''' makes the next save an insert.
    ''' </summary>
    Public Sub ShowData()
        Dim dv As DataView = Nothing
        Dim nCount As Integer = 0
        Dim sSQL As String
        Dim sText As String = String.Empty
        Try
            ClearDetails()
            sSQL = CreateSQL()
            dv = CType(BLLDF.ExecuteDataTable(1, sSQL).DefaultView, DataView)
            If dv.Count Then
                For nCount = 0 To dv.Count - 1
                    With dv
                        txt0.Tag = .Item(nCount).Item("Nr").ToString
                        txt0.Text = .Item(nCount).Item("Title").ToString
                        txt1.Text = .Item(nCount).Item("PlaceTime").ToString
                        sText = .Item(nCount).Item("Header").ToString
                        ' Text stored with an RTF header is loaded as RTF. Other text is set as
                        ' plain text on frmMain.rtf, and its Rtf is copied, so it still loads into
                        ' the rich box.
                        If F.Left(sText, 5) = "{\rtf" Then
                            rtf0.Rtf = .Item(nCount).Item("Header").ToString
                        Else
                            frmMain.rtf.Text = .Item(nCount).Item("Header").ToString
                            rtf0.Rtf = frmMain.rtf.Rtf
                        End If
                        sText = .Item(nCount).Item("Footer").ToString
                        If F.Left(sText, 5) = "{\rtf" Then
                            rtf1.Rtf = .Item(nCount).Item("Footer").ToString
                        Else
                            frmMain.rtf.Text = .Item(nCount).Item("Footer").ToString
                            rtf1.Rtf = frmMain.rtf.Rtf
                        End If
                    End With
                Next
            Else
                txt0.Text = sTitle
                txt0.Tag = ""
            End If
        Catch ex As Exception
            ' After a load failure, an invitation Nr already read is kept; otherwise the next save
            ' inserts a new row.
            MsgBox("Error encountered." & vbNewLine & ex.ToString, MsgBoxStyle.Information, Me.Text)
            If txt0.Tag Is Nothing Then txt0.Tag = ""
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' txt0.Tag is not cleared here; ShowData sets it in each branch.
    ''' </summary>
    Private Sub ClearDetails()
        txt0.Text = "" : txt1.Text = "" : rtf0.Text = "" : rtf1.Text = ""
    End Sub

    ''' <summary>
    ''' Opens frmTextRTF with the chosen box's RTF and copies the edited RTF back after the dialog
    ''' closes. Pressing F4 in either box does the same.
    ''' </summary>
    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Select Case CType(sender, System.Windows.Forms.Button).Name
            Case "lkp0"
                frmTextRTF.sText = rtf0.Rtf
                frmTextRTF.ShowDialog()
                rtf0.Rtf = frmTextRTF.sText
                rtf0.Focus()
                frmTextRTF.Dispose()
            Case "lkp1"
                frmTextRTF.sText = rtf1.Rtf
                frmTextRTF.ShowDialog()
                rtf1.Rtf = frmTextRTF.sText
                rtf1.Focus()
                frmTextRTF.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' F4 in either rich box opens the same editor as the lookup buttons; any exception is ignored.
    ''' </summary>
    Private Sub rtf0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtf0.KeyDown, rtf1.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                Select Case sender.name
                    Case "rtf0"
                        frmTextRTF.sText = rtf0.Rtf
                        frmTextRTF.ShowDialog()
                        rtf0.Rtf = frmTextRTF.sText
                        rtf0.Focus()
                        frmTextRTF.Dispose()
                    Case "rtf1"
                        frmTextRTF.sText = rtf1.Rtf
                        frmTextRTF.ShowDialog()
                        rtf1.Rtf = frmTextRTF.sText
                        rtf1.Focus()
                        frmTextRTF.Dispose()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any change to title or place and time enables the save button.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt0.TextChanged
        Try
            cmd1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub rtf0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtf0.TextChanged, rtf1.TextChanged
        Try
            cmd1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SELECT INTO creates TempMDetails with the columns and rows of MDetails. DELETE then empties
    ''' it, and INSERT refills it with the rows for nMeeting, so the table ends up holding only that
    ''' meeting's details. Errors are ignored.
    ''' </summary>
    Private Sub TempMDetails(ByVal nMeeting As Integer)
        Dim sSQL As String
        Try
            sSQL = "SELECT DISTINCTROW MDetails.* INTO TempMDetails FROM MDetails;"
            BLLDF.executesql(1, sSQL)
            sSQL = "DELETE * FROM TempMDetails"
            BLLDF.executesql(1, sSQL)
            sSQL = "INSERT INTO TempMDetails SELECT * FROM MDetails " & _
            "WHERE Meeting = " & nMeeting & ""
            BLLDF.executesql(1, sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Drops the table built by TempMDetails; errors are ignored.
    ''' </summary>
    Private Sub DeleteTempMDetails()
        Dim sSQL As String
        Try
            sSQL = "DROP TABLE TempMDetails"
            BLLDF.executesql(1, sSQL)
        Catch ex As Exception
        End Try
    End Sub

End Class
