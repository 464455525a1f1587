''' <summary>
''' Provides an options dialog that loads and saves user preferences split between My.Settings
''' (which navigation panes to hide, sorting by priority) and key/value rows in the CTF table read
''' through GetCTF, SaveCTF and BLLDF. On Load the form fills its text boxes and check boxes from
''' both stores, and on Shown it builds the two-column status grid. The OK button writes every
''' section back in a fixed order: settings, the document folders, the four CLine rows, the five
''' status names, the mail settings and the cost flag. It then updates frmMain's navigation buttons
''' from the same check boxes before closing. The grid and AddOIStatus share a row order, so row i
''' of the grid is always saved under the key it was loaded from.
''' </summary>
Public Class frmOptions
#Region "Global Declarations"
#End Region
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim sPath As String = ""
        Dim bOK As Boolean = False

        ' The wait cursor stays on for all the database writes below and is reset only after
        ' Close.
        Cursor = Cursors.WaitCursor

        ' The check boxes chk0, chk1, chk2, chk3 and chk5 each mean "hide this pane", and
        ' ShowNavButtons reads them again further down.
        My.Settings.HMeeting = chk0.Checked
        My.Settings.HOpenItem = chk1.Checked
        My.Settings.HTask = chk2.Checked
        My.Settings.HResult = chk3.Checked
        My.Settings.HTestProcess = chk5.Checked

        My.Settings.SortbyPriority = chk4.Checked

        ' If a folder box is empty, a default under the application path is stored, for example
        ' g_sAppPath & "Result". The Length test runs before Trim, so a box holding only spaces
        ' saves an empty string and not the default.
        sPath = g_sAppPath & "Result"
        If txt4.Text.Length > 0 Then
            bOK = SaveCTF("CRDoc", txt4.Text.Trim)
        Else
            bOK = SaveCTF("CRDoc", sPath.Trim)
        End If

        sPath = g_sAppPath & "Task"
        If txt12.Text.Length > 0 Then
            bOK = SaveCTF("TDoc", txt12.Text.Trim)
        Else
            bOK = SaveCTF("TDoc", sPath.Trim)
        End If

        ' The save order is fixed. EmailSaved closes the form in its Finally block, but Close
        ' returns, so CostControlSave and ShowNavButtons still run afterward on the same controls.
        AddData()
        AddOIStatus()
        EmailSaved()
        CostControlSave()

        ShowNavButtons()

        Me.Close()
        Cursor = Cursors.Default
    End Sub
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ShowData fills the controls before the three assignments below. Those assignments then
        ' force chk2, chk3 and chk5 on and disable grp0, whatever the settings held.
        ShowLabels(Me)
        ShowData()

        EmailLoads()
        CostControlLoads()

        txt0.Focus()

        chk2.Checked = True
        chk3.Checked = True
        chk5.Checked = True
        grp0.Enabled = False
    End Sub
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rewrites the four CLine rows of CTF. For each row n in 1 to 4, it deletes the existing row
    ''' with Code 'CLine' &amp; n, then inserts Code and Text taken from txt0 to txt3 in that order.
    ''' On Error Resume Next lets a failed delete or insert fall through to the next row.
    ''' </summary>
    Private Sub AddData()
        Dim I As Short
        Dim row As Short
        Dim sTmp As String
        Dim sTextId As String = String.Empty
        Dim sPlant As String = String.Empty

        sTmp = String.Empty
        On Error Resume Next
        arrWhere = Nothing
        arrField = Nothing

        For row = 1 To 4
            I = 0
            ReDim arrWhere(I)
            arrWhere(I).Name = "Code"
            ' The Value is a fragment that includes the operator and the quoted literal, for
            ' example " = 'CLine2'" for row 2.
            arrWhere(I).Value = " = 'CLine" & row & "'"
            Call BLLDF.DeleteData(1, "CTF", arrWhere)

            I = 0
            ReDim Preserve arrField(I)
            ' The Code value carries its own single quotes because the field values are string
            ' literals, not parameters.
            arrField(I).Name = "Code" : arrField(I).Value = "'CLine" & row & "'" : arrField(I).Validate = False : arrField(I).bNum = False : arrField(I).Label = Nothing : arrField(I).Textbox = Nothing
            I = I + 1
            ReDim Preserve arrField(I)
            arrField(I).Name = "Text"
            Select Case row
                Case 1 : arrField(I).Value = "'" & F.CheckForQuote(Trim(txt0.Text)) & "'"
                Case 2 : arrField(I).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
                Case 3 : arrField(I).Value = "'" & F.CheckForQuote(Trim(txt2.Text)) & "'"
                Case 4 : arrField(I).Value = "'" & F.CheckForQuote(Trim(txt3.Text)) & "'"
            End Select
            arrField(I).Validate = False : arrField(I).bNum = False : arrField(I).Label = Nothing : arrField(I).Textbox = Nothing

            I = 0
            Call BLLDF.AddData(1, arrField, "CTF")

            ' Both arrays are cleared so that the next pass starts from a single-element arrField
            ' and arrWhere.
            arrField = Nothing
            arrWhere = Nothing
        Next row
    End Sub
    ''' <summary>
    ''' Loads the CLine1 to CLine4 texts into txt0 to txt3 by matching each row's Code, so the row
    ''' order returned by the query does not matter. It also loads the report folder (CRDoc) into
    ''' txt4 and the task folder (TDoc) into txt12. If TDoc has no row, txt12 shows g_sAppPath &amp;
    ''' "Task", while a missing CRDoc leaves txt4 as it was. Any database error ends the first block
    ''' silently, and the settings block still runs.
    ''' </summary>
    Public Sub ShowData()
        Dim I As Integer
        Dim MyDView As DataView = Nothing
        Dim bOK As Boolean = False
        Dim lCount As Integer
        Dim sSelect As String
        Dim sCode As String = String.Empty
        Dim sText As String = String.Empty
        Dim sDescription As String = String.Empty

        lCount = 0
        Dim sCode1 As String = String.Empty

        I = 0
        Try
            Cursor = Cursors.WaitCursor

            sSelect = "SELECT * FROM CTF WHERE ((Code = 'CLine1') OR (Code = 'CLine2') OR (Code = 'CLine3') OR (Code = 'CLine4'))"
            MyDView = BLLDF.ExecuteDataTable(1, sSelect).DefaultView

            If MyDView.Count <> 0 Then
                For lCount = 0 To (MyDView.Count - 1)
                    With MyDView
                        sCode1 = .Item(lCount).Item("Code").ToString
                        Select Case sCode1
                            Case "CLine1" : txt0.Text = .Item(lCount).Item("Text").ToString
                            Case "CLine2" : txt1.Text = .Item(lCount).Item("Text").ToString
                            Case "CLine3" : txt2.Text = .Item(lCount).Item("Text").ToString
                            Case "CLine4" : txt3.Text = .Item(lCount).Item("Text").ToString
                        End Select
                    End With
                Next lCount
            End If
            MyDView = Nothing

            sSelect = "Select * FROM CTF WHERE Code = 'CRDoc'"
            MyDView = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
            If MyDView.Count <> 0 Then
                txt4.Text = MyDView(0).Item("Text").ToString
            End If
            MyDView = Nothing

            sSelect = "Select * FROM CTF WHERE Code = 'TDoc'"
            MyDView = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
            If MyDView.Count <> 0 Then
                txt12.Text = MyDView(0).Item("Text").ToString
            Else
                txt12.Text = g_sAppPath & "Task"
            End If
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

        Try
            ' Each Boolean setting is compared through its ToString text "True". Any other value,
            ' including a failed read, unchecks the box.
            sCode1 = My.Settings.HMeeting.ToString
            If sCode1 = "True" Then
                chk0.Checked = True
            Else
                chk0.Checked = False
            End If

            sCode1 = My.Settings.HOpenItem.ToString
            If sCode1 = "True" Then
                chk1.Checked = True
            Else
                chk1.Checked = False
            End If

            sCode1 = My.Settings.HTask.ToString
            If sCode1 = "True" Then
                chk2.Checked = True
            Else
                chk2.Checked = False
            End If

            sCode1 = My.Settings.HResult.ToString
            If sCode1 = "True" Then
                chk3.Checked = True
            Else
                chk3.Checked = False
            End If

            sCode1 = My.Settings.HTestProcess.ToString
            If sCode1 = "True" Then
                chk5.Checked = True
            Else
                chk5.Checked = False
            End If

            sCode1 = My.Settings.SortbyPriority.ToString
            If sCode1 = "True" Then
                chk4.Checked = True
            Else
                chk4.Checked = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmOptions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ShowDataOpt()
        txt0.Focus()
    End Sub
    ''' <summary>
    ''' A checked box hides and disables its pane. The mapping is not by number: chk2 controls nav5,
    ''' chk3 controls nav2, and chk5 controls nav6. chk4 (sort by priority) has no pane.
    ''' RecalcLayout makes the navigation pane reflow after the visibility changes.
    ''' </summary>
    Private Sub ShowNavButtons()
        Try
            If chk0.Checked = True Then
                frmMain.nav0.Visible = False
                frmMain.nav0.Enabled = False
            Else
                frmMain.nav0.Visible = True
                frmMain.nav0.Enabled = True
            End If

            If chk1.Checked = True Then
                frmMain.nav1.Visible = False
                frmMain.nav1.Enabled = False
            Else
                frmMain.nav1.Visible = True
                frmMain.nav1.Enabled = True
            End If

            If chk2.Checked = True Then
                frmMain.nav5.Visible = False
                frmMain.nav5.Enabled = False
            Else
                frmMain.nav5.Visible = True
                frmMain.nav5.Enabled = True
            End If

            If chk3.Checked = True Then
                frmMain.nav2.Visible = False
                frmMain.nav2.Enabled = False
            Else
                frmMain.nav2.Visible = True
                frmMain.nav2.Enabled = True
            End If

            If chk5.Checked = True Then
                frmMain.nav6.Visible = False
                frmMain.nav6.Enabled = False
            Else
                frmMain.nav6.Visible = True
                frmMain.nav6.Enabled = True
            End If

            frmMain.navPane.RecalcLayout()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the shared arrGrdCol array with two column definitions that ShowDataOpt reads by index
    ''' 0 and 1. ColumnFormat is not set here, so the grid gets whatever that field holds by
    ''' default.
    ''' </summary>
    Private Sub LoadGridNames()
        Dim I As Integer

        On Error Resume Next
        arrGrdCol = Nothing

        I = 0
        ReDim Preserve arrGrdCol(I)
        arrGrdCol(I).ColumnName = "Definition"
        arrGrdCol(I).ColumnDatafield = "Definition"
        arrGrdCol(I).ColumnWidth = 185
        arrGrdCol(I).ColumnAlignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        I = I + 1
        ReDim Preserve arrGrdCol(I)
        arrGrdCol(I).ColumnName = "New Definition"
        arrGrdCol(I).ColumnDatafield = "New Definition"
        arrGrdCol(I).ColumnWidth = 190
        arrGrdCol(I).ColumnAlignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. There are two columns, and each header comes
    ''' from the form's language file under keys grd_col0 and grd_col1, falling back to the fixed
    ''' column name. Then it adds five rows, each pairing a ShowMessage label with the current CTF
    ''' value for Study, Proc, Done, Test and Sent.
    ''' </summary>
    Private Sub ShowDataOpt()
        Dim lCount As Short
        Dim oRow() As String
        Dim I As Short
        Dim sName As String = String.Empty
        Dim sData As String = String.Empty
        Dim column As DataGridViewTextBoxColumn = Nothing
        Dim bCopy As Boolean = False

        lCount = 0
        Try
            LoadGridNames()

            If grd.Columns.Count > 0 Then grd.Columns.Clear()
            If grd.Rows.Count > 0 Then grd.Rows.Clear()

            For I = 0 To 1
                column = New DataGridViewTextBoxColumn
                With column
                    sName = profile.ReadProfileString(Me.Name, "grd_col" & CStr(I), g_sFrmLngFile)
                    If sName = "" Then sName = arrGrdCol(I).ColumnName
                    ' Name is always the fixed ColumnName and only HeaderText is localized, so
                    ' AddOIStatus can address the "New Definition" column by name in any language.
                    .Name = arrGrdCol(I).ColumnName : .HeaderText = sName
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(I).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(I).ColumnAlignment
                    .Width = CInt(arrGrdCol(I).ColumnWidth)
                End With
                grd.Columns.Add(column)
                ' Only the label column is read-only, so users edit the second column only.
                If I = 0 Then grd.Columns(I).ReadOnly = True
            Next I

            ' The order of these five cases must match the row indexes 0 to 4 used in AddOIStatus.
            For lCount = 1 To 5
                Select Case lCount
                    Case 1
                        sName = ShowMessage(474)
                        sData = GetCTF("Study")
                    Case 2
                        sName = ShowMessage(475)
                        sData = GetCTF("Proc")
                    Case 3
                        sName = ShowMessage(476)
                        sData = GetCTF("Done")
                    Case 4
                        sName = ShowMessage(477)
                        sData = GetCTF("Test")
                    Case 5
                        sName = ShowMessage(478)
                        sData = GetCTF("Sent")
                End Select
                oRow = New String() {sName, sData}
                grd.Rows.Add(oRow)
            Next lCount

            GrdRowChange()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves grid rows 0 to 4 of the "New Definition" column under Study, Proc, Done, Test and
    ''' Sent, in that order. If a cell Value is Nothing, ToString raises, and the Catch skips that
    ''' key and every key after it.
    ''' </summary>
    Private Sub AddOIStatus()
        Dim sTmp As String = String.Empty
        Dim bOK As Boolean = False

        Try
        sTmp = Trim(grd.Item("New Definition", 0).Value.ToString)
        bOK = SaveCTF("Study", sTmp)
        sTmp = Trim(grd.Item("New Definition", 1).Value.ToString)
        bOK = SaveCTF("Proc", sTmp)
        sTmp = Trim(grd.Item("New Definition", 2).Value.ToString)
        bOK = SaveCTF("Done", sTmp)
        sTmp = Trim(grd.Item("New Definition", 3).Value.ToString)
        bOK = SaveCTF("Test", sTmp)
        sTmp = Trim(grd.Item("New Definition", 4).Value.ToString)
        bOK = SaveCTF("Sent", sTmp)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resizes each row's height to fit its cell text, ignoring headers, so long status names wrap
    ''' fully visible.
    ''' </summary>
    Private Sub GrdRowChange()
        Dim intR As Integer = 0

        If grd.Rows.Count > 0 Then
            For intR = 0 To grd.RowCount - 1
                grd.AutoResizeRow(intR, DataGridViewAutoSizeRowMode.AllCellsExceptHeader)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Resizes the rows again when the tab page is clicked, since rows laid out while the tab was
    ''' hidden may not have their final height.
    ''' </summary>
    Private Sub tbps1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbps1.Click
        GrdRowChange()
    End Sub

    ''' <summary>
    ''' Shared by both browse buttons. A sender named "cmd2" picks the report folder (txt4, CRDoc),
    ''' and any other sender picks the task folder (txt12, TDoc). The chosen path gets a trailing
    ''' backslash and is saved at once, separately from the OK button.
    ''' </summary>
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd3.Click
        Dim sPath As String = String.Empty
        Dim bOK As Boolean = False
        Dim sMsg As String = String.Empty
        Try
            If sender.name = "cmd2" Then
                sMsg = ShowMessage(392)
            Else
                sMsg = ShowMessage(401)
            End If

            Folder.Description = ShowMessage(1361) & " " & sMsg
            Dim rslt As DialogResult = Folder.ShowDialog()

            If rslt = System.Windows.Forms.DialogResult.OK Then
                sPath = Folder.SelectedPath & "\"
                If sender.name = "cmd2" Then
                    txt4.Text = sPath
                    bOK = SaveCTF("CRDoc", txt4.Text.Trim)
                Else
                    txt12.Text = sPath
                    bOK = SaveCTF("TDoc", txt12.Text.Trim)
                End If
            End If
            Return
        Catch ex As Exception
            Return
        Finally
            ' The Finally block runs on both Return paths, so Folder is disposed after every call.
            Folder.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Copies the stored mail values into the mail controls. txt9 receives MailF, txt11 receives
    ''' MCCto, txt10 receives GTo and txt7 receives GPort. When NPSet is "True", it also fills the
    ''' user and password boxes and enables them with their labels.
    ''' </summary>
    Private Sub EmailLoads()
        Dim sText As String = String.Empty
        Dim ToolTip1 As New ToolTip()

        sText = GetCTF("MailH")
        sText = GetCTF("MailF")
        txt9.Text = sText
        sText = GetCTF("MCCto") : txt11.Text = sText
        sText = GetCTF("GTo") : txt10.Text = sText

        sText = GetCTF("GServName")
        sText = GetCTF("GPort")
        txt7.Text = sText

        sText = GetCTF("NPSet")
        If sText = "True" Then
            chk6.Checked = True
            txt5.Enabled = True
            txt8.Enabled = True
            lbl5.Enabled = True
            lbl9.Enabled = True

            sText = GetCTF("GUser")
            txt8.Text = sText

            sText = GetCTF("GPass")
            txt5.Text = sText
        Else
            chk6.Checked = False
            txt8.Enabled = False
            txt5.Enabled = False
            lbl5.Enabled = False
            lbl9.Enabled = False
        End If

        ' The value selects one of opt2 to opt5. Any other text leaves the option buttons as they
        ' were.
        sText = GetCTF("MSet", "5")
        Select Case sText

            Case "2"
                opt2.Checked = True
            Case "3"
                opt3.Checked = True
            Case "4"
                opt4.Checked = True
            Case "5"
                opt5.Checked = True
        End Select

        ToolTip1.SetToolTip(Me.txt11, ShowMessage(434))

    End Sub

    ''' <summary>
    ''' Mirrors the enable and disable rule used by EmailLoads for the user, password and label
    ''' controls, so toggling the box keeps them in step.
    ''' </summary>
    Private Sub chk6_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk6.CheckedChanged
        Try
            If chk6.Checked = True Then
                txt5.Enabled = True
                txt8.Enabled = True
                lbl5.Enabled = True
                lbl9.Enabled = True
            Else
                txt5.Enabled = False
                txt8.Enabled = False
                lbl5.Enabled = False
                lbl9.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the mail controls back under the same CTF keys. The user and password are saved only
    ''' when chk6 is checked, and NPSet records "True" or "False" to match. The Finally block closes
    ''' the form even if a save throws.
    ''' </summary>
    Private Sub EmailSaved()
        Dim sText As String = String.Empty
        Dim bOK As Boolean = False
        Try
            sText = txt10.Text.Trim
            bOK = SaveCTF("MailH", sText)
            sText = txt9.Text.Trim
            bOK = SaveCTF("MailF", sText)
            sText = txt11.Text.Trim
            bOK = SaveCTF("MCCto", sText)
            sText = txt10.Text.Trim
            bOK = SaveCTF("GTo", sText)

            sText = txt7.Text.Trim
            bOK = SaveCTF("GPort", sText)

            If chk6.Checked = True Then
                bOK = SaveCTF("NPSet", "True")
                sText = txt8.Text.Trim
                bOK = SaveCTF("GUser", sText)
                sText = txt5.Text.Trim
                bOK = SaveCTF("GPass", sText)
            Else
                bOK = SaveCTF("NPSet", "False")
            End If

            ' The first checked option among opt2 to opt5 decides the MSet value, for example "3"
            ' when opt3 is checked.
            If opt2.Checked Then
                sText = "2"
            ElseIf opt3.Checked Then
                sText = "3"
            ElseIf opt4.Checked Then
                sText = "4"
            ElseIf opt5.Checked Then
                sText = "5"
            End If
            bOK = SaveCTF("MSet", sText)
        Catch ex As Exception
        Finally
            Close()
        End Try
    End Sub
    ''' <summary>
    ''' The cost check box is checked only when the stored Cost text is exactly "True".
    ''' </summary>
    Private Sub CostControlLoads()
        Dim sText As String = String.Empty

        Try
            sText = GetCTF("Cost")
            If sText = "True" Then
                chk7.Checked = True
            Else
                chk7.Checked = False
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Stores the cost flag as the text "True" or "False", which is the same form that
    ''' CostControlLoads compares against.
    ''' </summary>
    Private Sub CostControlSave()
        Dim bOK As Boolean = False

        Try
            If chk7.Checked = True Then
                bOK = SaveCTF("Cost", "True")
            Else
                bOK = SaveCTF("Cost", "False")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' F4 in either folder box opens the matching folder browser. The value from F.Right on the
    ''' box's name is matched against 2 and 4. Passing cmd3 as the sender makes cmd2_Click take its
    ''' task-folder branch for txt12, and passing cmd2 makes it take the report-folder branch for
    ''' txt4.
    ''' </summary>
    Private Sub txt12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt12.KeyDown, txt4.KeyDown
        Dim I As Short

        Try
            If e.KeyCode = Keys.F4 Then
                I = F.Right(CType(sender, TextBox).Name, 1)
                Select Case I
                    Case 2 : cmd2_Click(cmd3, Nothing)
                    Case 4 : cmd2_Click(cmd2, Nothing)
                End Select
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
