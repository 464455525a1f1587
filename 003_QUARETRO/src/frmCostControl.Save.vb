' Saves one cost-control entry from the form's combos and text boxes, and loads the stored entries
' into the grid grd. SaveData fills the shared arrField array with one entry per column, then keys
' the save on the Nr of the grid's current row. When that row has an Nr, it updates that record
' through BLLDF and marks failing fields; otherwise it adds a new record. ShowData1 reads the rows
' chosen by CreateSQL, looks up each description and formats each amount before adding a grid row,
' with bCbo set meanwhile. arrField and arrWhere are emptied after each save.
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    Sub SaveData(ByVal bShow As Boolean)
        Dim i, iRow As Integer
        Dim sSql, sCrit, sTemp, sMsg, s100Code As String
        Dim dEffort As Double
        Dim bError, bError1 As Boolean

        sCrit = String.Empty
        s100Code = String.Empty
        Try
            If grd.RowCount - 1 <> 0 Then
                ' With exactly one grid row (RowCount 1, so RowCount - 1 = 0) row 0 is used;
                ' otherwise the current row's index is taken.
                iRow = grd.CurrentRow.Index
            Else
                iRow = 0
            End If

            '----Arraybeschaffung
            arrField = Nothing
            i = 0

            ReDim Preserve arrField(i)
            arrField(i).Name = "Employee"
            ' A combo counts as chosen only when its text is non-empty and its SelectedIndex is
            ' not 0. The code from Get100Code goes through Val, so it is stored as a number, while
            ' no choice stores the quoted text '0'.
            If Trim(cbo0.Text) <> "" And cbo0.SelectedIndex <> 0 Then
                s100Code = Get100Code(Trim(cbo0.Text))
                arrField(i).Value = Val(Trim(s100Code))
            Else
                arrField(i).Value = "'0'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1
            ReDim Preserve arrField(i)
            arrField(i).Name = "PerformanceType"
            If Trim(cbo1.Text) <> "" And cbo1.SelectedIndex <> 0 Then
                s100Code = Get100Code(Trim(cbo1.Text))
                arrField(i).Value = Val(Trim(s100Code))
            Else
                arrField(i).Value = "'0'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Rate"
            ' Rate, FixedCost, Total, ISValue and Difference are stored as quoted text, escaped by
            ' CheckForQuote, and an empty box becomes '0'.
            If Trim(txt0.Text) <> "" Then
                s100Code = Trim(txt0.Text)
            Else
                s100Code = "0"
            End If
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Effort"
            If Trim(txt1.Text) <> "" Then

                ' CType throws on text that is not a number in the current culture; the Catch
                ' then shows the error and ends SaveData, and nothing is saved.
                dEffort = CType(txt1.Text, Double)

                ' Effort is rounded to two decimals with "#0.00" before quoting; for example 2.5
                ' becomes "2.50" and is stored as '2.50'. The decimal separator follows the
                ' current culture.
                s100Code = dEffort.ToString("#0.00")
                s100Code = F.CheckForQuote(Trim(s100Code))


                arrField(i).Value = Val(Trim(s100Code))
            Else
                s100Code = "0"
            End If
            ' For an empty box s100Code is "0", so the stored value is '0'.
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"

            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "FixedCost"
            If Trim(txt2.Text) <> "" Then
                s100Code = Trim(txt2.Text)
            Else
                s100Code = "0"
            End If
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1


            ReDim Preserve arrField(i)
            arrField(i).Name = "Total"
            If Trim(txt3.Text) <> "" Then
                s100Code = Trim(txt3.Text)
            Else
                s100Code = "0"
            End If
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1


            ReDim Preserve arrField(i)
            arrField(i).Name = "ISValue"
            If Trim(txt4.Text) <> "" Then
                s100Code = Trim(txt4.Text)
            Else
                s100Code = "0"
            End If
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            ReDim Preserve arrField(i)
            arrField(i).Name = "Difference"
            If Trim(txt5.Text) <> "" Then
                s100Code = Trim(txt5.Text)
            Else
                s100Code = "0"
            End If
            arrField(i).Value = "'" & F.CheckForQuote(Trim(s100Code)) & "'"
            arrField(i).Validate = False
            arrField(i).bNum = False

            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            '-----Phase
            ReDim Preserve arrField(i)
            arrField(i).Name = "Phase"
            ' Unlike the other combos, no Phase choice stores an unquoted "0".
            If Trim(cbo2.Text) <> "" And cbo2.SelectedIndex <> 0 Then
                s100Code = Get100Code(Trim(cbo2.Text))
                arrField(i).Value = Val(Trim(s100Code))
            Else
                arrField(i).Value = "0"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            arrField(i).Textbox = txt0
            i += 1

            '-----Category
            ReDim Preserve arrField(i)
            arrField(i).Name = "Category"
            If Trim(cbo3.Text) <> "" And cbo3.SelectedIndex <> 0 Then
                s100Code = Get100Code(Trim(cbo3.Text))
                arrField(i).Value = Val(Trim(s100Code))
            Else
                arrField(i).Value = "'0'"
            End If
            arrField(i).Validate = False
            arrField(i).bNum = False
            arrField(i).Label = lbl2
            ' i is not advanced here, so UBound(arrField) is 9 and the error loop below covers all
            ' ten fields.
            arrField(i).Textbox = txt0


            '-----------------------------------------
            '---Kriterium / Keyfield
            '-----------------------------------------
            i = 0
            ' A row with no Nr value, or an empty one, is taken as new and goes to AddData. No
            ' where clause or criterion is built for it.
            If Not IsNothing(grd.Item("Nr", iRow).Value) Then
                If grd.Item("Nr", iRow).Value.ToString <> "" Then
                    ReDim Preserve arrWhere(i)
                    arrWhere(i).Name = "Nr"
                    ' Val keeps only a leading number, so an Nr of "12" gives " = 12". sCrit
                    ' selects the same record by that Nr.
                    arrWhere(i).Value = " = " & CType(Val(Trim(grd.Item("Nr", iRow).Value.ToString)), Integer)

                    sCrit = "SELECT "
                    sCrit &= "* "
                    sCrit &= "FROM [" & m_sTable & "] "
                    sCrit &= "WHERE (([" & m_sTable & "].[Nr]=" & CType(Val(Trim(grd.Item("Nr", iRow).Value.ToString)), Integer) & "))"
                    ' Only a True result counts as a successful update. On any other result, the
                    ' Err flags of arrField are read to find the failing fields.
                    If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sCrit) Then
                        If bShow Then
                            sMsg = ShowMessage(385)
                            MsgBox(sMsg, MsgBoxStyle.Information, Text)
                        End If
                        ' bChanged is reset only after a successful update, as ShowData1 also does
                        ' after loading.
                        bChanged = False
                    Else
                        bError1 = False
                        ' i is reused here. Each label is first reset to black, then each field
                        ' with a nonzero Err is turned red. Only the first such field's text box
                        ' gets the focus.
                        For i = 0 To UBound(arrField)
                            arrField(i).Label.ForeColor = Color.Black
                            If arrField(i).Err Then
                                ' An Err value of 2 sets bError, which adds message 191 to message
                                ' 192.
                                If arrField(i).Err = 2 Then
                                    bError = True
                                End If
                                arrField(i).Label.ForeColor = Color.Red
                                If Not bError1 Then
                                    arrField(i).Textbox.focus()
                                End If
                                bError1 = True
                            End If
                        Next
                        If bError1 Then
                            If bError Then
                                sMsg = ShowMessage(192) & ShowMessage(191)
                            Else
                                sMsg = ShowMessage(192)
                            End If
                            MsgBox(sMsg, MsgBoxStyle.Exclamation, Text)
                        End If
                    End If
                Else
                    BLLDF.AddData(1, arrField, m_sTable)
                End If
            Else
                BLLDF.AddData(1, arrField, m_sTable)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        Finally
            ' Clearing both arrays in Finally means each call rebuilds them from empty, whether
            ' the save worked or threw.
            arrField = Nothing
            arrWhere = Nothing
        End Try
    End Sub

    Sub ShowData1()
        Dim bLock As Boolean
        Dim dRate As Double
        Dim dvDaten, dvTemp As DataView
        Dim i, iData, iTemp As Integer
        Dim sSql, sError, sRate, sEffort, sFixed, sISvalue, sCode, sTempCode, sTemp, sTotal, sDifference As String
        Dim arrDetails() As String
        sCode = String.Empty
        sTempCode = String.Empty
        sTemp = String.Empty
        i = 0
        sError = String.Empty
        sRate = String.Empty
        sEffort = String.Empty
        sFixed = String.Empty
        sISvalue = String.Empty
        sTotal = String.Empty
        sDifference = String.Empty
        Try
            ' The "Cost" setting must read exactly "True" to pass bLock False to CreateSQL; any
            ' other value passes True.
            sSql = GetCTF("Cost", "")
            If sSql = "True" Then
                bLock = False
            Else
                bLock = True
            End If
            bChanged = False
            sSql = CreateSQL(bLock)
            dvDaten = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' Mono raises CellValueChanged for the cells of each row added with its values (.NET with
            ' row -1, which the handler passes over); bCbo makes the handler leave them alone.
            bCbo = True
            ' Any nonzero count is taken as True.
            If dvDaten.Count Then
                For i = 0 To dvDaten.Count - 1
                    With dvDaten(i)
                        ' A lookup that finds nothing leaves its description empty for this row.
                        sTemp = String.Empty
                        sTempCode = String.Empty
                        sError = String.Empty
                        sCode = Get4Combo(.Item("Employee").ToString, 1)

                        iData = Val(.Item("PerformanceType").ToString)
                        sSql = "SELECT * FROM PerformanceTypeS Where Nr=" & CType(iData, String) & ""
                        dvTemp = BLLDF.executedatatable(1, sSql).defaultview
                        If dvTemp.Count > 0 Then
                            ' The description is padded with 100 spaces and followed by its Nr,
                            ' the same layout as the Phase and Category entries.
                            sTemp = dvTemp(0)("Description").ToString & Space(100) & dvTemp(0)("Nr").ToString
                        End If

                        ' As with PerformanceType, an empty Phase or Category is looked up as Nr 0.
                        iData = Val(.Item("Phase").ToString)
                        sSql = "SELECT * FROM Phase Where Nr=" & CType(iData, String) & ""
                        dvTemp = Nothing
                        dvTemp = New System.Data.DataView
                        dvTemp = BLLDF.executedatatable(1, sSql).defaultview
                        If dvTemp.Count > 0 Then
                            sTempCode = dvTemp(0)("Description").ToString & Space(100) & dvTemp(0)("Nr").ToString
                        End If

                        iData = Val(.Item("Category").ToString)
                        sSql = "SELECT * FROM Category Where Nr=" & CType(iData, String) & ""
                        dvTemp = Nothing
                        dvTemp = New System.Data.DataView
                        dvTemp = BLLDF.executedatatable(1, sSql).defaultview
                        If dvTemp.Count > 0 Then
                            sError = dvTemp(0)("Description").ToString & Space(100) & dvTemp(0)("Nr").ToString
                        End If

                        ' A DBNull amount is shown as 0. The "#,##0.00" format groups thousands,
                        ' so 1234.5 shows as "1,234.50".
                        dRate = If(IsDBNull(.Item("Rate")), 0, .Item("Rate"))
                        sRate = dRate.ToString("#,##0.00")
                        dRate = If(IsDBNull(.Item("FixedCost")), 0, .Item("FixedCost"))
                        sFixed = dRate.ToString("#,##0.00")
                        dRate = If(IsDBNull(.Item("Effort")), 0, .Item("Effort"))
                        ' Effort uses "##0.00" with no grouping, so 1234.5 shows as "1234.50".
                        sEffort = dRate.ToString("##0.00")

                        dRate = If(IsDBNull(.Item("Total")), 0, .Item("Total"))
                        ' "#,###0.00" groups the same way, so 1234.5 again shows as "1,234.50".
                        sTotal = dRate.ToString("#,###0.00")

                        dRate = If(IsDBNull(.Item("ISValue")), 0, .Item("ISValue"))
                        sISvalue = dRate.ToString("#,###0.00")

                        dRate = If(IsDBNull(.Item("Difference")), 0, .Item("Difference"))
                        sDifference = dRate.ToString("#,###0.00")
                        ' The array's order must match the grid's column order. sTempCode holds
                        ' the Phase description and sError the Category description.
                        arrDetails = {.Item("Nr").ToString, sCode, sTemp, sRate, sEffort, sFixed, sTotal, sISvalue, sDifference, sTempCode, sError}
                        iData = grd.Rows.Add(arrDetails)
                        grd.ContextMenuStrip = MenuStrip
                    End With
                Next
            Else
                ' With no data rows, the first grid row and cell are selected when more than one
                ' row exists, then the detail controls are cleared.
                If grd.RowCount > 1 Then
                    grd.Rows(0).Selected = True
                    grd.SelectedCells(0).Selected = True
                End If
                ClearDetails()
            End If
        Catch ex As Exception
        Finally
            ' bCbo is reset in Finally so the CellValueChanged handler works again even if loading
            ' throws.
            bCbo = False
        End Try
    End Sub

End Class
