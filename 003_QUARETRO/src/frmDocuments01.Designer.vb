<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocuments01
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocuments01))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.tview0 = New System.Windows.Forms.TreeView
        Me.imglst1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lst0 = New System.Windows.Forms.ListView
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmd1 = New System.Windows.Forms.Button
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.Folder = New System.Windows.Forms.FolderBrowserDialog
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenLinkedCRToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.SplitContainer1)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.cmd1)
        Me.GroupBox1.Controls.Add(Me.txt1)
        Me.GroupBox1.Controls.Add(Me.lbl0)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(714, 379)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(16, 60)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tview0)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lst0)
        Me.SplitContainer1.Size = New System.Drawing.Size(677, 259)
        Me.SplitContainer1.SplitterDistance = 225
        Me.SplitContainer1.TabIndex = 13
        '
        'tview0
        '
        Me.tview0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tview0.ImageIndex = 0
        Me.tview0.ImageList = Me.imglst1
        Me.tview0.Location = New System.Drawing.Point(0, 0)
        Me.tview0.Name = "tview0"
        Me.tview0.SelectedImageIndex = 1
        Me.tview0.Size = New System.Drawing.Size(225, 259)
        Me.tview0.TabIndex = 9
        '
        'imglst1
        '
        Me.imglst1.ImageStream = CType(resources.GetObject("imglst1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst1.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst1.Images.SetKeyName(0, "FolderClose_16.png")
        Me.imglst1.Images.SetKeyName(1, "FolderOpen01_16.png")
        '
        'lst0
        '
        Me.lst0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst0.Location = New System.Drawing.Point(0, 0)
        Me.lst0.Name = "lst0"
        Me.lst0.Size = New System.Drawing.Size(448, 259)
        Me.lst0.SmallImageList = Me.imglst
        Me.lst0.TabIndex = 10
        Me.lst0.UseCompatibleStateImageBehavior = False
        '
        'imglst
        '
        Me.imglst.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imglst.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel2.Location = New System.Drawing.Point(668, 60)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(25, 77)
        Me.Panel2.TabIndex = 12
        Me.Panel2.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Location = New System.Drawing.Point(16, 275)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(33, 39)
        Me.Panel1.TabIndex = 11
        Me.Panel1.Visible = False
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(429, 34)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(28, 20)
        Me.cmd1.TabIndex = 8
        Me.cmd1.Text = "..."
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.BackColor = System.Drawing.Color.White
        Me.txt1.Location = New System.Drawing.Point(126, 34)
        Me.txt1.Name = "txt1"
        Me.txt1.ReadOnly = True
        Me.txt1.Size = New System.Drawing.Size(299, 20)
        Me.txt1.TabIndex = 7
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(40, 37)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(84, 13)
        Me.lbl0.TabIndex = 6
        Me.lbl0.Text = "Document Path:"
        '
        'Folder
        '
        Me.Folder.Description = "Select path"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenLinkedCRToolStripMenuItem1, Me.AddToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(162, 70)
        '
        'OpenLinkedCRToolStripMenuItem1
        '
        Me.OpenLinkedCRToolStripMenuItem1.Image = My.Resources.Resources.open
        Me.OpenLinkedCRToolStripMenuItem1.Name = "OpenLinkedCRToolStripMenuItem1"
        Me.OpenLinkedCRToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.OpenLinkedCRToolStripMenuItem1.Text = "Open document"
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'openFile
        '
        Me.openFile.FileName = "OpenfileDialog1"
        '
        'frmDocuments01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 442)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDocuments01"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lst0 As System.Windows.Forms.ListView
    Friend WithEvents tview0 As System.Windows.Forms.TreeView
    Friend WithEvents imglst As System.Windows.Forms.ImageList
    Friend WithEvents Folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenLinkedCRToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents imglst1 As System.Windows.Forms.ImageList

End Class
