' Drives the main window's navigation pane: it restores and saves the pane width for each
' employee, swaps the MDI workspace when a navigation entry is clicked, and builds the
' cost-control tree. SetNavWidth loads the width from the Employees row of EmpNrMain, and
' navPane_Resize writes each new width back to that row, so the two act as a load/save pair. Each
' nav*_Click handler sets lblNum, a caption and the enabled state of toolbar buttons before it
' loads data. nav8_Click calls ShowDataCC, which fills tViewCC and selects its root node. That
' selection fires tViewCC_AfterSelect, which hands codes from the chosen node to frmCostControl
' and then shows or refreshes that form.
#Region " Imports "

Imports fenmeTia.modMiscFunction01
Imports inntactBusinessLogic.modBusinessLogicDeclares
Imports inntactBusinessLogic.modServiceDeclares
Imports inntactDeclares.innGlobal
Imports fenmeTia.modLanguage
Imports Microsoft.Win32
Imports System.Net
Imports System.IO
Imports System.Reflection

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Private Variables "

#End Region

#Region " Controls "

#End Region

#Region " Show Menu Windows Procedures "

    ''' <summary>
    ''' Restores the pane width saved for the current employee; an EmpNrMain of 0 skips the lookup
    ''' and keeps the current width. Assigning Width raises navPane.Resize when the value changes,
    ''' and that handler writes the same value straight back.
    ''' </summary>
    Private Sub SetNavWidth()
        Dim Table As DataView
        Dim sSql As String
        Try
            If Not EmpNrMain = 0 Then
                sSql = "SELECT NavWidth FROM Employees WHERE Nr = " & EmpNrMain & ""
                Table = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                If Table.Count > 0 Then
                    ' Val returns 0 for a missing or non-numeric NavWidth instead of throwing, and
                    ' any failure in the query is swallowed by the empty Catch.
                    navPane.Width = Val(Table(0).Item("NavWidth"))
                End If
            End If
            Table = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the pane width for the current employee after every resize, including the resize that
    ''' SetNavWidth causes at load.
    ''' </summary>
    Private Sub navPane_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles navPane.Resize
        Dim nWidth As Double
        Dim Table As DataView
        Dim nElementNr As Short
        Dim sSql As String

        Try
            nWidth = navPane.Width

            nElementNr = 0
            ' The shared arrWhere and arrField arrays are cut down to a single element here, which
            ' drops entries left by earlier callers, so the update filters only on Nr and writes
            ' only NavWidth.
            ReDim Preserve arrWhere(nElementNr)
            arrWhere(0).Name = "Nr"
            ' The condition is stored as an operator plus a value; for example, an EmpNrMain of 42
            ' gives " = 42".
            arrWhere(0).Value = " = " & CInt(Val(EmpNrMain))

            sSql = "SELECT * FROM [Employees] "
            sSql = sSql & "WHERE ([Employees].[Nr]=" & CInt(Val(EmpNrMain)) & ") "

            Table = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            ' The update runs only when the employee row exists; if no row matches, nothing is
            ' written and no row is created.
            If Table.Count > 0 Then

                nElementNr = 0
                ReDim Preserve arrField(nElementNr)
                arrField(nElementNr).Name = "NavWidth"
                arrField(nElementNr).Value = CStr(nWidth)
                arrField(nElementNr).Validate = False
                arrField(nElementNr).bNum = False
                arrField(nElementNr).Label = Nothing
                arrField(nElementNr).Textbox = Nothing

                BLLDF.UpdateDataWithValidation(1, arrField, "Employees", arrWhere, sSql)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches to view 5: lblNum becomes "5", the data is loaded through ShowData(5), and cmd21 is
    ''' left as the only enabled button among cmd20, cmd21 and cmd22.
    ''' </summary>
    Private Sub nav6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nav6.Click
        lblNum.Text = "5"
        lbl3.Text = ShowMessage(413)

        cmd30.Enabled = False
        cmd20.Enabled = False

        mnuDetails.Enabled = True

        If Me.MdiChildren.Length <> 0 Then
            If Me.ActiveMdiChild.Name = "frmTestProcess" Then
            End If
        End If

        cmd21.Enabled = True
        cmd21.ToolTipText = ShowMessage(437)
        ShowData(5)
        cmd22.Enabled = False
        cbo0.Enabled = False

    End Sub

    ''' <summary>
    ''' Removes the first grid row RowCount - 1 times, which leaves one row. For example, a RowCount
    ''' of 5 gives a loop from 0 to 3, so four rows are deleted. With a RowCount of 0 or 1 the upper
    ''' bound is negative and nothing is deleted.
    ''' </summary>
    Private Sub DelgrdCountOI()
        Dim nRow As Short = 0
        Dim nRowLoop As Short = 0
        Dim nRowCount As Integer = 0

        Try
            nRowCount = frmOpenItem.grd.RowCount

            For nRow = 0 To CShort(nRowCount - 2)
                frmOpenItem.DeleteDataTvMain(0)
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the active MDI child with frmEmployee, using nTCode 1. Because frmEmployee is the
    ''' form's default instance, VB creates a new instance on next access if the old one was
    ''' disposed.
    ''' </summary>
    Private Sub nav7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nav7.Click
        lblNum.Text = "7"
        lbl0.Text = ShowMessage(413)

        cmd30.Enabled = False

        If Me.MdiChildren.Length <> 0 Then
            Me.ActiveMdiChild.Dispose()
            Me.Update()
        End If


        frmEmployee.nTCode = 1
        frmEmployee.MdiParent = Me
        frmEmployee.Dock = DockStyle.Fill
        frmEmployee.Show()
        frmEmployee.Activate()


        cmd21.ToolTipText = ShowMessage(438)
        cmd21.Enabled = False
        cmd6.Enabled = False

        cmd7.Enabled = False
        cmd8.Enabled = False
        cmd20.Enabled = False
        cmd11.Enabled = False
        cmd12.Enabled = False
        cmd14.Enabled = False

        ' A grid with rows enables cbo0 and cmd22 and disables mnuDetails; an empty grid does the
        ' reverse.
        If frmEmployee.grd.RowCount > 0 Then
            cbo0.Enabled = True
            mnuDetails.Enabled = False
            cmd22.Enabled = True
        Else
            cbo0.Enabled = False
            mnuDetails.Enabled = True
            cmd22.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Switches to view 6, disables most toolbar buttons except cmd6, and rebuilds the cost-control
    ''' tree.
    ''' </summary>
    Private Sub nav8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nav8.Click
        lblNum.Text = "6"
        lbl5.Text = ShowMessage(413)

        cmd30.Enabled = False

        cmd21.Enabled = False
        cmd20.Enabled = False
        cmd22.Enabled = False
        mnuDetails.Enabled = True
        cbo0.Enabled = False
        cmd12.Enabled = False
        cmd7.Enabled = False
        cmd8.Enabled = False
        cmd6.Enabled = True

        ShowDataCC(6)

    End Sub

    ''' <summary>
    ''' Rebuilds a two-level navigation tree from the database. Only nWhat 6 is handled; any other
    ''' value leaves tView as Nothing, so Nodes.Clear throws, the exception is swallowed, and the
    ''' tree stays as it was.
    ''' </summary>
    Public Sub ShowDataCC(ByVal nWhat As Short)

        Dim i As Integer
        Dim Table As DataView
        Dim Table1 As DataView
        Dim s As String
        Dim Id As Integer
        Dim rCount As Short
        Dim s2 As String
        Dim sVal As String
        Dim sSql As String = String.Empty
        Dim sBreak As String
        Dim tView As System.Windows.Forms.TreeView = Nothing
        Dim sCC As String = String.Empty
        Dim sChildTable As String = String.Empty
        Dim sForm As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Records the current grid row of frmCostControl. If another form is active, i stays 0
            ' and sForm stays empty. If no child is open at all, reading Name throws and the whole
            ' rebuild is skipped.
            Select Case ActiveMdiChild.Name
                Case "frmCostControl"
                    i = frmCostControl.grd.CurrentRow.Index
                    sForm = ActiveMdiChild.Name
            End Select

            ' The previously saved record and form are copied into sRowPrev and sFormPrev before
            ' the settings are overwritten with the current ones.
            sRowPrev = My.Settings.SelectedRec.ToString
            sFormPrev = My.Settings.SelectedForm.ToString

            My.Settings.SelectedRec = i
            My.Settings.SelectedForm = sForm


            Select Case nWhat
                Case 6
                    ' The "Cost" setting fixes the hierarchy: "True" puts Category at the top with
                    ' Phase beneath it, and any other value reverses the two.
                    sBreak = GetCTF("Cost", "")
                    If sBreak = "True" Then
                        m_sTableCC = "Category"
                        sChildTable = "Phase"
                    Else
                        m_sTableCC = "Phase"
                        sChildTable = "Category"
                    End If
                    tView = tViewCC
                    sSql = "SELECT * FROM " & m_sTableCC & ""
                    sCC = m_sTableCC
            End Select

            tView.Nodes.Clear()
            Table = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            sBreak = ShowMessage(1343)
            s = sBreak

            ' The root node uses the text of message 1343 as both its key and its text;
            ' tViewCC_AfterSelect compares node text against this same message to recognise the
            ' root.
            Dim tRoot As System.Windows.Forms.TreeNode = tView.Nodes.Add(s, s)


            If Not Table.Count = 0 Then
                For Row As Short = 0 To Table.Count - 1
                    Dim Record As DataRowView = Table(Row)

                    sVal = Record("Nr").ToString
                    s = sVal & " - " & Record("Description").ToString
                    ' Each top-level row becomes a child of the root, with the text "Nr -
                    ' Description". tRoot is reused here only as a scratch reference.
                    tRoot = tView.Nodes(0).Nodes.Add(s, s)
                    ' The whole child table is queried again for every top-level row and attached
                    ' without any filter, so each top-level node gets the same children. For
                    ' example, 3 categories and 4 phases give 3 nodes with 4 children each, and
                    ' the child table is queried 3 times.
                    sSql = "SELECT * FROM " & sChildTable & ""
                    Table1 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                    If Not Table1.Count = 0 Then
                        For i1 As Short = 0 To Table1.Count - 1
                            s2 = Table1(i1)("Nr").ToString()
                            s = s2 & " - " & Table1(i1)("Description").ToString
                            tRoot = tView.Nodes(0).Nodes(Row).Nodes.Add(s)
                        Next
                    End If
                Next
            End If
            tView.ExpandAll()

            ' m_Struc is cleared unless nWhat is 1, so for view 6 the root is always selected.
            ' Changing the selection raises tViewCC_AfterSelect.
            If nWhat <> 1 Then m_Struc = ""

            If Not tView.Nodes.Count = 0 Then
                If Not m_Struc = "" And nWhat = 1 Then
                Else
                    tView.SelectedNode = tView.Nodes.Item(0)
                End If
            End If

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Turns the selected node into codes for frmCostControl, then refreshes that form or opens it
    ''' in place of the current MDI child.
    ''' </summary>
    Private Sub tViewCC_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tViewCC.AfterSelect

        Dim nCount As Short

        Dim s As String
        Dim sCode As String
        Dim sCC As String
        Dim tView As System.Windows.Forms.TreeView = Nothing
        Dim sRoot As String

        Try
            tView = CType(sender, System.Windows.Forms.TreeView)
            nCount = tView.SelectedNode.GetNodeCount(False)
            s = tView.SelectedNode.Text.ToString
            sRoot = ShowMessage(1343)
            If Not s = sRoot Then
                ' For a child node, nTCode2 gets the node's own code and nTCode1 gets its parent's
                ' code. For example, GetCode results of 12 for the child and 3 for the parent give
                ' nTCode1 = 3 and nTCode2 = 12.
                frmCostControl.nTCode = "5"
                sCode = GetCode(s)
                frmCostControl.nTCode2 = CInt(sCode)

                sCC = sCode
                s = tView.SelectedNode.Parent.Text
                If s <> sRoot Then
                    sCode = GetCode(s)
                    frmCostControl.nTCode1 = CInt(sCode)
                Else
                    ' For a top-level node, its own code goes into nTCode1 and 0 into nTCode2.
                    sCode = "0"
                    frmCostControl.nTCode1 = CInt(sCC)
                    frmCostControl.nTCode2 = CInt(sCode)
                End If

            Else
                ' Selecting the root resets nTCode, nTCode1 and nTCode2 to zero.
                frmCostControl.nTCode = "0"
                frmCostControl.nTCode2 = 0
                frmCostControl.nTCode1 = 0
            End If

            bShowcombo = True
            Me.Cursor = Cursors.WaitCursor


            ' If frmCostControl is already active, it is refreshed in place with bShowcombo set to
            ' False. Otherwise any active child is disposed and frmCostControl is shown docked,
            ' with bShowcombo left as True.
            If Me.MdiChildren.Length <> 0 Then
                If Me.ActiveMdiChild.Name = "frmCostControl" Then
                    bShowcombo = False
                    frmCostControl.ShowData()

                Else
                    'close the MDI child
                    If Me.MdiChildren.Length <> 0 Then
                        Me.ActiveMdiChild.Dispose()
                        Me.Update()
                    End If

                    frmCostControl.MdiParent = Me
                    frmCostControl.Dock = DockStyle.Fill
                    frmCostControl.Show()
                    frmCostControl.Activate()
                End If

            Else
                'close the MDI child
                If Me.MdiChildren.Length <> 0 Then
                    Me.ActiveMdiChild.Dispose()
                    Me.Update()
                End If
                frmCostControl.MdiParent = Me
                frmCostControl.Dock = DockStyle.Fill
                frmCostControl.Show()
                frmCostControl.Activate()
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region


    Private Sub mnu2_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_1.Click

        Dim myProcess As Process
        Dim bRc As Boolean
        Dim UpdateVersion As String
        Dim MyVersion As String
        Dim sPath As String = String.Empty
        Dim sPathExe As String
        Try
            If False Then
#Region "updatedownloadtesting"
                'load new files
                Dim fs As FileStream
                Dim Input As Stream
                Dim oResponse As HttpWebResponse

                Dim oRequest As HttpWebRequest = WebRequest.Create("http://www.updates.example/update.txt")
                oResponse = oRequest.GetResponse()

                ' Get the response stream
                Input = oResponse.GetResponseStream
                ' Read the whole contents into a byte array
                Dim buffer As Byte() = New [Byte](100000) {}
                Dim bytesRead As Integer
                Dim totalBytesToRead As Integer = buffer.Length
                Dim totalBytesRead As Integer = 0

                While totalBytesToRead > 0
                    bytesRead = Input.Read(buffer, totalBytesRead, totalBytesToRead)

                    If bytesRead = 0 Then
                        Exit While
                    End If
                    totalBytesRead += bytesRead

                    totalBytesToRead -= bytesRead
                End While

                ' Get Response Stream and store into FileStream
                fs = New FileStream("Update.txt", FileMode.OpenOrCreate, FileAccess.Write)
                fs.Write(buffer, 0, totalBytesRead)
                Input.Close()
                fs.Close()

#End Region
                sPathExe = GetCTF("MyPath", "")
                UpdateVersion = sPathExe
                sPath = UpdateVersion
                sPathExe = sPathExe & "Update.txt"

                profile.SaveProfileString("Workbench", "ntwkb", UpdateVersion, sPathExe)


                'read Path of Ntwkb installation in update.txt and save in database
                UpdateVersion = profile.ReadProfileString("Workbench", "Version", sPathExe)
                m_sPathExe = profile.ReadProfileString("Workbench", "Path", sPathExe)
                bRc = SaveCTF("GtPath", m_sPathExe)

                MyVersion = Assembly.GetExecutingAssembly.GetName.Version.ToString

                If UpdateVersion = MyVersion Then
                    MsgBox(ShowMessage(1345), MsgBoxStyle.OkOnly, ShowMessage(1344))
                Else
                    If MsgBox(ShowMessage(1346), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, Me.Text) = MsgBoxResult.Yes Then
                        sPath = sPath & "UpdateFile.exe"

                        myProcess = Process.Start(sPath)
                        End
                    End If

                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub mnu_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnu.ItemClicked
    End Sub
End Class
