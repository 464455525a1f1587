<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTables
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grd = New System.Windows.Forms.DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmd4 = New DevComponents.DotNetBar.ButtonX
        Me.cmd3 = New DevComponents.DotNetBar.ButtonX
        Me.cmd2 = New DevComponents.DotNetBar.ButtonX
        Me.cmd0 = New DevComponents.DotNetBar.ButtonX
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.cmd1 = New DevComponents.DotNetBar.ButtonX
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd.Location = New System.Drawing.Point(12, 12)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(791, 418)
        Me.grd.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cmd4)
        Me.GroupBox2.Controls.Add(Me.cmd3)
        Me.GroupBox2.Controls.Add(Me.cmd2)
        Me.GroupBox2.Controls.Add(Me.cmd0)
        Me.GroupBox2.Controls.Add(Me.opt1)
        Me.GroupBox2.Controls.Add(Me.opt0)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 436)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(580, 66)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'cmd4
        '
        Me.cmd4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd4.Image = My.Resources.Resources.delete
        Me.cmd4.Location = New System.Drawing.Point(408, 25)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(97, 23)
        Me.cmd4.TabIndex = 36
        Me.cmd4.Text = "Delete"
        Me.cmd4.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'cmd3
        '
        Me.cmd3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd3.Image = My.Resources.Resources.HighlightHS
        Me.cmd3.Location = New System.Drawing.Point(244, 25)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(97, 23)
        Me.cmd3.TabIndex = 32
        Me.cmd3.Text = "Edit"
        Me.cmd3.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'cmd2
        '
        Me.cmd2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd2.Image = My.Resources.Resources._new
        Me.cmd2.Location = New System.Drawing.Point(74, 25)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(97, 23)
        Me.cmd2.TabIndex = 33
        Me.cmd2.Text = "Add"
        Me.cmd2.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'cmd0
        '
        Me.cmd0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd0.Enabled = False
        Me.cmd0.Image = My.Resources.Resources.PrintHS
        Me.cmd0.Location = New System.Drawing.Point(57, 25)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(110, 23)
        Me.cmd0.TabIndex = 35
        Me.cmd0.Text = "Print List"
        Me.cmd0.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.cmd0.Visible = False
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Enabled = False
        Me.opt1.Location = New System.Drawing.Point(28, 39)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(55, 17)
        Me.opt1.TabIndex = 4
        Me.opt1.Text = "Printer"
        Me.opt1.UseVisualStyleBackColor = True
        Me.opt1.Visible = False
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Enabled = False
        Me.opt0.Location = New System.Drawing.Point(28, 16)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(63, 17)
        Me.opt0.TabIndex = 3
        Me.opt0.TabStop = True
        Me.opt0.Text = "Preview"
        Me.opt0.UseVisualStyleBackColor = True
        Me.opt0.Visible = False
        '
        'cmd1
        '
        Me.cmd1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd1.Enabled = False
        Me.cmd1.Image = My.Resources.Resources.PrintHS
        Me.cmd1.Location = New System.Drawing.Point(674, 487)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(86, 23)
        Me.cmd1.TabIndex = 34
        Me.cmd1.Text = "Print Detail"
        Me.cmd1.Visible = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.EditToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(117, 70)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.Image = My.Resources.Resources.HighlightHS
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.EditToolStripMenuItem1.Text = "Edit"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'frmTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTables"
        Me.ShowIcon = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd0 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents cmd3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
