<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpen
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.fra0 = New System.Windows.Forms.GroupBox
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmd2 = New System.Windows.Forms.Button
        Me.grd = New System.Windows.Forms.DataGridView
        Me.lst1 = New System.Windows.Forms.ListBox
        Me.lst = New System.Windows.Forms.ListBox
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.grd2 = New System.Windows.Forms.DataGridView
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.folder = New System.Windows.Forms.FolderBrowserDialog
        Me.fra0.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fra0
        '
        Me.fra0.Controls.Add(Me.opt1)
        Me.fra0.Controls.Add(Me.PictureBox2)
        Me.fra0.Controls.Add(Me.opt0)
        Me.fra0.Controls.Add(Me.PictureBox1)
        Me.fra0.Location = New System.Drawing.Point(12, 12)
        Me.fra0.Name = "fra0"
        Me.fra0.Size = New System.Drawing.Size(424, 134)
        Me.fra0.TabIndex = 0
        Me.fra0.TabStop = False
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(62, 87)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(117, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Create New Project"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.openlast
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.Location = New System.Drawing.Point(6, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 47)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(62, 36)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(138, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Open Last Project Used"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.new2
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(6, 72)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 47)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd2)
        Me.GroupBox1.Controls.Add(Me.grd)
        Me.GroupBox1.Controls.Add(Me.lst1)
        Me.GroupBox1.Controls.Add(Me.lst)
        Me.GroupBox1.Controls.Add(Me.opt2)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 294)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(5, 72)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(90, 23)
        Me.cmd2.TabIndex = 7
        Me.cmd2.Text = "&Durchsuchen..."
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToOrderColumns = True
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(6, 95)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.ReadOnly = True
        Me.grd.RowHeadersVisible = False
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(412, 191)
        Me.grd.TabIndex = 6
        '
        'lst1
        '
        Me.lst1.Enabled = False
        Me.lst1.FormattingEnabled = True
        Me.lst1.Location = New System.Drawing.Point(290, 106)
        Me.lst1.Name = "lst1"
        Me.lst1.Size = New System.Drawing.Size(61, 147)
        Me.lst1.TabIndex = 5
        Me.lst1.Visible = False
        '
        'lst
        '
        Me.lst.Enabled = False
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(223, 46)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(195, 43)
        Me.lst.TabIndex = 4
        Me.lst.Visible = False
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(62, 34)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(126, 17)
        Me.opt2.TabIndex = 0
        Me.opt2.TabStop = True
        Me.opt2.Text = "Open Existing Project"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.openexisting
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox3.Location = New System.Drawing.Point(6, 19)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 47)
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'grd2
        '
        Me.grd2.AllowUserToAddRows = False
        Me.grd2.AllowUserToDeleteRows = False
        Me.grd2.AllowUserToResizeColumns = False
        Me.grd2.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd2.ColumnHeadersVisible = False
        Me.grd2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd2.Location = New System.Drawing.Point(595, 73)
        Me.grd2.MultiSelect = False
        Me.grd2.Name = "grd2"
        Me.grd2.RowHeadersVisible = False
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grd2.RowTemplate.Height = 24
        Me.grd2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd2.ShowCellToolTips = False
        Me.grd2.Size = New System.Drawing.Size(17, 251)
        Me.grd2.TabIndex = 1
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(274, 452)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "Ok"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(355, 452)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 3
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'folder
        '
        Me.folder.Description = "Select Path"
        '
        'frmOpen
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(448, 487)
        Me.ControlBox = False
        Me.Controls.Add(Me.grd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fra0)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Project to Open"
        Me.fra0.ResumeLayout(False)
        Me.fra0.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fra0 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents grd2 As System.Windows.Forms.DataGridView
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lst1 As System.Windows.Forms.ListBox
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmd2 As System.Windows.Forms.Button
End Class
