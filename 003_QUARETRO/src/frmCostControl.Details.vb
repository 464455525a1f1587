' Moves cost records between the table named by m_sTable, the grid grd and the edit controls.
' ShowDetails reads one record into the edit controls. It looks up the performance type, category
' and phase numbers in their own tables so each combo box can show the description. SaveDataRow
' works the other way: it builds the class-level arrays arrField and arrWhere from one grid row
' and hands them to BLLDF. That is an update when the row has an Nr and an insert when it does
' not. Afterwards it records the outcome in bSaved and sets both arrays back to Nothing.
Imports DevComponents.DotNetBar

Partial Public Class frmCostControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the database row whose Nr matches grid row nWhat into the edit fields. The Catch
    ''' shows any failure, but fields read before the failing step keep their new values and the
    ''' rest keep their old ones.
    ''' </summary>
    Public Sub ShowDetails(ByVal nWhat As Integer)
        Dim sSQL As String = String.Empty
        Dim sItem As String = String.Empty
        Dim dv As DataView
        Dim dvC As DataView
        Dim iCode As Short = 0
        Dim nValue As Double

        Dim nNr As Integer = 0
        Try
            sSQL = "SELECT * FROM [" & m_sTable & "] "
            ' The grid cell is passed through Val, so a blank or non-numeric Nr becomes 0 in the
            ' query and selects the row whose Nr is 0, if one exists.
            sSQL = sSQL & "WHERE (Nr = " & Val(grd("Nr", nWhat).Value) & ") "
            sSQL = sSQL & "ORDER By Nr;"
            dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' A nonzero Count counts as True, so exactly the no-match case skips the block and
            ' leaves every edit field showing its previous contents.
            If dv.Count Then
                With dv(0)
                    ' DBNull.ToString gives an empty string, so this test and the ones like it
                    ' skip NULL columns and leave the matching control unchanged.
                    If .Item("Employee").ToString <> "" Then
                        sItem = Get4Combo(.Item("Employee"), 1)
                        cbo0.DropDownStyle = ComboBoxStyle.DropDown
                        cbo0.Text = sItem
                    End If

                    ' Unlike Category and Phase, a stored 0 is also skipped here, so a record with
                    ' no performance type never runs a lookup for Nr 0.
                    If .Item("PerformanceType").ToString <> "" And .Item("PerformanceType").ToString <> "0" Then
                        ' iCode is a Short, so a number above 32767 throws an overflow and control
                        ' jumps to the Catch. The combos and text boxes not yet filled then keep
                        ' their old text.
                        iCode = Val(.Item("PerformanceType").ToString)
                        sSQL = "SELECT * FROM PerformanceTypeS Where Nr=" & iCode & ""

                        dvC = BLLDF.executedatatable(1, sSQL).defaultview

                        If dvC.Count > 0 Then
                            ' The combo text is the description, then 100 spaces, then the number.
                            ' For example, a description of Design and an Nr of 7 give "Design",
                            ' 100 spaces and "7", which pushes the number far to the right of the
                            ' visible description.
                            sItem = dvC.Item(0).Item("Description").ToString & Space(100) & dvC.Item(0).Item("Nr").ToString
                            cbo1.DropDownStyle = ComboBoxStyle.DropDown
                            cbo1.Text = sItem
                        End If
                    End If

                    If .Item("Category").ToString <> "" Then
                        ' The string is converted to Short, so non-numeric text in Category throws
                        ' and ends the load in the Catch before Phase and the amounts are filled.
                        iCode = .Item("Category").ToString
                        sSQL = "SELECT * FROM Category Where Nr=" & iCode & ""
                        ' Whatever the two lines below assign, the view that is used is the one
                        ' returned by the query in the line after them.
                        dvC = Nothing
                        dvC = New DataView
                        dvC = BLLDF.executedatatable(1, sSQL).defaultview

                        If dvC.Count > 0 Then
                            sItem = dvC.Item(0).Item("Description").ToString & Space(100) & dvC.Item(0).Item("Nr").ToString
                            cbo3.DropDownStyle = ComboBoxStyle.DropDown
                            cbo3.Text = sItem
                        End If
                    End If

                    If .Item("Phase").ToString <> "" Then
                        ' The Phase lookup comes after Category, so a Category failure leaves cbo2
                        ' untouched.
                        iCode = .Item("Phase").ToString
                        sSQL = "SELECT * FROM Phase Where Nr=" & iCode & ""
                        dvC = Nothing
                        dvC = New DataView
                        dvC = BLLDF.executedatatable(1, sSQL).defaultview

                        If dvC.Count > 0 Then
                            sItem = dvC.Item(0).Item("Description").ToString & Space(100) & dvC.Item(0).Item("Nr").ToString
                            cbo2.DropDownStyle = ComboBoxStyle.DropDown
                            cbo2.Text = sItem
                        End If
                    End If

                    If .Item("Rate").ToString <> "" Then
                        ' The column value is converted to Double before formatting. For example,
                        ' 1234.5 is shown as "1,234.50" with the current culture's separators.
                        nValue = .Item("Rate")
                        txt0.Text = nValue.ToString("#,##0.00")
                    End If

                    If .Item("Effort").ToString <> "" Then
                        nValue = .Item("Effort")
                        ' Effort uses "#0.00", which has no thousands grouping, so 1234.5 is shown
                        ' as "1234.50". The money fields would show "1,234.50".
                        txt1.Text = nValue.ToString("#0.00")
                    End If

                    If .Item("FixedCost").ToString <> "" Then
                        nValue = .Item("FixedCost")
                        txt2.Text = nValue.ToString("#,##0.00")
                    End If

                    If .Item("Total").ToString <> "" Then
                        nValue = .Item("Total")
                        txt3.Text = nValue.ToString("#,##0.00")
                    End If

                    If .Item("ISValue").ToString <> "" Then
                        nValue = .Item("ISValue")
                        txt4.Text = nValue.ToString("#,##0.00")
                    End If

                    If .Item("Difference").ToString <> "" Then
                        nValue = .Item("Difference")
                        txt5.Text = nValue.ToString("#,##0.00")
                    End If
                End With
            Else
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Grid cells are read by column header text ("Rate/hr", "Effort in hrs", "Fixed Cost" and so
    ''' on), while each arrField entry is named after the database column it fills. Renaming a grid
    ''' column therefore breaks that field's read.
    ''' </summary>
    Private Sub SaveDataRow(ByVal nRow As Integer)
        Dim sSQL As String = String.Empty
        Dim sValue As String = String.Empty
        Dim nValue As Double
        Dim nI As Integer
        Dim sTemp As String
        Dim dv As DataView = Nothing
        Dim bFoundEmpty As Boolean
        Dim bOneRequired As Boolean

        ' Each failing statement is skipped and the next one runs. bSaved ends False, and the error
        ' is shown, when the insert or update fails.
        On Error Resume Next
        ' With arrField set to Nothing, the first ReDim Preserve creates a new one-element array,
        ' so no entry from a previous save survives.
        arrField = Nothing
        nI = 0
        '************* Employee *************
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Employee"
        If Not IsNothing(grd("Employee", nRow).Value) Then
            sValue = CInt(F.CheckForQuote(Trim(grd("Employee", nRow).Value.ToString)))
            sValue = Trim(grd("Employee", nRow).Value.ToString)
            sValue = Get100Code(sValue)
            ' Val turns the text into a number and gives 0 when the text does not start with
            ' digits, so the stored value is numeric even when the lookup text is not.
            arrField(nI).Value = Val(Trim(sValue))
        Else
            ' An empty cell stores "0", so every one of the ten fields always has a value in the
            ' insert or update.
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* PerformanceType *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "PerformanceType"
        If Not IsNothing(grd("Performance Type", nRow).Value) Then
            sValue = Trim(grd("Performance Type", nRow).Value.ToString)
            sValue = CInt(Get100Code(sValue))
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* Rate *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Rate"
        If Not IsNothing(grd("Rate/hr", nRow).Value) Then
            nValue = grd("Rate/hr", nRow).Value
            ' The number is rounded to two decimals through the format and then read back with
            ' Val. For example, 3.14159 becomes "3.14" and then 3.14.
            sValue = nValue.ToString("#0.00")
            sValue = F.CheckForQuote(Trim(sValue))
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* Effort *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Effort"
        If Not IsNothing(grd("Effort in hrs", nRow).Value) Then
            nValue = grd("Effort in hrs", nRow).Value
            sValue = nValue.ToString("#0.00")
            sValue = F.CheckForQuote(Trim(sValue))

            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If

        arrField(nI).Validate = False
        arrField(nI).bNum = False
        ' Effort is the one field with no label or text box attached, so the error-marking loops
        ' below cannot color or focus anything for it.
        arrField(nI).Label = Nothing
        arrField(nI).Textbox = Nothing

        '************* FixedCost *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "FixedCost"
        If Not IsNothing(grd("Fixed Cost", nRow).Value) Then
            nValue = grd("Fixed Cost", nRow).Value
            sValue = nValue.ToString("#0.00")
            sValue = F.CheckForQuote(Trim(sValue))
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* Total *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Total"
        If Not IsNothing(grd("Total", nRow).Value) Then
            nValue = grd("Total", nRow).Value
            sValue = nValue.ToString("#0.00")
            sValue = F.CheckForQuote(Trim(sValue))
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0
        '************* ISValue *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "ISValue"
        If Not IsNothing(grd("IS Value", nRow).Value) Then
            nValue = grd("IS Value", nRow).Value
            sValue = nValue.ToString("#0.00")
            ' Unlike Rate, Effort, FixedCost and Total, ISValue and Difference skip CheckForQuote
            ' and go straight from the formatted text to Val.
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* Difference *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Difference"
        If Not IsNothing(grd("Difference", nRow).Value) Then
            nValue = grd("Difference", nRow).Value
            sValue = nValue.ToString("#0.00")
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = "0"
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0


        '************* Phase *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Phase"
        If Not IsNothing(grd("Phase", nRow).Value) Then
            sValue = F.CheckForQuote(Trim(grd("Phase", nRow).Value.ToString))
            sValue = Get100Code(sValue)
            arrField(nI).Value = Val(Trim(sValue))
        Else
            ' Phase and Category store the integer 0 when empty, where the other fields store the
            ' string "0".
            arrField(nI).Value = 0
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        '************* Category *************
        nI = nI + 1
        ReDim Preserve arrField(nI)
        arrField(nI).Name = "Category"
        If Not IsNothing(grd("Category", nRow).Value) Then
            arrField(nI).Value = CInt(F.CheckForQuote(Trim(grd("Category", nRow).Value.ToString)))
            sValue = F.CheckForQuote(Trim(grd("Category", nRow).Value.ToString))
            sValue = Get100Code(sValue)
            arrField(nI).Value = Val(Trim(sValue))
        Else
            arrField(nI).Value = 0
        End If
        arrField(nI).Validate = False
        arrField(nI).bNum = False
        arrField(nI).Label = lbl2
        arrField(nI).Textbox = txt0

        ' nI is reset because it is reused, first as the index of the single arrWhere entry and
        ' then as the counter of the marking loops.
        nI = 0

        ' A row with a non-empty Nr already exists in the table and is updated. A row without one,
        ' such as a newly added grid row, is inserted with AddData.
        If Not IsNothing(grd("Nr", nRow).Value) Then
            If grd("Nr", nRow).Value.ToString <> "" Then
                ReDim Preserve arrWhere(nI)
                arrWhere(nI).Name = "Nr"
                ' The condition is stored as the operator plus the number. For example, Nr 42
                ' gives " = 42".
                arrWhere(nI).Value = " = " & CInt(Val(Trim(grd("Nr", nRow).Value.ToString)))
                '****************** UPDATE
                sTemp = "SELECT "
                sTemp = sTemp & "[" & m_sTable & "].[Nr] "
                sTemp = sTemp & "FROM [" & m_sTable & "] "
                ' The query selects only the Nr of the row being updated and is passed to
                ' UpdateDataWithValidation together with the field and where arrays.
                sTemp = sTemp & "WHERE (([" & m_sTable & "].[Nr]=" & _
                 CInt(Val(Trim(grd("Nr", nRow).Value.ToString))) & ")) "
                If BLLDF.UpdateDataWithValidation(1, arrField, m_sTable, arrWhere, sTemp) Then
                Else
                    ' A False result means the fields were checked and at least one may carry a
                    ' nonzero Err code. Those codes are read below to mark the failing fields.
                    bFoundEmpty = False

                    ' All labels are reset to black before any is checked, which clears marks
                    ' left by an earlier attempt.
                    For nI = 0 To UBound(arrField)
                        arrField(nI).Label.ForeColor = Color.Black
                    Next
                    ' The first failing field gets the focus, and every failing field's label
                    ' turns red. An Err code of 2 additionally sets bOneRequired.
                    For nI = 0 To UBound(arrField)
                        If arrField(nI).Err <> 0 Then
                            If arrField(nI).Err = 2 Then
                                bOneRequired = True
                            End If
                            arrField(nI).Label.ForeColor = Color.Red
                            If bFoundEmpty = False Then
                                arrField(nI).Textbox.focus()
                            End If
                            bFoundEmpty = True
                        End If
                    Next
                    If bFoundEmpty = True Then
                        If bOneRequired = True Then
                            ' When any field reports code 2, message 191 is appended to message
                            ' 192. Otherwise message 192 is shown alone.
                            sTemp = ShowMessage(192) & ShowMessage(191)
                        Else
                            sTemp = ShowMessage(192)
                        End If
                        MsgBox(sTemp, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                End If
            Else
                BLLDF.AddData(1, arrField, m_sTable)
            End If
        Else
            BLLDF.AddData(1, arrField, m_sTable)
        End If

        ' AddData and UpdateData clear Err before they write, so Err now holds their failure.
        bSaved = (Err.Number = 0)
        If Not bSaved Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)
        ' Both arrays are cleared after every save, whether it succeeded or not, so the next call
        ' starts from empty arrays.
        arrField = Nothing
        arrWhere = Nothing
    End Sub

End Class
