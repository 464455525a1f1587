' Builds plain-text, high-priority mail and sends it through SmtpClient, reading the host, port,
' credentials, SSL choice and a semicolon-separated CC list through GetCTF. SendEmailMessageM
' sends a separate message to each recipient and gathers the addresses that failed into a
' comma-separated string. It hands that string to frmMeetingI.sEmailError or to
' frmMeetingProtocol.sEmailErrorPro, depending on frmMeetingI.bInvitation. SendEmailMessage sends
' one message to one recipient and returns whether the send succeeded. Both trim the sender and
' subject, trim the body and add a CRLF to it, and skip empty attachment paths.
Imports System.Net.Mail
Imports System.Text

Module modMail

    ''' <summary>
    ''' Returns nothing. Its only result is the list of failed addresses, which the Finally block
    ''' writes to a form field.
    ''' </summary>
    Public Sub SendEmailMessageM(ByVal strFrom As String, ByVal strTo() As String, ByVal strSubject As String, ByVal strMessage As String, ByVal fileList() As String)

        Dim sErrorAddress As String = String.Empty
        Dim sSendersWithError As String = String.Empty
        ' Counts the sends that failed in the inner Catch, so that each address after the first
        ' gets a ", " separator.
        Dim iCounter As Short = 0
        ' An exception outside the inner Try, such as a bad address, a missing attachment or a
        ' non-numeric port, ends the loop. The Catch then reports the address in hand as failed.
        Try

            For Each to_Address As String In strTo

                ' Set before the message is built so that the Catches below record the address
                ' that failed.
                sSendersWithError = to_Address
                ' Each recipient gets its own message, so the Using disposes each message and its
                ' attachments before the next address is handled.
                Using message As New MailMessage(New MailAddress(strFrom.Trim), New MailAddress(to_Address))
                message.BodyEncoding = System.Text.Encoding.Default
                message.Subject = strSubject.Trim
                message.Body = strMessage.Trim & vbCrLf
                message.Priority = MailPriority.High
                message.IsBodyHtml = False
                Dim sMailAddress As String = String.Empty
                ' The CC list is added to every message, so each CC address gets one copy per
                ' recipient in strTo.
                sMailAddress = GetCTF("MCCto", "")
                If Not sMailAddress = "" Then
                    Dim MyArray() As String = Nothing
                    Dim ArrayCount As Short = 0
                    Dim Counter As Short = 0
                    MyArray = sMailAddress.Split(";")
                    ArrayCount = MyArray.Length
                    For Counter = 0 To ArrayCount - 1
                        message.CC.Add(MyArray(Counter))
                    Next Counter
                End If

                If Not IsNothing(fileList) Then

                    ' To add attachments
                    For Each File As String In fileList
                        If Not File = "" Then
                            Dim FileName As New Attachment(File)
                            message.Attachments.Add(FileName)
                        End If
                    Next
                End If

                Dim MySMTP As New SmtpClient
                MySMTP.Host = GetCTF("GTo", "")
                Dim sPort As String = GetCTF("GPort", "")
                ' Port, credentials and SSL are set only when GPort is not empty. Otherwise only
                ' Host is set and SmtpClient keeps its defaults for the rest.
                If Not sPort = "" Then
                    MySMTP.Port = CInt(GetCTF("GPort", ""))
                    ' Credentials are added only when NPSet is exactly the string "True".
                    If GetCTF("NPSet", "") = "True" Then
                        MySMTP.Credentials = New System.Net.NetworkCredential(GetCTF("GUser", ""), GetCTF("GPass", ""))
                    End If
                    ' MSet defaults to "5". Values "3" to "5" turn SSL on; "2" (a plain
                    ' connection) and any other value leave it off.
                    sMailAddress = GetCTF("MSet", "5")
                    Select Case sMailAddress
                        Case "5"
                            MySMTP.EnableSsl = True
                        Case "4"
                            MySMTP.EnableSsl = True
                        Case "3"
                            MySMTP.EnableSsl = True
                        Case "2"
                            MySMTP.EnableSsl = False
                    End Select
                End If
                Try
                    MySMTP.Send(message)
                Catch ex As Exception
                    ' For example, if sends to "a" and then "b" fail, sErrorAddress becomes "a",
                    ' then "a, b".
                    iCounter = iCounter + 1
                    If iCounter > 1 Then
                        sErrorAddress = sErrorAddress & ", " & sSendersWithError
                    Else
                        sErrorAddress = sSendersWithError
                    End If

                End Try
                End Using
            Next to_Address
        Catch ex As Exception
            ' Adds the address in hand with a separator if earlier sends failed. For example, a
            ' failed send to "a" followed by a bad address "b" gives "a, b".
            If iCounter > 0 Then sErrorAddress = sErrorAddress & ", "
            sErrorAddress = sErrorAddress & sSendersWithError
        Finally
            ' Runs on every outcome. An empty string here means no failure was recorded.
            If frmMeetingI.bInvitation Then
                frmMeetingI.sEmailError = sErrorAddress
            Else
                frmMeetingProtocol.sEmailErrorPro = sErrorAddress
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only after Send succeeds. Only a send failure shows a message box. Errors
    ''' earlier on, such as a bad address, a missing attachment or a non-numeric port, fall to the
    ''' empty outer Catch and return False silently.
    ''' </summary>
    Public Function SendEmailMessage(ByVal strFrom As String, ByVal strTo As String, ByVal strSubject As String, ByVal strMessage As String, ByVal fileList() As String) As Boolean
        SendEmailMessage = False
        Try
            Using message As New MailMessage(New MailAddress(strFrom.Trim), New MailAddress(strTo))
            message.BodyEncoding = System.Text.Encoding.Default
            message.Subject = strSubject.Trim
            message.Body = strMessage.Trim & vbCrLf
            message.Priority = MailPriority.High
            message.IsBodyHtml = False

            Dim sMailAddress As String = String.Empty
            sMailAddress = GetCTF("MCCto", "")
            If Not sMailAddress = "" Then
                Dim MyArray() As String = Nothing
                Dim ArrayCount As Short = 0
                Dim Counter As Short = 0
                MyArray = sMailAddress.Split(";")
                ArrayCount = MyArray.Length
                For Counter = 0 To ArrayCount - 1
                    message.CC.Add(MyArray(Counter))
                Next Counter
            End If


            If Not IsNothing(fileList) Then

                ' To add attachments
                For Each File As String In fileList
                    If Not File = "" Then
                        Dim FileName As New Attachment(File)
                        message.Attachments.Add(FileName)
                    End If
                Next
            End If


            Dim MySMTP As New SmtpClient
            MySMTP.Host = GetCTF("GTo", "")
            Dim sPort As String = GetCTF("GPort", "")
            ' The same GPort, NPSet and MSet rules as in SendEmailMessageM decide port,
            ' credentials and SSL.
            If Not sPort = "" Then
                MySMTP.Port = CInt(GetCTF("GPort", ""))
                If GetCTF("NPSet", "") = "True" Then
                    MySMTP.Credentials = New System.Net.NetworkCredential(GetCTF("GUser", ""), GetCTF("GPass", ""))
                End If
                sMailAddress = GetCTF("MSet", "5")
                Select Case sMailAddress
                    Case "5"
                        MySMTP.EnableSsl = True
                    Case "4"
                        MySMTP.EnableSsl = True
                    Case "3"
                        MySMTP.EnableSsl = True
                    Case "2"
                        MySMTP.EnableSsl = False
                End Select

            End If
            Try
                MySMTP.Send(message)
                SendEmailMessage = True
            Catch ex As Exception

                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                ' Reset to False, although nothing has set it to True on this path yet.
                SendEmailMessage = False
            End Try
            End Using
        Catch ex As Exception
        End Try
        ' Returns the value held in the function-name variable, which is False unless Send
        ' completed.
        Return SendEmailMessage
    End Function


End Module
