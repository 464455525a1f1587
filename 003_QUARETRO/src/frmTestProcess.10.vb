Partial Public Class frmTestProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the open items made from the current test process (their TPNumber is its Nr) in
    ''' frmOpenItem, docked in frmMain.
    ''' </summary>
    Public Sub TPLinkOI()
        Dim nNr As Integer
        Try
            nNr = Val(grd.Item("Nr", grd.CurrentRow.Index).Value)
            If nNr > 0 Then
                frmMain.lblNum.Text = "2"
                frmOpenItem.sTPNum = nNr.ToString
                frmOpenItem.bBtnShowOI = True
                frmOpenItem.MdiParent = frmMain
                frmOpenItem.Dock = DockStyle.Fill
                frmOpenItem.nTCode = "1"
                frmMain.nav1.Checked = True
                frmMain.nav6.Checked = False
                Me.Dispose()
                frmOpenItem.Show()
                frmOpenItem.Activate()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates an open item from the current test process sNr as the details show it: the title
    ''' of its result, the test responsible, due date and comments, its version, category and
    ''' phase. The item's TPNumber is sNr, and the test keeps the item's number in OINr, which is
    ''' returned (0 when none was made).
    ''' </summary>
    Private Function CreateOI(ByVal sNr As String) As Integer
        Dim sDueDate As String = String.Empty
        Dim sTitle As String
        Dim dv As DataView
        Dim nOINr As Integer = 0
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(0) As inntactDeclares.innGlobal.utField
        Try
            If msk2.Text <> sBLMSK Then
                If g_nDatabaseType = 0 Then
                    sDueDate = "#" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), "MM\/dd\/yyyy") & "#"
                Else
                    sDueDate = "CONVERT(DATETIME,'" & Format(DateTime.Parse(F.CheckForQuote(Trim(msk2.Text))), g_sDateFormat) & "')"
                End If
            End If
            sTitle = ShowTitle("Result", CStr(Val(grd.Item("CRNumber", grd.CurrentRow.Index).Value)))

            AddOpenItem(sTitle, Trim(cbo4.Text), "", sDueDate, Trim(rtf1.Rtf), sNr, False, True, "", _
                        Trim(cbo7.Text), Trim(cbo11.Text), Trim(cbo12.Text))

            ' AddOpenItem gives the new item the highest number.
            dv = BLLDF.ExecuteDataTable(1, CreateSQLTopOpenItem("Open Item")).DefaultView
            If dv.Count > 0 Then nOINr = Val(dv(0)("OpenItem").ToString)
            aField(0).Name = "OINr"
            aField(0).Value = nOINr.ToString
            aWhere(0).Name = "Nr"
            aWhere(0).Value = " = " & Val(sNr)
            BLLDF.UpdateData(1, aField, m_sTable, aWhere)
        Catch ex As Exception
        End Try
        Return nOINr
    End Function

    ''' <summary>
    ''' Marks test process nNr as having open items (OIOK), which the Open Items filter reads.
    ''' </summary>
    Private Sub updateOIOK(ByVal nNr As Integer)
        Dim aField(0) As inntactDeclares.innGlobal.utField
        Dim aWhere(0) As inntactDeclares.innGlobal.utField
        aField(0).Name = "OIOK"
        aField(0).Value = "-1"
        aWhere(0).Name = "Nr"
        aWhere(0).Value = " = " & nNr
        BLLDF.UpdateData(1, aField, m_sTable, aWhere)
    End Sub

    Private Sub EnabledGrp()
        grp2.Enabled = True
        grp3.Enabled = True
        grp4.Enabled = True
    End Sub

    Private Sub Exp0Language()
        Try
            ' The title comes from the language file, else the designer's, indented by 3 spaces.
            Dim sString As String = profile.ReadProfileString(Me.Name, "Exp0", g_sFrmLngFile)
            If sString = "" Then sString = exp0.TitleText
            exp0.TitleText = Space(3) & sString
        Catch ex As Exception
        End Try
    End Sub

End Class
