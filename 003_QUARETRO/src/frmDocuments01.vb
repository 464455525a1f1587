' Browses documents under a base folder whose path is read from the CTF row with Code 'DocPat'.
' The folder tree is filled lazily, and selecting a node lists that folder's files with their
' shell icon, extension and last write time. Each selection stores the node's folder in sFullPath,
' and the open, upload and delete actions all build file paths from it. Picking a new base folder,
' or finishing an upload or delete, calls TreeLoad and then selects the root, which lists the base
' folder again.
Imports System.Runtime.InteropServices

Public Class frmDocuments01
    ''' <summary>
    ''' True only while Form1_Load runs TreeLoad, so txt1 is filled from the stored path only on
    ''' that first load.
    ''' </summary>
    Private bLoading As Boolean
    ''' <summary>
    ''' Folder of the last selected node. A node Tag from GetDirectories has no trailing backslash,
    ''' but a base path saved by cmd1_Click has one, so every user of this value checks the last
    ''' character.
    ''' </summary>
    Dim sFullPath As String
    ''' <summary>
    ''' Declared Auto so the strings marshal in the platform's character set; psfi is ByRef because
    ''' the call fills the structure in place.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, _
    ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, _
    ByVal uFlags As Integer) As IntPtr

    ''' <summary>
    ''' Flag bits OR'd into uFlags: SHGFI_ICON makes the call fill hIcon, and SHGFI_SMALLICON
    ''' chooses the small size.
    ''' </summary>
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0
    Private Const MAX_PATH As Integer = 260

    ''' <summary>
    ''' Field order and the fixed ByValTStr buffers must match the native layout so Marshal.SizeOf
    ''' passes the size the API expects.
    ''' </summary>
    Private Structure SHFILEINFO
        Dim hIcon As IntPtr ' : the handle to the icon that represents the file
        Dim iIcon As Integer ' : the index of the icon image within the system image list
        Dim dwAttributes As Integer ' : array of values that indicates the attributes of the file object
        <VBFixedString(MAX_PATH), System.Runtime.InteropServices.MarshalAsAttribute(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szDisplayName As String ' : string that contains the name of the file as it appears in the Windows Shell, or the path and file name of the file that contains the icon representing the file
        <VBFixedString(80), System.Runtime.InteropServices.MarshalAsAttribute(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String ' : string that describes the type of file
    End Structure

    ''' <summary>
    ''' Gets the shell's small icon for one file, turns it into a Bitmap and appends it to imglst
    ''' under the file's full path; any exception is swallowed, and that file then has no image.
    ''' </summary>
    Private Sub AddImages(ByVal strFileName As String)
        Try
            Dim MyFileInfo As New SHFILEINFO
            '''Get the small icon for the file strFileName.
            Dim sgfiResult As IntPtr = SHGetFileInfo(strFileName, 0, _
            MyFileInfo, Marshal.SizeOf(MyFileInfo), SHGFI_ICON Or SHGFI_SMALLICON)
            '''Create a bitmap from the icon handle contained in the 
            '''SHFILEINFO structure.
            Dim ico As Bitmap = Icon.FromHandle(MyFileInfo.hIcon).ToBitmap()
            imglst.Images.Add(strFileName.ToString, ico)
        Catch ex As Exception
        End Try
    End Sub


    '''A function to add all the folder nodes under a parent node.
    Private Sub AddAllFolders(ByVal TNode As TreeNode, ByVal FolderPath As String)
        ' Adds one child per immediate subfolder, each with a "Loading..." placeholder so it shows
        ' an expand glyph without reading deeper levels; an error shows a message and stops the
        ' remaining folders.
        Try
            Dim SubDir As String
            For Each SubDir In System.IO.Directory.GetDirectories(FolderPath)
                ' The node text is only the folder name, so the full path is kept in Tag for later
                ' lookups.
                Dim ObjSubNode As TreeNode = TNode.Nodes.Add(IO.Path.GetFileName(SubDir))
                ObjSubNode.Tag = SubDir
                ObjSubNode.Nodes.Add("Loading...")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the list and the image list together, so image indexes restart at 0 for this folder's
    ''' files.
    ''' </summary>
    Private Sub Treeview1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tview0.AfterSelect
        Dim ExtStr, DateStr, Fname, FullPath As String
        Dim i, j As Integer
        lst0.Items.Clear()
        imglst.Images.Clear()

        '''Include the loading node if selected is empty.
        If tview0.SelectedNode.Nodes.Count = 1 AndAlso tview0.SelectedNode.Nodes(0).Text = "Loading..." Then
            ' A lone "Loading..." child marks a folder not yet read; clearing it first keeps the
            ' placeholder from staying beside the real subfolders.
            tview0.SelectedNode.Nodes.Clear()
            Me.AddAllFolders(tview0.SelectedNode, tview0.SelectedNode.Tag)
        End If
        ' Tag holds the full path for the nodes created here; when it is Nothing, or the folder is
        ' gone, the list stays empty.
        FullPath = tview0.SelectedNode.Tag
        ' Stored even when the folder does not exist, so later open, upload and delete actions
        ' target it.
        Me.sFullPath = FullPath
        '''Check if the folderr exists.
        If Not FullPath Is Nothing AndAlso IO.Directory.Exists(FullPath) Then

            Try
                j = 0
                '''Loop through through the files and folders within the folder.
                '''Add the nodes.
                For Each Fname In System.IO.Directory.GetFiles(FullPath)
                    ' For example "C:\Docs\a.pdf" gives ".pdf", shown as ".pdf File"; a file with
                    ' no extension shows " File".
                    ExtStr = System.IO.Path.GetExtension(Fname)
                    DateStr = System.IO.File.GetLastWriteTime(Fname).ToString
                    Me.AddImages(Fname)
                    ' The image key is the full path, the same key AddImages used; i counts rows
                    ' added in this call and starts at 0.
                    lst0.Items.Add(IO.Path.GetFileName(Fname), Fname.ToString)
                    lst0.Items(i).SubItems.Add(ExtStr.ToString & " File")
                    lst0.Items(i).SubItems.Add(DateStr.ToString)
                    ' j is the file's position in the loop, which equals its image index in imglst
                    ' when AddImages succeeded for every earlier file.
                    lst0.Items(i).ImageIndex = j
                    i += 1
                    lst0.ContextMenuStrip = Me.MenuStrip
                    j += 1
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same placeholder test as in AfterSelect, so children are read just before the node opens.
    ''' </summary>
    Private Sub Treeview1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tview0.BeforeExpand
        '''Include the loading node.
        If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text = "Loading..." Then
            e.Node.Nodes.Clear()
            Me.AddAllFolders(e.Node, e.Node.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Exceptions from ShowLabels or TreeLoad are swallowed, and the form still opens.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)
            bLoading = True
            Call TreeLoad()
            bLoading = False

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the tree from the stored base path. With no 'DocPat' row, it opens the folder
    ''' picker, which on OK saves a path and calls TreeLoad again.
    ''' </summary>
    Private Sub TreeLoad()
        Dim oTable As DataView = Nothing
        Dim sStr As String = String.Empty
        Dim sStr1 As String = String.Empty
        Dim sSQL As String
        Dim sSearch As String = String.Empty
        Dim tvParent As TreeNode
        Try
            '30/11/2010 - base path is stored in CTF table:
            tview0.Nodes.Clear()
            tview0.ResumeLayout()
            sSQL = "Select * FROM CTF WHERE Code = 'DocPat'"
            ' Only the first returned row is used.
            oTable = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If oTable.Count <> 0 Then
                sStr = oTable(0)("Text").ToString
                sStr1 = sStr
                If bLoading = True Then
                    txt1.Text = oTable(0)("Text").ToString
                End If
            Else
                cmd1_Click(cmd1, Nothing)
                Exit Sub
            End If

            '21.02.2011 - tree view needs sorting according to the
            'path names
            tview0.Sort()

            sStr1 = "(" & sStr & ")"
            ' The root node's text and Tag are both the base path, so selecting the root lists the
            ' base folder's files.
            tvParent = tview0.Nodes.Add(sStr)

            tvParent.Tag = sStr
            AddAllFolders(tvParent, sStr)

            ' set list header columns
            lst0.View = View.Details
            ' Cleared first because TreeLoad runs on every reload. The three columns line up with
            ' the item text and the two subitems added in AfterSelect.
            lst0.Columns.Clear()
            lst0.Columns.Add(ShowMessage(1363), 300, HorizontalAlignment.Left)
            lst0.Columns.Add(ShowMessage(1364), 100, HorizontalAlignment.Left)
            lst0.Columns.Add(ShowMessage(1365), 150, HorizontalAlignment.Left)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ensures a trailing backslash, e.g. "C:\Docs" becomes "C:\Docs\" while "D:\" stays, then
    ''' saves the path, reloads the tree and selects the root.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Dim sStr As String = String.Empty
        Dim boolChecking As Boolean = False
        Dim DialogResult As System.Windows.Forms.DialogResult
        '030907
        Dim sStr1 As String = String.Empty
        Try
            'Determine a test for existence of actually folder and not paths ended with: "\"
            Folder.Description = ShowMessage(1361) & " " & sStr1
            DialogResult = Folder.ShowDialog()

            If DialogResult = Windows.Forms.DialogResult.OK Then
                If F.Right(Folder.SelectedPath, 1) <> "\" Then
                    sStr = Folder.SelectedPath & "\"
                Else
                    sStr = Folder.SelectedPath
                End If
                txt1.Text = sStr
                boolChecking = SaveCTF("DocPat", txt1.Text.Trim)
                lst0.Items.Clear()
                TreeLoad()
                tview0.SelectedNode = tview0.Nodes(0)
            End If
        Catch ex As Exception
        Finally
            ' Runs after OK, Cancel or an exception alike.
            Folder.Dispose()
        End Try
    End Sub

    Private Sub txt1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyDown
        Try
            ' F4 in the path box opens the same folder picker as the button.
            If e.KeyCode = Keys.F4 Then
                cmd1_Click(cmd1, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick
        Dim sFile As String
        Dim Fname As String
        Try
            ' Needs a selected row; with none, SelectedItems(0) throws and the catch below
            ' swallows it.
            Fname = lst0.SelectedItems(0).Text

            If F.Right(Me.sFullPath, 1) <> "\" Then
                ' Changes sFullPath itself, e.g. "C:\Docs\Sub" becomes "C:\Docs\Sub\".
                Me.sFullPath += "\"
            End If
            sFile = sFullPath + Fname
            If System.IO.File.Exists(sFile) = True Then
                ' Opens the file with the application associated with its type.
                Process.Start(sFile)
            Else
                MsgBox(ShowMessage(323), MsgBoxStyle.Information, Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenLinkedCRToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OpenLinkedCRToolStripMenuItem1.Click
        Try
            ' Reuses the double-click handler, which reads neither sender nor e.
            lst0_DoubleClick(lst0, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        Try
            Upload()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies one chosen file into sFullPath under the same name, replacing any file already there,
    ''' then reloads the tree.
    ''' </summary>
    Private Sub Upload()
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim sonlyFName As String = String.Empty
        Dim sTargetFile As String = String.Empty
        Dim orignalFileName As String = String.Empty
        Dim sfn As String = String.Empty
        Dim data As DataView = Nothing
        'Get the original file Information
        Try
            openFile.AddExtension = True
            openFile.Multiselect = False
            openFile.Title = ShowMessage(1347)
            openFile.Filter = ShowMessage(1348) & _
                ShowMessage(1349) & _
                ShowMessage(1350) & _
                ShowMessage(1351) & _
                ShowMessage(1352) & _
                ShowMessage(1353)
            openFile.FileName = ""
            ' FilterIndex is 1-based, so 6 preselects the sixth description|pattern pair in the
            ' filter string.
            openFile.FilterIndex = 6
            DialogResult = openFile.ShowDialog

            If DialogResult = Windows.Forms.DialogResult.OK Then
                ' Checks if a valid file has been selected and the path exists
                If openFile.CheckFileExists = True And openFile.CheckPathExists = True Then
                    Dim chosenFile As New IO.FileInfo(openFile.FileName)
                    orignalFileName = chosenFile.Name
                    If openFile.FileName.Contains(orignalFileName) Then
                        ' get the full path of the selected file without the file name. 
                        sfn = Trim(openFile.FileName.Replace(orignalFileName, ""))
                        ' E.g. sFullPath "C:\Docs\Sub" and "a.txt" give "C:\Docs\Sub\a.txt".
                        If F.Right(sFullPath, 1) <> "\" Then
                            sTargetFile = sFullPath & "\" & orignalFileName
                        Else
                            sTargetFile = sFullPath & orignalFileName
                        End If
                        sonlyFName = sfn & orignalFileName

                        ' comment for version 1.01
                        If sonlyFName <> "" And System.IO.File.Exists(sonlyFName) Then
                            If Not System.IO.Directory.Exists(sFullPath) Then
                                System.IO.Directory.CreateDirectory(sFullPath)
                            End If
                            If System.IO.File.Exists(sonlyFName) Then
                                ' File.Copy without the overwrite flag fails when the target
                                ' exists, so the old copy is deleted first.
                                If System.IO.File.Exists(sTargetFile) Then
                                    System.IO.File.Delete(sTargetFile)
                                End If
                                System.IO.File.Copy(sonlyFName, sTargetFile)
                            End If
                        End If
                        ' The list then shows the base folder, not the folder just copied into.
                        TreeLoad()
                        tview0.SelectedNode = tview0.Nodes(0)

                    End If
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lst0.MouseDown
        Try
            'Disable all toolstrips - Menustrips within tool box:
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If lst0.SelectedItems.Count = 0 Then
                    OpenLinkedCRToolStripMenuItem1.Enabled = False
                    DeleteToolStripMenuItem1.Enabled = False
                Else
                    OpenLinkedCRToolStripMenuItem1.Enabled = True
                    DeleteToolStripMenuItem1.Enabled = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    DeleteToolStripMenuItem1.Click
        Try
            DeleteFiles()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' A tree node's text is a folder name or path and is not empty, so nothing is deleted while
    ''' the tree has focus. Otherwise, after a Yes/No prompt defaulting to No, it deletes the first
    ''' selected row's file from sFullPath.
    ''' </summary>
    Public Sub DeleteFiles()
        Dim Fname As String
        Dim sStr1 As String
        Try
            If tview0.Focused Then
                Fname = tview0.SelectedNode.Text.ToString
            Else
                Fname = ""
            End If

            If Fname = "" Then
                If MsgBox(ShowMessage(56), _
                    MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then
                    Fname = lst0.SelectedItems(0).Text
                    If F.Right(sFullPath, 1) <> "\" Then
                        sStr1 = sFullPath & "\" & Fname
                    Else
                        sStr1 = sFullPath & Fname
                    End If
                    ' The file is deleted only if it exists, but the tree reloads either way.
                    If sStr1 <> "" And System.IO.File.Exists(sStr1) Then
                        If System.IO.File.Exists(sStr1) Then
                            System.IO.File.Delete(sStr1)
                        End If
                    End If

                    Call TreeLoad()
                    tview0.SelectedNode = tview0.Nodes(0)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
