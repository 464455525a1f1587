' Gathers the test-process editor's combo boxes, masked date boxes, text boxes and rich-text memos
' into the shared arrField list of column/value pairs, with each value already written as SQL
' literal text, and saves them to the table named by m_sTable. Whether the grid's current row has
' an Nr decides the path: an existing row is updated through BLLDF.UpdateDataWithValidation keyed
' on that Nr, and otherwise BLLDF.AddData inserts a new one. After a successful update the grid
' row is rewritten from the controls, and after a failed one the flagged fields are highlighted.
' arrField and arrWhere are form-level arrays that SaveData empties when it finishes.
Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

#Region " SaveData "

    ''' <summary>
    ''' bShow only controls the confirmation box after a successful update; error and validation
    ''' messages appear either way.
    ''' </summary>
    Sub SaveData(ByVal bShow As Boolean)
        Dim sMsg As String
        Dim sSQL As String
        Dim sDate As String = String.Empty
        Dim sStr As String = String.Empty

        Try
            Dim j As Integer
            Dim Ind As Integer
            Dim bValue As Boolean = False
            Dim Err As Boolean

            ' The integer expression counts as True when it is non-zero, so any row count other
            ' than one takes the current row's index, and exactly one row uses row 0.
            If grd.RowCount - 1 Then Ind = grd.CurrentRow.Index Else Ind = 0

            ' Cleared so that the ReDim Preserve calls below grow a fresh array from one element
            ' instead of keeping entries from an earlier save.
            arrField = Nothing

            ' Each entry follows the same pattern: grow the array by one, then set the column
            ' Name, a Value already formatted for SQL, and the Label and Textbox that the failure
            ' branch colors and focuses.
            j = 0
            ReDim Preserve arrField(j)
            arrField(j).Name = "PResponsible"
            ' SelectedIndex 0 is treated as the empty choice, so it and blank text both store 0;
            ' otherwise Val turns the looked-up code into a number, e.g. "42" gives 42 and
            ' non-numeric text gives 0.
            If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                sStr = Get100Code(Trim(cbo3.Text))
                arrField(j).Value = Val(Trim(sStr))
            Else : arrField(j).Value = 0
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl1
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TResponsible"
            ' A row without an Nr is new, so its tester comes from cbo1, or from frmMain.EmpNrMain
            ' when nothing is chosen; an existing row takes cbo4 instead and stores 0 when that is
            ' empty.
            If IsNothing(grd("Nr", Ind).Value) Then
                If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                    sStr = Get100Code(Trim(cbo1.Text))
                Else
                    sStr = frmMain.EmpNrMain
                End If
                arrField(j).Value = Val(Trim(sStr))
            Else
                If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                    sStr = Get100Code(Trim(cbo4.Text))
                    arrField(j).Value = Val(Trim(sStr))
                Else
                    arrField(j).Value = 0
                End If
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TStatus2"
            If Trim(cbo5.Text) <> "" Then
                sStr = Get100Code(Trim(cbo5.Text))
                ' Text columns are wrapped in single quotes after CheckForQuote, so an empty
                ' status is saved as the literal '' rather than NULL.
                arrField(j).Value = "'" & F.CheckForQuote(Trim(sStr)) & "'"
            Else
                arrField(j).Value = "''"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "Code"
            ' nCTCode is used whenever it is non-empty; nTCode is only the fallback.
            If nCTCode = "" Then
                arrField(j).Value = "'" & nTCode & "'"
            Else
                arrField(j).Value = "'" & nCTCode & "'"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "PDueDate"
            ' A mask equal to sBLMSK means nothing was typed, and the field stores NULL.
            ' DateTime.Parse throws on incomplete or invalid text, which ends the save in the
            ' Catch below. The backslash in MM\/dd\/yyyy keeps a literal slash whatever the
            ' culture's date separator is, giving the #month/day/year# form Access reads, while
            ' SQL Server gets a CONVERT over g_sDateFormat.
            If msk0.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk0.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk0.Text))), g_sDateFormat) & "')"
                End If
                arrField(j).Value = sDate
            Else
                arrField(j).Value = "NULL"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "PDateDone"
            ' The remaining three date fields repeat the PDueDate rule, for msk1, msk2 and msk3 in
            ' turn.
            If msk1.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk1.Text))), g_sDateFormat) & "')"
                End If
                arrField(j).Value = sDate
            Else
                arrField(j).Value = "NULL"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TDueDate"
            If msk2.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
                arrField(j).Value = sDate
            Else
                arrField(j).Value = "NULL"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TDateDone"
            If msk3.Text <> sBLMSK Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk3.Text))), "MM\/dd\/yyyy") & "#"
                ElseIf g_nDatabaseType = DatabaseType.SQLServer2000 Then
                    sDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk3.Text))), g_sDateFormat) & "')"
                End If
                arrField(j).Value = sDate
            Else
                arrField(j).Value = "NULL"
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "PExpenditure"
            ' Val reads the leading number and stops at the first character it can't use, so
            ' "12.5" gives 12.5, "12abc" gives 12 and an empty box gives 0; it always expects a
            ' period as the decimal separator.
            arrField(j).Value = Val(F.CheckForQuote(Trim(txt1.Text)))
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl1
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TExpenditure"
            arrField(j).Value = Val(F.CheckForQuote(Trim(txt2.Text)))
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl1
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "PMemo"
            ' The Rtf property is saved, so the column receives the full rich-text markup and not
            ' just the visible text.
            arrField(j).Value = "'" & F.CheckForQuote(Trim(rtf0.Rtf)) & "'"
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl1
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "TMemo"
            arrField(j).Value = "'" & F.CheckForQuote(Trim(rtf1.Rtf)) & "'"
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl1
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "Version"
            ' Unlike the other combos, this test is against -1, so the first list item counts as a
            ' real selection and only having no selection at all saves an empty string.
            If Trim(cbo7.Text) <> "" And cbo7.SelectedIndex <> -1 Then
                sStr = Get100Code(Trim(cbo7.Text))
                sStr = Trim(sStr)
            Else
                sStr = ""
            End If
            arrField(j).Value = "'" & F.CheckForQuote(Trim(sStr)) & "'"
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "Category"
            If Trim(cbo11.Text) <> "" And cbo11.SelectedIndex <> 0 Then
                sStr = Get100Code(Trim(cbo11.Text))
                arrField(j).Value = Val(Trim(sStr))
            Else
                arrField(j).Value = 0
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            j = j + 1
            ReDim Preserve arrField(j)
            arrField(j).Name = "Phase"
            If Trim(cbo12.Text) <> "" And cbo12.SelectedIndex <> 0 Then
                sStr = Get100Code(Trim(cbo12.Text))
                arrField(j).Value = Val(Trim(sStr))
            Else
                arrField(j).Value = 0
            End If
            arrField(j).Validate = False
            arrField(j).bNum = False
            arrField(j).Label = lbl2
            arrField(j).Textbox = txt0

            ' j is reused as the index into arrWhere, which gets a single Nr condition.
            j = 0

            If Not IsNothing(grd("Nr", Ind).Value) Then
                If grd("Nr", Ind).Value.ToString <> "" Then
                    ReDim Preserve arrWhere(j)
                    arrWhere(j).Name = "Nr"
                    ' The condition text carries its own operator, e.g. an Nr of "7" becomes " =
                    ' 7"; the SELECT below picks out the same row.
                    arrWhere(j).Value = " = " & CInt(Val(Trim(grd("Nr", Ind).Value.ToString)))
                    sSQL = "SELECT "
                    sSQL = sSQL & "* "
                    sSQL = sSQL & "FROM [" & m_sTable & "] "
                    sSQL = sSQL & "WHERE (([" & m_sTable & "].[Nr]=" & CInt(Val(Trim(grd("Nr", Ind).Value.ToString))) & "))"

                    ' A True result leads to the success path; on False, each entry's Err flag is
                    ' read to decide what to highlight.
                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sSQL) Then
                        If bShow = True Then
                            sMsg = ShowMessage(385)
                            MsgBox(sMsg, MsgBoxStyle.Information, Text)
                        End If

                        ' The grid row is rewritten from the same controls so it shows the saved
                        ' values without a reload; the displayed tester always comes from cbo4.
                        If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                            grd("PResponsible", Ind).Value = cbo3.Text
                            sStr = Get100Code(Trim(cbo3.Text))
                            If sStr <> "" Then grd("PResponsibleNr", Ind).Value = Trim(sStr) Else grd("PResponsibleNr", Ind).Value = ""
                        Else
                            grd("PResponsible", Ind).Value = ""
                            grd("PResponsibleNr", Ind).Value = ""
                        End If

                        If Trim(cbo4.Text) <> "" And cbo4.SelectedIndex <> 0 Then
                            grd("TResponsible", Ind).Value = cbo4.Text
                            sStr = Get100Code(Trim(cbo4.Text))
                            If sStr <> "" Then grd("TResponsibleNr", Ind).Value = Trim(sStr) Else grd("TResponsibleNr", Ind).Value = ""
                        Else
                            grd("TResponsible", Ind).Value = ""
                            grd("TResponsibleNr", Ind).Value = ""
                        End If

                        grd("Test Status", Ind).Value = cbo5.Text

                        ' Date columns are addressed by position (6, 8, 11 and 13), so reordering
                        ' the grid's columns would put these values in other cells.
                        If msk0.Text <> sBLMSK Then grd(6, Ind).Value = msk0.Text Else grd(6, Ind).Value = ""

                        If msk1.Text <> sBLMSK Then grd(8, Ind).Value = msk1.Text Else grd(8, Ind).Value = ""

                        If msk2.Text <> sBLMSK Then grd(11, Ind).Value = msk2.Text Else grd(11, Ind).Value = ""

                        If msk3.Text <> sBLMSK Then grd(13, Ind).Value = msk3.Text Else grd(13, Ind).Value = ""

                        ' Clearing bChanged marks the form as matching what was just saved.
                        bChanged = False
                    Else
                        ' Err is a local flag here, shadowing Visual Basic's Err object, and it
                        ' stays False until the first flagged field is found.
                        Err = False
                        For j = 0 To UBound(arrField)
                            ' Every label is reset to black first so that highlights from an
                            ' earlier failed save don't linger; only the first flagged entry's
                            ' Textbox gets focus, and every entry here points at txt0.
                            arrField(j).Label.ForeColor = Color.Black
                            If arrField(j).Err Then
                                ' An Err value of 2 adds message 191 after the generic message
                                ' 192.
                                If arrField(j).Err = 2 Then bValue = True
                                arrField(j).Label.ForeColor = Color.Red
                                If Err = False Then arrField(j).Textbox.focus()
                                Err = True
                            End If
                        Next

                        ' When no entry is flagged nothing is shown, so a False result without any
                        ' flags passes silently.
                        If Err = True Then
                            If bValue = True Then
                                sMsg = ShowMessage(192) & ShowMessage(191)
                            Else
                                sMsg = ShowMessage(192)
                            End If

                            MsgBox(sMsg, MsgBoxStyle.Exclamation, Text)
                        End If
                    End If
                Else
                    ' A row whose Nr is an empty string is inserted as new; the AddData result
                    ' isn't checked, and no message or grid change follows.
                    BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                BLLDF.AddData(1, arrField, m_sTable)
            End If
        Catch ex As Exception
            ' Date parse errors and any exception from the data calls end up here as a single
            ' message box.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Text)
        Finally
            ' Runs on every path, so the next call starts with empty field and condition arrays.
            arrField = Nothing
            arrWhere = Nothing
        End Try
    End Sub

#End Region

End Class
