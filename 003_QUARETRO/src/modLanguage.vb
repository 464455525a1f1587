Option Strict Off
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Supplies screen captions, user messages and report variable names from the language files, and
''' per-company labels from the Labels table.
''' </summary>
Module modLanguage
    '*******************************************
    '   PURPOSE : Provides function like loading of Dialog/Form captions and labels
    '   RETURNS : all captions from CurrentLng.ini
    '*******************************************
    Private sFormName As String
    ''' <summary>
    ''' Puts translated texts from the form language file on a control and all its descendants,
    ''' recursively. Only Text is changed, and no control is added to or removed from a Controls
    ''' collection, so the For Each enumeration stays valid.
    ''' </summary>
    Public Sub ShowLabels(ByVal _ctl As Control)

        ' Holds each direct child of _ctl in turn. Deeper controls are not visited by this loop.
        ' They are reached through the recursive call, which runs its own loop with its own copy
        ' of this variable.
        Dim ctlLoop As Control
        ' Receives every text read from the form language file. Throughout the method an empty
        ' value means the control keeps the text it already has, which is why each read is
        ' preceded by a reset to "".
        Dim sTemp As String = String.Empty
        Dim lIndex As Integer
        ' Serves two jobs. It is the subject of the Select Case that decides whether a form
        ' caption is read, and it is the key used to look up a child control's text. It is
        ' reloaded before each use, so no value carries over from one job to the other.
        Dim sTmp1 As String
        ' Errors from a missing language file, a missing key or an odd control name do not stop
        ' the walk. The affected control simply keeps its current text.
        On Error Resume Next
        ' Only a control whose name begins with "frm" sets the section. Left returns fewer
        ' characters for a short name instead of failing, so a name of one or two characters just
        ' skips this block. When the recursion reaches a container without the prefix, sFormName
        ' keeps whatever it held before.
        If Left(_ctl.Name, 3) = "frm" Then
            ' Written to the module field, not to a local, so that the recursive calls for the
            ' containers inside this form find it and read their keys from the same section. The
            ' value outlives this call and is still set when the next top-level call starts.
            sFormName = _ctl.Name
            sTmp1 = sFormName
            ' The names are compared exactly. A form whose name differs from every listed one by
            ' any character goes to Case Else and has its caption replaced from the file.
            Select Case sTmp1
                ' These forms keep the caption they set themselves. Their name still becomes the
                ' section for all their child controls.
                Case "frmMeeting", "frmMeetingS", "frmOpenItem", "frmResult", "frmTables", "frmTask", "frmTestProcess", "frmEmployee"
                ' Any other name starting with "frm" reaches this branch, including a nested
                ' container that carries the prefix. Such a container also gets its Text from the
                ' "Caption" key of its own section.
                Case Else
                    ' Reset so that a read on the next line that fails, and is skipped by On Error
                    ' Resume Next, cannot leave text from an earlier step to be written as the
                    ' caption.
                    sTemp = ""
                    ' The form caption is stored under the key "Caption" in a section named
                    ' exactly like the form. An empty or missing entry leaves the current caption
                    ' unchanged.
                    sTemp = profile.ReadProfileString(sFormName, "Caption", g_sFrmLngFile)
                    If sTemp <> "" Then
                        ' For a form, Text is the title bar caption. For a nested container with
                        ' the "frm" prefix it is that container's own visible caption.
                        _ctl.Text = sTemp
                    End If
            End Select
        End If
        ' Walks only the direct children, in the order of the Controls collection. A child that
        ' has children of its own is first descended into, and then its own Text is looked up in
        ' the same pass.
        For Each ctlLoop In _ctl.Controls
            ' HasChildren is true only when the control's Controls collection is not empty. An
            ' empty container is therefore not descended into, but its own name is still checked
            ' below.
            If ctlLoop.HasChildren Then
                ' Children are handled first, and a child whose name starts with "frm" replaces
                ' sFormName. Every sibling after it in this loop is then looked up in that child's
                ' section, not the outer form's.
                ShowLabels(ctlLoop)
            End If
            ' Cleared on every pass so that a control whose prefix is not in the list below keeps
            ' its own text. Without this it would receive the caption read for the previous
            ' control.
            sTemp = ""
            ' Substring(0, 3) needs a name of at least three characters. A shorter or empty name
            ' raises an error that On Error Resume Next passes over, so the walk goes on with the
            ' remaining controls.
            Select Case ctlLoop.Name.Substring(0, 3)
                ' Only these name prefixes are translated. The key in the language file is the
                ' full control name, for example "lblName" in the section of the form.
                Case "cmd", "chk", "opt", "lbl", "grp", "tbp"
                    ' The condition is the constant True, so the block runs for every listed
                    ' prefix. It only groups the statements of the lookup.
                    If True Then
                        ' The key is the full name with its prefix. Two controls with the same
                        ' name on different forms read different entries only because the section
                        ' differs.
                        sTmp1 = ctlLoop.Name
                        ' Cleared before the read so that a read which raises an error leaves
                        ' sTemp empty. On Error Resume Next skips the failed assignment, and the
                        ' control then keeps its designer text instead of a stale value.
                        sTemp = ""
                        ' The section is sFormName, which is module state. It holds the name of
                        ' the last control beginning with "frm" seen by any call. If ShowLabels is
                        ' called on a panel or tab page rather than on a form, the keys are read
                        ' from the section of the form handled before.
                        sTemp = profile.ReadProfileString(sFormName, sTmp1, g_sFrmLngFile)
                    End If
            End Select
            ' Runs for every child, whether its prefix is listed or not. For a child outside the
            ' list, sTemp still holds the empty string from the reset, so its Text is left alone.
            If sTemp <> "" Then
                ' On a container this changes only the container's own caption. The texts of the
                ' controls inside it were already set, if at all, by the recursive call that ran
                ' before this line.
                ctlLoop.Text = sTemp
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns user text number nWhat. The language file entry "MESSn" in section "Messages" comes
    ''' first, then the built-in English text. After that, $$$1 to $$$9 are replaced by the matching
    ''' Parameter values.
    ''' </summary>
    Public Function ShowMessage(ByVal nWhat As Integer, ByVal ParamArray Parameter() As String) As String
        Dim lPos As Integer
        ' One-based index read from the digit after each marker, so $$$3 gives 3. It becomes the
        ' zero-based array index 2 when the parameter is fetched.
        Dim lFieldPos As Integer
        ' Starts empty. Whether it is still empty after the language file step decides whether the
        ' built-in table below is consulted.
        Dim sMessage As String = ""
        ' Used twice: first for the raw text read from the language file, then for the part of the
        ' template that has not yet been scanned for markers.
        Dim sTempMessage As String = String.Empty
        ' Position of the next "$$$" in the text not yet scanned, counted from 1. Zero means no
        ' marker is left.
        Dim lSearchPos As Integer
        Dim sTreatStr As String
        ' Collects the output in order. For each marker it receives the literal text in front of
        ' the marker and then the parameter text for it. The text after the last marker is added
        ' once the loop ends.
        Dim sField As String
        ' Holds the key looked up inside the fixed "Messages" section, for example MESS53 for
        ' message 53.
        Dim sSection As String

        ' When the language file is not marked valid it is never read, and only the built-in texts
        ' below are used.
        If g_bLngFileOK Then
            sTreatStr = Space(256)
            ' Format with an empty pattern gives the plain number, so message 53 is read from key
            ' "MESS53".
            sSection = "MESS" & Format(nWhat, "")
            ' A non-empty entry replaces the built-in text completely. An empty or missing entry
            ' falls through to the table below.
            sTempMessage = profile.ReadProfileString("Messages", sSection, g_sMessLngFile)
            If sTempMessage <> "" Then
                sMessage = sTempMessage
            End If
        End If
        ' A number with no case here and no language file entry leaves sMessage empty, and the
        ' function then returns an empty string.
        If sMessage = "" Then
            ' Numbers with a case form four bands: 1 to 522, 600 to 607, 700 to 739, and 1000 to
            ' 1371 without 1315. Zero, negative numbers and numbers in the gaps have no case. They
            ' return an empty string unless the language file supplies a text for them.
            Select Case nWhat
                ' Of the built-in texts, only 347, 348, 349 and 522 contain $$$ markers. For every
                ' other number, the Parameter values are dropped unless the language file text for
                ' that number has markers of its own.
                Case 1
                    sMessage = "Record does not anymore belong to this list."
                Case 2
                    sMessage = "Labels were not saved successfully."
                Case 3
                    sMessage = "This code has already been used.  Please enter another."
                Case 4
                    sMessage = "Please enter a valid Shortname."
                Case 5
                    sMessage = "Please enter a valid Name."
                Case 6
                    sMessage = "Please enter a valid Zip Code."
                Case 7
                    sMessage = "Please enter a valid Place."
                Case 8
                    sMessage = "Please enter a valid Language."
                Case 9
                    sMessage = "Record already exists."
                Case 10
                    sMessage = "Data types of both fields do not match.  Please verify."
                Case 11
                    sMessage = "Link has already been made."
                Case 12
                    sMessage = "Field already exists."
                Case 13
                    sMessage = "Operation may take a long time.  Proceed?"
                Case 14
                    sMessage = "Import process was successful."
                Case 15
                    sMessage = "Export process was successful."
                Case 16
                    sMessage = "Import process was not successful."
                Case 17
                    sMessage = "Export process was not successful."
                Case 18
                    sMessage = "There are no fields to import."
                Case 19
                    sMessage = "There are no fields to link."
                Case 20
                    sMessage = "Data type of field may not be appropriate."
                Case 21
                    sMessage = "Please make sure that the linked field is numeric."
                Case 22
                    sMessage = "Please make sure that numeric fields of the source and destination files are linked."
                Case 23
                    sMessage = "Please make sure that fields in the text file match that of the database."
                Case 24
                    sMessage = "File does not exist."
                Case 25
                    sMessage = "File already exists.  Overwrite ?"
                Case 26
                    sMessage = "There is no current record."
                Case 27
                    sMessage = "Please enter a valid fieldname."
                Case 28
                    ' Texts 28 and 29 end with a colon and contain no marker, so ShowMessage
                    ' inserts nothing after them. A field or file name passed as a parameter for
                    ' these numbers is ignored.
                    sMessage = "Please define a field for :"
                Case 29
                    sMessage = "Report file selected may not be valid :"
                Case 30
                    sMessage = "Please enter a valid Group Name."
                Case 31
                    sMessage = "Ending Application."
                Case 32
                    sMessage = "Application is not yet set-up.  Please run Administration module first."
                Case 33
                    sMessage = "File specified in the INI file may not be a valid Main Database."
                Case 34
                    sMessage = "Do you want to save the labels?"
                Case 35
                    sMessage = "The place you entered is not valid."
                Case 36
                    sMessage = "If you really want to save this, choose the option not to verify the zip code."
                Case 37
                    sMessage = "The zip code you entered is not valid."
                Case 38
                    sMessage = "Select File to Edit."
                Case 39
                    sMessage = "Are you sure you want to change the system?"
                Case 40
                    sMessage = "Current Address Nr. does not exist."
                Case 41
                    sMessage = "Save Current Record?"
                Case 42
                    sMessage = "Last name and First name already exist."
                Case 43
                    sMessage = "Previewing ..."
                Case 44
                    sMessage = "Printing ..."
                Case 45
                    sMessage = "Error reading Report file.  Please check Report settings."
                Case 46
                    sMessage = "Do you want to send current message before closing?"
                Case 47
                    sMessage = "Error in Print Merge file creation.  Operation aborted."
                Case 48
                    sMessage = "There are no records satisfying the criteria.  Please reenter criteria."
                Case 49
                    sMessage = "Output file exists.  Overwrite it?"
                Case 50
                    sMessage = "Print Merge file created."
                Case 51
                    sMessage = "An address with the same name and place exists."
                Case 52
                    sMessage = "Do you still want to save?"
                Case 53
                    ' The same text is built in as message 516. The two are read under separate
                    ' keys, MESS53 and MESS516, so a translation entered for one does not change
                    ' the other.
                    sMessage = "The language file is invalid.  Please call our Hotline Nr. 555-0100."
                Case 54
                    ' Same text as message 501. As with every repeated text in this table, each
                    ' number has its own language file key and must be translated on its own.
                    sMessage = "Please enter the correct password."
                Case 55
                    sMessage = "Please enter a valid path for PageCALL or disable it."
                Case 56
                    sMessage = "Do you really want to delete this Record?"
                Case 57
                    sMessage = "Company Database is corrupted.  Attempt to repair database?"
                Case 58
                    sMessage = "Company database could not be repaired.  Please call our Hotline Nr 555-0100."
                Case 59
                    sMessage = "inntact 95 Database is corrupted.  Attempt to repair database?"
                Case 60
                    sMessage = "inntact 95 database could not be repaired.  Please call our Hotline Nr 555-0100."
                Case 61
                    sMessage = "Please give the number of fields for one record in the text file."
                Case 62
                    sMessage = "Be sure this is the correct number."
                Case 63
                    sMessage = "If not, an error will occur during the process."
                Case 64
                    sMessage = "Record cannot be deleted."
                Case 65
                    sMessage = "The program could not proceed with the selected operation."
                    ' The two parts are joined with + and no space or line break, so the full stop
                    ' of the first sentence is directly followed by "Another". With two String
                    ' operands, + concatenates just as & does.
                    sMessage = sMessage + "Another user or application in the network may have locked the operation out."
                Case 66
                    sMessage = "Do you want to save current record?"
                Case 67
                    sMessage = "New"
                Case 68
                    sMessage = "Please give a valid field."
                Case 69
                    sMessage = "Please give a valid operator."
                Case 70
                    sMessage = "Please give a valid criterion."
                Case 71
                    sMessage = "Please give a Filter Name."
                Case 72
                    sMessage = "Please give a valid Sort Order."
                Case 73
                    sMessage = "Please give at least one Filter Definition."
                Case 74
                    sMessage = "Please give a Sort Name."
                Case 75
                    sMessage = "Please give at least one Sort Definition."
                Case 76
                    sMessage = "(No Sort Option)"
                Case 77
                    ' Message 227 states the same range over two lines. This one is a single line.
                    sMessage = "Please give a value between 10 and 1000."
                Case 78
                    sMessage = "It is used by an existing filter."
                Case 79
                    sMessage = "Given name already exists."
                Case 80
                    sMessage = "Please enter an Address to where this contact will belong."
                Case 81
                    sMessage = "Please give a valid date."
                Case 82
                    sMessage = "Address Nr. already exists."
                Case 83
                    sMessage = "Please give a valid Address Nr."
                Case 84
                    sMessage = "Please give a valid Country Code."
                Case 85
                    sMessage = "Please give a valid Country Name."
                Case 86
                    sMessage = "Please give a valid entry."
                Case 87
                    sMessage = "There should be a field at the left of the field you want to add."
                Case 88
                    sMessage = "This is not a vacant cell."
                Case 89
                    sMessage = "Be sure that the first cell is not empty."
                Case 90
                    sMessage = "An invalid field is being used."
                Case 91
                    sMessage = "You will have to create a new format."
                Case 92
                    sMessage = "Error during table checking."
                    ' vbNewLine is a carriage return followed by a line feed, so a message box
                    ' shows this text on two lines. Many later entries use the same pattern.
                    sMessage = sMessage & vbNewLine & "Proceeding may cause errors."
                Case 93
                    sMessage = "Application is still active. Quit this application before quitting Windows."
                Case 94
                    sMessage = "Please enter a message."
                Case 95
                    sMessage = "Please give a valid system to use."
                Case 96
                    sMessage = "Please give a valid number."
                Case 97
                    sMessage = "Only 34 fields can be used for the Merge file."
                    sMessage = sMessage & vbNewLine & "The rest of the fields have not been added."
                Case 98
                    sMessage = "There are no Merge fields defined for the current company."
                Case 99
                    sMessage = "The first digits of the number should not be '077'."
                Case 100
                    ' Entry 406 returns the same word. Translating one of them leaves the other in
                    ' English unless both keys, MESS100 and MESS406, are set.
                    sMessage = "All"
                Case 101
                    sMessage = "Private"
                Case 102
                    sMessage = "Business"
                Case 103
                    sMessage = "Greater than 50,000"
                Case 104
                    sMessage = "10,000 to 50,000"
                Case 105
                    sMessage = "5,000 to 10,000"
                Case 106
                    sMessage = "1,000 to 5,000"
                Case 107
                    sMessage = "Less than 1,000"
                Case 108
                    sMessage = "German"
                Case 109
                    sMessage = "French"
                Case 110
                    sMessage = "Italian"
                Case 111
                    sMessage = "Current entry has no number as its prefix."
                Case 112
                    sMessage = "No link to any field"
                Case 113
                    sMessage = "TwixTel is already running. Close it first before you can use it with INNTACT."
                Case 114
                    sMessage = "Please enter CD-Path."
                Case 115
                    sMessage = "TwixTel-CD not found, terminating application"
                Case 116
                    ' Entries 116 to 148 are upper-case field titles. For n from 117 to 143, the
                    ' matching "FOLLOW" title is message n + 168. For example, 126 STREET pairs
                    ' with 294 FOLLOW STREET2. Entry 148 pairs with 284.
                    sMessage = "CATEGORY"
                Case 117
                    sMessage = "NAME"
                Case 118
                    sMessage = "TEXT AFTER NAME"
                Case 119
                    sMessage = "FIRSTNAME"
                Case 120
                    sMessage = "TEXT AFTER FIRSTNAME"
                Case 121
                    sMessage = "MAIDEN NAME"
                Case 122
                    sMessage = "TEXT AFTER MAIDEN NAME"
                Case 123
                    sMessage = "NAME OF HUSBAND"
                Case 124
                    sMessage = "PROFESSION"
                Case 125
                    sMessage = "TEXT AFTER PROFESSION"
                Case 126
                    sMessage = "STREET"
                Case 127
                    sMessage = "HOUSE NO."
                Case 128
                    sMessage = "TEXT AFTER STREET"
                Case 129
                    sMessage = "POST OFFICE BOX"
                Case 130
                    sMessage = "EXTENSION CITY"
                Case 131
                    sMessage = "TEXT AFTER EXTENSION CITY"
                Case 132
                    sMessage = "ZIP"
                Case 133
                    sMessage = "CITY"
                Case 134
                    sMessage = "VALID FROM"
                Case 135
                    sMessage = "VALID TO"
                Case 136
                    sMessage = "TEXT BEFORE PHONE"
                Case 137
                    sMessage = "SIGN"
                Case 138
                    sMessage = "AREA CODE"
                Case 139
                    sMessage = "PHONE"
                Case 140
                    sMessage = "NEW PHONE TEXT"
                Case 141
                    sMessage = "NEW PHONE AREA CODE"
                Case 142
                    sMessage = "NEW PHONE NO."
                Case 143
                    sMessage = "TEXT AFTER PHONE"
                Case 144
                    sMessage = "RESERVED"
                Case 145
                    sMessage = "CANTON"
                Case 146
                    sMessage = "VOLUME"
                Case 147
                    sMessage = "DICTINONARY CITY"
                Case 148
                    sMessage = "NEW ENTRY"
                Case 149
                    sMessage = "Follow Entries"
                Case 150
                    sMessage = "Search in Name"
                Case 151
                    sMessage = "Search in First Name"
                Case 152
                    sMessage = "Search in Street/No."
                Case 153
                    sMessage = "Search in Zip/City"
                Case 154
                    sMessage = "Search in Profession"
                Case 155
                    sMessage = "Search in Maiden Name"
                Case 156
                    sMessage = "Search in Telephone"
                Case 157
                    sMessage = "Search in 'Name-Only'"
                Case 158
                    sMessage = "One connection"
                Case 159
                    sMessage = "2 to 5 connections"
                Case 160
                    sMessage = "More than 5 connections"
                Case 161
                    sMessage = "Modified"
                Case 162
                    sMessage = "Unknown"
                Case 163
                    sMessage = "Male"
                Case 164
                    sMessage = "Female"
                Case 165
                    sMessage = "Exists"
                Case 166
                    sMessage = "Does not exist"
                Case 167
                    sMessage = "Could not initialize TwixTel search engine."
                Case 168
                    sMessage = "There are no destination fields for the Import process."
                    ' Entries 168, 169 and 170 each add a second line after vbNewLine. A
                    ' translation that should keep the line break must contain it in its own text.
                    sMessage = sMessage & vbNewLine & "Please run Definition from the File menu."
                Case 169
                    sMessage = "There is no record to import."
                    sMessage = sMessage & vbNewLine & "Please search for records to import."
                Case 170
                    sMessage = "The relationship defined is not one to one."
                    sMessage = sMessage & vbNewLine & "The list with the lesser entries will be used as reference."
                Case 171
                    ' sMessage is still empty when this case runs, because the table is entered
                    ' only when it is empty. The result is therefore a line break followed by the
                    ' question.
                    sMessage = sMessage & vbNewLine & "Do you want to proceed?"
                Case 172
                    sMessage = "Please make sure that the Merge Fields do not include Contact fields."
                Case 173
                    ' Same text as 517. Each of the two has its own key and is translated
                    ' separately.
                    sMessage = "Will try to use the previous or default language file."
                Case 174
                    sMessage = "Transmission was successful."
                Case 175
                    sMessage = "Transmission was not successful."
                Case 176
                    sMessage = "Log file (LOG.DAT) is not found."
                Case 177
                    sMessage = "Do you want to save changes?"
                Case 178
                    sMessage = "Current Path"
                Case 179
                    ' Ends with a space, so a word joined after it stays separated. It has no
                    ' marker.
                    sMessage = "Select Target File "
                Case 180
                    sMessage = "The License file is invalid.  Please call our Hotline Nr. 555-0100."
                Case 181
                    sMessage = "The database being opened is of an earlier format.  Convert it?"
                Case 182
                    sMessage = "Please enter a valid address first."
                Case 183
                    sMessage = "There are no records to print."
                Case 184
                    sMessage = "MAIN E ADDRESS ROBINSON"
                Case 185
                    sMessage = "MAIN TEXT BEFORE ADDRESS"
                Case 186
                    sMessage = "MAIN E ADDRESS"
                Case 187
                    sMessage = "FOLLOW E ADDRESS ROBINSON"
                Case 188
                    sMessage = "FOLLOW TEXT BEFORE ADDRESS"
                Case 189
                    sMessage = "FOLLOW E ADDRESS"
                Case 190
                    sMessage = "DESCRIPTION"
                Case 191
                    sMessage = "DATE"
                Case 192
                    sMessage = "VERSION"
                Case 193
                    sMessage = "Please enter a Description."
                Case 194
                    sMessage = "Record does not exists anymore."
                Case 195
                    sMessage = "Contact Key"
                Case 196
                    sMessage = "Twixtel"
                Case 197
                    sMessage = "Move First"
                Case 198
                    sMessage = "Move Previous"
                Case 199
                    sMessage = "Move Next"
                Case 200
                    sMessage = "Move Last"
                Case 201
                    sMessage = "Are you sure you want to send these contacts to "
                    ' Built from two parts with no line break. The first part ends in a space, so
                    ' the two read as one sentence.
                    sMessage = sMessage & "msOutlook?"
                Case 202
                    sMessage = "The contacts were already sent to msOutlook."
                Case 203
                    sMessage = "Send Contacts to msOutlook"
                Case 204
                    sMessage = "Table does not exist in the database specified."
                Case 205
                    sMessage = "Please specify import definition name."
                Case 206
                    sMessage = "Duplicate name specified."
                Case 207
                    sMessage = "Do you want to replace this definition?"
                Case 208
                    sMessage = "Customer Name:"
                Case 209
                    sMessage = "Supplier Name:"
                Case 210
                    sMessage = "A customer or a supplier or an employee is linked with this "
                    ' The first part ends with a space and the second begins with one, so the
                    ' result has two spaces before "record."
                    sMessage = sMessage & " record."
                Case 211
                    sMessage = "If you choose to delete this Group, "
                    sMessage = sMessage & "Address-Group or Contact-Group links "
                    sMessage = sMessage & "can't be re-done."
                Case 212
                    sMessage = "The number you entered is an existing Address Nr. "
                    ' The line break follows a part that ends with a space, so the first line
                    ' carries a trailing space. The remaining four parts join into a single second
                    ' line.
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "If you choose OK, the address of your customer/supplier will "
                    sMessage = sMessage & "be that address referred to by the new number. "
                    sMessage = sMessage & "Choose Cancel to use the number you entered and the address "
                    sMessage = sMessage & "you chose. "
                Case 213
                    sMessage = "Kindly enter a path in your telcd.ini as to where your Swisscom CD is located. "
                Case 214
                    sMessage = "Kindly enter a key. Key should either be TEST_KEY or the key supplied "
                    sMessage = sMessage & "by signing a contract."
                Case 215
                    ' Ends after the colon and the spaces with no marker, so ShowMessage inserts
                    ' no identifier into this text.
                    sMessage = "Error initializing DLL,     PBDLL ID: "
                Case 216
                    sMessage = "Kindly check the CD path and KEY entered. CD path should not "
                    sMessage = sMessage & "be a network drive. CD path example: e:"
                Case 217
                    sMessage = "Error in OpenSearch process."
                Case 218
                    sMessage = "Search aborted!"
                Case 219
                    sMessage = "Sorry no record to display"
                Case 220
                    sMessage = "ADDRESS"
                Case 221
                    sMessage = "FAX NUMBER"
                Case 222
                    sMessage = "MOBILE NUMBER"
                Case 223
                    sMessage = "Swisscom Key"
                Case 224
                    sMessage = "Swisscom PBDLL Register Options"
                Case 225
                    sMessage = "Swisscom Application"
                Case 226
                    sMessage = "Please enter a valid Nr. It should not be greater than 2,147,483,647."
                Case 227
                    sMessage = "Please enter a valid value."
                    ' The same range as message 77, split here over two lines by vbNewLine.
                    sMessage = sMessage & vbNewLine & "It should not be less than 10 or greater than 1000."
                Case 228
                    sMessage = "If you choose to delete this Title/Salutation, "
                    sMessage = sMessage & "Title-Salutation links can't be re-done."
                Case 229
                    sMessage = "WEBSITE"
                Case 230
                    sMessage = "EMAIL"
                Case 231
                    ' Appending to sMessage adds nothing here, because it is empty on entry to the
                    ' table. The four parts form one line, and each part except the last ends with
                    ' a space.
                    sMessage = sMessage & "Kindly check the Sort Definition. If 'Adrmemo' and "
                    sMessage = sMessage & "'Adrgraphics' are present, please remove them from the "
                    sMessage = sMessage & "Sort Definition. "
                    sMessage = sMessage & "This particular filter will be sorted by Adrnum ASC."
                Case 232
                    ' Built the same way as 231, from an empty start, in five parts that form one
                    ' line.
                    sMessage = sMessage & "Kindly check the Sort Definition. If 'Acomemo', "
                    sMessage = sMessage & "'Acographics', 'Date Entered', 'Entered By', 'Date Updated', "
                    sMessage = sMessage & "and 'Updated By' are present, please remove them from the "
                    sMessage = sMessage & "Sort Definition. "
                    sMessage = sMessage & "This particular filter will be sorted by Acokey ASC."
                Case 233
                    sMessage = "Address Filter Error"
                Case 234
                    sMessage = "Contact Filter Error"
                Case 235
                    sMessage = "There's an error when registering to PB.DLL. "
                    sMessage = sMessage & "Please call our Hotline Nr. 555-0100. "
                Case 236
                    ' Entries 236 to 254 continue the upper-case field titles of 116 to 148 in the
                    ' same style.
                    sMessage = "ADDITIONAL PLACE"
                Case 237
                    sMessage = "TEXT AFTER ADDITIONAL PLACE"
                Case 238
                    sMessage = "LINKED TELEPHONE NUMBER"
                Case 239
                    sMessage = "TEXT FOR TELEPHONE LINK"
                Case 240
                    sMessage = "FAX NUMBER VALID FROM"
                Case 241
                    sMessage = "FAX NUMBER VALID UNTIL"
                Case 242
                    ' Returns the same text as message 221. The two numbers still have separate
                    ' keys.
                    sMessage = "FAX NUMBER"
                Case 243
                    sMessage = "LINKED FOR FAX NUMBER"
                Case 244
                    sMessage = "TEXT FOR FAX LINK"
                Case 245
                    sMessage = "TEXT AFTER FAX"
                Case 246
                    sMessage = "MOBILE PHONE VALID FROM"
                Case 247
                    sMessage = "MOBILE PHONE VALID UNTIL"
                Case 248
                    sMessage = "MOBILE PHONE"
                Case 249
                    sMessage = "LINKED MOBILE PHONE NUMBER"
                Case 250
                    sMessage = "TEXT FOR MOBILE PHONE LINK"
                Case 251
                    sMessage = "ADDITIONAL FIELD"
                Case 252
                    sMessage = "DELIVERY ZIP"
                Case 253
                    sMessage = "DELIVERY PLACE"
                Case 254
                    sMessage = "GLOBE ID"
                Case 255
                    sMessage = "Please enter a valid folder."
                Case 256
                    ' Entries 256 and 257 open and close the same quoted folder name. The folder
                    ' text goes between them.
                    sMessage = "The folder: `"
                Case 257
                    sMessage = "` set as default is invalid. Kindly enter a valid folder."
                Case 258
                    sMessage = "Error encountered while changing the database structure. "
                    sMessage = sMessage & "Kindly call Sample Systems at Hotline 555-0100, and tell them "
                    sMessage = sMessage & "the following details."
                Case 259
                    sMessage = "Check routine"
                Case 260
                    sMessage = "Operation"
                Case 261
                    sMessage = "Table"
                Case 262
                    sMessage = "Field"
                Case 263
                    sMessage = "Adding field"
                Case 264
                    sMessage = "Adding Index"
                Case 265
                    sMessage = "Deleting Index"
                Case 266
                    sMessage = "Deleting field"
                Case 267
                    sMessage = "Updating field"
                Case 268
                    sMessage = "There was an error encountered while changing the database structure. "
                    sMessage = sMessage & "The application might not behave correctly if you go on in "
                    sMessage = sMessage & "using it."
                Case 269
                    sMessage = "The name that you're using is already existing.  Please enter another."
                Case 270
                    sMessage = "Please enter the name of this report."
                Case 271
                    sMessage = "Please select a Report File for this Report."
                Case 272
                    sMessage = "Show Parents List"
                Case 273
                    sMessage = "Show Children List"
                Case 274
                    sMessage = "Link already existing. Please choose another address to link."
                Case 275
                    sMessage = "Could not find associated browser."
                Case 276
                    sMessage = "Browser Not Found"
                Case 277
                    sMessage = "Web Page not opened."
                Case 278
                    sMessage = "URL Failed"
                Case 279
                    sMessage = "Address can't be a parent or a child of itself."
                Case 280
                    sMessage = "Create New Document"
                Case 281
                    sMessage = "Are you sure you want to send these addresses to "
                    sMessage = sMessage & "msOutlook?"
                Case 282
                    sMessage = "The addresses were already sent to msOutlook."
                Case 283
                    sMessage = "Address Nr."
                Case 284
                    ' First of the "FOLLOW" titles. Entries 285 to 311 then follow titles 117 to
                    ' 143 one for one and in the same order. Some of them end in "2", so they are
                    ' not a plain prefix copy.
                    sMessage = "FOLLOW NEW ENTRY"
                Case 285
                    sMessage = "FOLLOW NAME"
                Case 286
                    sMessage = "FOLLOW TEXT AFTER NAME"
                Case 287
                    sMessage = "FOLLOW FIRSTNAME"
                Case 288
                    sMessage = "FOLLOW TEXT AFTER FIRSTNAME"
                Case 289
                    sMessage = "FOLLOW MAIDEN NAME"
                Case 290
                    sMessage = "FOLLOW TEXT AFTER MAIDEN NAME"
                Case 291
                    sMessage = "FOLLOW NAME OF HUSBAND"
                Case 292
                    sMessage = "FOLLOW PROFESSION"
                Case 293
                    sMessage = "FOLLOW TEXT AFTER PROFESSION2"
                Case 294
                    sMessage = "FOLLOW STREET2"
                Case 295
                    sMessage = "FOLLOW HOUSE NO."
                Case 296
                    sMessage = "FOLLOW TEXT AFTER STREET2"
                Case 297
                    sMessage = "FOLLOW POST OFFICE BOX"
                Case 298
                    sMessage = "FOLLOW EXTENSION CITY"
                Case 299
                    sMessage = "FOLLOW TEXT AFTER EXTENSION CITY"
                Case 300
                    sMessage = "FOLLOW ZIP"
                Case 301
                    sMessage = "FOLLOW CITY"
                Case 302
                    sMessage = "FOLLOW VALID FROM"
                Case 303
                    sMessage = "FOLLOW VALID TO"
                Case 304
                    sMessage = "FOLLOW TEXT BEFORE PHONE"
                Case 305
                    sMessage = "FOLLOW SIGN"
                Case 306
                    sMessage = "FOLLOW AREA CODE"
                Case 307
                    sMessage = "FOLLOW PHONE"
                Case 308
                    sMessage = "FOLLOW NEW PHONE TEXT"
                Case 309
                    sMessage = "FOLLOW NEW PHONE AREA CODE"
                Case 310
                    sMessage = "FOLLOW NEW PHONE NO."
                Case 311
                    sMessage = "FOLLOW TEXT AFTER PHONE"
                Case 312
                    sMessage = "Outlook"
                Case 313
                    sMessage = "Address"
                Case 314
                    sMessage = "Contact"
                Case 315
                    sMessage = "An error occurred while sending an email."
                Case 316
                    sMessage = "Please configure the Outlook first."
                Case 317
                    sMessage = "Do you really want to send this email?"
                Case 318
                    sMessage = "An email was sent successfully."
                Case 319
                    sMessage = "Please enter at least 1 email address."
                Case 320
                    sMessage = "The file specified does not exist."
                Case 321
                    sMessage = "Please give a valid path."
                Case 322
                    ' Entries 322 to 338 and 708 to 724 are two sets of seventeen texts in the
                    ' same order, so text n here matches n + 386 there. The wording differs in
                    ' places, for example 328 "windows" against 714 "Windows", and 329 "files"
                    ' against 715 "file".
                    sMessage = "Insufficient system memory or corrupt program file."
                Case 323
                    sMessage = "File not found."
                Case 324
                    sMessage = "Invalid path."
                Case 325
                    sMessage = "Sharing or protection error."
                Case 326
                    sMessage = "Separate data segments are required for each task."
                Case 327
                    sMessage = "Insufficient memory to run the program."
                Case 328
                    sMessage = "Incorrect windows version."
                Case 329
                    sMessage = "Invalid program files."
                Case 330
                    sMessage = "Program files requires a different operating system."
                Case 331
                    sMessage = "Program requires MS-DOS 4.0"
                Case 332
                    sMessage = "Unknown program file type."
                Case 333
                    sMessage = "Window program does not support protected memory mode."
                Case 334
                    sMessage = "Invalid use of data segments when a second instance of a program."
                Case 335
                    sMessage = "Attempt to run a compressed program file."
                Case 336
                    sMessage = "Invalid dynamic link library."
                Case 337
                    sMessage = "Program requires windows 32-bit extension."
                Case 338
                    sMessage = "Application to use could not be found."
                Case 339
                    sMessage = "Please give a valid filename."
                Case 340
                    sMessage = "Commit changes before closing?"
                Case 341
                    sMessage = "Specified field does not exist."
                Case 342
                    sMessage = "Please give a valid entry."
                Case 343
                    sMessage = "Exporting ..."
                Case 344
                    sMessage = "The Server name is invalid. Please Contact the Database Administrator."
                Case 345
                    sMessage = "Please enter your SQL Server Login Name."
                Case 346
                    sMessage = "The Inntact Main Catalog is not found. Please Contact the Database Administrator."
                Case 347
                    ' Identical to message 522 and expanded the same way. With the arguments "A",
                    ' "B" and "C", the result ends in "(B) - C.".
                    sMessage = "The Catalog ($$$1) can't be accessed by this application.  Please contact the Database Administrator. ($$$2) - $$$3."
                ' Message 347 takes three parameters in the order $$$1, $$$2, $$$3. Messages 348
                ' and 349 take one.
                Case 348
                    ' With the single argument "x.ini" the result is "The language file (x.ini) is
                    ' missing.". Without arguments the parentheses hold "???".
                    sMessage = "The language file ($$$1) is missing."
                Case 349
                    sMessage = "The language file ($$$1) has an invalid License number."
                Case 350
                    ' Same text as message 520, which has its own key.
                    sMessage = "You are not allowed to log-in to the SQL Server."
                Case 351
                    ' Message 521 has the same words without the final full stop.
                    sMessage = "Please enter a valid Login Name/Password."
                Case 352
                    sMessage = "The duplicate setting is empty."
                Case 353
                    sMessage = "Are you sure you want to export the email addresses of your current selection to outlook?"
                Case 354
                    sMessage = "Export email addresses to Outlook"
                Case 355
                    ' Texts 355 to 357 end with a line break, so any text joined after them starts
                    ' on a new line.
                    sMessage = "The following email addresse(s) is invalid: " & vbNewLine
                Case 356
                    sMessage = "Time duration should not be less than 15 minutes" & vbNewLine
                Case 357
                    sMessage = "Minutes should be by 15 minutes interval." & vbNewLine
                Case 358
                    sMessage = "Technical Person"
                Case 359
                    sMessage = "Time"
                Case 360
                    sMessage = "Objects"
                Case 361
                    sMessage = "Calendar"
                Case 362
                    sMessage = "Performance Type"
                Case 363
                    ' Same word as message 394.
                    sMessage = "Reports"
                Case 364
                    sMessage = "Statistics"
                Case 365
                    sMessage = "From:"
                Case 366
                    sMessage = "To:"
                Case 367
                    sMessage = "Text:"
                Case 368
                    sMessage = "Order Text:"
                Case 369
                    sMessage = "Phone:"
                Case 370
                    sMessage = "Serial No.:"
                Case 371
                    sMessage = "Place:"
                Case 372
                    sMessage = "Please select Level 1."
                Case 373
                    sMessage = "Level 1 should not be the same as Level 2."
                Case 374
                    sMessage = "Technical Person does not exists."
                Case 375
                    sMessage = "Performance Type does not exists."
                Case 376
                    sMessage = "Object does not exists."
                Case 377
                    sMessage = "The feature that you selected has a password for this company. Enter first the correct password before the feature will be opened."
                Case 378
                    sMessage = "Company has no access rights to the selected feature."
                Case 379
                    sMessage = "Technical Person already included."
                Case 380
                    sMessage = "Do you really want to remove this Link?"
                Case 381
                    sMessage = "The code you enter already exists."
                Case 382
                    sMessage = "Dash is not allowed in creating code."
                Case 383
                    sMessage = "Please enter code"
                Case 384
                    sMessage = "Please select Parent Option button"
                Case 385
                    sMessage = "Changes were saved successfully."
                Case 386
                    sMessage = "Download complete."
                Case 387
                    sMessage = "You have not selected or created a previous project before."
                Case 388
                    sMessage = "Project already exists in this directory."
                Case 389
                    sMessage = "None"
                Case 390
                    sMessage = "Meeting"
                Case 391
                    sMessage = "Open Item"
                Case 392
                    sMessage = "Result"
                Case 393
                    sMessage = "Tables"
                Case 394
                    sMessage = "Reports"
                Case 395
                    sMessage = "Add"
                Case 396
                    sMessage = "Edit"
                Case 397
                    sMessage = "Delete"
                Case 398
                    sMessage = "Cancel"
                Case 399
                    sMessage = "Save"
                Case 400
                    sMessage = "Attachement"
                Case 401
                    sMessage = "Task"
                Case 402
                    sMessage = "Open Item was created successfully."
                Case 403
                    sMessage = "An Open Item has been created with this CR already. Do you still want to continue?"
                Case 404
                    sMessage = "Open Only"
                Case 405
                    sMessage = "Closed Only"
                Case 406
                    ' Same word as message 100.
                    sMessage = "All"
                Case 407
                    ' Entries 407 to 409 run High, Medium, Low. The single letters at 457 to 459
                    ' run H, L, M, so the two groups do not list their items in matching order.
                    sMessage = "High"
                Case 408
                    sMessage = "Medium"
                Case 409
                    sMessage = "Low"
                Case 410
                    sMessage = "Action"
                Case 411
                    sMessage = "Decision"
                Case 412
                    sMessage = "Information"
                Case 413
                    sMessage = "Folders"
                Case 414
                    sMessage = "Employee don't have password, press any key to continue!"
                Case 415
                    sMessage = "Add Root"
                Case 416
                    sMessage = "New Meeting"
                Case 417
                    sMessage = "Preview"
                Case 418
                    sMessage = "Printer"
                Case 419
                    sMessage = "Exit"
                Case 420
                    sMessage = "Send Mail"
                Case 421
                    sMessage = "List"
                Case 422
                    sMessage = "Details"
                Case 423
                    sMessage = "Link OI"
                Case 424
                    sMessage = "Create OI"
                Case 425
                    sMessage = "Activities"
                Case 426
                    sMessage = "Show Details"
                Case 427
                    sMessage = "Change Project"
                Case 428
                    sMessage = "Root"
                Case 429
                    sMessage = "Transfer Successfull."
                Case 430
                    sMessage = "No records to transfer."
                Case 431
                    sMessage = "Please set up email settings first."
                Case 432
                    ' This built-in default is in German while its neighbours are in English.
                    ' MESS432 in the language file still replaces it like any other entry.
                    sMessage = "Pendenz schliessen um CR zu schliessen."
                Case 433
                    sMessage = "Rightclick to edit."
                Case 434
                    sMessage = "Separate multiple recipients with a semicolon(;)."
                Case 435
                    sMessage = "No Open Item on this record!"
                Case 436
                    sMessage = "No record linked to Open Item."
                Case 437
                    sMessage = "Open linked OI"
                Case 438
                    sMessage = "Open linked CR"
                Case 439
                    sMessage = "Select to preview or print"
                Case 440
                    sMessage = "Print Details"
                Case 441
                    sMessage = "No Record Found in the CR, it was been deleted or currupted!"
                Case 442
                    sMessage = "Undo Done."
                Case 443
                    sMessage = "Select for new entry of Meeting"
                Case 444
                    sMessage = "Copy Previous Meeting"
                Case 445
                    sMessage = "Copy Meeting"
                Case 446
                    sMessage = "Please enter Initials, this must not be empty"
                Case 447
                    sMessage = "Initials already used, please change!"
                Case 448
                    ' Weekday names run from Sunday at 448 to Saturday at 454, in consecutive
                    ' numbers.
                    sMessage = "Sunday"
                Case 449
                    sMessage = "Monday"
                Case 450
                    sMessage = "Tuesday"
                Case 451
                    sMessage = "Wednesday"
                Case 452
                    sMessage = "Thursday"
                Case 453
                    sMessage = "Friday"
                Case 454
                    sMessage = "Saturday"
                Case 455
                    sMessage = "Closed"
                Case 456
                    sMessage = "Open"
                Case 457
                    sMessage = "H"
                Case 458
                    sMessage = "L"
                Case 459
                    sMessage = "M"
                Case 460
                    sMessage = "Request Entered"
                Case 461
                    sMessage = "Participant"
                Case 462
                    sMessage = "CC/Absent"
                Case 463
                    sMessage = "Meeting Leader"
                Case 464
                    sMessage = "Please select record which Position Type is Action"
                Case 465
                    sMessage = "You already Undo this record"
                Case 466
                    ' Ends with a space, so text joined after it stays separated. It has no marker
                    ' for the names it leads into.
                    sMessage = "Email sent successfully except "
                Case 467
                    sMessage = "No"
                Case 468
                    sMessage = "Yes"
                Case 469
                    sMessage = "An Open Item has been created with this Test Process already. Do you still want to continue?"
                Case 470
                    sMessage = "Test Process"
                Case 471
                    sMessage = "OK"
                Case 472
                    sMessage = "OKV"
                Case 473
                    sMessage = "NOK"
                Case 474
                    sMessage = "Study"
                Case 475
                    sMessage = "Process"
                Case 476
                    sMessage = "Done"
                Case 477
                    sMessage = "Testing"
                Case 478
                    sMessage = "Sent"
                Case 479
                    sMessage = "Add Employee"
                Case 480
                    sMessage = "Edit Employee"
                Case 481
                    sMessage = "Add Meeting Type"
                Case 482
                    sMessage = "Edit Meeting Type"
                Case 483
                    sMessage = "Add Category"
                Case 484
                    sMessage = "Edit Category"
                Case 485
                    sMessage = "Add Phase"
                Case 486
                    sMessage = "Edit Phase"
                Case 487
                    sMessage = "Add Version"
                Case 488
                    sMessage = "Edit Version"
                Case 489
                    sMessage = "Add Status Definition"
                Case 490
                    sMessage = "Edit Status Definition"
                Case 491
                    sMessage = "Description must not be empty, changes will not be save!"
                Case 492
                    sMessage = "Description must not be empty, Please fill data in Description/Title, changes will not be save!"
                Case 493
                    sMessage = "More Files..."
                Case 494
                    ' Texts 494 to 500 all end with ": ", so a value joined after them is already
                    ' separated by a space.
                    sMessage = "Open Item No.: "
                Case 495
                    sMessage = "Ref. Nr.: "
                Case 496
                    sMessage = "Title: "
                Case 497
                    sMessage = "Entry Date: "
                Case 498
                    sMessage = "Priority: "
                Case 499
                    sMessage = "Due Date: "
                Case 500
                    sMessage = "Original Due Date: "
                Case 501
                    ' Same text as message 54.
                    sMessage = "Please enter the correct password."
                Case 502
                    sMessage = "Access denied!"
                Case 503
                    sMessage = "You gave a wrong password three times!"
                Case 504
                    sMessage = "You gave a wrong user name three times!"
                Case 505
                    sMessage = "Logged in User has no access rights to the default company."
                Case 506
                    sMessage = "Logged in User has no access rights to the selected company."
                Case 507
                    sMessage = "Please enter a valid user name."
                Case 508
                    sMessage = "Could not open database."
                Case 509
                    sMessage = "Company Database not found."
                Case 510
                    sMessage = "Error during table checking/creating."
                Case 511
                    sMessage = "Error reading Company database."
                Case 512
                    sMessage = "Select another company?"
                Case 513
                    sMessage = "Please create a company in the Adminstrator Module."
                Case 514
                    sMessage = "Password was invalid.  Company will not be opened.  Please select another."
                Case 515
                    sMessage = "Default company no longer exists. "
                    ' The line break follows a part that ends with a space, so the question stands
                    ' alone on the second line.
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Do you want to remove pointer for this default company?"
                Case 516
                    ' Same text as message 53, under its own key MESS516.
                    sMessage = "The language file is invalid.  Please call our Hotline Nr. 555-0100."
                Case 517
                    ' Same text as message 173.
                    sMessage = "Will try to use the previous or default language file."
                Case 518
                    sMessage = "Do you want to locate the database?"
                Case 519
                    sMessage = "Locate Company Database."
                Case 520
                    ' Same text as message 350.
                    sMessage = "You are not allowed to log-in to the SQL Server."
                Case 521
                    sMessage = "Please enter a valid Login Name/Password"
                Case 522
                    ' Same text and markers as message 347.
                    sMessage = "The Catalog ($$$1) can't be accessed by this application.  Please contact the Database Administrator. ($$$2) - $$$3."
                ' Numbers 523 to 599 have no case. They return an empty string unless the language
                ' file defines them.
                Case 600
                    sMessage = "Current User does not have access rights to this module."
                Case 601
                    sMessage = "Current process has not been registered. Please check in the Administrator module."
                Case 602
                    sMessage = "Current user does not have read access right to chosen process."
                Case 603
                    sMessage = "Current user does not have write access right to chosen process."
                Case 604
                    sMessage = "Another user is locking the entire table."
                Case 605
                    sMessage = "Another user is adding a new record."
                Case 606
                    sMessage = "This record has been opened."
                Case 607
                    sMessage = "Could not lock table. Another user is using it."
                ' Numbers 608 to 699 have no case.
                Case 700
                    sMessage = "This entry will be deleted. "
                    ' A two-line question. Message 726 ends with the same second line.
                    sMessage = sMessage & vbNewLine & "Would you like to continue?"
                Case 701
                    sMessage = "Please give a Title for this link."
                Case 702
                    sMessage = "You have not saved the Document Details yet. "
                    sMessage = sMessage & vbNewLine & "Would you like to save it "
                    sMessage = sMessage & "before closing?"
                Case 703
                    sMessage = "Error encountered while saving."
                Case 704
                    sMessage = "Error encountered while writing table."
                Case 705
                    sMessage = "Error encountered while adding."
                Case 706
                    sMessage = "Error encountered while deleting."
                Case 707
                    sMessage = "One of the data to be imported already exists. "
                    sMessage = sMessage & "Do you want to continue with the next "
                    sMessage = sMessage & "data?"
                Case 708
                    sMessage = "Insufficient system memory or corrupt program "
                    sMessage = sMessage & "file."
                Case 709
                    sMessage = "File not found."
                Case 710
                    sMessage = "Invalid path."
                Case 711
                    sMessage = "Sharing or protection error."
                Case 712
                    sMessage = "Separate data segments are required for each "
                    sMessage = sMessage & "task."
                Case 713
                    sMessage = "Insufficient memory to run the program."
                Case 714
                    sMessage = "Incorrect Windows version."
                Case 715
                    sMessage = "Invalid program file."
                Case 716
                    sMessage = "Program files requires a different operating "
                    sMessage = sMessage & "system."
                Case 717
                    sMessage = "Program requires MS-DOS 4.0."
                Case 718
                    sMessage = "Unknown program file type."
                Case 719
                    sMessage = "Window program does not support protected "
                    sMessage = sMessage & "memory mode."
                Case 720
                    sMessage = "Invalid use of data segments when a second "
                    sMessage = sMessage & "instance  of a program."
                Case 721
                    sMessage = "Attempt to run a compressed program file."
                Case 722
                    sMessage = "Invalid dynamic link library."
                Case 723
                    sMessage = "Program requires Windows 32-bit extension."
                Case 724
                    sMessage = "Application to use could not be found."
                Case 725
                    sMessage = "The file to create a new version from does "
                    sMessage = sMessage & "not exist."
                Case 726
                    sMessage = "This link will be deleted. "
                    sMessage = sMessage & vbNewLine & "Would you like to continue?"
                Case 727
                    sMessage = "Version"
                Case 728
                    sMessage = "Date"
                Case 729
                    sMessage = "Description"
                Case 730
                    sMessage = "Customer was created successfully."
                Case 731
                    sMessage = "Supplier was created successfully."
                Case 732
                    ' Texts 732 and 733 end with a space, so a sentence joined after them stays
                    ' separated.
                    sMessage = "A Customer was already created for this code. "
                Case 733
                    sMessage = "A Supplier was already created for this code. "
                Case 734
                    sMessage = "Create Customer"
                Case 735
                    sMessage = "Create Supplier"
                Case 736
                    sMessage = "Can't overwrite a read-only file. "
                    ' Messages 736 and 737 end with the same second sentence, joined without a
                    ' line break.
                    sMessage = sMessage & "Please specify another file."
                Case 737
                    sMessage = "The file specified cannot be overwritten. "
                    sMessage = sMessage & "Please specify another file."
                Case 738
                    sMessage = "File already exist. Would you like to open it, anyway."
                Case 739
                    sMessage = "The document was closed but it was not saved."
                ' Numbers 740 to 999 have no case.
                Case 1000
                    sMessage = "Not yet exported to msOutlook. "
                    ' Messages 1000 and 1001 share their first sentence and differ only in the
                    ' last word of the question.
                    sMessage = sMessage & "Do you want to create an entry of this address?"
                Case 1001
                    sMessage = "Not yet exported to msOutlook. "
                    sMessage = sMessage & "Do you want to create an entry of this contact?"
                Case 1002
                    ' Starts in lower case, names no folder and has no marker, so ShowMessage
                    ' inserts no folder name into it.
                    sMessage = "folder is not yet existing. Would you like to create said folder?"
                Case 1003
                    sMessage = "Select output file."
                Case 1004
                    sMessage = "Customer Nr.: "
                Case 1005
                    sMessage = "Supplier Nr.: "
                Case 1006
                    ' Entries 1006 to 1128 are single words without spaces, written like field
                    ' identifiers. Entries 1129 to 1264 continue with lower-case prefixed names. A
                    ' language file entry replaces them just like any sentence.
                    sMessage = "Account"
                Case 1007
                    sMessage = "Anniversary"
                Case 1008
                    sMessage = "AssistantName"
                Case 1009
                    sMessage = "AssistantTelephoneNumber"
                Case 1010
                    sMessage = "BillingInformation"
                Case 1011
                    sMessage = "Birthday"
                Case 1012
                    sMessage = "Body"
                Case 1013
                    sMessage = "Business2TelephoneNumber"
                Case 1014
                    sMessage = "BusinessAddress"
                Case 1015
                    sMessage = "BusinessAddressCity"
                Case 1016
                    sMessage = "BusinessAddressCountry"
                Case 1017
                    sMessage = "BusinessAddressPostalCode"
                Case 1018
                    sMessage = "BusinessAddressPostOfficeBox"
                Case 1019
                    sMessage = "BusinessAddressState"
                Case 1020
                    sMessage = "BusinessAddressStreet"
                Case 1021
                    sMessage = "BusinessFaxNumber"
                Case 1022
                    sMessage = "BusinessHomePage"
                Case 1023
                    sMessage = "BusinessTelephoneNumber"
                Case 1024
                    sMessage = "CallbackTelephoneNumber"
                Case 1025
                    sMessage = "CarTelephoneNumber"
                Case 1026
                    sMessage = "Categories"
                Case 1027
                    sMessage = "Children"
                Case 1028
                    sMessage = "Class"
                Case 1029
                    sMessage = "Companies"
                Case 1030
                    sMessage = "CompanyAndFullName"
                Case 1031
                    sMessage = "CompanyLastFirstNoSpace"
                Case 1032
                    sMessage = "CompanyLastFirstSpaceOnly"
                Case 1033
                    sMessage = "CompanyMainTelephoneNumber"
                Case 1034
                    sMessage = "CompanyName"
                Case 1035
                    sMessage = "ComputerNetworkName"
                Case 1036
                    sMessage = "CustomerID"
                Case 1037
                    sMessage = "Department"
                Case 1038
                    sMessage = "Email1Address"
                Case 1039
                    sMessage = "Email1AddressType"
                Case 1040
                    sMessage = "Email1DisplayName"
                Case 1041
                    sMessage = "Email2Address"
                Case 1042
                    sMessage = "Email2AddressType"
                Case 1043
                    sMessage = "Email2DisplayName"
                Case 1044
                    sMessage = "Email3Address"
                Case 1045
                    sMessage = "Email3AddressType"
                Case 1046
                    sMessage = "Email3DisplayName"
                Case 1047
                    sMessage = "FileAs"
                Case 1048
                    sMessage = "FirstName"
                Case 1049
                    sMessage = "FormDescription"
                Case 1050
                    sMessage = "FTPSite"
                Case 1051
                    sMessage = "FullName"
                Case 1052
                    sMessage = "FullNameAndCompany"
                Case 1053
                    sMessage = "Gender"
                Case 1054
                    sMessage = "GovernmentIDNumber"
                Case 1055
                    sMessage = "Hobby"
                Case 1056
                    sMessage = "Home2TelephoneNumber"
                Case 1057
                    sMessage = "HomeAddress"
                Case 1058
                    sMessage = "HomeAddressCity"
                Case 1059
                    sMessage = "HomeAddressCountry"
                Case 1060
                    sMessage = "HomeAddressPostalCode"
                Case 1061
                    sMessage = "HomeAddressPostOfficeBox"
                Case 1062
                    sMessage = "HomeAddressState"
                Case 1063
                    sMessage = "HomeAddressStreet"
                Case 1064
                    sMessage = "HomeFaxNumber"
                Case 1065
                    sMessage = "HomeTelephoneNumber"
                Case 1066
                    sMessage = "Importance"
                Case 1067
                    sMessage = "Initials"
                Case 1068
                    sMessage = "InternetFreeBusyAddress"
                Case 1069
                    sMessage = "ASDNNumber"
                Case 1070
                    sMessage = "JobTitle"
                Case 1071
                    sMessage = "Journal"
                Case 1072
                    sMessage = "language"
                Case 1073
                    sMessage = "LastFirstAndSuffix"
                Case 1074
                    sMessage = "LastFirstNoSpace"
                Case 1075
                    sMessage = "LastFirstNoSpaceCompany"
                Case 1076
                    sMessage = "LastFirstSpaceOnly"
                Case 1077
                    sMessage = "LastFirstSpaceOnlyCompany"
                Case 1078
                    sMessage = "LastName"
                Case 1079
                    sMessage = "LastNameAndFirstName"
                Case 1080
                    sMessage = "MailingAddress"
                Case 1081
                    sMessage = "MailingAddressCity"
                Case 1082
                    sMessage = "MailingAddressCountry"
                Case 1083
                    sMessage = "MailingAddressPostalCode"
                Case 1084
                    sMessage = "MailingAddressPostOfficeBox"
                Case 1085
                    sMessage = "MailingAddressState"
                Case 1086
                    sMessage = "MailingAddressStreet"
                Case 1087
                    sMessage = "ManagerName"
                Case 1088
                    sMessage = "MessageClass"
                Case 1089
                    sMessage = "MiddleName"
                Case 1090
                    sMessage = "Mileage"
                Case 1091
                    sMessage = "MobileTelephoneNumber"
                Case 1092
                    sMessage = "NetMeetingAlias"
                Case 1093
                    sMessage = "NetMeetingServer"
                Case 1094
                    sMessage = "NickName"
                Case 1095
                    sMessage = "NoAging"
                Case 1096
                    sMessage = "OfficeLocation"
                Case 1097
                    sMessage = "OrganizationalIDNumber"
                Case 1098
                    sMessage = "OtherAddress"
                Case 1099
                    sMessage = "OtherAddressCity"
                Case 1100
                    sMessage = "OtherAddressCountry"
                Case 1101
                    sMessage = "OtherAddressPostalCode"
                Case 1102
                    sMessage = "OtherAddressPostOfficeBox"
                Case 1103
                    sMessage = "OtherAddressState"
                Case 1104
                    sMessage = "OtherAddressStreet"
                Case 1105
                    sMessage = "OtherFaxNumber"
                Case 1106
                    sMessage = "OtherTelephoneNumber"
                Case 1107
                    sMessage = "PagerNumber"
                Case 1108
                    sMessage = "PersonalHomePage"
                Case 1109
                    sMessage = "PrimaryTelephoneNumber"
                Case 1110
                    sMessage = "Profession"
                Case 1111
                    sMessage = "RadioTelephoneNumber"
                Case 1112
                    sMessage = "ReferredBy"
                Case 1113
                    sMessage = "SelectedMailing"
                Case 1114
                    sMessage = "Spouse"
                Case 1115
                    sMessage = "Subject"
                Case 1116
                    sMessage = "Suffix"
                Case 1117
                    sMessage = "TelexNumber"
                Case 1118
                    sMessage = "Title"
                Case 1119
                    sMessage = "TTYTDDTelephoneNumber"
                Case 1120
                    sMessage = "User1"
                Case 1121
                    sMessage = "User2"
                Case 1122
                    sMessage = "User3"
                Case 1123
                    sMessage = "User4"
                Case 1124
                    sMessage = "UserCertificate"
                Case 1125
                    sMessage = "WebPage"
                Case 1126
                    sMessage = "YomiCompanyName"
                Case 1127
                    sMessage = "YomiFirstName"
                Case 1128
                    sMessage = "YomiLastName"
                Case 1129
                    ' Messages 1129 and 1130 both return "Adrnum". Entry 1157, "Adrnum2", is a
                    ' different word.
                    sMessage = "Adrnum"
                Case 1130
                    sMessage = "Adrnum"
                Case 1131
                    sMessage = "Adrtitle"
                Case 1132
                    sMessage = "Adrshon"
                Case 1133
                    sMessage = "Adraddr1"
                Case 1134
                    sMessage = "Adraddr2"
                Case 1135
                    sMessage = "Adraddr3"
                Case 1136
                    sMessage = "Adraddr4"
                Case 1137
                    sMessage = "Adrplace"
                Case 1138
                    sMessage = "Adrcount"
                Case 1139
                    sMessage = "Adrphone"
                Case 1140
                    sMessage = "AdrFax"
                Case 1141
                    sMessage = "Adrtelex"
                Case 1142
                    sMessage = "Adrcellu"
                Case 1143
                    sMessage = "Adrpager"
                Case 1144
                    sMessage = "Adrlang"
                Case 1145
                    sMessage = "Adrmemo"
                Case 1146
                    sMessage = "Adrcomm1"
                Case 1147
                    sMessage = "Adrcomm2"
                Case 1148
                    sMessage = "Adrcomm3"
                Case 1149
                    sMessage = "Adrcomm4"
                Case 1150
                    sMessage = "Adrcomm5"
                Case 1151
                    sMessage = "Adrcomm6"
                Case 1152
                    sMessage = "Adrcomm7"
                Case 1153
                    sMessage = "Adrcomm8"
                Case 1154
                    sMessage = "Adrcomm9"
                Case 1155
                    sMessage = "Adrcomm10"
                Case 1156
                    sMessage = "Adrgraphics"
                Case 1157
                    sMessage = "Adrnum2"
                Case 1158
                    sMessage = "Adrarea"
                Case 1159
                    sMessage = "Adrlettg"
                Case 1160
                    sMessage = "Adrdate1"
                Case 1161
                    sMessage = "Adrdate2"
                Case 1162
                    sMessage = "Adrdate3"
                Case 1163
                    sMessage = "Adrdate4"
                Case 1164
                    sMessage = "Adrdate5"
                Case 1165
                    sMessage = "Adrnumfield1"
                Case 1166
                    sMessage = "Adrnumfield2"
                Case 1167
                    sMessage = "Adrnumfield3"
                Case 1168
                    sMessage = "Adrnumfield4"
                Case 1169
                    sMessage = "Adrnumfield5"
                Case 1170
                    sMessage = "Adrcheck1"
                Case 1171
                    sMessage = "Adrcheck2"
                Case 1172
                    sMessage = "Adrcheck3"
                Case 1173
                    sMessage = "Adrcheck4"
                Case 1174
                    sMessage = "Adrcheck5"
                Case 1175
                    sMessage = "Adrpagecall"
                Case 1176
                    sMessage = "Adrpagecall2"
                Case 1177
                    sMessage = "Adremail"
                Case 1178
                    sMessage = "Adrwebsite"
                Case 1179
                    sMessage = "Adrzipc"
                Case 1180
                    sMessage = "Adrdate6"
                Case 1181
                    sMessage = "Adrdate7"
                Case 1182
                    sMessage = "Adrdate8"
                Case 1183
                    sMessage = "Adrdate9"
                Case 1184
                    sMessage = "Adrdate10"
                Case 1185
                    sMessage = "Adrdate11"
                Case 1186
                    sMessage = "Adrdate12"
                Case 1187
                    sMessage = "Adrdate13"
                Case 1188
                    sMessage = "Adrdate14"
                Case 1189
                    sMessage = "Adrdate15"
                Case 1190
                    sMessage = "Adrdate16"
                Case 1191
                    sMessage = "Adrcheck6"
                Case 1192
                    sMessage = "Adrcheck7"
                Case 1193
                    sMessage = "Adrcheck8"
                Case 1194
                    sMessage = "Adrcheck9"
                Case 1195
                    sMessage = "Adrcheck10"
                Case 1196
                    sMessage = "Adrnumfield6"
                Case 1197
                    sMessage = "Adrnumfield7"
                Case 1198
                    sMessage = "Adrnumfield8"
                Case 1199
                    ' The same word is returned by message 1269.
                    sMessage = "EntryID"
                Case 1200
                    sMessage = "Adrname"
                Case 1201
                    ' The Aco entries up to 1264 repeat the numbered runs of the Adr entries:
                    ' date1 to date16, check1 to check10 and numfield1 to numfield8. Each run is
                    ' split into a first part and a later part.
                    sMessage = "Aconum"
                Case 1202
                    sMessage = "Acokey"
                Case 1203
                    sMessage = "Acotitle"
                Case 1204
                    sMessage = "Acofirstn"
                Case 1205
                    sMessage = "Acolastn"
                Case 1206
                    sMessage = "Acoposi"
                Case 1207
                    sMessage = "Acophone"
                Case 1208
                    sMessage = "Acofax"
                Case 1209
                    sMessage = "Acotelex"
                Case 1210
                    sMessage = "Acocellu"
                Case 1211
                    sMessage = "Acopager"
                Case 1212
                    sMessage = "Acolettg"
                Case 1213
                    sMessage = "Acomemo"
                Case 1214
                    sMessage = "Acolang1"
                Case 1215
                    sMessage = "Acolang2"
                Case 1216
                    sMessage = "Acocomm1"
                Case 1217
                    sMessage = "Acocomm2"
                Case 1218
                    sMessage = "Acocomm3"
                Case 1219
                    sMessage = "Acocomm4"
                Case 1220
                    sMessage = "Acocomm5"
                Case 1221
                    sMessage = "Acocomm6"
                Case 1222
                    sMessage = "Acocomm7"
                Case 1223
                    sMessage = "Acocomm8"
                Case 1224
                    sMessage = "Acocomm9"
                Case 1225
                    sMessage = "Acocomm10"
                Case 1226
                    sMessage = "Aconomail"
                Case 1227
                    sMessage = "Aconum2"
                Case 1228
                    sMessage = "Acographics"
                Case 1229
                    sMessage = "Acodate1"
                Case 1230
                    sMessage = "Acodate2"
                Case 1231
                    sMessage = "Acodate3"
                Case 1232
                    sMessage = "Acodate4"
                Case 1233
                    sMessage = "Acodate5"
                Case 1234
                    sMessage = "Aconumfield1"
                Case 1235
                    sMessage = "Aconumfield2"
                Case 1236
                    sMessage = "Aconumfield3"
                Case 1237
                    sMessage = "Aconumfield4"
                Case 1238
                    sMessage = "Aconumfield5"
                Case 1239
                    sMessage = "Acocheck1"
                Case 1240
                    sMessage = "Acocheck2"
                Case 1241
                    sMessage = "Acocheck3"
                Case 1242
                    sMessage = "Acocheck4"
                Case 1243
                    sMessage = "Acocheck5"
                Case 1244
                    sMessage = "Acoemail"
                Case 1245
                    sMessage = "Acowebsite"
                Case 1246
                    sMessage = "Acodate6"
                Case 1247
                    sMessage = "Acodate7"
                Case 1248
                    sMessage = "Acodate8"
                Case 1249
                    sMessage = "Acodate9"
                Case 1250
                    sMessage = "Acodate10"
                Case 1251
                    sMessage = "Acodate11"
                Case 1252
                    sMessage = "Acodate12"
                Case 1253
                    sMessage = "Acodate13"
                Case 1254
                    sMessage = "Acodate14"
                Case 1255
                    sMessage = "Acodate15"
                Case 1256
                    sMessage = "Acodate16"
                Case 1257
                    sMessage = "Acocheck6"
                Case 1258
                    sMessage = "Acocheck7"
                Case 1259
                    sMessage = "Acocheck8"
                Case 1260
                    sMessage = "Acocheck9"
                Case 1261
                    sMessage = "Acocheck10"
                Case 1262
                    sMessage = "Aconumfield6"
                Case 1263
                    sMessage = "Aconumfield7"
                Case 1264
                    sMessage = "Aconumfield8"
                Case 1265
                    ' Ends with a colon and has no marker, so no file name is inserted here.
                    sMessage = "Please enter a filename for the new document:"
                Case 1266
                    ' Entries 1266 to 1314 are again single identifier-like words. Several of them
                    ' repeat earlier ones, for example FirstName at 1048 and 1270, and LastName at
                    ' 1078 and 1271.
                    sMessage = "Index"
                Case 1267
                    sMessage = "CreateTime"
                Case 1268
                    sMessage = "ModifiedTime"
                Case 1269
                    ' Same word as message 1199.
                    sMessage = "EntryID"
                Case 1270
                    sMessage = "FirstName"
                Case 1271
                    sMessage = "LastName"
                Case 1272
                    sMessage = "Company"
                Case 1273
                    sMessage = "JobTitle"
                Case 1274
                    sMessage = "BusinessStreet"
                Case 1275
                    sMessage = "BusinessPostalCode"
                Case 1276
                    sMessage = "BusinessCity"
                Case 1277
                    sMessage = "BusinessState"
                Case 1278
                    sMessage = "BusinessCountry"
                Case 1279
                    sMessage = "HomeStreet"
                Case 1280
                    sMessage = "HomePostalCode"
                Case 1281
                    sMessage = "HomeCity"
                Case 1282
                    sMessage = "HomeState"
                Case 1283
                    sMessage = "HomeCountry"
                Case 1284
                    sMessage = "OtherStreet"
                Case 1285
                    sMessage = "OtherPostalCode"
                Case 1286
                    sMessage = "OtherCity"
                Case 1287
                    sMessage = "OtherState"
                Case 1288
                    sMessage = "OtherCountry"
                Case 1289
                    sMessage = "HomePhone"
                Case 1290
                    sMessage = "MobilePhone"
                Case 1291
                    sMessage = "BusinessPhone"
                Case 1292
                    sMessage = "BusinessFax"
                Case 1293
                    sMessage = "Business2Phone"
                Case 1294
                    sMessage = "PrimaryPhone"
                Case 1295
                    sMessage = "Home2Phone"
                Case 1296
                    sMessage = "RadioPhone"
                Case 1297
                    sMessage = "CallbackPhone"
                Case 1298
                    sMessage = "CarPhone"
                Case 1299
                    sMessage = "OtherPhone"
                Case 1300
                    sMessage = "PagerPhone"
                Case 1301
                    sMessage = "ISDNPhone"
                Case 1302
                    sMessage = "AssistantPhone"
                Case 1303
                    sMessage = "TTYTTDPhone"
                Case 1304
                    sMessage = "CompanyMainPhone"
                Case 1305
                    sMessage = "PrimaryFax"
                Case 1306
                    sMessage = "HomeFax"
                Case 1307
                    sMessage = "EmailPrivate"
                Case 1308
                    sMessage = "EmailBusiness"
                Case 1309
                    sMessage = "EmailOther"
                Case 1310
                    sMessage = "WebPagePrivate"
                Case 1311
                    sMessage = "WebPageBusiness"
                Case 1312
                    sMessage = "WebPageOther"
                Case 1313
                    sMessage = "Memo"
                Case 1314
                    sMessage = "SoundPath"
                Case 1316
                    ' Number 1315 has no case. Like 494 to 500, the labels from 1316 to 1333 end
                    ' with ": ".
                    sMessage = "Date Closed: "
                Case 1317
                    sMessage = "Description: "
                Case 1318
                    sMessage = "Meeting Type: "
                Case 1319
                    sMessage = "Deadline: "
                Case 1320
                    sMessage = "Version: "
                Case 1321
                    sMessage = "Result Nr.: "
                Case 1322
                    sMessage = "Status: "
                Case 1323
                    sMessage = "Preparation Due Date: "
                Case 1324
                    sMessage = "Test Due Date: "
                Case 1325
                    sMessage = "Preparation Memo: "
                Case 1326
                    sMessage = "Test Memo: "
                Case 1327
                    sMessage = "Test Process: "
                Case 1328
                    sMessage = "Place, Time: "
                Case 1329
                    sMessage = "Header: "
                Case 1330
                    sMessage = "Footer: "
                Case 1331
                    sMessage = "Planned End Date: "
                Case 1332
                    sMessage = "Actual End Date: "
                Case 1333
                    sMessage = "Task: "
                Case 1334
                    sMessage = "Document exist in other record, Overwrite?"
                Case 1335
                    sMessage = "Employee's OI"
                Case 1336
                    sMessage = "OVERDUE"
                Case 1337
                    sMessage = "due today"
                Case 1338
                    sMessage = "due soon"
                Case 1339
                    sMessage = "Will delete all contents in this comment, Continue?"
                Case 1340
                    sMessage = "Delete/Clear comments"
                Case 1341
                    sMessage = "Open Item:"
                Case 1342
                    sMessage = "Cost Controlling"
                Case 1343
                    sMessage = "Project"
                Case 1344
                    sMessage = "Workbench Update"
                Case 1345
                    sMessage = "You are using the updated version of Workbench!"
                Case 1346
                    sMessage = "New version of Workbench is available, do you want to proceed the update?"
                Case 1347
                    sMessage = "Upload Documents"
                Case 1348
                    sMessage = "Word Documents (*.doc)|*.doc|"
                ' Entries 1348 to 1352 each end with "|" so that they can be joined in order into
                ' one file dialog filter. Entry 1353 has no trailing bar and is the one that can
                ' close such a filter.
                Case 1349
                    sMessage = "Excel Files (*.xls)|*.xls|"
                Case 1350
                    sMessage = "Powerpoint (*.ppt)|*.ppt|"
                Case 1351
                    sMessage = "Access (*.mdb)|*.mdb|"
                Case 1352
                    sMessage = "Text Files (*.txt)|*.txt|"
                Case 1353
                    sMessage = "All Files (*.*)|*.*"
                Case 1354
                    sMessage = "Open Project File"
                Case 1355
                    ' A complete filter of one description and one pattern with no trailing bar,
                    ' so it can be used on its own.
                    sMessage = "Images (*.mpp)|*.mpp"
                ' Entry 1356 begins with a space, so text placed in front of it stays separated
                ' from it.
                Case 1356
                    sMessage = " selected items ?"
                Case 1357
                    ' Ends with a space, just as entry 1356 starts with one, so a word joined
                    ' after it stays separate.
                    sMessage = "Gantt "
                Case 1358
                    sMessage = "Save successfull"
                Case 1359
                    sMessage = "New Data added, do you want to save?"
                Case 1360
                    sMessage = "Please select a folder to download the file."
                Case 1361
                    ' Has no trailing space or colon, unlike the label texts above, so anything
                    ' joined after it needs its own separator.
                    sMessage = "Please select Document path for"
                Case 1362
                    sMessage = "An email was not sent successfully."
                Case 1363
                    sMessage = "File Name"
                Case 1364
                    sMessage = "File Type"
                Case 1365
                    sMessage = "Date Modified"
                Case 1366
                    sMessage = "Documents"
                Case 1367
                    sMessage = "Cost Information"
                Case 1368
                    sMessage = "Cannot link to the code itself, please change the code or link to other root."
                Case 1369
                    sMessage = "You had selected an option that cannot link this data, please change the option."
                Case 1370
                    sMessage = "Select All"
                Case 1371
                    sMessage = "You filtered more than one employee, Please assign Responsible for this record."
            End Select
        End If

        ' Placeholder expansion runs on the final text whichever source it came from. A translated
        ' text in the language file must therefore use the same $$$n markers as the built-in one.
        sTempMessage = sMessage
        ' Starts empty and only grows. At every point it holds the finished output for the part of
        ' the template already scanned.
        sField = ""
        ' InStr counts from 1, so a marker at the very start gives 1, and 0 is left free to mean
        ' "not found".
        lSearchPos = InStr(sTempMessage, "$$$")
        ' InStr returns 0 when no marker is left, which ends the loop. A text without markers
        ' skips the loop and is returned unchanged.
        Do While lSearchPos
            ' When the marker is the first character of the remaining text, Left takes 0
            ' characters and adds nothing.
            sField = sField & Left(sTempMessage, lSearchPos - 1)
            ' Mid starts three characters past the marker, which drops "$$$". For "A$$$1B" the
            ' marker is at 2, sField becomes "A", the rest becomes "1B", the index is 1 and the
            ' remainder is "B".
            sTempMessage = Mid(sTempMessage, lSearchPos + 3)
            ' Only the single character after "$$$" is read as the index, so placeholders run from
            ' $$$1 to $$$9. "$$$12" means parameter 1 followed by a literal "2". The character
            ' must be a digit, because CInt of anything else raises an error, and this function
            ' has no error handler to absorb it.
            lFieldPos = CInt(Left(sTempMessage, 1))
            ' Drops the index digit, so the next search starts in the literal text after the
            ' placeholder.
            sTempMessage = Mid(sTempMessage, 2)
            ' The next search runs on the rest of the template, not on sField. Parameter text that
            ' itself contains "$$$" is copied as it stands and never expanded again.
            lSearchPos = InStr(sTempMessage, "$$$")
            ' A placeholder with no matching argument becomes "???". For example, message 347 with
            ' two arguments "X" and "Y" gives "The Catalog (X) can't be accessed by this
            ' application.  Please contact the Database Administrator. (Y) - ???." With no
            ' arguments at all, UBound of the empty ParamArray is -1, so every placeholder becomes
            ' "???".
            If lFieldPos - 1 <= UBound(Parameter) Then
                ' Markers count from 1 and the array from 0, so $$$1 reads Parameter(0). A $$$0
                ' marker gives index -1, which passes the test above for any array, even an empty
                ' one, and then fails when Parameter(-1) is read.
                sField = sField & Parameter(lFieldPos - 1)
            Else
                sField = sField & "???"
            End If
        Loop
        ' Appends the text after the last marker. For "A$$$1B" with Parameter "x" the result is
        ' "AxB".
        sField = sField & sTempMessage
        ' Cleared before returning. The result is carried by sField.
        sTempMessage = ""
        ShowMessage = sField
    End Function
    ''' <summary>
    ''' If anything in the fill throws, the Catch swallows it. The rows not yet reached keep their
    ''' defaults in sReportVars, and sReportOrigVars is only filled up to the point of failure.
    ''' </summary>
    Public Sub PrepReportVars()
        '+++ VB+++
        ' Name:         PrepReportVars
        ' Parameters:   None
        ' Explanation:  Loads the names of report variables
        '               We look into the language ini for changes in the names of the report variables
        ' Created:      07/07/99
        '---VB---
        Dim lIndex As Integer
        ' Raw text for one row as read from the language file, before trimming.
        Dim sVarRR As String
        Dim sVar As String
        ' Key of the current row inside the "Report Variables" section, built from the row number
        ' plus one.
        Dim sName As String
        Try
            ' Both arrays hold 124 entries (indexes 0 to 123). Both bounds must match the last row
            ' assigned below.
            ReDim sReportOrigVars(123)
            ' Neither array is declared in this procedure, so each ReDim without Preserve replaces
            ' shared arrays. Every call discards the texts of the earlier call, including any
            ' earlier language file overrides.
            ReDim sReportVars(123, 1)

            ' Column 0 holds the report variable name and column 1 its default text. Column 1 is
            ' replaced below by the language file entry when one is present.
            sReportVars(0, 0) = "Doc_Label_Title_01"
            sReportVars(0, 1) = "Employee Listing"
            sReportVars(1, 0) = "Doc_Label_Address_2"
            sReportVars(1, 1) = "Address"
            sReportVars(2, 0) = "Doc_Label_Cell"
            sReportVars(2, 1) = "Cellular Phone"
            sReportVars(3, 0) = "Doc_Label_Comm"
            sReportVars(3, 1) = "Communication"
            sReportVars(4, 0) = "Doc_Label_Fax"
            sReportVars(4, 1) = "Fax Nr"
            sReportVars(5, 0) = "Doc_Label_Filter"
            sReportVars(5, 1) = "Filter"
            sReportVars(6, 0) = "Doc_Label_Initials"
            sReportVars(6, 1) = "Initials"
            sReportVars(7, 0) = "Doc_Label_Name"
            sReportVars(7, 1) = "Name"
            sReportVars(8, 0) = "Doc_Label_Nr"
            sReportVars(8, 1) = "No"
            sReportVars(9, 0) = "Doc_Label_Phone"
            sReportVars(9, 1) = "Phone"

            ' Row 10 is overridden by key RV11. Its default covers zip code and place in one
            ' caption.
            sReportVars(10, 0) = "Doc_Label_Place"
            sReportVars(10, 1) = "Zip Code Place"

            sReportVars(11, 0) = "Doc_Label_Sort"
            sReportVars(11, 1) = "Sorted By"
            ' Each Doc_Label_Title_nn row is an ordinary row with its own key. Title_02 at row 12
            ' is read from RV13. The numbers in the names do not follow the row numbers: Title_20,
            ' for example, sits at row 90.
            sReportVars(12, 0) = "Doc_Label_Title_02"
            sReportVars(12, 1) = "Meeting Minutes List"
            ' The name and default of row 13 come back at row 43. A language file entry RV14
            ' changes only row 13, and RV44 changes only row 43.
            sReportVars(13, 0) = "Doc_Label_Cooperation"
            sReportVars(13, 1) = "Cooperation"
            sReportVars(14, 0) = "Doc_Label_Due_Date"
            sReportVars(14, 1) = "Due Date"
            sReportVars(15, 0) = "Doc_Label_Legend"
            sReportVars(15, 1) = "Legend"
            ' Repeated at row 47 with the same default "LNr". The two rows are read from RV17 and
            ' RV48.
            sReportVars(16, 0) = "Doc_Label_Line_Number"
            sReportVars(16, 1) = "LNr"
            sReportVars(17, 0) = "Doc_Label_Meeting_Detail_Title"
            sReportVars(17, 1) = "Meeting Detail Title"
            sReportVars(18, 0) = "Doc_Label_Meeting_Title"
            sReportVars(18, 1) = "Meeting Title"
            sReportVars(19, 0) = "Doc_Label_Meeting_Type"
            sReportVars(19, 1) = "Meeting Type"
            sReportVars(20, 0) = "Doc_Label_Position_Type"
            sReportVars(20, 1) = "Position Type"
            sReportVars(21, 0) = "Doc_Label_Prio"
            sReportVars(21, 1) = "Prio"
            sReportVars(22, 0) = "Doc_Label_Record_Date"
            sReportVars(22, 1) = "Record Date"
            sReportVars(23, 0) = "Doc_Label_Ref_Nr"
            sReportVars(23, 1) = "Ref Nr"
            sReportVars(24, 0) = "Doc_Label_Responsible"
            sReportVars(24, 1) = "Responsible"
            sReportVars(25, 0) = "Doc_Label_Text"
            sReportVars(25, 1) = "Text"
            sReportVars(26, 0) = "Doc_Label_Title"
            sReportVars(26, 1) = "Title"

            sReportVars(27, 0) = "Doc_Label_Title_03"
            sReportVars(27, 1) = "Meeting Items"
            sReportVars(28, 0) = "Doc_Label_Agenda"
            sReportVars(28, 1) = "Agenda"
            sReportVars(29, 0) = "Doc_Label_Attachments"
            sReportVars(29, 1) = "Attachments"
            sReportVars(30, 0) = "Doc_Label_Code"
            sReportVars(30, 1) = "Code"

            ' Doc_Label_DueDate here and Doc_Label_Due_Date at row 14 are different names with the
            ' same default "Due Date". Their keys are RV32 and RV15.
            sReportVars(31, 0) = "Doc_Label_DueDate"
            sReportVars(31, 1) = "Due Date"

            sReportVars(32, 0) = "Doc_Label_Duration"
            sReportVars(32, 1) = "Duration"
            sReportVars(33, 0) = "Doc_Label_Enclosure"
            sReportVars(33, 1) = "Enclosure"
            sReportVars(34, 0) = "Doc_Label_Note"
            sReportVars(34, 1) = "Notes"
            sReportVars(35, 0) = "Doc_Label_Participants"
            sReportVars(35, 1) = "Participants"
            ' Doc_Label_PositionType, with the default "Type", is a different row from
            ' Doc_Label_Position_Type at row 20, whose default is "Position Type".
            sReportVars(36, 0) = "Doc_Label_PositionType"
            sReportVars(36, 1) = "Type"
            sReportVars(37, 0) = "Doc_Label_Priority"
            sReportVars(37, 1) = "Priority"
            ' Names repeat in column 0. Doc_Label_Responsible appears at rows 24, 38 and 60, with
            ' different defaults. Each row still has its own key, RV25, RV39 and RV61, so each can
            ' be translated separately.
            sReportVars(38, 0) = "Doc_Label_Responsible"
            sReportVars(38, 1) = "Note Responsible"
            sReportVars(39, 0) = "Doc_Label_ResponsibleT"
            sReportVars(39, 1) = "Text Responsible"
            sReportVars(40, 0) = "Doc_Label_Time"
            sReportVars(40, 1) = "Times"
            sReportVars(41, 0) = "Doc_Label_Title_04"
            sReportVars(41, 1) = "2Invitation"
            sReportVars(42, 0) = "Doc_Label_Title_05"
            sReportVars(42, 1) = "Open Item Details"
            sReportVars(43, 0) = "Doc_Label_Cooperation"
            sReportVars(43, 1) = "Cooperation"
            sReportVars(44, 0) = "Doc_Label_Date_Done"
            sReportVars(44, 1) = "Date Done"
            sReportVars(45, 0) = "Doc_Label_Documents"
            sReportVars(45, 1) = "* - Open Items with linked Documents"
            sReportVars(46, 0) = "Doc_Label_Entry_Date"
            sReportVars(46, 1) = "Entry Date"
            sReportVars(47, 0) = "Doc_Label_Line_Number"
            sReportVars(47, 1) = "LNr"
            sReportVars(48, 0) = "Doc_Label_LinkedDocuments"
            sReportVars(48, 1) = "Linked Documents"
            ' The default is the literal text "<None>", angle brackets included. It can be
            ' replaced through RV50.
            sReportVars(49, 0) = "Doc_Label_No_Filter"
            sReportVars(49, 1) = "<None>"
            sReportVars(50, 0) = "Doc_Label_OI_Nr"
            sReportVars(50, 1) = "OI Nr"
            sReportVars(51, 0) = "Doc_Label_OI_Type"
            sReportVars(51, 1) = "OI Type"
            sReportVars(52, 0) = "Doc_Label_Title_06"
            sReportVars(52, 1) = "Open Item"
            ' Doc_Label_DateDone at row 53 has a colon in its default, while Doc_Label_Date_Done
            ' at row 44 has none.
            sReportVars(53, 0) = "Doc_Label_DateDone"
            sReportVars(53, 1) = "Date Done:"
            sReportVars(54, 0) = "Doc_Label_Description"
            sReportVars(54, 1) = "Open Item Description"
            sReportVars(55, 0) = "Doc_Label_Entry"
            sReportVars(55, 1) = "Open Item Entry"
            sReportVars(56, 0) = "Doc_Label_EntryDate"
            sReportVars(56, 1) = "Entry Date:"

            sReportVars(57, 0) = "Doc_Label_MeetingType"
            sReportVars(57, 1) = "Meeting Type:"
            sReportVars(58, 0) = "Doc_Label_OINr"
            sReportVars(58, 1) = "Open Item No.:"
            sReportVars(59, 0) = "Doc_Label_OITitle"
            sReportVars(59, 1) = "Title:"


            '03-02-2005
            sReportVars(60, 0) = "Doc_Label_Responsible"
            sReportVars(60, 1) = "Responsible"
            sReportVars(61, 0) = "Doc_Label_Status"
            sReportVars(61, 1) = "OI Status:"
            sReportVars(62, 0) = "Doc_Label_Title_07"
            sReportVars(62, 1) = "CR Overview"
            sReportVars(63, 0) = "Doc_Label_CR_Nr"
            sReportVars(63, 1) = "CR Nr."
            sReportVars(64, 0) = "Doc_Label_Deadline"
            sReportVars(64, 1) = "Deadline"
            sReportVars(65, 0) = "Doc_Label_Decision"
            sReportVars(65, 1) = "Decision"
            sReportVars(66, 0) = "Doc_Label_Decision_By"
            sReportVars(66, 1) = "Decided By"
            ' The name comes back at row 101 with the default "Expenditure" instead of "Effort
            ' (hours)", so the same name carries two different defaults in this table.
            sReportVars(67, 0) = "Doc_Label_Expenditure"
            sReportVars(67, 1) = "Effort (hours)"
            sReportVars(68, 0) = "Doc_Label_Person_Hours"
            sReportVars(68, 1) = "Person Hours"
            sReportVars(69, 0) = "Doc_Label_Recommendation"
            sReportVars(69, 1) = "Recommendation"
            sReportVars(70, 0) = "Doc_Label_Request_Deliverable"
            sReportVars(70, 1) = "Deliverable/Product"
            sReportVars(71, 0) = "Doc_Label_Request_Type"
            sReportVars(71, 1) = "CR Type"
            sReportVars(72, 0) = "Doc_Label_Requestor"
            sReportVars(72, 1) = "Requestor"
            sReportVars(73, 0) = "Doc_Label_Title_08"
            sReportVars(73, 1) = "Change Request"
            sReportVars(74, 0) = "Doc_Label_Title_09"
            sReportVars(74, 1) = "Tasklist"
            sReportVars(75, 0) = "Doc_Label_Actual"
            sReportVars(75, 1) = "Actual"
            sReportVars(76, 0) = "Doc_Label_Client_Deadline"
            sReportVars(76, 1) = "Client Deadline"
            ' Repeated at row 102 with the same default "Cost". The keys are RV78 and RV103.
            sReportVars(77, 0) = "Doc_Label_Cost"
            sReportVars(77, 1) = "Cost"
            sReportVars(78, 0) = "Doc_Label_Origin"
            sReportVars(78, 1) = "Origin"
            sReportVars(79, 0) = "Doc_Label_Planned"
            sReportVars(79, 1) = "Planned"
            sReportVars(80, 0) = "Doc_Label_Revised"
            sReportVars(80, 1) = "Revised"
            sReportVars(81, 0) = "Doc_Label_Title_10"
            sReportVars(81, 1) = "Task"
            sReportVars(82, 0) = "Doc_Label_Original_Due_Date"
            sReportVars(82, 1) = "Original Due Date"
            sReportVars(83, 0) = "Doc_Label_Version"
            sReportVars(83, 1) = "Version:"
            '02/21/07
            sReportVars(84, 0) = "Doc_Label_Boxed"
            ' The default is a full sentence rather than a short caption. Its override key is
            ' RV85.
            sReportVars(84, 1) = "Boxed Open Item Nr = Meeting Minutes not yet closed."
            '29-03-2006
            sReportVars(85, 0) = "Doc_Label_1"
            ' Rows 85 to 89 carry the generic defaults "Label1" to "Label5". Their visible text
            ' comes from the keys RV86 to RV90 when the language file provides them.
            sReportVars(85, 1) = "Label1"
            sReportVars(86, 0) = "Doc_Label_2"
            sReportVars(86, 1) = "Label2"
            sReportVars(87, 0) = "Doc_Label_3"
            sReportVars(87, 1) = "Label3"
            sReportVars(88, 0) = "Doc_Label_4"
            sReportVars(88, 1) = "Label4"
            sReportVars(89, 0) = "Doc_Label_5"
            sReportVars(89, 1) = "Label5"
            ' The title numbers jump from Title_10 at row 81 to Title_20 here. Title_21 and
            ' Title_22 follow at rows 92 and 93, and Title_23 and Title_24 at rows 117 and 118.
            sReportVars(90, 0) = "Doc_Label_Title_20"
            sReportVars(90, 1) = "Meeting Type Listing"
            sReportVars(91, 0) = "Doc_Label_Description2"
            sReportVars(91, 1) = "Description"
            sReportVars(92, 0) = "Doc_Label_Title_21"
            sReportVars(92, 1) = "Category Listing"
            sReportVars(93, 0) = "Doc_Label_Title_22"
            sReportVars(93, 1) = "Phases Listing"
            sReportVars(94, 0) = "Doc_Label_Starttime"
            sReportVars(94, 1) = "Start time"
            sReportVars(95, 0) = "Doc_Label_Leader"
            sReportVars(95, 1) = "Leader"
            sReportVars(96, 0) = "Doc_Label_MPosition"
            sReportVars(96, 1) = "Meeting position"
            sReportVars(97, 0) = "Doc_Label_RespPrep"
            sReportVars(97, 1) = "Resp. Preparation"
            sReportVars(98, 0) = "Doc_Label_StatusM"
            sReportVars(98, 1) = "Status"
            sReportVars(99, 0) = "Doc_Label_CRNr"
            sReportVars(99, 1) = "Change Request No.:"
            sReportVars(100, 0) = "Doc_Label_LinkedDoc"
            sReportVars(100, 1) = "Linked Documents"
            ' Second row named Doc_Label_Expenditure, after row 67. It is read from RV102 and
            ' keeps its own default.
            sReportVars(101, 0) = "Doc_Label_Expenditure"
            sReportVars(101, 1) = "Expenditure"
            ' Second row named Doc_Label_Cost, read from RV103. Row 77 with the same name is read
            ' from RV78.
            sReportVars(102, 0) = "Doc_Label_Cost"
            sReportVars(102, 1) = "Cost"
            sReportVars(103, 0) = "Doc_Label_PNr"
            sReportVars(103, 1) = "P-Nr."
            ' Row 104 reuses the name from row 46 but has a German default. Its override key is
            ' RV105.
            sReportVars(104, 0) = "Doc_Label_Entry_Date" 'Eingang German
            sReportVars(104, 1) = "Eingang"
            sReportVars(105, 0) = "Doc_Label_DueDate4" 'Fäll Datum German
            sReportVars(105, 1) = "Fäll Datum"
            ' Doc_Label_RequestorLst differs from Doc_Label_Requestor at row 72 only by its
            ' suffix, and both default to "Requestor".
            sReportVars(106, 0) = "Doc_Label_RequestorLst"
            sReportVars(106, 1) = "Requestor"
            sReportVars(107, 0) = "Doc_Label_CostLst" 'Cost German
            sReportVars(107, 1) = "Cost"
            sReportVars(108, 0) = "Doc_Label_ResponsibleLst"
            sReportVars(108, 1) = "Responsible"
            sReportVars(109, 0) = "Doc_Label_PriorityLst"
            sReportVars(109, 1) = "Priority"
            sReportVars(110, 0) = "Doc_Label_CRNrDetails"
            sReportVars(110, 1) = "CR Number:"
            sReportVars(111, 0) = "Doc_Label_OINrTitle"
            sReportVars(111, 1) = "Open Item Entry"
            sReportVars(112, 0) = "Doc_Label_OINumber2"
            sReportVars(112, 1) = "OI No.:"
            sReportVars(113, 0) = "Doc_Label_Memo_02" 'Memo German
            sReportVars(113, 1) = "Memo"
            sReportVars(114, 0) = "Doc_Label_TitleTask" 'Title German
            sReportVars(114, 1) = "Title"
            sReportVars(115, 0) = "Doc_Label_Dates"
            sReportVars(115, 1) = "Dates"
            sReportVars(116, 0) = "Doc_Label_TotalTask" 'Total German
            sReportVars(116, 1) = "Total"
            '#### 14 March 2009 ####
            sReportVars(117, 0) = "Doc_Label_Title_23"
            ' Row 117, read from key RV118.
            sReportVars(117, 1) = "Version Listing"
            sReportVars(118, 0) = "Doc_Label_Title_24"
            sReportVars(118, 1) = "Status Definition Listing"
            sReportVars(119, 0) = "Doc_Label_Description3"
            sReportVars(119, 1) = "New Description"
            '# 03022010 #
            sReportVars(120, 0) = "Doc_Label_CRNo"
            sReportVars(120, 1) = "CR Nr"
            sReportVars(121, 0) = "Doc_Label_OINmbr"
            sReportVars(121, 1) = "OI Nr"
            ' Doc_Label_Status2 is distinct from Doc_Label_Status at row 61 and from
            ' Doc_Label_StatusM at row 98.
            sReportVars(122, 0) = "Doc_Label_Status2"
            sReportVars(122, 1) = "Status2"
            ' This is the last row the ReDim above allows. Adding row 124 without raising both
            ' bounds throws an index error. The Catch below ends the fill silently, so
            ' sReportOrigVars stays unfilled for every row, because that copy is only made in the
            ' loop after the table.
            sReportVars(123, 0) = "Doc_Label_StatusII"
            sReportVars(123, 1) = "Status II:"

            ' UBound without a dimension gives the first bound, 123, so the loop covers every row
            ' once.
            For lIndex = 0 To UBound(sReportVars)
                ' Checked once per row. When it is false, no key is built or read, and the row
                ' keeps the default set above.
                If g_bLngFileOK Then
                    ' Keys are positional: row 0 is read from "RV1" and row 123 from "RV124".
                    ' Inserting or removing a row shifts the key of every later row, so new rows
                    ' belong at the end of the table.
                    sName = "RV" & Format(lIndex + 1, "")
                    ' One ReadProfileString call per row, so a full run with the language file
                    ' switched on makes 124 calls against the same file.
                    sVarRR = profile.ReadProfileString("Report Variables", sName, g_sRepLngFile)
                    ' An entry of only spaces counts as missing and keeps the default. A kept
                    ' entry is stored without leading or trailing spaces.
                    If Trim(sVarRR) <> "" Then
                        ' Trim removes spaces at both ends, so an entry "  Name  " is stored as
                        ' "Name".
                        sReportVars(lIndex, 1) = Trim(sVarRR)
                    End If
                End If
                ' Holds the text in use after any language file override, one entry per row. It is
                ' filled even when the language file is switched off, and then equals the
                ' defaults.
                sReportOrigVars(lIndex) = sReportVars(lIndex, 1)
            Next lIndex
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns the company label stored for section sWhatSection and code sWhat, or sOrg when there
    ''' is none. The code is trimmed before the lookup; the section is not. X is not used here.
    ''' </summary>
    Public Function GetLabel(ByVal sWhatSection As String, ByVal X As Integer, ByVal sWhat As String, ByVal sOrg As String) As String
        'Get a Label Record
        'returns the Label attached to a code
        Dim sWhatSect As String
        ' Any error in the lookup or in the trims below is skipped, and the flow goes on to the
        ' fallback check.
        On Error Resume Next
        ' Copied unchanged. The section reaches GetLabel5 as the Type value of the query.
        sWhatSect = sWhatSection
        ' Gives the result a defined empty value before the lookup, so that an assignment skipped
        ' on the next line still leads to the fallback to sOrg.
        GetLabel = ""
        ' The company always comes from g_lCompanyNr, so a caller cannot read another company's
        ' labels through this function. Only the code is trimmed: " lblName " is looked up as
        ' "lblName", while a section with a trailing space is matched with that space.
        GetLabel = GetLabel5(g_lCompanyNr, sWhatSect, Trim(sWhat))
        ' Make sure anything is returned
        If Trim(GetLabel) = "" Then
            ' A stored text that is empty or only spaces counts as missing. sOrg is returned
            ' exactly as given, even when it is blank itself.
            If Trim(GetLabel) = "" Then
                GetLabel = sOrg
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads the first Labels row matching company, type and code, and returns its Text or an empty
    ''' string. If the query or the row access fails, On Error Resume Next skips every later step
    ''' that touches adoBuild, so the result stays empty.
    ''' </summary>
    Public Function GetLabel5(ByVal lCoNr As Long, ByVal sType As String, ByVal sCode As String) As String
        'Get a Label Record
        'returns the Label attached to a code
        Dim sSQL As String
        ' A view over the table returned by the data layer. Only its Count and its first row are
        ' read.
        Dim adoBuild As DataView
        ' The company number is narrowed from Long to Integer. Callers must pass a value that fits
        ' in Integer.
        Dim lCompanyNr As Integer
        ' Set first, so that every path which skips the row access returns the empty string.
        GetLabel5 = ""
        ' From here on no error leaves this function. Each failing statement is passed over.
        On Error Resume Next
        ' With Option Strict Off the Long is narrowed implicitly. A value outside the Integer
        ' range raises an overflow that On Error Resume Next skips, so lCompanyNr stays 0 and the
        ' query searches company 0.
        lCompanyNr = lCoNr
        ' Selects every column of the matching rows, although only Text is read below.
        sSQL = "SELECT [Labels].* FROM [Labels] "
        ' The number goes in without quotes. As an Integer it cannot bring quote characters into
        ' the statement.
        sSQL = sSQL & "WHERE (([CompanyNr]=" & lCompanyNr & ")) "
        ' Apostrophes are doubled inside the quoted literals, so a code such as O'Neil is sent as
        ' 'O''Neil'.
        sSQL = sSQL & "AND (([Type]='" & Replace(sType, "'", "''") & "')) "
        ' Quoted the same way as Type, so a code containing apostrophes still matches its stored
        ' value.
        sSQL = sSQL & "AND (([Code]='" & Replace(sCode, "'", "''") & "')) "
        ' DefaultView is the DataView of the returned DataTable. It provides the Count and the
        ' indexed row access used next.
        adoBuild = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
        If adoBuild.Count > 0 Then
            ' Only the first matching row is used when several exist. A NULL Text becomes an empty
            ' string through DBNull.ToString, and GetLabel then treats that as missing.
            GetLabel5 = adoBuild.Item(0).Item("Text").ToString
        End If
        ' Only drops the local reference. The returned string does not depend on the view.
        adoBuild = Nothing
    End Function
    ''' <summary>
    ''' Stores sWhat1 as the label for company lCompanyNr, type sForm and code sWhat. It updates
    ''' Text when a matching row exists and inserts a new row otherwise. Errors are suppressed, but
    ''' when the data layer call fails or raises an error the user is told that the label was not
    ''' saved.
    ''' </summary>
    Public Sub SaveLabel5(ByVal lCompanyNr As Long, ByVal sForm As String, ByVal sWhat As String, ByVal sWhat1 As String)
        'Save a label, add new ot modify exixting
        Dim adoBuild As DataView
        ' Narrowed to Integer the same way as in GetLabel5. An overflow is skipped and leaves 0,
        ' so both the lookup and the write then use company 0.
        Dim lCoNr As Integer
        Dim ipos As Integer
        Dim sSQL As String = ""
        ' Index of the slot being filled, used first for the field array and later for the
        ' condition array.
        Dim lInd As Integer
        ' Table name handed to both the update call and the insert call.
        Dim strTableName As String
        sSQL = String.Empty
        strTableName = "Labels"
        ' From this line on, no error from the statements below reaches the caller. Failures show
        ' up only as the message box below.
        On Error Resume Next
        lCoNr = lCompanyNr
        ' The same query text as in GetLabel5, built from the same three keys with the same
        ' quoting.
        sSQL = "SELECT [Labels].* FROM [Labels] "
        sSQL = sSQL & "WHERE (([CompanyNr]=" & lCoNr & ")) "
        sSQL = sSQL & "AND (([Type]='" & Replace(sForm, "'", "''") & "')) "
        sSQL = sSQL & "AND (([Code]='" & Replace(sWhat, "'", "''") & "')) "

        ' Uses the same three keys as GetLabel5, so a label saved here is the one read back there.
        adoBuild = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
        ' Reset after the select, so the variable holds an empty string when it is handed to the
        ' update or insert call as the last argument.
        sSQL = ""
        ' An existing row gets only its Text changed; its key columns stay as they are.
        If adoBuild.Count > 0 Then
            ' The constant condition only groups the statements that fill the field array.
            If True Then
                lInd = 0
                ' arrField is shared module state. ReDim Preserve to one element keeps only slot
                ' 0, and both parts of that slot are set again below, so nothing from an earlier
                ' use remains.
                ReDim Preserve arrField(lInd)

                ' The field array holds a single slot here, so the update names Text as its only
                ' column.
                arrField(lInd).Name = "Text"
                ' Values are passed as finished SQL fragments: text in single quotes with
                ' apostrophes doubled, numbers as they are. For example, a label of O'Brien is
                ' sent as 'O''Brien'.
                arrField(lInd).Value = "'" & Replace(sWhat1, "'", "''") & "'"
            End If
            ' Cleared so that no conditions from an earlier use of the shared array narrow or
            ' widen this update.
            Erase arrWhere
            lInd = 0
            ' After Erase the array holds no elements, and ReDim Preserve to index 0 creates a
            ' fresh one-element array. Each later ReDim Preserve grows it by one and keeps the
            ' slots already set, ending with three conditions at indexes 0 to 2.
            ReDim Preserve arrWhere(lInd)
            arrWhere(lInd).Name = "CompanyNr"
            ' Each condition carries its own comparison operator in front of the value, so the
            ' value here is " = " followed by the number.
            arrWhere(lInd).Value = " = " & lCoNr
            lInd = lInd + 1
            ReDim Preserve arrWhere(lInd)
            arrWhere(lInd).Name = "Type"
            ' Text values keep their quote marks after the operator, so a type of abc becomes " =
            ' 'abc'".
            arrWhere(lInd).Value = " = '" & Replace(sForm, "'", "''") & "'"
            lInd = lInd + 1
            ReDim Preserve arrWhere(lInd)
            arrWhere(lInd).Name = "Code"
            arrWhere(lInd).Value = " = '" & Replace(sWhat, "'", "''") & "'"
            ' The three conditions are the same keys the select above used, so the update targets
            ' the rows that select found. A False result shows message 2.
            If Not BLLDF.UpdateDataWithValidation(0, arrField, strTableName, arrWhere, sSQL) Then
                ' ShowMessage(2) returns "Labels were not saved successfully." or its language
                ' file replacement. The box blocks until the user closes it.
                MessageBox.Show(ShowMessage(2))
            End If
            ' Cleared right after use, so these three conditions are not left in the shared array
            ' for another caller.
            Erase arrWhere
        Else
            ' Cleared so that the insert sends only the four columns built below and no leftover
            ' fields.
            Erase arrField
            ' Adds zero, so lInd stays 0 and the insert fills slots 0 to 3.
            lInd = lInd + 0

            ' ReDim Preserve after Erase starts a one-element array. The three later steps grow it
            ' to four slots.
            ReDim Preserve arrField(lInd)
            arrField(lInd).Name = "CompanyNr"
            ' CompanyNr is numeric and is passed without quotes, unlike the three text columns.
            arrField(lInd).Value = lCoNr
            lInd = lInd + 1

            ReDim Preserve arrField(lInd)
            arrField(lInd).Name = "Type"
            arrField(lInd).Value = "'" & Replace(sForm, "'", "''") & "'"
            lInd = lInd + 1

            ReDim Preserve arrField(lInd)
            arrField(lInd).Name = "Code"
            arrField(lInd).Value = "'" & Replace(sWhat, "'", "''") & "'"
            lInd = lInd + 1

            ReDim Preserve arrField(lInd)
            arrField(lInd).Name = "Text"
            ' Last of the four slots. The insert sets exactly CompanyNr, Type, Code and Text.
            arrField(lInd).Value = "'" & Replace(sWhat1, "'", "''") & "'"

            'Add To DB
            If Not BLLDF.AddDataWithValidation(0, arrField, strTableName, sSQL) Then
                ' The same message as on the update path, so the user sees one wording whichever
                ' path failed.
                MessageBox.Show(ShowMessage(2))
            End If
        End If
        ' Cleared after both paths so the next user of the shared array starts empty.
        Erase arrField
    End Sub
End Module
