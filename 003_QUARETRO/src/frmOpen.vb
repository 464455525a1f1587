' Lets the user choose a company database to open: the last one used, a newly created one, one
' from a ten-slot recent list kept in My.Settings Company1 to Company10, or an .mdb file found
' with a file dialog. The recent list is shown both in a grid and in two parallel list boxes. Each
' opener passes a path to OpenDatabase, calls LoginLoad when frmMain.m_sLogin is "True", and may
' add the path to the recent list through CheckEntry and SwapItems. A successful open runs the
' shared Check routines, refreshes frmMain, stores LastCompany and closes the form. bOpen decides
' whether OpenExisting1 shows the file dialog or reads the grid's current row, so every caller
' sets it first.
Option Strict Off
Option Explicit On
Imports ADOX
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing.Color

Imports ADODB
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.MSProject
Public Class frmOpen
    ''' <summary>
    ''' Path of the database made through frmCreateDatabase. OpenNew clears it before showing that
    ''' dialog and opens it afterwards; CopyTable writes into it.
    ''' </summary>
    Public g_sNew As String = String.Empty
    ''' <summary>
    ''' LoginLoad compares this with "Cancel" after the login dialog closes; it is cleared when
    ''' frmMain.m_nOpenTemp is 1.
    ''' </summary>
    Public sReturn As String
    ''' <summary>
    ''' LoginLoad's loop keeps showing the login dialog until this becomes True. Nothing in this
    ''' form sets it to True, so the login form must set it.
    ''' </summary>
    Public bloginOpen As Boolean
    Public m_nCount1 As Short
    Public m_ncount2 As Short
    ''' <summary>
    ''' When both this and Table2BCopy are non-empty, cmd1_Click copies data from this database file
    ''' into g_sNew after the open succeeds.
    ''' </summary>
    Public File2BCopy As String
    ''' <summary>
    ''' A comma-separated list of keys such as "Employee" or "RA" that CopyTable matches exactly,
    ''' one per copy step.
    ''' </summary>
    Public Table2BCopy As String
    ''' <summary>
    ''' True means OpenExisting1 asks for a file with the dialog; False means it takes the path from
    ''' the grid's current row.
    ''' </summary>
    Private bOpen As Boolean

    Private Sub frmOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTemp As String = String.Empty
        Dim nRecCount As Short = 0

        ShowLabels(Me)

        Try

            sTemp = My.Settings.LastCompany.ToString.Trim

            ' Kept on frmMain so LoginLoad can reopen this same file when the login is cancelled.
            frmMain.sTempPath = My.Settings.LastCompany.ToString.Trim

            'ListBox
            lst.Items.Clear()
            ' Index 0 of both lists holds this entry, so each recent path in lst1 stays at the
            ' same index as its display name in lst. OpenExisting treats index 0 as "browse for a
            ' file".
            lst.Items.Add(ShowMessage(493))
            lst1.Items.Add(ShowMessage(493))

            'Command
            cmd2.Text = ShowMessage(493)

            'DataGrid
            ShowData()
            ' Clears the highlight on the first row so no company looks chosen when the form
            ' opens.
            If grd.Rows.Count > 0 Then grd.Rows(0).Selected = False

            ' When a company is already open, the form starts in recent-list mode: the grid is
            ' active and cmd1 waits for a row click.
            If g_sCompanyName <> "" Then
                opt0.Checked = False
                opt1.Checked = False
                opt2.Checked = True
                cmd1.Enabled = False
                lst.Enabled = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles all three option buttons and keeps them exclusive. opt0 and opt1 grey out and
    ''' disable the grid and enable cmd1 at once; opt2 re-enables the grid. If the grid has no rows,
    ''' Rows(0) throws and the Catch skips the rest of that branch, so cmd1 is left unchanged.
    ''' </summary>
    Private Sub opt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.Click, opt1.Click, opt2.Click
        Try
            Select Case DirectCast(sender, RadioButton).Name
                Case "opt0"
                    If opt0.Checked = True Then
                        opt2.Checked = False
                        cmd2.Enabled = False

                        'grd
                        grd.Enabled = False
                        grd.Rows(0).Selected = False
                        grd.RowsDefaultCellStyle.ForeColor = Gray
                        grd.AlternatingRowsDefaultCellStyle.ForeColor = Gray
                        grd.ColumnHeadersDefaultCellStyle.ForeColor = Gray

                        cmd1.Enabled = True
                    End If

                Case "opt1"
                    If opt1.Checked = True Then
                        opt2.Checked = False
                        cmd2.Enabled = False

                        'grd
                        grd.Enabled = False
                        grd.Rows(0).Selected = False
                        grd.RowsDefaultCellStyle.ForeColor = Gray
                        grd.AlternatingRowsDefaultCellStyle.ForeColor = Gray
                        grd.ColumnHeadersDefaultCellStyle.ForeColor = Gray

                        cmd1.Enabled = True
                    End If

                Case "opt2"
                    If opt2.Checked = True Then
                        opt0.Checked = False
                        opt1.Checked = False
                        cmd2.Enabled = True

                        grd.Enabled = True
                        cmd1.Enabled = False

                        grd.RowsDefaultCellStyle.ForeColor = Black
                        grd.AlternatingRowsDefaultCellStyle.ForeColor = Black
                        grd.ColumnHeadersDefaultCellStyle.ForeColor = Black
                    End If

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the opener that matches the checked option. For opt2, bOpen is cleared so the grid row
    ''' is used rather than the dialog. Nothing happens unless the opener returns True.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Dim bok As Boolean

        Try
            If opt0.Checked = True Then
                bok = OpenLast()

            ElseIf opt1.Checked = True Then
                bok = OpenNew()

            ElseIf opt2.Checked = True Then
                bOpen = False
                bok = OpenExisting1()
            End If

            If bok = True Then
                My.Settings.CompanyName = g_sCompanyName

                ' These checks run against the database just opened, so they must come after the
                ' open and before frmMain reloads its views.
                Call CheckEmployees()
                Call CheckOpenItem()
                Call CheckResult()
                Call CheckParticipant()
                Call CheckTestProcess()
                Call CheckTask()
                Call CheckCostControl()
                Call CheckProjectLink()

                ' CopyTable ends with the source file open through OpenDatabase, so the new file
                ' g_sNew is opened again afterwards.
                If File2BCopy <> "" And Table2BCopy <> "" Then
                    CopyTable()
                    bok = OpenDatabase(g_sNew, False)
                End If

                frmMain.CreateInitialEntry()
                frmMain.ShowData(1)
                frmMain.ShowData(2)
                frmMain.ShowData(3)

                ' Disposes the active MDI child so no window is left showing data from the
                ' previous company.
                If frmMain.MdiChildren.Length <> 0 Then
                    frmMain.ActiveMdiChild.Dispose()
                End If

                My.Settings.LastCompany = g_sCompanyCatalog
                Me.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reopens the path saved in LastCompany. An empty setting shows message 387 and returns False.
    ''' </summary>
    Private Function OpenLast() As Boolean
        Dim sTemp As String = String.Empty
        Dim sCompany As String = String.Empty

        OpenLast = False

        Try
            Cursor = Cursors.WaitCursor

            sCompany = g_sCompanyName
            sTemp = My.Settings.LastCompany.ToString.Trim

            If sTemp <> "" Then
                OpenLast = OpenDatabase(sTemp, False)

                If frmMain.m_sLogin = "True" Then
                    LoginLoad()

                    frmMain.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
                End If

            Else
                MsgBox(ShowMessage(387), MsgBoxStyle.Information, Text)
            End If

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when frmCreateDatabase leaves a non-empty path in g_sNew and OpenDatabase
    ''' succeeds. Clearing g_sNew first keeps a path from an earlier run from being taken as new.
    ''' </summary>
    Private Function OpenNew() As Boolean
        Dim sTemp As String = String.Empty

        OpenNew = False

        Try
            Cursor = Cursors.WaitCursor

            g_sNew = ""
            frmCreateDatabase.ShowDialog()
            frmCreateDatabase.Dispose()

            If g_sNew <> "" Then
                ' This is the only caller in this form that passes True as the second argument.
                OpenNew = OpenDatabase(g_sNew, True)

                If frmMain.m_sLogin = "True" Then
                    ' With login enabled, this form is hidden before LoginLoad shows the login
                    ' dialog.
                    Me.Hide()
                    LoginLoad()

                    frmMain.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
                End If

                If OpenNew = True Then
                    ' A newly created file goes to the top of the recent list unless it is already
                    ' in one of the ten slots.
                    If CheckEntry(g_sNew) Then SwapItems(g_sNew)
                End If

            Else

            End If

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Opener used by the list double-click. With index 0 selected, it asks for an .mdb file; with
    ''' any other index, it reads the full path from lst1 at the same index. With no selection,
    ''' SelectedItem is Nothing, the Catch is reached, and the result stays False.
    ''' </summary>
    Private Function OpenExisting() As Boolean
        Dim sTemp As String = String.Empty
        Dim sCompany As String
        Dim nSelect As Short = 0
        Dim xFile As System.IO.FileInfo
        Dim nResult As DialogResult

        OpenExisting = False
        Try
            Cursor = Cursors.WaitCursor

            If lst.SelectedIndex = 0 Then
                With openFile
                    .AddExtension = True
                    .Multiselect = False
                    .Filter = "Microsoft Access Documents (*.mdb)|*.mdb"
                    nResult = .ShowDialog()

                    If nResult = Windows.Forms.DialogResult.OK Then
                        ' These are the dialog's option properties, not tests on the chosen file,
                        ' so the file name is taken whenever the dialog returns OK.
                        If .CheckFileExists And .CheckPathExists Then
                            xFile = New System.IO.FileInfo(.FileName)

                            sTemp = .FileName
                        End If
                    End If

                End With
            Else
                sCompany = lst.SelectedItem.ToString.Trim
                nSelect = lst.SelectedIndex

                sTemp = lst1.Items(nSelect).ToString
            End If

            If sTemp <> "" Then
                OpenExisting = OpenDatabase(sTemp, False)

                If frmMain.m_sLogin = "True" Then
                    LoginLoad()

                    frmMain.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"

                End If

                sCompany = sTemp

                ' Only a file chosen through the dialog is added to the recent list, because a
                ' list entry is already stored there.
                If OpenExisting = True And lst.SelectedIndex = 0 Then
                    If CheckEntry(sCompany) Then
                        SwapItems(sCompany)
                    End If
                End If
            Else
                MsgBox(ShowMessage(387), MsgBoxStyle.Information, Text)
            End If

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
        ' With Option Strict Off, no selection compares equal to an empty string, so cmd1 stays
        ' disabled until an item is picked.
        If lst.SelectedItem <> "" Then
            cmd1.Enabled = True
        End If
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Dim bok As Boolean

        Try
            ' This path runs only three of the checks that cmd1_Click runs.
            bok = OpenExisting()

            If bok = True Then
                My.Settings.CompanyName = g_sCompanyName

                Call CheckEmployees()
                Call CheckOpenItem()
                Call CheckParticipant()

                frmMain.CreateInitialEntry()
                frmMain.ShowData(1)
                frmMain.ShowData(2)
                frmMain.ShowData(3)

                If frmMain.MdiChildren.Length <> 0 Then
                    frmMain.ActiveMdiChild.Dispose()
                End If

                My.Settings.LastCompany = g_sCompanyCatalog
                Me.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pushes sTemp1 into Company1 and moves each slot down by one, carrying the value through two
    ''' alternating temporaries; the old Company10 value is dropped. Example: slots A,B,…,J with new
    ''' X become X,A,B,…,I. CheckEntry is called first so a path is never stored twice.
    ''' </summary>
    Private Sub SwapItems(ByVal sTemp1 As String)
        Dim sTemp2 As String = String.Empty

        Try
            sTemp2 = My.Settings.Item("Company1").ToString.Trim
            My.Settings.Item("Company1") = sTemp1

            sTemp1 = My.Settings.Item("Company2").ToString.Trim
            My.Settings.Item("Company2") = sTemp2

            sTemp2 = My.Settings.Item("Company3").ToString.Trim
            My.Settings.Item("Company3") = sTemp1

            sTemp1 = My.Settings.Item("Company4").ToString.Trim
            My.Settings.Item("Company4") = sTemp2

            sTemp2 = My.Settings.Item("Company5").ToString.Trim
            My.Settings.Item("Company5") = sTemp1

            sTemp1 = My.Settings.Item("Company6").ToString.Trim
            My.Settings.Item("Company6") = sTemp2

            sTemp2 = My.Settings.Item("Company7").ToString.Trim
            My.Settings.Item("Company7") = sTemp1

            sTemp1 = My.Settings.Item("Company8").ToString.Trim
            My.Settings.Item("Company8") = sTemp2

            sTemp2 = My.Settings.Item("Company9").ToString.Trim
            My.Settings.Item("Company9") = sTemp1

            sTemp1 = My.Settings.Item("Company10").ToString.Trim
            My.Settings.Item("Company10") = sTemp2
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False when any of the ten slots already equals sTemp, compared exactly. An exception
    ''' partway through also falls through to True.
    ''' </summary>
    Private Function CheckEntry(ByVal sTemp As String) As Boolean
        Dim nCnt As Short = 0

        Try
            For nCnt = 1 To 10
                If My.Settings.Item("Company" & CStr(nCnt)) = sTemp Then
                    Return False
                End If
            Next nCnt
        Catch ex As Exception

        End Try

        Return True
    End Function

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        ' Sets frmMain.sReturn; LoginLoad reads this form's own sReturn field.
        frmMain.sReturn = "Cancel"
    End Sub

    ''' <summary>
    ''' Shows the login dialog only when the open database has at least one Employees row; an empty
    ''' table skips login entirely. The text boxes are cleared once, before the loop, not between
    ''' retries.
    ''' </summary>
    Private Sub LoginLoad()
        Dim bok As Boolean
        Dim dv As DataView
        Dim sSql As String = String.Empty

        sSql = "SELECT Nr FROM Employees"
        dv = BLLDF.ExecuteDataTable(1, sSql).DefaultView

        If dv.Count > 0 Then
            frmEmpLogIn.ShowInTaskbar = False

            frmEmpLogIn.txt0.Text = ""
            frmEmpLogIn.txt1.Text = ""
            bloginOpen = False
            ' Repeats the modal dialog until bloginOpen is set True, which is the only exit from
            ' this loop.
            Do While bloginOpen = False

                frmEmpLogIn.ShowDialog()

                If frmMain.m_nOpenTemp = 1 Then Me.sReturn = ""
            Loop

            ' On cancel with login enabled, F and BLLDF are released before Kill so the temporary
            ' file can be deleted. The file held in frmMain.sTempPath is then reopened, and
            ' ReOpenTable finishes the switch.
            If sReturn = "Cancel" Then
                Try
                    If frmMain.m_sLogin = "True" Then
                        If g_sTempFilename <> "" Then
                            F = Nothing
                            BLLDF = Nothing
                            Kill(g_sTempFilename)
                        End If

                        Dim sFile As String
                        sFile = frmMain.sTempPath.ToString

                        Me.Hide()
                        bok = OpenDatabase(sFile, False)
                        ReOpenTable(bok)

                    End If
                Catch ex As Exception
                End Try

                ' Runs even after the block above. If that block already deleted the file, Kill
                ' throws here and the Catch absorbs it.
                Try
                    If g_sTempFilename <> "" Then
                        F = Nothing
                        BLLDF = Nothing
                        Kill(g_sTempFilename)
                    End If
                Catch ex As Exception
                End Try

                ' Without login, the form is disposed after a cancel; with login, ReOpenTable has
                ' already closed it.
                If frmMain.m_sLogin <> "True" Then
                    Me.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same post-open work as cmd1_Click, without the project-link check or the table
    ''' copy. It reuses the state that OpenDatabase left in g_sCompanyName and g_sCompanyCatalog.
    ''' </summary>
    Private Sub ReOpenTable(ByVal bFlag As Boolean)
        Try
            My.Settings.CompanyName = g_sCompanyName

            Call CheckEmployees()
            Call CheckOpenItem()
            Call CheckResult()
            Call CheckParticipant()
            Call CheckTestProcess()
            Call CheckTask()
            Call CheckCostControl()

            frmMain.CreateInitialEntry()
            frmMain.ShowData(1)
            frmMain.ShowData(2)
            frmMain.ShowData(3)

            If frmMain.MdiChildren.Length <> 0 Then
                frmMain.ActiveMdiChild.Dispose()
            End If

            My.Settings.LastCompany = g_sCompanyCatalog
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens File2BCopy and, for each key in Table2BCopy, runs an Access INSERT … IN statement that
    ''' writes the selected rows straight into the external file g_sNew. Keys are matched
    ''' case-sensitively with no trimming, so "RA, RB" copies RA but ignores " RB". Unknown keys are
    ''' skipped, and a failing statement ends the whole copy through the Catch.
    ''' </summary>
    Private Sub CopyTable()
        Dim sSql As String = String.Empty
        Dim sTemp1 As String = String.Empty
        Dim sTemp2 As String = String.Empty
        Dim sNewDb As String = String.Empty
        Dim nCnt1 As Short
        Dim nCnt2 As Short
        Dim bok As Boolean
        Dim arrEdit() As String = Nothing

        Try
            sTemp1 = CStr(File2BCopy).ToString
            sTemp2 = CStr(Table2BCopy).ToString

            If sTemp1 <> "" Then
                bok = OpenDatabase(sTemp1, False)

                If bok Then
                    ' Single quotes are doubled so the path stays inside the SQL literal. For
                    ' example, C:\O'Neil\a.mdb becomes 'C:\O''Neil\a.mdb'.
                    sNewDb = Replace(g_sNew, "'", "''")
                    arrEdit = sTemp2.Split(",")

                    For nCnt1 = 0 To UBound(arrEdit)
                        Dim sSelect As String
                        Dim sTemp As String

                        sTemp = arrEdit(nCnt1).ToString
                        sSelect = sTemp

                        Select Case sSelect
                            Case "Employee"
                                sSql = "INSERT INTO Employees(Nr, Initials, LastName, FirstName, Title, Address1, Address2, ZipCode, "
                                sSql &= "Place, Phone,  Cell, Email, Comments) "
                                sSql &= "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Initials, LastName, FirstName,Title, Address1, Address2, ZipCode, "
                                sSql &= "Place, Phone, Cell, Email, Comments FROM Employees"

                                BLLDF.ExecuteSQL(1, sSql)

                            ' The key already carries the brackets that a table name with a space
                            ' needs, so it is pasted into the SQL as it is.
                            Case "[Meeting Type]"
                                sSql = "INSERT INTO " & sTemp & " (Nr, Description, Description1, Description2) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Description, Description1, Description2 FROM " & sTemp & ""

                                BLLDF.ExecuteSQL(1, sSql)


                            Case "Category"
                                sSql = "INSERT INTO Category (Nr, Description, Description1, Description2) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Description, Description1, Description2 FROM Category"

                                BLLDF.ExecuteSQL(1, sSql)

                            ' The key "Phases" copies the table named Phase.
                            Case "Phases"
                                sSql = "INSERT INTO Phase (Nr, Description, Description1, Description2) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Description, Description1, Description2 FROM Phase"

                                BLLDF.ExecuteSQL(1, sSql)

                            ' RA through RD each copy the Result rows whose Code starts with the
                            ' matching digit (1 to 4). They also copy the MainResult rows tied to
                            ' that digit through System, Code, Group or SubGroup. RA also copies
                            ' the Show column.
                            Case "RA"
                                sSql = "INSERT INTO Result (Show, EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Show, EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost FROM Result "
                                sSql &= "WHERE [Code] Like '1%'"

                                BLLDF.ExecuteSQL(1, sSql)

                                sSql = "INSERT INTO MainResult (Nr, Code, Description, System, Kind, [Group], SubGroup) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Code, Description, System, Kind, [Group], SubGroup FROM MainResult "
                                sSql &= "WHERE ((MainResult.System = 1) OR (MainResult.Code = '1') OR (MainResult.Group = '1') OR (MainResult.SubGroup = '1')) "

                                BLLDF.ExecuteSQL(1, sSql)

                            Case "RB"
                                sSql = "INSERT INTO RESULT (EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost FROM RESULT "
                                sSql &= "WHERE [Code] Like '2%'"
                                BLLDF.ExecuteSQL(1, sSql)

                                sSql = "INSERT INTO MainResult (Code, Description, System, Kind, [Group], SubGroup) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Code, Description, System, Kind, [Group], SubGroup FROM MainResult "
                                sSql &= "WHERE ((MainResult.System = 2) OR (MainResult.Code = '2') OR (MainResult.Group = '2') OR (MainResult.SubGroup = '2')) "
                                BLLDF.ExecuteSQL(1, sSql)

                            Case "RC"
                                sSql = "INSERT INTO RESULT (EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost FROM RESULT "
                                sSql &= "WHERE [Code] Like '3%'"
                                BLLDF.ExecuteSQL(1, sSql)

                                sSql = "INSERT INTO MainResult (Nr, Code, Description, System, Kind, [Group], SubGroup) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Code, Description, System, Kind, [Group], SubGroup FROM MainResult "
                                sSql &= "WHERE ((MainResult.System = 3) OR (MainResult.Code = '3') OR (MainResult.Group = '3') OR (MainResult.SubGroup = '3')) "
                                BLLDF.ExecuteSQL(1, sSql)

                            Case "RD"
                                sSql = "INSERT INTO RESULT (EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT EntryDate, Deadline, DateDone, Title, Responsible, "
                                sSql &= "Requestor, Priority, [Code], Documents, Expenditure, Cost FROM RESULT "
                                sSql &= "WHERE [Code] Like '4%'"
                                BLLDF.ExecuteSQL(1, sSql)

                                sSql = "INSERT INTO MainResult (Nr, Code, Description, System, Kind, [Group], SubGroup) " & "IN '" & sNewDb & "' "
                                sSql &= "SELECT Nr, Code, Description, System, Kind, [Group], SubGroup FROM MainResult "
                                sSql &= "WHERE ((MainResult.System = 4) OR (MainResult.Code = '4') OR (MainResult.Group = '4') OR (MainResult.SubGroup = '4')) "
                                BLLDF.ExecuteSQL(1, sSql)

                        End Select
                    Next


                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Browse button: its text matches list entry 0. It forces the file dialog in OpenExisting1.
    ''' </summary>
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Try
            bOpen = True
            Contmain()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opener used by cmd1_Click and Contmain. The path comes either from the dialog (bOpen True,
    ''' with FileName blanked so the previous choice is not offered again) or from the Path cell of
    ''' the grid's current row. With no current row, the Catch is reached and the result stays
    ''' False.
    ''' </summary>
    Private Function OpenExisting1() As Boolean
        Dim sTemp As String = String.Empty
        Dim sCompany As String
        Dim nSelect As Short = 0
        Dim xFile As System.IO.FileInfo
        Dim nResult As DialogResult

        OpenExisting1 = False
        Try
            Cursor = Cursors.WaitCursor

            If bOpen = True Then
                With openFile
                    .AddExtension = True
                    .Multiselect = False
                    .FileName = ""
                    .Filter = "Microsoft Access Documents (*.mdb)|*.mdb"
                    nResult = .ShowDialog()

                    If nResult = Windows.Forms.DialogResult.OK Then
                        If .CheckFileExists And .CheckPathExists Then
                            xFile = New System.IO.FileInfo(.FileName)

                            sTemp = .FileName
                        End If
                    End If
                End With
            Else
                sTemp = grd.Item("Path", grd.CurrentRow.Index).Value.ToString
            End If

            If sTemp <> "" Then
                OpenExisting1 = OpenDatabase(sTemp, False)

                If frmMain.m_sLogin = "True" Then
                    LoginLoad()

                    frmMain.Text = g_sAppTitle & " - [" & g_sCompanyName & "]"
                End If

                sCompany = sTemp

                ' As in OpenExisting, only a file chosen in the dialog is added to the recent
                ' list.
                If OpenExisting1 = True And bOpen = True Then
                    If CheckEntry(sCompany) Then
                        SwapItems(sCompany)
                    End If
                End If
            Else
                MsgBox(ShowMessage(387), MsgBoxStyle.Information, Text)
            End If

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds arrGrdCol with the two grid columns. ReDim to -1 empties the array first, then each
    ''' ReDim Preserve adds one slot. ColumnFormat is not set here, so ShowData gets that field's
    ''' default.
    ''' </summary>
    Private Sub LoadGridNames()
        On Error Resume Next
        ReDim Preserve arrGrdCol(-1)
        Dim nCount As Integer = 0

        nCount = 0
        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Name"
        arrGrdCol(nCount).ColumnDatafield = "Name"
        arrGrdCol(nCount).ColumnWidth = 120
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
        nCount = nCount + 1

        ReDim Preserve arrGrdCol(nCount)
        arrGrdCol(nCount).ColumnName = "Path"
        arrGrdCol(nCount).ColumnDatafield = "Path"
        arrGrdCol(nCount).ColumnWidth = 270
        arrGrdCol(nCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    ''' <summary>
    ''' Recreates both grid columns from arrGrdCol, then fills the rows. Each column's Name is fixed
    ''' to "Name" or "Path", which OpenExisting1 relies on. Only the header text comes from the
    ''' language file, using the keys grd_col0 and grd_col1, with the column name as fallback.
    ''' </summary>
    Public Sub ShowData()
        Dim sCol As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim dgCol As DataGridViewTextBoxColumn = Nothing
        Dim nCnt As Short

        Try
            Cursor = Cursors.WaitCursor

            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            LoadGridNames()

            For nCnt = 0 To 1
                dgCol = New DataGridViewTextBoxColumn

                With dgCol
                    sTemp = profile.ReadProfileString(Me.Name, "grd_col" & CStr(nCnt), g_sFrmLngFile)
                    If sTemp = "" Then sTemp = arrGrdCol(nCnt).ColumnName

                    .Name = arrGrdCol(nCnt).ColumnName
                    .HeaderText = sTemp
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(nCnt).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(nCnt).ColumnAlignment
                    .Width = arrGrdCol(nCnt).ColumnWidth
                End With

                grd.Columns.Add(dgCol)
            Next nCnt

            ShowData1()

        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Walks Company1 to Company10 in order and adds one row per filled slot to the grid and to
    ''' both lists. The last four characters are cut from the displayed name (for example, a
    ''' trailing ".mdb"). A name shorter than four characters makes Left throw, and the Catch then
    ''' stops the remaining slots. lst and lst1 are not cleared here, so the caller clears them.
    ''' </summary>
    Private Sub ShowData1()
        Dim sTemp As String = String.Empty
        Dim sTemp1 As String = String.Empty
        Dim nCnt As Short
        Dim nRow As Integer

        Try
            If grd.RowCount > 0 Then
                grd.Rows.Clear()
            End If

            For nCnt = 1 To 10

                sTemp = My.Settings.Item("Company" & CStr(nCnt)).ToString.Trim
                sTemp1 = sTemp

                sTemp = F.GetFilename(sTemp)

                If sTemp <> "" Then
                    sTemp = Strings.Left(sTemp, sTemp.Length - 4)

                    lst.Items.Add(sTemp)
                    lst1.Items.Add(sTemp1)

                    Dim rArgs As String() = {sTemp, sTemp1}
                    nRow = grd.Rows.Add(rArgs)

                End If

            Next nCnt

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fits each row's height to its cell contents, leaving the header out.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim nCnt As Integer = 0

        If grd.Rows.Count > 0 Then
            For nCnt = 0 To grd.RowCount - 1
                grd.AutoResizeRow(nCnt, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next nCnt
        End If
    End Sub

    ''' <summary>
    ''' Any cell click makes cmd1 usable. The row that is opened is whichever one is current when
    ''' cmd1 is pressed.
    ''' </summary>
    Private Sub grd_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellClick
        cmd1.Enabled = True
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        Try
            bOpen = False
            Contmain()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared open-and-finish path for the grid and browse actions. Like lst_DoubleClick, it runs
    ''' only three checks. On failure, the form stays open.
    ''' </summary>
    Private Sub Contmain()
        Dim bok As Boolean

        bok = OpenExisting1()

        If bok = True Then
            My.Settings.CompanyName = g_sCompanyName

            Call CheckEmployees()
            Call CheckOpenItem()
            Call CheckParticipant()

            frmMain.CreateInitialEntry()
            frmMain.ShowData(1)
            frmMain.ShowData(2)
            frmMain.ShowData(3)

            If frmMain.MdiChildren.Length <> 0 Then
                frmMain.ActiveMdiChild.Dispose()
            End If

            My.Settings.LastCompany = g_sCompanyCatalog
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Enter opens the current row the same way as a double-click.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                bOpen = False
                Contmain()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
