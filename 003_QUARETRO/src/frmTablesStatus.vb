' Edits or adds one row of the StatusDefinition table. ShowData loads the row whose Nr equals
' m_nNr into txt0–txt2. The Save button (cmd1) runs SaveData, which fills the shared arrField and
' arrWhere arrays. It updates the row when txt0 holds a number and adds a new one otherwise, then
' refreshes frmTables' grid and reselects a row there.
Option Strict Off
Option Explicit On
Imports inntactDeclares.innGlobal
Imports fenmeTia.innGlobal
Public Class frmTablesStatus

    ''' <summary>
    ''' When 6, a successful update leaves frmTables' cmd3 and cmd4 enabled states untouched.
    ''' </summary>
    Public nWhat As Short
    ''' <summary>
    ''' Grid row index in frmTables that is reselected after a successful update.
    ''' </summary>
    Public m_nRow As Integer
    ''' <summary>
    ''' Key that CreateSQL filters on when ShowData loads a row.
    ''' </summary>
    Public m_nNr As Integer
    Private m_sTable As String = "StatusDefinition"
    Public m_sText As String
    Public m_sBtnNameEdit As String
    Public bAdd As Boolean
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Me.Close()
    End Sub

    Private Sub frmTablesEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)

            Me.Text = m_sText

            Me.txt1.Focus()
            ' Save stays disabled until txt1 has text; see txt1_TextChanged.
            Me.cmd1.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SaveData()
        Dim i As Integer
        Dim sSQL As String
        Dim sMessage As String
        Dim bAllFilled As Boolean
        Dim nRow As Integer = 0
        Dim m_bcheckquote As Boolean
        ' Errors do not raise here; the add branch clears Err and then checks Err.Number itself.
        On Error Resume Next
        nRow = m_nRow
        'Set arrfields
        Erase arrField
        i = 0
        ReDim Preserve arrField(i)
        arrField(i).Name = "Description"
        ' Value is a ready-made SQL string literal, with the trimmed text passed through
        ' F.CheckForQuote and wrapped in single quotes.
        arrField(i).Value = "'" & F.CheckForQuote(Trim(txt1.Text)) & "'"
        arrField(i).Validate = True
        arrField(i).bNum = False
        arrField(i).Label = lbl2
        arrField(i).Textbox = txt1
        i = i + 1
        ReDim Preserve arrField(i)
        arrField(i).Name = "Description2"
        'replace value with blank if entered null
        Dim desc2 As String
        desc2 = Trim(txt2.Text)
        If desc2 <> "" Then desc2 = txt2.Text Else desc2 = " "
        arrField(i).Value = "'" & F.CheckForQuote(Trim(desc2)) & "'"
        ' Description2 is never validated, so only Description can make a save fail validation.
        arrField(i).Validate = False
        arrField(i).bNum = False
        arrField(i).Label = lbl2
        arrField(i).Textbox = txt2

        ' Reset so arrWhere is built from index 0.
        i = 0

        'Set arrWhere
        If txt0.Text <> "" Then
            ' A non-empty txt0 means an existing row, so the row is updated where Nr matches; for
            ' example, txt0 " 12" gives the condition " = 12".
            ReDim Preserve arrWhere(i)
            arrWhere(i).Name = "Nr"
            arrWhere(i).Value = " = " & CInt(Val(Trim(txt0.Text)))
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(txt0.Text))) & ")) "

            If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
                frmTables.ShowDataStatus()

                ' After the refresh, a single row is selected directly; otherwise the caller's
                ' saved row index is reselected.
                If frmTables.m_dvTemp.Count = 1 Then
                    frmTables.grd.Rows(0).Selected = True
                Else
                    frmTables.grd.ClearSelection()
                    frmTables.grd.Rows(nRow).Selected = True
                End If
                If nWhat <> 6 Then
                    frmTables.cmd3.Enabled = (frmTables.grd.RowCount > 0)
                    frmTables.cmd4.Enabled = (frmTables.grd.RowCount > 0)
                End If
                Me.Close()
            Else
                bAllFilled = False
                ' All labels go back to black first so red marks only the current failures.
                For i = 0 To UBound(arrField)
                    arrField(i).Label.ForeColor = Color.Black
                Next i
                For i = 0 To UBound(arrField)
                    If arrField(i).Err Then
                        ' Err value 2 appends message 191 to message 192.
                        If arrField(i).Err = 2 Then m_bcheckquote = True
                        arrField(i).Label.ForeColor = Color.Red
                        ' bAllFilled starts False, so focus goes only to the first failing field.
                        If Not bAllFilled Then arrField(i).Textbox.focus()

                        bAllFilled = True
                    End If
                Next i
                If bAllFilled Then
                    If m_bcheckquote Then
                        sMessage = ShowMessage(192) & ShowMessage(191)
                    Else
                        sMessage = ShowMessage(192)
                    End If
                    MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Else
            ' Empty txt0 means a new record, added without a where clause.
            Err.Clear()
            BLLDF.AddData(1, arrField, m_sTable)
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
                Erase arrField
                Exit Sub
            End If
            frmTables.ShowDataStatus()

            If frmTables.m_dvTemp.Count = 1 Then
                frmTables.grd.Rows(0).Selected = True
            Else
                frmTables.grd.ClearSelection()
                ' Selects the last grid row after the refresh.
                frmTables.grd.Rows(frmTables.grd.RowCount - 1).Selected = True
            End If

            ' Fields are cleared and Save disabled so another record can be entered without
            ' reopening the form.
            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            Me.cmd1.Enabled = False
        End If
        ' The shared arrays are emptied so the next save starts fresh.
        Erase arrField
        Erase arrWhere
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            Call SaveData()
            Me.txt1.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both boxes trigger this, but only txt1 decides whether Save is enabled.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged, txt2.TextChanged
        Try
            Me.cmd1.Enabled = (Me.txt1.Text <> "")
        Catch ex As Exception

        End Try
    End Sub
    Private Function CreateSQL() As String
        Dim sSQL As String = String.Empty
        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            ' For m_nNr 5 the query ends with "WHERE (Nr = 5) ORDER By Nr;".
            sSQL = sSQL & "WHERE (Nr = " & m_nNr & ") "
            sSQL &= "ORDER By Nr;"
        Catch ex As Exception

        End Try
        Return (sSQL)
    End Function
    Public Sub ShowData()
        Dim sSQL As String
        Dim dvTemp As DataView = Nothing

        Try
            sSQL = CreateSQL()
            dvTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ' Only the first matching row is shown; with no match the text boxes keep their
            ' current values.
            If dvTemp.Count Then
                Me.txt0.Text = dvTemp.Item(0)("Nr").ToString
                Me.txt1.Text = dvTemp.Item(0)("Description").ToString
                Me.txt2.Text = dvTemp.Item(0)("Description2").ToString
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
