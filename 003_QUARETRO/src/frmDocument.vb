' Lists, adds, opens, downloads and deletes the document attachments of one record in another
' module, picked by nType (1 Meeting, 2 Open Item, 3 Result, 4 Task, 5 TestProcess) and nTypeNr,
' that record's Nr. The caller must set both fields before the form loads, because Load builds the
' grid through ShowData and ShowData1 from the Documents rows that match Type and TypeNr. Upload
' and drag-drop store a new Documents row and copy the file, then call ShowData again to rebuild
' the grid. The grid's Document Name and Path columns are mirrored into txt0 and txt1. On close,
' CloseForm writes back to the owner table and the owner form's grid whether any documents remain.
Imports System.IO

Public Class frmDocument
    ''' <summary>
    ''' Picks the owner table in CloseForm and is stored in the Type column; the value 3 (Result)
    ''' also changes the target folder and the copy routine in Upload and drag-drop.
    ''' </summary>
    Public nType As Short
    ''' <summary>
    ''' Nr of the owner record; Documents rows are matched to it through their TypeNr column.
    ''' </summary>
    Public nTypeNr As Int32
    ''' <summary>
    ''' Table used by every query and data call in this form that targets the document rows
    ''' themselves.
    ''' </summary>
    Private m_sTable As System.String = "Documents"


    ''' <summary>
    ''' Sets the owner record's Documents flag from whether this grid still has rows, then mirrors
    ''' it into the owner form's current grid row, so that row must be the one this form was opened
    ''' for. Example: nType 4, nTypeNr 17 and two rows give UPDATE [Task] SET [Task].[Documents] =
    ''' -1 WHERE (([Task].[Nr] = 17)).
    ''' </summary>
    Private Sub CloseForm()
        'Closes the form.

        Dim sTable As System.String = System.String.Empty
        Dim sSQL As System.String = System.String.Empty
        Dim grdOwner As New DataGridView

        Try


            ' An nType outside 1 to 5 leaves sTable empty and grdOwner as the new grid created
            ' above.
            Select Case nType

                Case 1
                    sTable = "Meeting"
                    grdOwner = frmMeeting.grd

                Case 2
                    sTable = "Open Item"
                    grdOwner = frmOpenItem.grd

                Case 3
                    sTable = "Result"
                    grdOwner = frmResult.grd

                Case 4
                    sTable = "Task"
                    grdOwner = frmTask.grd

                Case 5
                    sTable = "TestProcess"
                    grdOwner = frmTestProcess.grd
            End Select

            sSQL = "UPDATE [" & sTable & "] SET "

            ' -1 is written for true, matching the Boolean True written to the owner grid below.
            If Not (grd.Rows.Count() = 0) Then
                sSQL = sSQL & "[" & sTable & "].[Documents] = -1 "
            Else
                sSQL = sSQL & "[" & sTable & "].[Documents] = 0 "
            End If

            sSQL = sSQL & "WHERE (([" & sTable & "].[Nr] = " & Val(nTypeNr) & ")) "
            Call BLLDF.ExecuteSQL(1, sSQL)

            If Not (grd.Rows.Count() = 0) Then
                grdOwner.Item("Documents", grdOwner.CurrentRow.Index).Value = True
            Else
                grdOwner.Item("Documents", grdOwner.CurrentRow.Index).Value = False
            End If

        Catch ex As Exception

        Finally
            ' Close sits in Finally so the form closes even when the update or the owner grid
            ' write throws.
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the form gets focus, so the Open, Download and Delete buttons follow whether
    ''' the grid has a row to act on; Upload (cmd2) is left as it is.
    ''' </summary>
    Private Sub frmDocument_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Sets the controls on the form.

        If grd.Rows.Count <> 0 Then
            cmd1.Enabled = True
            cmd3.Enabled = True
            cmd4.Enabled = True
            grd.Focus()
        Else
            cmd1.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = False
        End If
    End Sub

    Private Sub frmDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Enables the file drops handled by grd_DragEnter and grd_DragDrop.
        grd.AllowDrop = True
        Call ShowLabels(Me)

        Call ShowData()
    End Sub

    ''' <summary>
    ''' Returns the query for this owner's documents; e.g. nType 2 and nTypeNr 15 give SELECT * FROM
    ''' [Documents] WHERE (Type = 2) AND (TypeNr = 15) ORDER By Nr; so the grid lists them by Nr.
    ''' </summary>
    Private Function CreateSQL() As System.String
        'Create the SQL.

        Dim sSQL As System.String = System.String.Empty

        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (Type = " & nType & ") AND (TypeNr = " & nTypeNr & ") "
            sSQL = sSQL & "ORDER By Nr;"

        Catch ex As Exception

        End Try

        Return sSQL
    End Function

    ''' <summary>
    ''' Fills the shared arrGrdCol with one entry per grid column, index 0 to 3, in the order
    ''' ShowData adds columns, so an index here is also the grid column index.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next

        ReDim arrGrdCol(0)
        Dim nCount As Integer = 0

        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Nr"
        arrGrdCol(nCount).ColumnDatafield = "Nr"
        ' Width 0 together with the Visible = False set in ShowData hides the key column, while
        ' its value is still read by name for download and delete.
        arrGrdCol(nCount).ColumnWidth = 0
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount = nCount + 1

        ReDim Preserve arrGrdCol(nCount)
        ' This entry supplies only the name; ShowData adds the image column gIm at this position
        ' instead of a text column.
        arrGrdCol(nCount).ColumnName = "Icon"
        arrGrdCol(nCount).ColumnDatafield = "Icon"
        arrGrdCol(nCount).ColumnWidth = 80
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount = nCount + 1

        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Document Name"
        arrGrdCol(nCount).ColumnDatafield = "Document Name"
        arrGrdCol(nCount).ColumnWidth = 340
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        nCount = nCount + 1
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Path"
        arrGrdCol(nCount).ColumnDatafield = "Path"
        ' Path stays hidden but holds the folder that OpenFileSelected and DownloadFiles put in
        ' front of the document name.
        arrGrdCol(nCount).ColumnWidth = 0
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch, columns and rows, then fills it; it runs on load and again
    ''' after each upload or drop so new rows appear.
    ''' </summary>
    Public Sub ShowData()
        'Initializes the grid.

        Dim nCount As Short
        Dim sSQL As System.String = System.String.Empty
        Dim sProfile As System.String = System.String.Empty
        Dim gTxt As DataGridViewTextBoxColumn = Nothing


        Try
            'Clears the columns and rows of the grid
            If grd.Columns.Count > 0 Then
                grd.Columns.Clear()
            End If
            If grd.Rows.Count > 0 Then
                grd.Rows.Clear()
            End If

            ' gIm must be set up before the loop adds it at position 1, since it is named Icon
            ' there and ShowData1 writes icons through that name.
            Call InitializeButtons()
            Call LoadGridNames()

            'Adds columns to the grid
            For nCount = 0 To 3
                If nCount <> 1 Then

                    gTxt = New DataGridViewTextBoxColumn

                    With gTxt
                        ' Header text comes from the form's language profile under key grd_col
                        ' plus the index, e.g. grd_col2, falling back to the column name when the
                        ' entry is empty.
                        sProfile = profile.ReadProfileString(Name, "grd_col" & nCount, g_sFrmLngFile)
                        If sProfile = "" Then sProfile = arrGrdCol(nCount).ColumnName

                        .Name = arrGrdCol(nCount).ColumnName
                        .HeaderText = sProfile
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nCount).ColumnFormat
                        .DefaultCellStyle.Alignment = arrGrdCol(nCount).ColumnAlignment
                        ' A width under MinimumWidth (the hidden 0-width columns) is taken as MinimumWidth.
                        .Width = Math.Max(arrGrdCol(nCount).ColumnWidth, .MinimumWidth)
                    End With

                    grd.Columns.Add(gTxt)

                    ' Each pass adds exactly one column, so nCount equals the new column's index
                    ' here; 0 is Nr and 3 is Path.
                    If nCount = 0 Or nCount = 3 Then
                        grd.Columns(nCount).Visible = False
                    End If
                Else
                    Select Case nCount
                        Case 1
                            grd.Columns.Add(gIm)
                    End Select
                End If
            Next

            'Loads data
            Call ShowData1()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the owner's Documents rows into the grid, picks an icon for each from the file
    ''' extension, then copies the current row into txt0 and txt1.
    ''' </summary>
    Public Sub ShowData1()
        Dim dvData As DataView = Nothing
        Dim nRow As Int32 = 0
        Dim nCount As Int16 = 0
        Dim nIndex As Int32 = 0
        Dim sSQL As System.String = System.String.Empty
        Dim sFile As System.String = System.String.Empty
        Dim sRow() As System.String = Nothing

        Try
            'Creates SQL
            sSQL = CreateSQL()

            dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If Not dvData.Count = 0 Then
                For nRow = 0 To dvData.Count - 1
                    With dvData

                        ' Cell order matches the columns built in ShowData: Nr, icon (left empty
                        ' here), Document Name and Path.
                        ReDim sRow(3)

                        sRow(0) = .Item(nRow)("Nr").ToString
                        sRow(1) = Nothing
                        sRow(2) = .Item(nRow)("Document").ToString
                        sRow(3) = .Item(nRow)("DocumentPath").ToString

                        nIndex = grd.Rows.Add(sRow)

                        sFile = .Item(nRow)("Document").ToString
                        ' Document values shorter than four characters are kept whole and fall
                        ' back to icon 0.
                        If sFile.Length >= 4 Then sFile = sFile.Substring(sFile.Length - 4, 4)

                        ' Only the last four characters are compared, upper-cased, so Plan.xls
                        ' gives .XLS and image 2, while report.docx gives DOCX and falls to image
                        ' 0.
                        Select Case UCase$(sFile)
                            Case ".DOC"
                                nCount = 1
                            Case ".XLS"
                                nCount = 2
                            Case ".PPT"
                                nCount = 3
                            Case ".MDB"
                                nCount = 4
                            Case ".TXT"
                                nCount = 5
                            Case ".EML", ".MSG"
                                nCount = 6
                            Case Else
                                nCount = 0
                        End Select

                        ' The number picks an img image by position, so the image list's order
                        ' must match these cases.
                        grd.Item("Icon", nIndex).Value = img.Images(nCount)

                    End With
                Next
            End If

            'Sets the value of the first row of the grid to the textbox
            If Not grd.Rows.Count = 0 Then
                ' The row that is current after the fill decides which values show in the text
                ' boxes.
                txt0.Text = grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString
                txt1.Text = grd.Item("Path", grd.CurrentRow.Index).Value.ToString
            Else
                txt0.Text = ""
                txt1.Text = ""
            End If

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Configures the image column gIm that ShowData adds at position 1; the name Icon is what
    ''' ShowData1 uses to set each row's picture.
    ''' </summary>
    Private Sub InitializeButtons()
        Try
            With gIm
                .HeaderText = ""
                .Name = "Icon"
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Width = 50
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler for all five buttons, dispatched on the control name: cmd0 closes, cmd1 opens,
    ''' cmd2 uploads, cmd3 downloads and cmd4 deletes.
    ''' </summary>
    Private Sub command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click
        Dim btn As New Button

        Try
            btn = CType(sender, Button)

            Select Case btn.Name
                Case "cmd0"
                    Call CloseForm()
                Case "cmd1"
                    Call OpenFileSelected()

                Case "cmd2"
                    Call Upload()

                Case "cmd3"
                    Call DownloadFileSelected()

                Case "cmd4"
                    Call DeleteData()

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OpenFileSelected()
        'Opens the selected file in the grid with the associated program.

        Dim sPathFile As System.String = System.String.Empty

        Try
            ' The stored path is joined to the name with no separator, so it must end with a
            ' backslash, as the default g_sAppPath Documents\ value set in Upload and drag-drop
            ' does.
            sPathFile = grd.Item("Path", grd.CurrentRow.Index).Value.ToString

            sPathFile = sPathFile & grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString

            If File.Exists(sPathFile) Then
                Process.Start(sPathFile)
            Else
                ' Message 323 is shown when the joined path does not name an existing file.
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a target folder and copies the current row's file there; nothing happens when the
    ''' grid is empty, the row has no Nr or the dialog is cancelled.
    ''' </summary>
    Private Sub DownloadFileSelected()
        Dim sFolder As System.String = String.Empty
        Dim sResult As System.Windows.Forms.DialogResult

        Try
            If grd.Rows.Count <> 0 Then

                If Not grd.Item("Nr", grd.CurrentRow.Index).Value.ToString = "" Then

                    folder.Description = ShowMessage(1360)
                    sResult = folder.ShowDialog

                    If sResult = Windows.Forms.DialogResult.OK Then
                        sFolder = folder.SelectedPath
                        Call DownloadFiles(sFolder)
                    End If
                End If

            End If

        Catch ex As Exception

        Finally
            ' The folder dialog is disposed on every path, whether or not it was shown.
            folder.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick one file, records it for this owner and copies it, then reloads the grid
    ''' and sets the buttons and text boxes again.
    ''' </summary>
    Private Sub Upload()
        Dim sOrigFile As System.String = String.Empty
        Dim sPath As System.String = String.Empty
        Dim dvData As DataView = Nothing
        Dim sSQL As String
        Dim dResult As DialogResult
        Dim finfo As FileInfo
        Dim bFilter As Boolean

        Try

            'Defines the title of the box to select the file tobe uploaded.

            openFile.AddExtension = True
            openFile.Multiselect = False
            openFile.Title = ShowMessage(1347)
            ' FilterIndex 6 preselects the sixth description and pattern pair in this joined
            ' string, counting from 1.
            openFile.Filter = ShowMessage(1348) & _
                              ShowMessage(1349) & _
                              ShowMessage(1350) & _
                              ShowMessage(1351) & _
                              ShowMessage(1352) & _
                              ShowMessage(1353)
            openFile.FileName = ""
            openFile.FilterIndex = 6

            dResult = openFile.ShowDialog

            If dResult = Windows.Forms.DialogResult.OK Then
                If openFile.CheckFileExists And openFile.CheckPathExists Then
                    finfo = New FileInfo(openFile.FileName)
                    sOrigFile = finfo.Name


                    ' sPath is the chosen full name with the file name removed, e.g.
                    ' C:\Docs\Plan.xls gives C:\Docs\, keeping the trailing backslash so sPath &
                    ' name rebuilds the full name.
                    If openFile.FileName.Contains(sOrigFile) Then
                        sPath = Trim$(openFile.FileName.Replace(sOrigFile, ""))
                        txt0.Text = sOrigFile
                        ' For Result owners (nType 3) the stored folder is the Text of the CTF row
                        ' with Code CRDoc, with g_sAppPath Documents\ used when no row exists or
                        ' its Text is empty; other types use the Documents\ default, and SaveData
                        ' stores txt1 as DocumentPath.
                        If nType = 3 Then
                            dvData = Nothing
                            sSQL = "Select * FROM CTF WHERE Code = 'CRDoc'"
                            dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                            If dvData.Count <> 0 Then
                                txt1.Text = dvData(0)("Text").ToString
                                If txt1.Text.Length = 0 Then txt1.Text = g_sAppPath & "Documents\"
                            Else
                                txt1.Text = g_sAppPath & "Documents\"
                            End If
                        Else
                            txt1.Text = g_sAppPath & "Documents\"
                        End If
                        ' FilterDoc returns True when no Documents row of this Type already has
                        ' this exact name, so a new row is inserted with txt0 and txt1 as Document
                        ' and DocumentPath.
                        bFilter = FilterDoc(sOrigFile)

                        If bFilter Then
                            Call SaveData(True)
                            If nType = 3 Then
                                Call CopyFilesDoc2(sPath, sOrigFile)
                            Else
                                Call CopyFilesDoc(sPath, sOrigFile)
                            End If

                        Else
                            ' On a name clash the user confirms message 1334; OK goes through
                            ' DeleteDupDoc and SaveAttachment, while Cancel stores nothing, though
                            ' the grid is still reloaded.
                            If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, sOrigFile) Then
                                Call DeleteDupDoc(sOrigFile, nType)

                                Call SaveAttachment(sOrigFile, sPath, "Documents", nType, nTypeNr, True)

                                Call CopyFilesDoc2(sPath, sOrigFile)
                            End If
                        End If

                        Call ShowData()
                    End If

                End If
            End If

            ' ShowData rebuilt the rows, so buttons and text boxes are set again from the new
            ' grid, as in the Activated handler.
            If Not grd.Rows.Count = 0 Then
                cmd1.Enabled = True
                cmd3.Enabled = True
                cmd4.Enabled = True
            Else
                cmd1.Enabled = False
                cmd3.Enabled = False
                cmd4.Enabled = False
            End If

            If Not grd.Rows.Count = 0 Then
                txt0.Text = grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString
                txt1.Text = grd.Item("Path", grd.CurrentRow.Index).Value.ToString
            Else
                txt0.Text = ""
                txt1.Text = ""
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the current document as a Documents row: with bAdd True, or an empty grid, it
    ''' inserts; otherwise it updates the row whose Nr is in the current grid row and, on failure,
    ''' marks the fields in error.
    ''' </summary>
    Private Sub SaveData(ByVal bAdd As Boolean)
        Dim sMsg As System.String
        Dim bAllFilled As Boolean
        Dim nCount As Integer
        Dim bMandatory As Boolean
        Dim sSQL As System.String
        Dim sSQLINS As System.String = System.String.Empty

        ' With On Error Resume Next a failing statement is skipped and the next one runs, so a
        ' failed insert raises nothing to the caller.
        On Error Resume Next
        ReDim arrField(0)
        nCount = 0

        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Type"
        ' Type and TypeNr are stored as bare text, while Document and DocumentPath below are
        ' passed through F.CheckForQuote and wrapped in single quotes.
        arrField(nCount).Value = nType.ToString
        arrField(nCount).Validate = False
        arrField(nCount).bNum = False
        ' Label and Textbox are what the error loop below turns red and focuses; each field here
        ' points at lbl1 and txt0.
        arrField(nCount).Label = lbl1
        arrField(nCount).Textbox = txt0
        nCount = nCount + 1

        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "TypeNr"
        arrField(nCount).Value = nTypeNr.ToString
        arrField(nCount).Validate = False
        arrField(nCount).bNum = False
        arrField(nCount).Label = lbl1
        arrField(nCount).Textbox = txt0
        nCount = nCount + 1

        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Document"
        arrField(nCount).Value = "'" & F.CheckForQuote(txt0.Text) & "'"
        arrField(nCount).Validate = False
        arrField(nCount).bNum = False
        arrField(nCount).Label = lbl1
        arrField(nCount).Textbox = txt0
        nCount = nCount + 1

        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "DocumentPath"
        arrField(nCount).Value = "'" & F.CheckForQuote(txt1.Text) & "'"
        arrField(nCount).Validate = False
        arrField(nCount).bNum = False
        arrField(nCount).Label = lbl1
        arrField(nCount).Textbox = txt0

        ' nCount is reset to index arrWhere, which gets one condition on Nr.
        nCount = 0

        If Not grd.Rows.Count = 0 Then
            If Not bAdd Then

                ReDim Preserve arrWhere(nCount)
                arrWhere(nCount).Name = "Nr"
                arrWhere(nCount).Value = " = " & Val(Trim$(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString))
                sSQL = "SELECT "
                sSQL = sSQL & "[" & m_sTable & "].[Nr] "
                sSQL = sSQL & "FROM [" & m_sTable & "] "
                ' This SELECT on the same Nr is passed to UpdateDataWithValidation along with
                ' arrWhere.
                sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & Val(Trim$(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString)) & ")) "

                If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
                    sMsg = ShowMessage(385)
                    MsgBox(sMsg, MsgBoxStyle.Information, Me.Text)
                Else
                    bAllFilled = False

                    ' bAllFilled turns True at the first field with Err set, so only that field's
                    ' text box takes focus while each failing label turns red; an Err of 2 also
                    ' adds message 191 after 192.
                    For nCount = 0 To UBound(arrField)
                        arrField(nCount).Label.ForeColor = Color.Black
                        If arrField(nCount).Err Then
                            If arrField(nCount).Err = 2 Then
                                bMandatory = True
                            End If
                            arrField(nCount).Label.ForeColor = Color.Red

                            If bAllFilled = False Then
                                arrField(nCount).Textbox.focus()
                            End If
                            bAllFilled = True
                        End If
                    Next

                    If bAllFilled = True Then
                        If bMandatory = True Then
                            sMsg = ShowMessage(192) & ShowMessage(191)
                        Else
                            sMsg = ShowMessage(192)
                        End If
                        MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                End If
            Else
                Call BLLDF.AddData(1, arrField, m_sTable)
            End If
        Else
            Call BLLDF.AddData(1, arrField, m_sTable)
        End If

        ' arrField and arrWhere are shared, and they are emptied after each call so the next use
        ' starts from nothing.
        ReDim arrField(0)
        Erase arrField

        ReDim arrWhere(0)
        Erase arrWhere

    End Sub

    ''' <summary>
    ''' Copies sPath &amp; sFilename into the Documents folder under g_sAppPath, creating that
    ''' folder when needed and replacing a file of the same name.
    ''' </summary>
    Private Sub CopyFiles(ByVal sPath As System.String, ByVal sFilename As System.String)
        Dim sUploadFolder As System.String = g_sAppPath & "Documents"
        Dim sDestinationFile As System.String = sUploadFolder & "\" & sFilename
        Dim sCopyFile As System.String = sPath & sFilename

        Try

            If Not sCopyFile = "" And File.Exists(sCopyFile) Then

                If Not Directory.Exists(sUploadFolder) Then
                    Directory.CreateDirectory(sUploadFolder)
                End If

                If File.Exists(sCopyFile) Then
                    ' File.Copy without an overwrite argument throws when the target exists, so an
                    ' existing copy is deleted first.
                    If File.Exists(sDestinationFile) Then
                        File.Delete(sDestinationFile)
                    End If

                    File.Copy(sCopyFile, sDestinationFile)
                End If

            End If

        Catch ex As Exception
            'don't throw an error since we don't care if our destination file is overwritten
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's file into sDirDown under the same name, creating that folder when
    ''' it is missing.
    ''' </summary>
    Private Sub DownloadFiles(ByVal sDirDown As String)
        Dim sUploadFolder As System.String
        Dim sFilename As String
        Dim sDestinationFile As System.String
        Dim sCopyFile As System.String

        sFilename = grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString
        sUploadFolder = g_sAppPath & "Documents"
        sDestinationFile = sDirDown & "\" & sFilename
        sCopyFile = sUploadFolder & "\" & sFilename
        If Not File.Exists(sCopyFile) Then sCopyFile = grd.Item("Path", grd.CurrentRow.Index).Value.ToString & sFilename

        Try

            ' The source is looked for under the app's Documents folder by the current row's
            ' name, then at the row's stored path. Message 386 follows any copy attempt, and 24
            ' follows a missing source.
            If Not sCopyFile = "" And File.Exists(sCopyFile) Then

                If Not Directory.Exists(sDirDown) Then
                    Directory.CreateDirectory(sDirDown)
                End If

                If File.Exists(sCopyFile) Then
                    ' The delete comes first because the two-argument File.Copy refuses an
                    ' existing target.
                    If File.Exists(sDestinationFile) Then
                        File.Delete(sDestinationFile)
                    End If

                    File.Copy(sCopyFile, sDestinationFile)
                End If

                'If De file does not existst then nothing is copied
                MsgBox(ShowMessage(386), MsgBoxStyle.Information, Me.Text)

            Else
                MsgBox(ShowMessage(24), MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking any cell opens the current row's file, as does Enter below.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Call OpenFileSelected()
    End Sub

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call OpenFileSelected()
        End If
    End Sub

    ''' <summary>
    ''' Keeps txt0 and txt1 on the current row; when there is no current row, for instance while the
    ''' grid is being cleared, the failure ends in the Catch.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        Try
            txt0.Text = grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString
            txt1.Text = grd.Item("Path", grd.CurrentRow.Index).Value.ToString

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles files dropped on the grid, each one checked, recorded and copied in turn, with a
    ''' single grid reload after the whole batch.
    ''' </summary>
    Private Sub grd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd.DragDrop
        Dim sFilename As System.String = String.Empty
        Dim sPath As System.String = String.Empty
        Dim nLen As Int16 = 0
        Dim dvData As DataView = Nothing
        Dim sSQL As String


        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim sFilenames As String() = e.Data.GetData(DataFormats.FileDrop)

                For Each file As String In sFilenames
                    sFilename = F.GetFilename(file)
                    nLen = sFilename.Length
                    ' sPath keeps the first characters of the dropped full name, dropping as many
                    ' as sFilename has, so it ends where the file name began.
                    sPath = Microsoft.VisualBasic.Left(file, file.Length - nLen).Trim

                    ' txt1 gets the same target folder as in Upload, chosen again for each dropped
                    ' file.
                    If nType = 3 Then
                        dvData = Nothing
                        sSQL = "Select * FROM CTF WHERE Code = 'CRDoc'"
                        dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If dvData.Count <> 0 Then
                            txt1.Text = dvData(0)("Text").ToString
                            If txt1.Text.Length = 0 Then txt1.Text = g_sAppPath & "Documents\"
                        Else
                            txt1.Text = g_sAppPath & "Documents\"
                        End If
                    Else
                        txt1.Text = g_sAppPath & "Documents\"
                    End If

                    ' Unlike Upload, the duplicate check here is also given nTypeNr; a new row is
                    ' saved with txt1 as its path, while the replace branch saves the drop folder
                    ' sPath.
                    If FilterDataDocs(sFilename, nType, nTypeNr) Then
                        Call SaveAttachment(sFilename, txt1.Text, "Documents", nType, nTypeNr, False)
                        Call CopyFilesDoc2(sPath, sFilename)
                    Else
                        If MsgBoxResult.Ok = MsgBox(ShowMessage(1334), MsgBoxStyle.OkCancel, sFilename) Then
                            Call DeleteDupDoc(sFilename, nType)
                            Call SaveAttachment(sFilename, sPath, "Documents", nType, nTypeNr, True)
                            Call CopyFilesDoc2(sPath, sFilename)
                        End If
                    End If

                Next

            End If

            ' ShowData runs even when no file list was present, rebuilding the grid once.
            Call ShowData()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect; other data keeps the default None, so grd_DragDrop is
    ''' not raised for them.
    ''' </summary>
    Private Sub grd_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grd.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy

        End If
    End Sub

    ''' <summary>
    ''' Deletes the current row's Documents record after a Yes to message 56 (No is the default
    ''' button) and after IsItOkayToEnter allows it, then removes the grid row and selects a
    ''' neighbour.
    ''' </summary>
    Public Sub DeleteData()
        Dim nGivenColumn As Integer
        Dim nRows As Integer
        Dim nIndex As Int16 = 0
        Dim sValue As System.String = System.String.Empty
        Dim grdRow As New DataGridViewRow
        Dim bRemove As Boolean

        Try
            grdRow = grd.CurrentRow
            nIndex = CShort(grdRow.Index)

            ' With no current row the Index read above throws, so the Catch is reached before any
            ' prompt.
            nGivenColumn = grd.Item("Nr", nIndex).Value

            If Not nIndex < 0 Then
                If MsgBox(ShowMessage(56), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                    sValue = nGivenColumn.ToString
                    ' next line just checks to see if the table/primary key value is OK to Enter else error on Task/table being changed on another user's machine.

                    If IsItOkayToEnter(m_sTable, sValue) Then
                        Erase arrWhere
                        nRows = 0
                        ReDim arrWhere(nRows)
                        arrWhere(nRows).Name = "Nr"
                        arrWhere(nRows).Value = " = " & nGivenColumn
                        Call BLLDF.DeleteData(1, m_sTable, arrWhere)
                        grd.Rows.Remove(grdRow)

                        ' A neighbour is selected only when at least two rows remain; e.g.
                        ' deleting index 3 selects index 2, and deleting index 0 selects index 0.
                        If (grd.Rows.Count - 1) > 0 Then
                            grd.Rows(Math.Max(nIndex - 1, 0)).Selected = True
                        End If

                        bRemove = ExitOpenForms(m_sTable, sValue)
                    End If
                End If
            End If

            If Not grd.Rows.Count = 0 Then
                cmd1.Enabled = True
                cmd3.Enabled = True
                cmd4.Enabled = True
            Else
                cmd1.Enabled = False
                cmd3.Enabled = False
                cmd4.Enabled = False
            End If

            If Not grd.Rows.Count = 0 Then
                txt0.Text = grd.Item("Document Name", grd.CurrentRow.Index).Value.ToString
                txt1.Text = grd.Item("Path", grd.CurrentRow.Index).Value.ToString
            Else
                txt0.Text = ""
                txt1.Text = ""
            End If

        Catch ex As Exception

        Finally

            ' ExitOpenForms runs here on every path, including a No answer where sValue is still
            ' empty, in addition to the call after a delete.
            bRemove = ExitOpenForms(m_sTable, sValue)

        End Try
    End Sub

    ''' <summary>
    ''' Returns False when a Documents row of this nType already has exactly this name and True when
    ''' none does; TypeNr is not part of the match, so a file of the same name under another record
    ''' of that type counts.
    ''' </summary>
    Private Function FilterDoc(ByVal sFilename As System.String) As Boolean
        Dim dvData As DataView = Nothing
        Dim nCount As Integer
        Dim sSQL As System.String
        Dim sDocument As System.String
        Dim sTable As System.String = "Documents"

        ' If the query throws, nothing is assigned and the function returns False, the Boolean
        ' default, so Upload takes the replace path.
        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (Type = " & nType & ") AND (Document = '" & F.CheckForQuote(sFilename) & "') "

            dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView


            If Not dvData.Count = 0 Then
                For nCount = 0 To dvData.Count - 1
                    With dvData(nCount)

                        ' frmMain.m_NrDoc takes each row's Nr as the loop goes, so it ends as the
                        ' Nr of the matching row or, without an exact match, of the last row read.
                        frmMain.m_NrDoc = CLng(.Item("Nr").ToString)

                        sDocument = .Item("Document").ToString

                        ' The name is compared again here as a string, and the first equal name
                        ' stops the loop.
                        If sDocument = sFilename Then
                            FilterDoc = False
                            Exit For
                        Else
                            FilterDoc = True
                        End If

                    End With
                Next
            Else
                FilterDoc = True
            End If

        Catch ex As Exception

        Finally

        End Try
    End Function
End Class
