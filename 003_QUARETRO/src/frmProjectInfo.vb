''' <summary>
''' Edits six project fields, four text boxes and two masked date boxes, each stored through GetCTF
''' and SaveCTF under its own key (PrID, PrLBL, PrOWN, PrLEAD, PrSTRT, PrEND). Loading fills every
''' control from its stored value, and leaving a control saves that control's trimmed text at once.
''' Each handler finds the control by the last character of its name. F4 or a lookup button opens
''' DateLookup on the matching date box.
''' </summary>
Public Class frmProjectInfo

    Private Sub txt0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave, txt3.Leave
        Try
            ' The name's last digit picks the field: "txt2" gives 2, so SaveData(2) stores PrOWN.
            Dim x As Short = F.Right(CType(sender, TextBox).Name, 1)
            SaveData(x)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk0.KeyDown, msk1.KeyDown
        Try
            If e.KeyCode = Keys.F4 Then
                ' "msk1" ends in 1, so F4 there opens the lookup for msk1.
                Select Case CType(F.Right(CType(sender, MaskedTextBox).Name, 1), Short)
                    Case 0
                        DateLookup(msk0)
                    Case 1
                        DateLookup(msk1)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub msk0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk0.Leave, msk1.Leave
        Try
            ' With both date boxes blank nothing is saved; if msk1 has text, leaving an empty msk0
            ' stores an empty PrSTRT.
            If msk0.Text.Length > 0 Or msk1.Text.Length > 0 Then
                Select Case CType(F.Right(CType(sender, MaskedTextBox).Name, 1), Short)
                    Case 0
                        SaveData(4)
                    Case 1
                        SaveData(5)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Maps 0-3 to the text boxes and 4-5 to the date boxes; any other number saves nothing.
    ''' </summary>
    Private Sub SaveData(ByVal nTemp As Short)
        Try
            Select Case nTemp
                Case 0
                    SaveCTF("PrID", txt0.Text.Trim)
                Case 1
                    SaveCTF("PrLBL", txt1.Text.Trim)
                Case 2
                    SaveCTF("PrOWN", txt2.Text.Trim)
                Case 3
                    SaveCTF("PrLEAD", txt3.Text.Trim)
                Case 4
                    SaveCTF("PrSTRT", msk0.Text.Trim)
                Case 5
                    SaveCTF("PrEND", msk1.Text.Trim)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmProjectInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)

            txt0.Text = ""
            txt1.Text = ""
            txt2.Text = ""
            txt3.Text = ""
            msk0.Text = ""
            msk1.Text = ""
            Dim cc As String = GetCTF("PrID", "")
            txt0.Text = cc
            cc = GetCTF("PrLBL", "")
            txt1.Text = cc
            cc = GetCTF("PrOWN", "")
            txt2.Text = cc
            cc = GetCTF("PrLEAD", "")
            txt3.Text = cc
            cc = GetCTF("PrSTRT", "")
            msk0.Text = cc
            cc = GetCTF("PrEND", "")
            msk1.Text = cc

            ' These frmMain controls are disabled here and never re-enabled by this form.
            frmMain.cbo0.Enabled = False
            frmMain.cmd22.Enabled = False
            frmMain.cmd6.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Try
            ' lkp0 targets msk0 and lkp1 targets msk1.
            Select Case CType(F.Right(CType(sender, Button).Name, 1), Short)
                Case 0
                    DateLookup(msk0)
                Case 1
                    DateLookup(msk1)
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
