' Edits and adds rows of the PerformanceTypeS table. Showdata reads the row whose Nr equals m_nNr
' and ShowRecord puts it into the text boxes and check box. Any edit enables the save button cmd1.
' SaveData turns the inputs into the shared arrField list and then updates the row if txt0 holds a
' number, or adds a new one if txt0 is empty. After a successful save it refreshes frmTables and
' selects a row there. Set m_nNr and call Showdata before editing an existing row, and set m_nRow
' so the same grid row can be reselected after the update.
Imports inntactDeclares
Imports System.Globalization

Public Class frmPerformanceTypeDetails
    'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC6CA-0E20-4FF9-8DBB-67FE92C5EAC7"'
    Public nWhat As Short
    'UPGRADE_NOTE: DefLng A-Z statement was removed. Variables were explicitly declared as type Long. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC6CA-0E20-4FF9-8DBB-67FE92C5EAC7"'
    Public m_nRow As Integer
    ''' <summary>
    ''' Nr key of the row that Showdata loads.
    ''' </summary>
    Public m_nNr As Integer
    ''' <summary>
    ''' Table name, placed inside square brackets in every SQL string built here.
    ''' </summary>
    Private m_sTable As String = "PerformanceTypeS"

    Public m_sText As String
    Public m_sBtnNameEdit As String


    Public bAdd As Boolean

    ''' <summary>
    ''' Fills arrField with one entry per column (name, SQL-ready value, validate flag, label and
    ''' text box). It then calls either BLLDF.UpdateDataWithValidation or BLLDF.AddData, and on
    ''' failure marks the fields that carry an error.
    ''' </summary>
    Private Sub SaveData()
        Dim sSQL As String
        Dim sMessages As String
        'UPGRADE_NOTE: err was upgraded to err_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim err_Renamed As Boolean
        Dim bOK As Boolean
        'UPGRADE_NOTE: i was upgraded to i_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim i_Renamed As Short
        Dim nI As Integer = 0
        Dim dAmount As Decimal

        Dim sKey As String = String.Empty

        ' A statement that raises an error is skipped and execution goes on with the next one, so
        ' a failed conversion does not end the save.
        On Error Resume Next

        ' The row index is copied before frmTables is refreshed, because the refresh rebuilds the
        ' grid.
        nI = m_nRow

        ' ReDim to -1 empties the shared array, so no field from an earlier save is left over.
        ReDim arrField(-1)
        i_Renamed = 0
        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Nr"
        ' Nr is trimmed and converted to an integer and back, so " 12 " is stored as "12". It is
        ' the only entry marked AutoInc.
        arrField(i_Renamed).Value = CStr(CInt(Trim(txt0.Text)))
        arrField(i_Renamed).Validate = True
        arrField(i_Renamed).AutoInc = True
        arrField(i_Renamed).bNum = True
        arrField(i_Renamed).Label = lbl0
        arrField(i_Renamed).Textbox = txt0
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Code"
        ' String values are wrapped in single quotes after F.CheckForQuote, so Value already holds
        ' a literal that can go straight into SQL text.
        arrField(i_Renamed).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
        arrField(i_Renamed).Validate = True
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl1
        arrField(i_Renamed).Textbox = txt1
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Description"
        arrField(i_Renamed).Value = "'" & F.CheckForQuote(Trim(txt2.Text)) & "'"
        arrField(i_Renamed).Validate = True
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Unit"
        arrField(i_Renamed).Value = "'" & F.CheckForQuote(Trim(txt5.Text)) & "'"
        ' Only Nr, Code and Description have Validate set to True. The remaining columns, starting
        ' with Unit, are not validated.
        arrField(i_Renamed).Validate = False
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Income"
        arrField(i_Renamed).Value = "'" & F.CheckForQuote(Trim(txt3.Text)) & "'"
        arrField(i_Renamed).Validate = False
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "VatCode"
        arrField(i_Renamed).Value = "'" & F.CheckForQuote(Trim(txt4.Text)) & "'"
        arrField(i_Renamed).Validate = False
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "Expense"
        ' Expense is stored as "1" or "0". ShowRecord maps only these two strings back to the
        ' check box.
        If chk0.Checked = True Then
            arrField(i_Renamed).Value = "1"
        Else
            arrField(i_Renamed).Value = "0"
        End If
        arrField(i_Renamed).Validate = False
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        i_Renamed = i_Renamed + 1

        ReDim Preserve arrField(i_Renamed)
        arrField(i_Renamed).Name = "AmountPerUnit"
        ' The amount is parsed with the invariant culture and allows only a leading sign and a
        ' decimal point. "12.50" is stored as "12.50", because Decimal keeps its scale. "12,50" or
        ' "1,000" fail to parse and are stored as "0.00".
        If txt6.Text <> "" AndAlso Decimal.TryParse(Trim(txt6.Text), NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, dAmount) Then
            arrField(i_Renamed).Value = dAmount.ToString(CultureInfo.InvariantCulture)
        Else
            arrField(i_Renamed).Value = "0.00"
        End If
        arrField(i_Renamed).Validate = False
        arrField(i_Renamed).bNum = False
        arrField(i_Renamed).Label = lbl2
        arrField(i_Renamed).Textbox = txt2
        ' i_Renamed is reset to 0 and reused as the index into arrWhere.
        i_Renamed = 0
        ' A non-empty Nr means an existing row, so the update path runs. An empty Nr takes the add
        ' path instead.
        If txt0.Text <> "" Then
            ReDim Preserve arrWhere(i_Renamed)
            arrWhere(i_Renamed).Name = "Nr"
            ' Val reads the leading digits, so "12abc" gives the condition " = 12".
            arrWhere(i_Renamed).Value = " = " & CStr(CInt(Val(Trim(txt0.Text))))

            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE ((["
            sSQL = sSQL & m_sTable & "].[Nr]="
            sSQL = sSQL & CStr(CInt(Val(Trim(txt0.Text))))
            sSQL = sSQL & ")) "
            bOK = BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL)

            If bOK Then
                frmTables.ShowPerformanceT()
                ' If the refreshed view holds a single row, row 0 is selected. Otherwise the old
                ' selection is cleared and the remembered index nI is selected.
                If frmTables.m_dvTemp.Count = 1 Then
                    frmTables.grd.Rows(0).Selected = True
                Else
                    frmTables.grd.ClearSelection()
                    frmTables.grd.Rows(nI).Selected = True
                End If
                If nWhat <> 7 Then
                    frmTables.cmd3.Enabled = (frmTables.grd.RowCount > 0)
                    frmTables.cmd4.Enabled = (frmTables.grd.RowCount > 0)
                End If
                'UPGRADE_NOTE: Unload was upgraded to System.Windows.Forms.Form.Close. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                Close()

            Else
                err_Renamed = False
                ' Every label is first reset to black. Each field flagged with Err turns red, and
                ' only the first flagged text box gets the focus.
                For i_Renamed = 0 To UBound(arrField)
                    arrField(i_Renamed).Label.ForeColor = Color.Black
                    If arrField(i_Renamed).Err Then
                        ' Err equal to 2 sets bOK, which selects the longer message made of 192
                        ' followed by 191.
                        If arrField(i_Renamed).Err = 2 Then
                            bOK = True
                        End If
                        arrField(i_Renamed).Label.ForeColor = Color.Red
                        If Not err_Renamed Then
                            arrField(i_Renamed).Textbox.focus()
                        End If
                        err_Renamed = True
                    End If
                Next i_Renamed
                ' fehlender Defaultwert
                If err_Renamed Then
                    If bOK Then
                        sMessages = ShowMessage(192) & ShowMessage(191)
                    Else
                        'Dies gilt für die Standardbelegung,
                        'die ausserdem kein Hinweis erhält!
                        sMessages = ShowMessage(192)
                    End If

                    MsgBox(sMessages, MsgBoxStyle.Exclamation, Text)
                End If

            End If
        Else
            ' The new row is expected to be the last one in the grid, so that row is selected. The
            ' form is then cleared and save is disabled, ready for the next entry.
            bOK = BLLDF.AddData(1, arrField, m_sTable)
            If bOK Then
                frmTables.ShowPerformanceT()

                If frmTables.m_dvTemp.Count = 1 Then
                    frmTables.grd.Rows(0).Selected = True
                Else
                    frmTables.grd.ClearSelection()
                    frmTables.grd.Rows(frmTables.grd.RowCount - 1).Selected = True
                End If
                ClearData()
                cmd1.Enabled = False
            Else
                MsgBox(ShowMessage(192), MsgBoxStyle.Exclamation, Text)
            End If
        End If

        ' Both shared arrays are emptied after either path so they hold no stale entries.
        ReDim arrField(-1)
        ReDim arrWhere(-1)

    End Sub


    ''' <summary>
    ''' Exceptions from SaveData are caught and ignored. Focus goes back to the Code box afterwards.
    ''' </summary>
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        'Sicherung der Eingaben auf der Query
        Try
            SaveData()
            txt1.Focus()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes the form without saving, so any unsaved input is dropped.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        'Rückgängig machen der Eingaben auf der Query
        On Error Resume Next
        'UPGRADE_NOTE: Unload was upgraded to System.Windows.Forms.Form.Close. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Close()

    End Sub

    ''' <summary>
    ''' ShowLabels runs on this form before the focus moves to the Code box.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ShowLabels(Me)
        txt1.Focus()

    End Sub

    ''' <summary>
    ''' Each text assignment fires txt_TextChanged, which enables cmd1, so callers that need save
    ''' disabled must set cmd1.Enabled afterwards.
    ''' </summary>
    Private Sub ClearData()
        Try
            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            txt3.Text = ""
            txt4.Text = ""
            txt5.Text = ""
            txt6.Text = ""
            chk0.Checked = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the row with Nr equal to m_nNr, and shows it only if the query returns at least one
    ''' row. Code is then locked and save is disabled again, because ClearData and ShowRecord fire
    ''' TextChanged, which enables cmd1.
    ''' </summary>
    Public Sub Showdata()
        Dim dv As DataView
        Dim sSQL As String


        Try
            ClearData()
            sSQL = "SELECT "
            sSQL = sSQL & "[" & m_sTable & "].* FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]="
            sSQL = sSQL & CStr(m_nNr)
            sSQL = sSQL & ")) "
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dv.Count > 0 Then
                ShowRecord(dv.Item(0))
            End If
            txt1.Enabled = False
            cmd1.Enabled = False

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' obj is accessed late-bound by column name, and a column that cannot be read is skipped. An
    ''' Expense value other than "0" or "1" leaves the check box as it was, which is unchecked after
    ''' ClearData.
    ''' </summary>
    Private Sub ShowRecord(ByVal obj As Object)
        On Error Resume Next
        txt0.Text = obj.Item("Nr").ToString
        txt1.Text = obj.Item("Code").ToString
        txt2.Text = obj.Item("Description").ToString
        txt3.Text = obj.Item("Income").ToString
        txt4.Text = obj.Item("VatCode").ToString
        txt5.Text = obj.Item("Unit").ToString
        txt6.Text = obj.Item("AmountPerUnit").ToString
        If obj.Item("Expense").ToString = "0" Then
            chk0.Checked = False
        ElseIf obj.Item("Expense").ToString = "1" Then
            chk0.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Any change to one of the seven text boxes enables save, including changes made by code in
    ''' ClearData and ShowRecord.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged, txt5.TextChanged, txt4.TextChanged, txt3.TextChanged, txt6.TextChanged, txt0.TextChanged
        On Error Resume Next
        cmd1.Enabled = True

    End Sub

    ''' <summary>
    ''' A change on any of the three option buttons enables save.
    ''' </summary>
    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged
        On Error Resume Next
        cmd1.Enabled = True

    End Sub

    Private Sub lkp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click

        Dim aName As String
        Dim s, sKey As String

        s = String.Empty
        sKey = String.Empty

        aName = CType(sender, Button).Name

        Select Case aName

            Case "lkp0"

            Case "lkp1"

        End Select

    End Sub


    ''' <summary>
    ''' Toggling the Expense check box enables save, just as a text change does.
    ''' </summary>
    Private Sub chk0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk0.CheckedChanged

        On Error Resume Next
        cmd1.Enabled = True

    End Sub

End Class
