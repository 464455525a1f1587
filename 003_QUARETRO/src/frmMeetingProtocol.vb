' Edits the protocol of one meeting: its title, place and time, a rich-text header and footer, and
' which participants receive it. Load calls ShowData, which fills the controls from the Protocol
' row and the Participant rows for meeting nNr. SaveData writes them back, updating when txt0.Tag
' holds a protocol Nr and inserting otherwise, and then calls UpdateParticipantProtocol to store
' each checkbox state. The print, report and e-mail buttons save first, so they work from stored
' data. nNr and sTitle must be set before the form loads, because Load reads them.
Imports System.Drawing.Printing

Imports System.IO

Public Class frmMeetingProtocol
  ''' <summary>
  ''' Meeting number that selects the Protocol row (Meeting column) and the Participant rows.
  ''' </summary>
  Public nNr As Integer
  ''' <summary>
  ''' Title shown only when no protocol row exists yet for the meeting.
  ''' </summary>
  Public sTitle As String
  ''' <summary>
  ''' Set to True by the report button before saving and printing; it is reset to False only when
  ''' that path throws.
  ''' </summary>
  Public bReportPro As Boolean = False
  ''' <summary>
  ''' SendEmail treats an empty value after sending as success and otherwise shows it after message
  ''' 466.
  ''' </summary>
  Public sEmailErrorPro As String = String.Empty

  ''' <summary>
  ''' Table that ShowData reads from and SaveData updates or inserts into.
  ''' </summary>
  Private m_sTable As String = "Protocol"
  ''' <summary>
  ''' The Get4Combo codes this form asks for: a meeting type's description, a participant's
  ''' e-mail address and a participant's name with the code that UpdateParticipantProtocol reads.
  ''' </summary>
  Private Enum Language
    GBP = 9
    Email = 7
    PLP = 1
  End Enum

  ''' <summary>
  ''' One handler for five buttons, chosen by the sender's Name. cmd0 closes without saving; cmd2 to
  ''' cmd4 save silently with SaveData(False) and go on whatever it returns.
  ''' </summary>
  Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click
    Select Case CType(sender, Button).Name
      Case "cmd0"
        Me.Close()
      Case "cmd1"
        ' When the save fails the window stays open with the edits.
        If SaveData(True) Then Me.Close()
      Case "cmd2"
        Try 'printing
          SaveData(False)
          Me.Cursor = Cursors.Default
          frmMeetingS.PrintMeetingS(False, True)
        Catch ex As Exception
        End Try
      Case "cmd3"
        Try
          Me.Cursor = Cursors.WaitCursor
          ' The flag is raised before saving and printing so that it is already set while
          ' PrintMeetingS runs.
          bReportPro = True
          SaveData(False)
          frmMeetingS.PrintMeetingS(True, True)
          Me.Cursor = Cursors.Default
        Catch ex As Exception
          bReportPro = False
        End Try
      Case "cmd4"
        Dim bShow As Boolean
        Dim sSQL As String
        Try
          Me.Cursor = Cursors.WaitCursor
          SaveData(False)
          sSQL = CreateSQL2(nNr)
          ' If any step in this Try throws, bShow stays False, so no mail is sent.
          bShow = ShowMeetingD(True, sSQL, True)
          Me.Cursor = Cursors.Default
        Catch ex As Exception
        End Try
        If bShow = True Then
          SendEmail()
        End If
    End Select
  End Sub
  ''' <summary>
  ''' Builds the query for the Meeting row numbered nNr; nNr is an Integer, so only digits are
  ''' concatenated.
  ''' </summary>
  Private Function CreateSQL2(ByVal nNr As Integer) As String
    Dim sSQL As String = String.Empty
    Try
      sSQL = "SELECT * FROM [Meeting] "
      sSQL &= "WHERE (Nr = " & nNr & ") "
      sSQL &= "ORDER By Nr desc;"
    Catch ex As Exception
    End Try
    Return sSQL
  End Function
  ''' <summary>
  ''' Builds the subject and body from the form's current text, the recipients from participants
  ''' marked to receive the protocol, and the attachments from the meeting's documents plus
  ''' Protocol.pdf in g_sAppPath.
  ''' </summary>
  Private Sub SendEmail()
    Dim sSQL As String = String.Empty
    Dim dv As DataView = Nothing
    Dim dv1 As DataView = Nothing
    Dim sBody As String = String.Empty
    Dim sSubject As String = String.Empty
    Dim aFiles() As String
    Dim aTo() As String
    Dim sFrom As String = String.Empty
    Dim sHeader As String = String.Empty
    Try
      Me.Cursor = Cursors.WaitCursor
      ' A "MailH" setting is required; without it the user is told and nothing is sent.
      If GetCTF("MailH", "") = "" Then
        MsgBox("Please set up email settings first.", vbInformation, Text)
        Me.Cursor = Cursors.Default
        Exit Sub
      End If

      sSQL = "SELECT * FROM [Meeting] "
      sSQL &= "WHERE (Nr = " & Val(nNr) & ") "
      sSQL &= "ORDER By Nr;"
      dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

      If dv.Count <> 0 Then
        With dv.Item(0)

          sSubject = ShowMessage(496) & txt0.Text & vbCrLf & vbCrLf
          sBody = ShowMessage(496) & txt0.Text & vbCrLf & vbCrLf
          sBody &= ShowMessage(1328) & txt1.Text & vbCrLf & vbCrLf
          sBody &= ShowMessage(1329) & rtf0.Text & vbCrLf & vbCrLf
          sBody &= ShowMessage(1330) & rtf1.Text & vbCrLf & vbCrLf
          ' The meeting type is read from the stored Meeting row, not from the form, and turned
          ' into its description with Get4Combo.
          sBody &= ShowMessage(1318) & Get4Combo(.Item("MeetingType").ToString.Trim, Language.GBP) & vbCrLf

          sSQL = "SELECT * FROM [Participant] "
          ' SentProtocol = 1 is the value UpdateParticipantProtocol stores for a checked item, so
          ' only checked participants are addressed.
          sSQL &= "WHERE ((Meeting = " & Val(nNr) & ") AND (SentProtocol = 1 )) "
          sSQL &= "ORDER By Nr;"
          dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

          If dv1.Count <> 0 Then
            With dv1
              ' One address slot per participant row, indexed in query order.
              ReDim aTo(dv1.Count - 1)
              For i As Short = 0 To dv1.Count - 1
                aTo(i) = Get4Combo(dv1.Item(i).Item("Participant").ToString.Trim, Language.Email)
              Next i
            End With
          End If
          If .Item("Documents") = True Then
            sSQL = "SELECT * FROM [Documents] "
            sSQL &= "WHERE (Type = 1) AND (TypeNr = " & Val(nNr) & ") "
            sSQL &= "ORDER By Nr;"
            dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dv1.Count <> 0 Then
              With dv1
                ' Count + 1 slots: one per document row and a last one for the PDF. With 2
                ' documents, indices 0 and 1 hold documents and index 2 holds Protocol.pdf.
                ReDim aFiles(dv1.Count)
                For i As Short = 0 To dv1.Count - 1
                  ' DocumentPath and Document are joined directly, so the path value must end with
                  ' a separator. A file not found on disk leaves its slot Nothing.
                  If File.Exists(dv1.Item(i).Item("DocumentPath").ToString.Trim & dv1.Item(i).Item("Document").ToString.Trim) Then aFiles(i) = dv1.Item(i).Item("DocumentPath").ToString.Trim & dv1.Item(i).Item("Document").ToString.Trim
                Next i
                aFiles(dv1.Count) = g_sAppPath & "Protocol.pdf"
              End With
            Else
              ' The meeting is flagged for documents but has none, so only the PDF is attached.
              ReDim aFiles(0)
              aFiles(0) = g_sAppPath & "Protocol.pdf"
            End If
          Else
            ReDim aFiles(0)
            aFiles(0) = g_sAppPath & "Protocol.pdf"
          End If
        End With
      End If
      ' Sender address from the "MailF" setting, with a fallback when it is unset.
      sHeader = GetCTF("MailF", "mail@sample.example")
      SendEmailMessageM(sHeader, aTo, sSubject, sBody, aFiles)
      If sEmailErrorPro = "" Then
        MsgBox(ShowMessage(318), vbInformation, Me.Text)
      Else
        MsgBox(ShowMessage(466) & " " & sEmailErrorPro, vbInformation, Me.Text)
      End If

    Catch ex As Exception
      ' Any failure while building or sending shows the full exception text.
      MsgBox("Error encountered." & vbCrLf & ex.ToString, vbInformation, Me.Text)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub
  
  ''' <summary>
  ''' Returns True only when the update or insert succeeded; bShow only controls whether the success
  ''' message appears.
  ''' </summary>
  Private Function SaveData(ByVal bShow As Boolean) As Boolean
    Dim dvSearch As DataView
    Dim bverr As Boolean
    Dim bMissingField As Boolean
    Dim sSQL As String
    Dim sNr As String
    Dim sMessage As String
    Dim sTmp As String = String.Empty

    ' Under On Error Resume Next a failing statement is skipped rather than raised, and
    ' Err.Description later reports the last error.
    On Error Resume Next
    'Form/Search/Detail control checking
    '***********Fields
    ReDim arrField(0)
    Dim j As Integer = 0

    ' Five field entries are built: Meeting, Title, PlaceTime, Header and Footer. Text values are
    ' quoted with embedded quotes doubled, e.g. O'Neil becomes 'O''Neil'; Meeting goes in
    ' unquoted.
    ReDim Preserve arrField(j)
    arrField(j).Name = "Meeting"
    arrField(j).Value = CStr(nNr)
    arrField(j).Validate = False
    arrField(j).bNum = False
    ' Label and Textbox tell the failure branch which control to mark red and focus.
    arrField(j).Label = lbl1
    arrField(j).Textbox = txt0
    j += 1

    ReDim Preserve arrField(j)
    arrField(j).Name = "Title"
    arrField(j).Value = "'" & Replace(txt0.Text, "'", "''") & "'"
    arrField(j).Validate = False
    arrField(j).bNum = False
    arrField(j).Label = lbl1
    arrField(j).Textbox = txt0
    j += 1

    ReDim Preserve arrField(j)
    arrField(j).Name = "PlaceTime"
    arrField(j).Value = "'" & Replace(txt1.Text, "'", "''") & "'"
    arrField(j).Validate = False
    arrField(j).bNum = False
    arrField(j).Label = lbl1
    arrField(j).Textbox = txt0
    j += 1

    ReDim Preserve arrField(j)
    arrField(j).Name = "Header"
    ' Header and Footer store RTF markup, which ShowData recognises by its "{\rtf" prefix.
    arrField(j).Value = "'" & Replace(rtf0.Rtf, "'", "''") & "'"
    arrField(j).Validate = False
    arrField(j).bNum = False
    arrField(j).Label = lbl1
    arrField(j).Textbox = txt0
    j += 1

    ReDim Preserve arrField(j)
    arrField(j).Name = "Footer"
    arrField(j).Value = "'" & Replace(rtf1.Rtf, "'", "''") & "'"
    arrField(j).Validate = False
    arrField(j).bNum = False
    arrField(j).Label = lbl1
    arrField(j).Textbox = txt0
    ' j is reset so the same counter can index arrWhere.
    j = 0

    '***********Where
    If txt0.Tag.ToString <> "" Then
      ReDim Preserve arrWhere(j)
      arrWhere(j).Name = "Nr"
      ' Val keeps only the leading number of the Tag, so the condition stays numeric.
      arrWhere(j).Value = " = " & CStr(Val(Trim(CStr(txt0.Tag))))
      sSQL = "SELECT "
      sSQL &= "[" & m_sTable & "].[Nr] "
      sSQL &= "FROM [" & m_sTable & "] "
      sSQL &= "WHERE (([" & m_sTable & "].[Nr]=" & CStr(Val(Trim(CStr(txt0.Tag)))) & ")) "

      If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) = True Then
        SaveData = True
        If bShow Then
          sMessage = ShowMessage(385)
          MsgBox(sMessage, MsgBoxStyle.Information, Me.Text)
        End If
      Else
        ' Each field's label is reset to black, those with a nonzero Err turn red, and the first
        ' one gets focus. Err = 2 marks a missing value and appends message 191.
        bVerr = False
        For j = 0 To UBound(arrField)
          arrField(j).Label.ForeColor = Color.Black 'setting the color to black before validation
          If arrField(j).Err <> 0 Then
            If arrField(j).Err = 2 Then bMissingField = True
            arrField(j).Label.ForeColor = Color.Red
            If bVerr = False Then
              arrField(j).Textbox.focus()
            End If
            bVerr = True
          End If
        Next j
        If bVerr = True Then
          If bMissingField Then
            sMessage = ShowMessage(192) & ShowMessage(191)
          Else
            sMessage = ShowMessage(192)
          End If
          MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
        Else
          ' No field is at fault: the database refused the update.
          MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
        End If
      End If
    Else
      ' After a successful insert the highest Nr in Protocol is read back into txt0.Tag, so the
      ' next save updates this row instead of inserting another.
      If BLLDF.AddData(1, arrField, m_sTable) Then
        SaveData = True
        sSQL = "SELECT TOP 1 [Protocol].Nr FROM [Protocol] ORDER BY [Protocol].Nr DESC;"
        sNr = String.Empty
        dvSearch = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If dvSearch.Count <> 0 Then
          With dvSearch(0)
            sTmp = .Item("Nr").ToString
            txt0.Tag = sTmp
          End With
        End If
        dvSearch = Nothing
      Else
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
      End If
    End If
    ' Both arrays are emptied so the next user of them starts fresh.
    ReDim arrField(-1)
    ReDim arrWhere(-1)
    ' Checkbox states are saved whether or not the protocol save succeeded.
    UpdateParticipantProtocol()
  End Function

  ''' <summary>
  ''' cmd1 is disabled after ShowData because filling the text boxes raises TextChanged, which
  ''' enables it. txt1 ends up with focus, since it is focused last.
  ''' </summary>
  Private Sub frmMeetingPortocol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Call ShowLabels(Me)
    Call ShowData()
    cmd1.Enabled = False
    rtf0.ReadOnly = False
    rtf1.Focus()
    txt1.Focus()
  End Sub
  ''' <summary>
  ''' Selects the protocol rows of meeting nNr.
  ''' </summary>
  Private Function CreateSQL() As String
    Dim sSQL As String = String.Empty
    Try
      sSQL = "SELECT * FROM [" & m_sTable & "] "
      sSQL &= "WHERE (Meeting = " & nNr & ")  "
      sSQL &= "ORDER By Nr;"
    Catch ex As Exception
    End Try
    Return sSQL
  End Function
  ''' <summary>
  ''' Clears the controls and refills them. With several protocol rows, the last one's values
  ''' remain. Then it adds one checklist item per participant row.
  ''' </summary>
  Public Sub ShowData()
    Dim dv As DataView = Nothing
    Dim dv1 As DataView = Nothing
    Dim i As Integer = 0
    Dim nStatus As Short
    Dim sSQL As String
    Dim sData, sHeader As String
    Dim bChecked As Boolean
    sHeader = String.Empty
    Try
      Call ClearDetails()
      sSQL = CreateSQL()
      dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
      If dv.Count <> 0 Then
        With dv
          For i = 0 To dv.Count - 1
            txt0.Tag = .Item(i).Item("Nr").ToString
            txt0.Text = .Item(i).Item("Title").ToString
            txt1.Text = .Item(i).Item("PlaceTime").ToString
            sHeader = .Item(i).Item("Header").ToString
            ' Stored text without the RTF prefix is treated as plain text and converted through
            ' frmMain.rtf.
            If F.Left(sHeader, 5) = "{\rtf" Then
              rtf0.Rtf = .Item(i).Item("Header").ToString
            Else
              frmMain.rtf.Text = .Item(i).Item("Header").ToString
              rtf0.Rtf = frmMain.rtf.Rtf
            End If
            sHeader = .Item(i).Item("Footer").ToString
            If F.Left(sHeader, 5) = "{\rtf" Then
              rtf1.Rtf = .Item(i).Item("Footer").ToString
            Else
              frmMain.rtf.Text = .Item(i).Item("Footer").ToString
              rtf1.Rtf = frmMain.rtf.Rtf
            End If
          Next i
          txt1.Focus()
        End With
      Else
        ' No protocol yet: the title comes from sTitle, and the empty Tag makes the first save
        ' insert.
        txt0.Text = sTitle
        txt0.Tag = ""
        txt0.Focus()
      End If

      sSQL = "SELECT * FROM Participant WHERE (Meeting = " & nNr & ")"
      dv1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
      If dv1.Count <> 0 Then
        With dv1
          For i = 0 To dv1.Count - 1
            ' An empty or "0" participant gives an empty item, which keeps the list index aligned
            ' with the row index.
            If Not .Item(i).Item("Participant").ToString = "" And Not .Item(i).Item("Participant").ToString = "0" Then
              sData = Get4Combo(.Item(i).Item("Participant").ToString, Language.PLP)
            Else
              sData = ""
            End If
            ' SentProtocol 1 gives checked, 2 unchecked, and an empty or 0 value checked.
            If Not .Item(i).Item("SentProtocol").ToString = "" And Not .Item(i).Item("SentProtocol").ToString = "0" Then
              nStatus = CShort(.Item(i).Item("SentProtocol"))
              Select Case nStatus
                Case 1
                  bChecked = True
                Case 2
                  bChecked = False
              End Select
            Else
              bChecked = True
            End If
            chkLstbox.Items.Add(sData, bChecked)
          Next i
        End With
      End If
    Catch ex As Exception
      ' After a load failure the Tag is emptied, so the next save inserts.
      txt0.Tag = ""
    Finally
    End Try
  End Sub
  ''' <summary>
  ''' Clearing the checklist keeps ShowData from appending to items from an earlier load.
  ''' </summary>
  Private Sub ClearDetails()
    txt0.Text = ""
    txt1.Text = ""
    rtf0.Rtf = ""
    rtf1.Rtf = ""
    rtf0.Text = ""
    rtf1.Text = ""
    chkLstbox.Items.Clear()
  End Sub
  ''' <summary>
  ''' For each participant row j, the j-th checklist item supplies both the key and the value:
  ''' Get100Code on its text gives the participant code, and its check state gives SentProtocol 1
  ''' (checked) or 2. Errors are swallowed.
  ''' </summary>
  Private Sub UpdateParticipantProtocol()
    Dim aTmp() As String
    Dim dv As DataView
    Dim i, j As Short
    Dim sSQL As String
    Dim sCode As String = String.Empty
    Dim bChkd As CheckState

    Try
      sSQL = "SELECT * "
      sSQL &= "FROM [Participant] "
      sSQL &= "WHERE ([Participant].[Meeting]=" & nNr & ")"

      dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
      If dv.Count > 0 Then

        For j = 0 To dv.Count - 1
          i = 0
          ReDim Preserve arrWhere(i)
          arrWhere(i).Name = "Meeting"
          arrWhere(i).Value = " = " & nNr
          i += 1

          ReDim Preserve arrWhere(i)
          arrWhere(i).Name = "Participant"
          sCode = Get100Code(Trim(chkLstbox.Items(j).ToString))
          aTmp = Split(Trim(chkLstbox.Items(j).ToString), " ", , CompareMethod.Binary)
          ' Val then CInt: a code that is not numeric becomes 0.
          arrWhere(i).Value = " = " & CInt(Val(sCode))
          i = 0

          ReDim Preserve arrField(i)
          arrField(i).Name = "SentProtocol"
          bChkd = chkLstbox.GetItemCheckState(j)
          If bChkd = CheckState.Checked Then
            arrField(i).Value = "1"
          Else
            arrField(i).Value = "2"
          End If
          arrField(i).Validate = False
          arrField(i).bNum = False
          arrField(i).Label = Nothing
          arrField(i).Textbox = Nothing

          'both Where and Field must be set before calling this method
          sSQL = "SELECT * FROM [Participant] "
          sSQL &= "WHERE (([Participant].[Meeting]=" & nNr & ") AND "
          sSQL &= "([Participant].Participant = " & Val(Get100Code(Trim(chkLstbox.Items(j).ToString))) & "))"
          BLLDF.UpdateDataWithValidation(1, arrField, "Participant", arrWhere, sSQL)
        Next j
      End If
    Catch ex As Exception
    End Try

  End Sub
  ''' <summary>
  ''' A click on a list whose first item is not empty turns on CheckOnClick and enables Save. On an
  ''' empty list Items(0) throws, and the exception is ignored.
  ''' </summary>
  Private Sub chkLstbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLstbox.Click
    Try
      If Not chkLstbox.Items(0).ToString = "" Then
        chkLstbox.CheckOnClick = True
        cmd1.Enabled = True
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Opens frmTextRTF on the chosen box's RTF and copies the edited text back after the dialog
  ''' closes.
  ''' </summary>
  Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
    Try
      Select Case CType(sender, Button).Name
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
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' F4 in either rich-text box opens the same editor as the lkp buttons.
  ''' </summary>
  Private Sub rtf0_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtf0.KeyDown, rtf1.KeyDown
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
  ''' Any edit enables Save.
  ''' </summary>
  Private Sub txt0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
    Try
      cmd1.Enabled = True
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Rich-text edits, including those made by the editor dialog, enable Save.
  ''' </summary>
  Private Sub rtf0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtf0.TextChanged, rtf1.TextChanged
    Try
      cmd1.Enabled = True
    Catch ex As Exception

    End Try

  End Sub
End Class
