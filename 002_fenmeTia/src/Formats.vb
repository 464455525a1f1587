' String helpers and a key-press filter for TextBox controls live together here. The text helpers
' strip or swap characters, split paths, pull a number out of free text and scramble short strings
' through their hex digits. EditKeyPressControl reads a mask from the TextBox Tag, picks one of
' nine private checkers by its first character, and returns the typed character, possibly
' case-changed, or NullChar to refuse it. SetDecimal must run before masks 5, 6 and 9 are used,
' since those checkers read the stored decimal character on every key. Unqualified Left and Right
' calls inside the class reach the class's own members, not the runtime functions.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class Formats
    ''' <summary>
    ''' Decimal character used by mask types 5, 6 and 9; only SetDecimal writes it.
    ''' </summary>
    Dim g_sDecimalChar As String


    ' <purpose>
    ' Gets the value from the arguement and inserts it into the variable. 
    ' </purpose>
    Public WriteOnly Property SetDecimal() As String
        Set(ByVal Value As String)
            g_sDecimalChar = Value
        End Set
    End Property

    ' <purpose>
    ' Get the length of the string.
    ' </purpose>
    ' <inputs>
    ' String to be checked.
    ' </inputs>
    ' <returns>
    ' Length of the string
    ' </returns>
    Function Length(ByVal vString As String) As String
        Return vString.Length
    End Function

    ' <purpose>
    ' Gets the left part of the string.
    ' </purpose>
    ' <inputs>
    ' String to be extracted and the length of extraction.
    ' </inputs>
    ' <returns>
    ' Portion of the string specified in <paramref name="vLength"/>
    ' </returns>
    Function Left(ByVal vString As String, ByVal vLength As Integer) As String
        ' The test parses as (Length < vLength) = False, so Substring runs only when the string is
        ' long enough: Left("abcdef", 3) gives "abc", while Left("ab", 5) returns "ab" whole.
        If vString.Length < vLength = False Then
            Return vString.Substring(0, vLength)
        Else
            Return vString
        End If
    End Function

    ' <purpose>
    ' Gets the right part of the string.
    ' </purpose>
    ' <inputs>
    ' String to be extracted and the length of extraction.
    ' </inputs>
    ' <returns>
    ' Portion of the string specified in <paramref name="vLength"/>
    ' </returns>
    Function Right(ByVal vString As String, ByVal vLength As Integer) As String
        If vString.Length < vLength = False Then
            ' Right("abcdef", 2) starts at 6 - 2 = 4 and gives "ef"; Right(s, 0) gives an empty
            ' string, which the line-feed strippers meet when text ends in a line feed.
            Return vString.Substring(vString.Length - vLength, vLength)
        Else
            Return vString
        End If
    End Function

    Function CheckForQuote(ByVal sWhatString As String) As String

        ' Doubles each single quote, so O'Neil becomes O''Neil, the form a quote takes inside a
        ' single-quoted SQL literal.
        CheckForQuote = Replace(sWhatString, "'", "''")

    End Function

    ' Extract undereline char from as string 
    ' <purpose>
    ' Strips off underline  off a string
    ' </purpose>
    ' <inputs>
    ' String to be checked.
    ' </inputs>
    ' <returns>
    ' string 
    ' </returns>
    Function StripULine(ByVal sWhat As String) As String

        ' Only "&&" pairs go: "A&&B" gives "AB", while "A&B" is unchanged.
        StripULine = Replace(sWhat, "&&", "")

    End Function
    ' <purpose>
    ' Strips off underline  off a string
    ' </purpose>
    ' <inputs>
    ' String to be checked.
    ' </inputs>
    ' <returns>
    ' string 
    ' </returns>
    Function StripULineA(ByVal sWhat As String) As String

        Dim sCharacter As String
        Dim sTempString As String = String.Empty
        Dim sString As String
        Dim iWorker As Int16
        Dim iMaxLength As Int16

        Try
            ' Trim removes only spaces, so tabs survive. Underscores are skipped by the empty Then
            ' branch, so " _A_B_ " gives "AB". The Int16 length overflows past 32767 characters,
            ' and the catch then returns an empty string.
            sString = Trim(sWhat)
            iMaxLength = sString.Length
            For iWorker = 1 To iMaxLength
                sCharacter = Mid(sString, iWorker, 1)
                If sCharacter = "_" Then
                Else
                    sTempString = sTempString & sCharacter
                End If
            Next

        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ''' <summary>
    ''' Removes each line feed and keeps carriage returns, copying the text between one line feed
    ''' and the next, then resuming just after it.
    ''' </summary>
    Function StripLF1(ByVal sWhat As String) As String

        Dim iSize As Long
        Dim iFirstLF As Long, iNextStart As Long

        Dim sTempString As String = String.Empty
        Try
            iSize = Len(sWhat)
            iFirstLF = 0
            iNextStart = 1
            While True
                iFirstLF = InStr(CInt(iNextStart), sWhat, vbLf)
                If iFirstLF Then
                    sTempString = sTempString & Mid(sWhat, iNextStart, iFirstLF - iNextStart)
                    iNextStart = iFirstLF + 1
                Else
                    ' With no line feed left, the tail is added: for "a" & vbLf & "b", the first
                    ' pass adds "a" and sets iNextStart to 3, then Right(sWhat, 3 - 3 + 1) adds
                    ' "b".
                    sTempString = sTempString & Right(sWhat, iSize - iNextStart + 1)
                    Exit While
                End If
            End While
        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ''' <summary>
    ''' True when the text holds a wildcard of SQL LIKE ([, %, _) or of the Like operator (*, ?, #);
    ''' later checks are skipped after the first hit. A Nothing argument gives False.
    ''' </summary>
    Function CheckWildCards(ByVal sWhat As String) As Boolean

        Dim bFound As Boolean
        Dim iInstance As Integer

        Try
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "[")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "[^")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "%")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "_")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "*")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "?")
                If iInstance > 0 Then bFound = True
            End If
            If Not (bFound) Then
                iInstance = InStr(1, sWhat, "#")
                If iInstance > 0 Then bFound = True
            End If
        Catch ex As Exception
        End Try

        Return bFound

    End Function

    ' <purpose>
    ' Replaces wild cards with proper wild cards.
    ' </purpose>
    ' <inputs>
    ' A string.
    ' </inputs>
    ' <returns>
    ' String
    ' </returns>
    ' <notes>
    ' Handle known wilds cards and converts to proper wild card
    ' </notes>
    Function ConvertWildCards(ByVal sWhat As String) As String

        Dim sTempString As String = String.Empty

        Try
            sTempString = sWhat
            ' "ab*c?" becomes "ab%c_"; characters already in SQL form pass through.
            sTempString = Replace(sTempString, "*", "%")
            sTempString = Replace(sTempString, "?", "_")

        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ' <purpose>
    ' Gets the password.
    ' </purpose>
    ' <inputs>
    ' String to be converted and a flag.
    ' </inputs>
    ' <returns>
    ' String
    ' </returns>
    Function GetPassChars(ByVal sWhatChar As String, ByVal bFlag As Boolean) As String

        Dim iPos As Integer
        Dim sWSTemp As String, sWSTemp1 As String

        sWSTemp = ""
        sWSTemp1 = ""
        Try
            For iPos = 1 To Len(sWhatChar)
                ' Each character becomes two hex digits of its Asc code, padded and cut by the
                ' class's Right, so "ABC" gives "414243"; a code needing more digits loses its
                ' high ones.
                sWSTemp = sWSTemp + Right("00" & Hex(Asc(Mid(sWhatChar, iPos, 1))), 2)
            Next iPos
            ' True pairs each digit from the front with its mirror from the back, so "414243"
            ' gives "431442". False takes the odd positions forward, then every second digit back
            ' from the end, so "431442" gives "414243" again. GetPassChars(GetPassChars(s, True),
            ' False) therefore returns s, and each digit pair is afterwards read back as one
            ' character with Val("&H..").
            If bFlag Then
                For iPos = 1 To Len(sWSTemp) \ 2
                    sWSTemp1 = sWSTemp1 + Mid(sWSTemp, iPos, 1) + Mid(sWSTemp, Len(sWSTemp) - iPos + 1, 1)
                Next iPos
            Else
                For iPos = 1 To Len(sWSTemp) Step 2
                    sWSTemp1 = sWSTemp1 + Mid(sWSTemp, iPos, 1)
                Next iPos
                For iPos = Len(sWSTemp) To 1 Step -2
                    sWSTemp1 = sWSTemp1 + Mid(sWSTemp, iPos, 1)
                Next iPos
            End If
            sWSTemp = ""
            For iPos = 1 To Len(sWSTemp1) \ 2
                sWSTemp = sWSTemp & Chr(CInt(Val("&H" & Mid(sWSTemp1, iPos * 2 - 1, 2))))
            Next iPos

        Catch ex As Exception
        End Try

        GetPassChars = sWSTemp

    End Function

    ' <purpose>
    ' Gets the name of the file
    ' </purpose>
    ' <inputs>
    ' Full path of the file.
    ' </inputs>
    ' <returns>
    ' String
    ' </returns>
    Function GetFilename(ByVal sWhatPath As String) As String

        Dim iSlash As Integer
        Dim iCharLen As Integer
        Dim sTempString As String

        sTempString = ""
        Try
            iCharLen = Len(sWhatPath)
            ' iSlash counts the characters after the last backslash or slash, so "C:\dir\a.txt"
            ' and "/dir/a.txt" give "a.txt". A path ending in one, or with neither, comes back whole.
            For iSlash = 0 To iCharLen - 1
                If Mid(sWhatPath, iCharLen - iSlash, 1) = "\" Or Mid(sWhatPath, iCharLen - iSlash, 1) = "/" Then
                    sTempString = Right(sWhatPath, iSlash)
                    Exit For
                End If
            Next iSlash
            If sTempString = "" Then sTempString = sWhatPath
        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ' <purpose>
    ' Gets the path of the file
    ' </purpose>
    ' <inputs>
    ' Full path of the file.
    ' </inputs>
    ' <returns>
    ' String
    ' </returns>
    Function GetPath(ByVal sWhatPath As String) As String

        Dim iSlash As Integer
        Dim sTempString As String

        sTempString = ""
        Try
            ' Keeps everything up to and including the last backslash: "C:\dir\a.txt" gives
            ' "C:\dir\". Forward slashes do not count here, unlike GetFilename, and text without a
            ' backslash gives an empty string.
            For iSlash = Len(sWhatPath) To 1 Step -1
                If Mid(sWhatPath, iSlash, 1) = "\" Then
                    sTempString = Left(sWhatPath, iSlash)
                    Exit For
                End If
            Next iSlash
        Catch ex As Exception
        End Try

        Return sTempString

    End Function


    ' <purpose>
    ' Get string numeric value.
    ' </purpose>
    ' <inputs>
    ' String to be checked.
    ' </inputs>
    ' <returns>
    ' Querys a msg for a number and returns it.
    ' </returns>
    Function GVal(ByVal msg As String) As String

        Dim TmpMsg As String = String.Empty
        Dim Neg As Boolean
        Dim negMatch As String = "-"
        Dim match As System.Text.RegularExpressions.Match
        Dim matches As System.Text.RegularExpressions.MatchCollection

        ' Collects every digit, dot and minus sign in order; with no minus sign found, the scan
        ' reruns keeping plus signs instead. So "abc-12.5x" gives "-12.5" and "+3 kg" gives "+3",
        ' but signs and dots are neither moved nor deduplicated, so "1-2" comes back as "1-2". No
        ' digit, dot or sign gives "0". A Nothing argument makes Regex.Matches throw out of this
        ' method.
        matches = System.Text.RegularExpressions.Regex.Matches(msg, "[0-9.-]")
        For Each match In matches
            TmpMsg = TmpMsg & match.ToString
        Next
        Neg = TmpMsg.Contains(negMatch)
        If Not Neg Then
            TmpMsg = ""
            matches = System.Text.RegularExpressions.Regex.Matches(msg, "[0-9.+]")
            For Each match In matches
                TmpMsg = TmpMsg & match.ToString
            Next
        End If
        If TmpMsg = String.Empty Then TmpMsg = "0"
        If String.IsNullOrEmpty(msg) Then TmpMsg = "0"
        Return TmpMsg
    End Function
    ' <purpose>
    ' Formats the contents of the field as a string.
    ' </purpose>
    ' <inputs>
    ' String.
    ' </inputs>
    ' <returns>
    ' Formatted string.
    ' </returns>
    Function GetFieldContents(ByVal fWhat As String) As String

        Return Format(fWhat.ToString, "{0}")

    End Function


    ''' <summary>
    ''' Mask type 6 uppercases the key and accepts digits, the decimal character and letters;
    ''' StrComp mode 1 compares as text, so either case falls between "a" and "z". Char 2 set to "1"
    ''' blocks spaces. Other keys get the Char default, NullChar.
    ''' </summary>
    Private Function CheckAccountKey(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String
        Dim sMask As String

        Try
            sMask = Trim(txtWhat.Tag)
            sChar = UCase(chr)
            If sChar = " " Then
                If Mid(sMask, 2, 1) <> "1" Then  'allow " " as valid entry
                    CheckAccountKey = CChar(sChar)
                End If
                Exit Function
            End If
            If (sChar) Like "[0-9" & g_sDecimalChar & "]" Then
                CheckAccountKey = CChar(sChar)
            ElseIf StrComp(sChar, "a", 1) >= 0 And StrComp("z", sChar, 1) >= 0 Then
                CheckAccountKey = CChar(sChar)
            End If
        Catch ex As Exception
        End Try

    End Function


    Private Function CheckAccountKey1(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String
        Dim iLength As Integer
        Dim sMask As String

        Try
            sMask = Trim(txtWhat.Tag)
            ' Mask type 9 is type 6 plus a length cap taken from the mask after its first two
            ' characters: Tag "9012" caps the text at 12 characters, counted on the whole current
            ' text. A non-numeric tail gives 0 and no cap.
            iLength = Val(Right(sMask, Len(sMask) - 2))

            If iLength Then
                If Len(txtWhat.Text) >= iLength Then
                    Exit Function
                End If
            End If

            sChar = UCase(chr)
            If sChar = " " Then
                If Mid(sMask, 2, 1) <> "1" Then  'allow " " as valid entry
                    CheckAccountKey1 = CChar(sChar)
                End If
                Exit Function
            End If
            If (sChar) Like "[0-9" & g_sDecimalChar & "]" Then
                CheckAccountKey1 = CChar(sChar)
            ElseIf StrComp(sChar, "a", 1) >= 0 And StrComp("z", sChar, 1) >= 0 Then
                CheckAccountKey1 = CChar(sChar)
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Mask type 3 accepts digits and letters, and a space unless char 3 is "1". Char 2 sets the
    ''' case of letters: "1" upper, "2" lower, otherwise as typed; with Tag "320", "Q" comes back as
    ''' "q".
    ''' </summary>
    Private Function CheckAlphaKey(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String
        Dim sTemp As String
        Dim sMask As String

        Try
            sMask = Trim(txtWhat.Tag)
            sChar = chr
            If sChar = " " Then
                If Mid(sMask, 3, 1) <> "1" Then  'allow " " as valid entry
                    CheckAlphaKey = CChar(sChar)
                End If
                Exit Function
            End If
            If (sChar) Like "[0-9]" Then
                CheckAlphaKey = CChar(sChar)
            ElseIf StrComp(sChar, "a", 1) >= 0 And StrComp("z", sChar, 1) >= 0 Then
                sTemp = Mid(sMask, 2, 1)
                If sTemp = "1" Then
                    sChar = UCase(sChar)
                ElseIf sTemp = "2" Then
                    sChar = LCase(sChar)
                End If
                CheckAlphaKey = CChar(sChar)
            End If
        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Mask type 2 applies the case rule in char 2, blocks spaces when char 3 is "1", and accepts
    ''' letters from "a" up to the letter in char 4, in either case: with Tag "210f", "c" comes back
    ''' as "C" while "g" or a digit is refused. A mask shorter than four characters refuses every
    ''' non-space key.
    ''' </summary>
    Private Function CheckCharKey(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String
        Dim sTemp As String
        Dim sMask As String
        Dim iMask As String
        Dim iPattern As String

        Try
            sMask = Trim(txtWhat.Tag)
            sChar = chr
            If sChar = " " Then
                If Mid(sMask, 3, 1) <> "1" Then  'allow " " as valid entry
                    CheckCharKey = CChar(sChar)
                End If
                Exit Function
            End If

            sTemp = Mid(sMask, 2, 1)
            If sTemp = "1" Then
                sChar = UCase(sChar)
            ElseIf sTemp = "2" Then
                sChar = LCase(sChar)
            End If
            iMask = Mid(sMask, 4, 1)

            iPattern = "[a-zA-Z]"
            If iMask Like iPattern Then
                iPattern = "[a-" & LCase(iMask) & _
                            "A-" & UCase(iMask) & "]"
            End If


            If StrComp(sChar, "a", 1) >= 0 And StrComp(iMask, sChar, 1) >= 0 Then
                CheckCharKey = CChar(sChar)
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Mask type 7 runs the same checks as CheckStdNum, with the separator read from char 4 of the
    ''' mask instead of SetDecimal: Tag "752," allows up to 5 digits before a comma and 2 after.
    ''' </summary>
    Private Function CheckForeignNum(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim iPos As Integer
        Dim iPosOffset As Integer
        Dim sChar As String
        Dim sThousandChar As String
        Dim sMask As String
        Dim sEditField As String

        Try
            sMask = Trim(txtWhat.Tag)
            sThousandChar = Mid(sMask, 4, 1)

            sChar = chr
            If (sChar = sThousandChar) And (Len(txtWhat.Text) = 0) Then
                Exit Function
            End If
            ' Such a key turns the return value into NullChar while the checks go on; every later
            ' path exits or returns that value, so the key is refused.
            If Not ((sChar) Like "[0-9" & sThousandChar & "]") Then
                chr = ControlChars.NullChar
            End If
            iPos = InStr(txtWhat.Text, sThousandChar)
            If iPos > 0 And (sChar = sThousandChar) Then
                Exit Function
            End If

            iPos = txtWhat.SelectionStart
            iPosOffset = txtWhat.SelectionLength
            ' This is the text as it would read after the key: the part before the caret, the key,
            ' then the part after the selection, so a selection is replaced. Text "1234" with
            ' caret 1 and 2 characters selected gives "194" on typing "9".
            sEditField = Mid$(txtWhat.Text, 1, iPos) & _
                        sChar & _
                         Mid(txtWhat.Text, iPos + iPosOffset + 1, Len(txtWhat.Text) - iPos - iPosOffset + 1)

            If IsNumeric(sEditField) Then
                If sEditField Like "*" & sThousandChar & "*" Then

                    iPos = InStr(sEditField, sThousandChar)
                    iPosOffset = (Len(Mid(sEditField, iPos, Len(sEditField) - iPos)))
                    If iPosOffset > Val("&H" & Mid(sMask, 3, 1)) Then
                        Exit Function
                    End If
                    iPosOffset = (Len(Mid(sEditField, 1, iPos - 1)))
                    If iPosOffset > Val("&H" & Mid(sMask, 2, 1)) Then
                        Exit Function
                    End If
                Else
                    If Len(sEditField) > Val("&H" & Mid(sMask, 2, 1)) Then
                        Exit Function
                    End If
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try

        CheckForeignNum = chr

    End Function

    ''' <summary>
    ''' Mask type 4 appends the key to the end of the text, wherever the caret is, and accepts it
    ''' only if the result passes IsNumeric: "12" plus "5" passes, "12" plus "a" does not.
    ''' </summary>
    Private Function CheckIsNumeric(ByVal txtBox As TextBox, ByVal chr As Char) As Char

        If IsNumeric(txtBox.Text & chr) Then
            CheckIsNumeric = chr
        End If

    End Function


    ''' <summary>
    ''' Mask type 1 takes its highest digit from char 2: "1" or missing means 9, "2" means 1, "3"
    ''' means 7, "4" means 9 plus A to F, and "5" reads it from char 3, so Tag "156" allows 0 to 6.
    ''' Any other char 2 leaves the limit empty and refuses every key.
    ''' </summary>
    Private Function CheckNumKey(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String = String.Empty
        Dim sHexMaxNumber As String = ""
        Dim sMask As String
        Dim sSubMask As String


        Try
            sMask = Trim(txtWhat.Tag)
            sSubMask = Mid(sMask, 2, 1)

            Select Case sSubMask
                Case Is = "1", ""
                    sHexMaxNumber = "9"
                Case Is = "2"
                    sHexMaxNumber = "1"
                Case Is = "3"
                    sHexMaxNumber = "7"
                Case Is = "4"
                    sHexMaxNumber = "9"
                Case Is = "5"
                    sHexMaxNumber = Mid(sMask, 3, 1)
                    If Not (sHexMaxNumber) Like "[0-9]" Then
                        Exit Function
                    End If
            End Select

            sChar = UCase(chr)
            Select Case sChar
                ' Keys are compared uppercased, so an accepted "b" in hex mode comes back as "B".
                Case "0" To sHexMaxNumber
                Case "A" To "F", "a" To "f"
                    If sSubMask <> "4" Then
                        Exit Function
                    End If
                Case Else
                    Exit Function
            End Select
        Catch ex As Exception
        End Try

        CheckNumKey = CChar(sChar)

    End Function

    ''' <summary>
    ''' Mask type 8 uses everything after the first mask character as a Like bracket list for the
    ''' uppercased key: Tag "8A-C0-3" accepts A, B, C and 0 to 3, so "b" comes back as "B". A
    ''' one-character mask lets every key through, uppercased.
    ''' </summary>
    Private Function CheckRange(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim sChar As String = String.Empty
        Dim sMask As String
        Dim sSubMask As String

        Try
            sMask = Trim(txtWhat.Tag)
            sChar = UCase(chr)
            sSubMask = Right(sMask, Len(sMask) - 1)
            If Len(sSubMask) > 0 Then
                If Not (sChar Like "[" & sSubMask & "]") Then
                    Exit Function
                End If
            End If
        Catch ex As Exception
        End Try

        CheckRange = CChar(sChar)

    End Function

    ''' <summary>
    ''' Mask type 5 refuses the decimal character as the first key or as a second one, then checks
    ''' the text as it would read after the key with IsNumeric. Hex char 2 of the mask caps digits
    ''' before the decimal character, or the whole text without one, and hex char 3 caps the digits
    ''' after it, so "A" there allows ten.
    ''' </summary>
    Private Function CheckStdNum(ByVal txtWhat As TextBox, ByVal chr As Char) As Char

        Dim iPos As Integer
        Dim iPosOffset As Integer
        Dim sChar As String
        Dim sMask As String
        Dim sEditField As String

        Try
            sMask = Trim(txtWhat.Tag)
            sChar = chr
            If sChar = g_sDecimalChar And Len(txtWhat.Text) = 0 Then
                Exit Function
            End If
            If Not (sChar) Like "[0-9" & g_sDecimalChar & "]" Then
                chr = ControlChars.NullChar
            End If
            iPos = InStr(txtWhat.Text, g_sDecimalChar)
            If iPos > 0 And sChar = g_sDecimalChar Then
                Exit Function
            End If

            iPos = txtWhat.SelectionStart
            iPosOffset = txtWhat.SelectionLength
            sEditField = Mid$(txtWhat.Text, 1, iPos) & _
                        sChar & _
                         Mid(txtWhat.Text, iPos + iPosOffset + 1, Len(txtWhat.Text) - iPos - iPosOffset + 1)

            If IsNumeric(sEditField) Then
                If sEditField Like "*" & g_sDecimalChar & "*" Then

                    iPos = InStr(sEditField, g_sDecimalChar)
                    ' Mid from the separator for Len - iPos characters counts what follows it:
                    ' with Tag "552" and ".", typing "6" after "123.45" gives "123.456", and 7 - 4
                    ' = 3 decimals is over 2, so the key is refused.
                    iPosOffset = (Len(Mid(sEditField, iPos, Len(sEditField) - iPos)))
                    If iPosOffset > Val("&H" & Mid(sMask, 3, 1)) Then
                        Exit Function
                    End If
                    iPosOffset = (Len(Mid(sEditField, 1, iPos - 1)))
                    If iPosOffset > Val("&H" & Mid(sMask, 2, 1)) Then
                        Exit Function
                    End If
                Else
                    If Len(sEditField) > Val("&H" & Mid(sMask, 2, 1)) Then
                        Exit Function
                    End If
                End If
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try
        CheckStdNum = chr

    End Function


    ''' <summary>
    ''' The first character of the Tag mask picks the checker; any other first character lets the
    ''' key through unchanged.
    ''' </summary>
    Function EditKeyPressControl(ByVal txtBox As TextBox, ByVal chr As Char) As Char

        Dim sMask As String

        Try
            ' A Tag of Nothing makes the class's Left throw, and the catch leaves the result at
            ' NullChar, so every key is refused.
            sMask = txtBox.Tag
            Select Case Left(sMask, 1)
                Case "1"
                    EditKeyPressControl = CheckNumKey(txtBox, chr)
                Case "2"
                    EditKeyPressControl = CheckCharKey(txtBox, chr)
                Case "3"
                    EditKeyPressControl = CheckAlphaKey(txtBox, chr)
                Case "4"
                    EditKeyPressControl = CheckIsNumeric(txtBox, chr)
                Case "5"
                    EditKeyPressControl = CheckStdNum(txtBox, chr)
                Case "6"
                    EditKeyPressControl = CheckAccountKey(txtBox, chr)
                Case "7"
                    EditKeyPressControl = CheckForeignNum(txtBox, chr)
                Case "8"
                    EditKeyPressControl = CheckRange(txtBox, chr)
                Case "9"
                    EditKeyPressControl = CheckAccountKey1(txtBox, chr)
                Case Else
                    EditKeyPressControl = chr
            End Select
            If GVal(EditKeyPressControl) = String.Empty Then  'no way of deleting if true
                Beep()
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns the folder without its trailing backslash, except at a root: "C:\dir\a.txt" gives
    ''' "C:\dir", but "C:\a.txt" gives "C:\" and "\a.txt" gives "\", since that backslash follows a
    ''' colon or comes first.
    ''' </summary>
    Function GetPath1(ByVal sWhatPath As String) As String

        Dim iSlash As Int16

        Dim sTempString As String = String.Empty

        Try
            For iSlash = Len(sWhatPath) To 1 Step -1
                If Mid(sWhatPath, iSlash, 1) = "\" Then
                    If iSlash = 1 OrElse Mid(sWhatPath, iSlash - 1, 1) = ":" Then
                        sTempString = Left(sWhatPath, iSlash)
                        Exit For
                    Else
                        sTempString = Left(sWhatPath, iSlash - 1)
                        Exit For
                    End If

                End If
            Next
        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ''' <summary>
    ''' Same line-feed removal as StripLF1 but with Int16 counters, so text longer than 32767
    ''' characters overflows on its length and comes back empty.
    ''' </summary>
    Function StripLF(ByVal sWhat As String) As String

        Dim iSize As Int16
        Dim iFirstLF As Int16
        Dim iNextStart As Int16

        Dim sTempString As String = String.Empty

        Try
            iSize = Len(sWhat)
            iFirstLF = 0
            iNextStart = 1
            While True
                iFirstLF = InStr(iNextStart, sWhat, vbLf)
                If iFirstLF Then
                    sTempString = sTempString & Mid$(sWhat, iNextStart, iFirstLF - iNextStart)
                    iNextStart = iFirstLF + 1
                Else
                    sTempString = sTempString & Right(sWhat, iSize - iNextStart + 1)
                    Exit While
                End If
            End While

        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ''' <summary>
    ''' Removes only whole carriage-return line-feed pairs; a lone vbCr or vbLf stays.
    ''' </summary>
    Function ReplaceCRLF(ByVal sWhat As String) As String
        On Error Resume Next
        Dim sTemp As String

        sTemp = sWhat
        sTemp = Replace(sTemp, vbCrLf, "")
        ReplaceCRLF = sTemp
    End Function

    ''' <summary>
    ''' Line feeds go as in StripLF1, then each carriage return becomes a space in place, so "a"
    ''' &amp; vbCrLf &amp; "b" gives "a b".
    ''' </summary>
    Function StripLF2(ByVal sWhat As String) As String

        Dim iSize As Integer
        Dim iFirstLF As Integer, iNextStart As Integer
        Dim iI As Integer

        Dim sTempString As String = String.Empty

        Try
            iSize = Len(sWhat)
            iFirstLF = 0
            iNextStart = 1
            While True
                iFirstLF = InStr(iNextStart, sWhat, vbLf)
                If iFirstLF Then
                    sTempString = sTempString & Mid$(sWhat, iNextStart, iFirstLF - iNextStart)
                    iNextStart = iFirstLF + 1
                Else
                    sTempString = sTempString & Right(sWhat, iSize - iNextStart + 1)
                    Exit While
                End If
            End While

            For iI = 1 To Len(sTempString)
                If Mid(sTempString, iI, 1) = vbCr Then Mid(sTempString, iI, 1) = " "
            Next iI
        Catch ex As Exception
        End Try

        Return sTempString

    End Function

    ''' <summary>
    ''' Trim runs first and removes only spaces, then each tab becomes a space, so vbTab &amp; "ab "
    ''' gives " ab".
    ''' </summary>
    Function StripTab(ByVal sWhat As String) As String

        Dim sCharacter As String
        Dim iWorker As Integer

        Dim sString As String = String.Empty

        Try
            sString = Trim(sWhat)
            For iWorker = 1 To Len(sString)
                sCharacter = Mid(sString, iWorker, 1)
                If sCharacter = vbTab Then
                    Mid(sString, iWorker, 1) = " "
                End If
            Next
        Catch ex As Exception
        End Try


        Return sString

    End Function

End Class
