<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGantt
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGantt))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ganttDataGrid1 = New KS.Gantt.GanttDataGrid
        Me.Gantt1 = New KS.Gantt.Gantt
        Me.grd = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.toolStripStatusLabelTaskName = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripStatusLabelStartDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripStatusLabelEndDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStripStatusLabelDuration = New System.Windows.Forms.ToolStripStatusLabel
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lbl = New System.Windows.Forms.Label
        Me.grd2 = New System.Windows.Forms.DataGridView
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.ganttDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gantt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp0.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Location = New System.Drawing.Point(12, 79)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1017, 491)
        Me.Panel1.TabIndex = 8
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ganttDataGrid1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Gantt1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1017, 491)
        Me.SplitContainer1.SplitterDistance = 452
        Me.SplitContainer1.TabIndex = 0
        '
        'ganttDataGrid1
        '
        Me.ganttDataGrid1.BackColor = System.Drawing.SystemColors.Window
        Me.ganttDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ganttDataGrid1.GanttControl = Me.Gantt1
        Me.ganttDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ganttDataGrid1.Name = "ganttDataGrid1"
        Me.ganttDataGrid1.Size = New System.Drawing.Size(452, 491)
        Me.ganttDataGrid1.TabIndex = 5
        Me.ganttDataGrid1.TaskColumns = CType(resources.GetObject("ganttDataGrid1.TaskColumns"), KS.Gantt.GanttDataColumnCollection)
        Me.ganttDataGrid1.Text = "ganttDataGrid1"
        '
        'Gantt1
        '
        Me.Gantt1.BackColor = System.Drawing.SystemColors.Window
        Me.Gantt1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Gantt1.Location = New System.Drawing.Point(0, 0)
        Me.Gantt1.Name = "Gantt1"
        Me.Gantt1.PercentBarDeflate = New System.Drawing.Size(0, 8)
        Me.Gantt1.Size = New System.Drawing.Size(561, 491)
        Me.Gantt1.TabIndex = 4
        Me.Gantt1.Text = "Gantt1"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
        Me.grd.Location = New System.Drawing.Point(738, 379)
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.Size = New System.Drawing.Size(312, 167)
        Me.grd.TabIndex = 14
        Me.grd.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(12, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(535, 61)
        Me.grp0.TabIndex = 9
        Me.grp0.TabStop = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(282, 28)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(52, 13)
        Me.lbl1.TabIndex = 67
        Me.lbl1.Text = "Ca&tegory:"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(340, 22)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(175, 21)
        Me.cbo1.TabIndex = 66
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 28)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(40, 13)
        Me.lbl0.TabIndex = 65
        Me.lbl0.Text = "&Phase:"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(62, 22)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(175, 21)
        Me.cbo0.TabIndex = 64
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripStatusLabelTaskName, Me.toolStripStatusLabelStartDate, Me.toolStripStatusLabelEndDate, Me.toolStripStatusLabelDuration})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 586)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1050, 22)
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'toolStripStatusLabelTaskName
        '
        Me.toolStripStatusLabelTaskName.Name = "toolStripStatusLabelTaskName"
        Me.toolStripStatusLabelTaskName.Size = New System.Drawing.Size(111, 17)
        Me.toolStripStatusLabelTaskName.Text = "ToolStripStatusLabel1"
        '
        'toolStripStatusLabelStartDate
        '
        Me.toolStripStatusLabelStartDate.Name = "toolStripStatusLabelStartDate"
        Me.toolStripStatusLabelStartDate.Size = New System.Drawing.Size(111, 17)
        Me.toolStripStatusLabelStartDate.Text = "ToolStripStatusLabel1"
        '
        'toolStripStatusLabelEndDate
        '
        Me.toolStripStatusLabelEndDate.Name = "toolStripStatusLabelEndDate"
        Me.toolStripStatusLabelEndDate.Size = New System.Drawing.Size(111, 17)
        Me.toolStripStatusLabelEndDate.Text = "ToolStripStatusLabel1"
        '
        'toolStripStatusLabelDuration
        '
        Me.toolStripStatusLabelDuration.Name = "toolStripStatusLabelDuration"
        Me.toolStripStatusLabelDuration.Size = New System.Drawing.Size(111, 17)
        Me.toolStripStatusLabelDuration.Text = "ToolStripStatusLabel1"
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(554, 34)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(99, 31)
        Me.cmd0.TabIndex = 11
        Me.cmd0.Text = "&Save as Project"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(659, 34)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(90, 31)
        Me.cmd1.TabIndex = 12
        Me.cmd1.Text = "Browse"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(755, 34)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(90, 31)
        Me.cmd2.TabIndex = 13
        Me.cmd2.Text = "Close"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(1023, 590)
        Me.lbl.Name = "lbl"
        Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lbl.Size = New System.Drawing.Size(0, 13)
        Me.lbl.TabIndex = 15
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl.Visible = False
        '
        'grd2
        '
        Me.grd2.AllowUserToAddRows = False
        Me.grd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd2.Location = New System.Drawing.Point(12, 366)
        Me.grd2.Name = "grd2"
        Me.grd2.RowHeadersVisible = False
        Me.grd2.Size = New System.Drawing.Size(641, 204)
        Me.grd2.TabIndex = 16
        Me.grd2.Visible = False
        '
        'frmGantt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1050, 608)
        Me.ControlBox = False
        Me.Controls.Add(Me.grd2)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGantt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Gantt"
        'Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.ganttDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gantt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents ganttDataGrid1 As KS.Gantt.GanttDataGrid
    Friend WithEvents Gantt1 As KS.Gantt.Gantt
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents toolStripStatusLabelTaskName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripStatusLabelStartDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripStatusLabelEndDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripStatusLabelDuration As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grd2 As System.Windows.Forms.DataGridView
End Class
