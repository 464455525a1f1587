' The code turns the selected grid row into an open item, opens a dialog that links a row to open
' items, and prepares the form's combo boxes and defaults on load. CreateOIs reads the row's Nr
' and asks for confirmation when ReturnIfCreatedOI returns True. CreateOI then gathers the detail
' fields and calls AddOpenItem, adds documents if the row asks for them, sets CrOpenItem in
' m_sTable and saves the number. CreateOI relies on sBLMSK, which is set during Load, to tell
' whether a due date was entered.
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing.Image
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    Public Sub CreateOIs()
        Dim bIsCr As Boolean
        Dim lRow As Integer
        Dim sNr As String = String.Empty
        Dim sNum As String

        Try
            Cursor = Cursors.WaitCursor
            ' The row index is saved so the same row gets the number later, even though CreateOI
            ' reads grd.CurrentRow again.
            lRow = grd.CurrentRow.Index
            ' Val keeps only the leading number, so "12abc" becomes "12" and a blank cell becomes
            ' "0".
            sNum = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString).ToString
            bIsCr = ReturnIfCreatedOI(sNum, m_sTable)

            ' If the user answers No, nothing is created, but the grid's "OI Number" cell is still
            ' refreshed below.
            If bIsCr = True Then
                If MsgBox(ShowMessage(403), MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then
                    CreateOI(sNum)
                    MsgBox(ShowMessage(402), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Text)
                End If
            Else
                CreateOI(sNum)
                MsgBox(ShowMessage(402), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Text)
            End If

            sNr = ShowOINum(CLng(sNum))

            grd.Item("OI Number", lRow).Value = sNr

            ' Selecting the whole row puts its cells into SelectedCells before one of them is
            ' picked.
            grd.Rows.Item(lRow).Selected = True
            ' Index 4 needs at least five selected cells; any exception here is reported with the
            ' rest.
            grd.SelectedCells.Item(4).Selected = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        Finally
            ' Runs even after an exception, so the wait cursor is always cleared.
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub CreateOI(ByVal sNr As String)
        Dim sVersion As String = String.Empty
        Dim sDueDate As String = String.Empty
        Dim sPriority As String = String.Empty
        Dim bCreateDocuments As Boolean = False
        Dim sCategory As String = String.Empty
        Dim sPhase As String = String.Empty
        Dim sCreate As String = String.Empty
        Dim sResponsible As String = String.Empty
        Dim sRequestor As String = String.Empty

        Try
            ' For cbo4, cbo3, cbo12 and cbo11, the entry at index 0 counts as no choice and is
            ' sent as an empty string. cbo5 and cbo7 pass any non-blank text through.
            If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                sResponsible = Trim(cbo4.Text)
            Else
                sResponsible = ""
            End If

            If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                sRequestor = Trim(cbo3.Text)
            Else
                sRequestor = ""
            End If

            If Trim(cbo5.Text) <> "" Then
                sPriority = Trim(cbo5.Text)
            Else
                sPriority = ""
            End If

            If Trim(cbo7.Text) <> "" Then
                sVersion = Trim(cbo7.Text)
            Else
                sVersion = ""
            End If


            If Trim(cbo12.Text) <> "" And cbo12.SelectedIndex <> 0 Then
                sPhase = Trim(cbo12.Text)
            Else
                sPhase = ""
            End If

            If Trim(cbo11.Text) <> "" And cbo11.SelectedIndex <> 0 Then
                sCategory = Trim(cbo11.Text)
            Else
                sCategory = ""
            End If

            ' If msk1 still shows the blank mask text saved in Load, no due date is sent.
            If msk1.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    ' The escaped slashes keep the culture's date separator out of the text, and
                    ' the # marks make an Access date literal. If DateTime.Parse cannot read the
                    ' mask text, it throws and nothing is created.
                    sDueDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    ' For any other database type sDueDate stays empty, as if no date were
                    ' entered.
                    sDueDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
            Else
                sDueDate = ""
            End If

            ' A DBNull in the Documents cell throws here, nothing is created, and CreateOIs reports
            ' the error.
            bCreateDocuments = CType(grd.Item("Documents", grd.CurrentRow.Index).Value, Boolean)

            ' The title is trimmed and the rich-text body is passed as RTF markup, not plain text.
            AddOpenItem(Trim(txt0.Text), sResponsible, sPriority, sDueDate, Trim(rtf0.Rtf), sNr, bCreateDocuments, _
                       False, sRequestor, sVersion, sCategory, sPhase)

            If bCreateDocuments = True Then
                ' The raw Nr cell value is passed here, not the parsed sNr.
                AddDocuments(grd.Item("Nr", grd.CurrentRow.Index).Value)
            End If

            ' sNr is numeric text from Val, so it is placed in the WHERE clause without quotes.
            sCreate = "UPDATE [" & m_sTable & "] SET "
            sCreate = sCreate & "[" & m_sTable & "].[CrOpenItem] = '1' "

            sCreate = sCreate & "WHERE (([" & m_sTable & "].[Nr] = " & sNr & ")) "

            BLLDF.ExecuteSQL(1, sCreate)
            ' This runs after the UPDATE. If ShowOINum's text does not convert with CInt, the flag
            ' is already set when the exception reaches CreateOIs.
            saveOINumber(CInt(sNr), CInt(ShowOINum(CLng(sNr))))

        Catch ex As Exception
            ' CreateOIs reports the failure instead of its success message.
            Throw
        End Try

    End Sub

    Public Sub LinkOI()
        Try

            ' An empty grid, or a blank Nr cell, leaves without opening the dialog.
            If Me.grd.Rows.Count = 0 Then
                Exit Sub
            End If

            If grd.Item("Nr", grd.CurrentRow.Index).Value.ToString = "" Then
                Exit Sub
            Else
                frmResultOI.nResultNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value.ToString).ToString
            End If

            ' The dialog is shown modally and disposed afterwards, and bChanged is cleared only if
            ' no exception occurred. The empty Catch swallows any error without a message.
            frmResultOI.ShowDialog()
            frmResultOI.Dispose()

            bChanged = False

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sDefaultValue As String = String.Empty

        ShowToolStripMenuItemss()

        grd1.AllowDrop = True

        ' When EmpNrMain is not positive, sDefaultValue stays empty. cbo1 then falls back to index
        ' 0 and cbo4 is given empty text.
        If frmMain.EmpNrMain > 0 Then
            If bBtnShowCR = False Then
                sDefaultValue = Get4Combo(frmMain.EmpNrMain, 1)
            Else
                sDefaultValue = Get4Combo(sEmpTempCR, 1)
            End If
        End If

        ShowLabels(Me)
        Exp0Language()

        ShowCombo(cbo0, 1)
        ShowCombo(cbo1, 1)
        ShowOtherCombo(cbo2, 1)
        ShowCombo(cbo3, 1)
        ShowCombo(cbo4, 1)
        ShowOtherCombo(cbo5, 2)
        ShowOtherCombo(cbo6, 4)
        ShowCombo(cbo12, 4)
        ShowCombo(cbo9, 4)
        ShowCombo(cbo7, 5, False, "CRTP")
        ShowCombo(cbo10, 5, False)
        ShowCombo(cbo11, 3)
        ShowCombo(cbo8, 3)

        ' The blank mask text is captured once so CreateOI can tell an untouched due-date field
        ' from a filled one.
        sBLMSK = mskBlank.Text

        ' Count - 1 > 0 needs at least two rows, so with a single row no details are shown.
        If Me.grd.Rows.Count - 1 > 0 Then
            ShowDetails(Val(grd.CurrentRow.Index))
        End If

        DisableMainKeys()

        frmMain.cmd22.Enabled = True

        If sDefaultValue <> "" Then
            cbo1.Text = sDefaultValue
        Else
            cbo1.SelectedIndex = 0
        End If

        cbo4.Text = sDefaultValue
        ' Index 1 requires cbo2 to hold at least two entries after ShowOtherCombo fills it.
        cbo2.SelectedIndex = 1

        rtf0.ContextMenuStrip = MenuStrip1
    End Sub

    Private Sub cbo0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.Click, cbo1.Click, cbo2.Click, cbo3.Click, cbo4.Click, cbo5.Click, cbo6.Click, cbo7.Click, cbo8.Click, cbo9.Click, cbo10.Click, cbo11.Click, cbo12.Click
        ' Select(0, 0) puts the caret at the start with nothing highlighted. The GotFocus and
        ' MouseCaptureChanged handlers below do the same; the latter covers cbo0 through cbo10
        ' only.
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.GotFocus, cbo1.GotFocus, cbo2.GotFocus, cbo3.GotFocus, cbo4.GotFocus, cbo5.GotFocus, cbo6.GotFocus, cbo7.GotFocus, cbo8.GotFocus, cbo9.GotFocus, cbo10.GotFocus, cbo11.GotFocus, cbo12.GotFocus
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo0_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.MouseCaptureChanged, cbo1.MouseCaptureChanged, cbo2.MouseCaptureChanged, cbo3.MouseCaptureChanged, cbo4.MouseCaptureChanged, cbo5.MouseCaptureChanged, cbo6.MouseCaptureChanged, cbo7.MouseCaptureChanged, cbo8.MouseCaptureChanged, cbo9.MouseCaptureChanged, cbo10.MouseCaptureChanged
        CType(sender, ComboBox).Select(0, 0)
    End Sub

    Private Sub cbo3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo3.SelectedIndexChanged, cbo4.SelectedIndexChanged, cbo5.SelectedIndexChanged

    End Sub

    Private Sub cbo0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo2.SelectedIndexChanged, cbo6.SelectedIndexChanged, cbo8.SelectedIndexChanged, cbo9.SelectedIndexChanged, cbo10.SelectedIndexChanged
        Try
            ' Focus moves forward to the next tab stop, wrapping at the end, before the data is
            ' refreshed.
            Me.SelectNextControl(ActiveControl, True, True, True, True)

            ' When bShowcombo is False, ShowData reloads. If cbo1 is not at index 0, EmpNrMain
            ' takes Get100Code of its text; a value that does not fit CShort throws and is
            ' silently swallowed.
            If bShowcombo = False Then
                ShowData()

                If CType(cbo1.SelectedIndex, Integer) <> 0 Then
                    frmMain.EmpNrMain = CShort(Get100Code(Trim(cbo1.Text)))
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
