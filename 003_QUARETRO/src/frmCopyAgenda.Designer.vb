<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyAgenda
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grd = New System.Windows.Forms.DataGridView
        Me.cmd0 = New DevComponents.DotNetBar.ButtonX
        Me.cmd1 = New DevComponents.DotNetBar.ButtonX
        Me.fra0 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Me.fra1 = New System.Windows.Forms.GroupBox
        Me.tView = New System.Windows.Forms.TreeView
        Me.lst = New System.Windows.Forms.ListBox
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fra0.SuspendLayout()
        Me.fra1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(12, 74)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.ReadOnly = True
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(681, 264)
        Me.grd.TabIndex = 0
        '
        'cmd0
        '
        Me.cmd0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd0.Image = My.Resources.Resources.EditTableHS
        Me.cmd0.Location = New System.Drawing.Point(576, 343)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(117, 23)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "&Copy"
        '
        'cmd1
        '
        Me.cmd1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Image = My.Resources.Resources._exit
        Me.cmd1.Location = New System.Drawing.Point(753, 343)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(114, 23)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "Ca&ncel"
        '
        'fra0
        '
        Me.fra0.Controls.Add(Me.Label1)
        Me.fra0.Controls.Add(Me.cbo1)
        Me.fra0.Controls.Add(Me.lbl0)
        Me.fra0.Controls.Add(Me.cbo0)
        Me.fra0.Location = New System.Drawing.Point(12, 6)
        Me.fra0.Name = "fra0"
        Me.fra0.Size = New System.Drawing.Size(915, 62)
        Me.fra0.TabIndex = 3
        Me.fra0.TabStop = False
        Me.fra0.Text = "Filters"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(227, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Meeting Leader"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(230, 32)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(170, 21)
        Me.cbo1.TabIndex = 2
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 16)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(72, 13)
        Me.lbl0.TabIndex = 1
        Me.lbl0.Text = "Meeting Type"
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(9, 32)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(167, 21)
        Me.cbo0.TabIndex = 0
        '
        'SuperTooltip
        '
        Me.SuperTooltip.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'fra1
        '
        Me.fra1.Controls.Add(Me.tView)
        Me.fra1.Controls.Add(Me.lst)
        Me.fra1.Location = New System.Drawing.Point(699, 74)
        Me.fra1.Name = "fra1"
        Me.fra1.Size = New System.Drawing.Size(228, 262)
        Me.fra1.TabIndex = 4
        Me.fra1.TabStop = False
        Me.fra1.Text = "Agenda"
        '
        'tView
        '
        Me.tView.BackColor = System.Drawing.SystemColors.Window
        Me.tView.Indent = 19
        Me.tView.Location = New System.Drawing.Point(6, 19)
        Me.tView.Name = "tView"
        Me.tView.Size = New System.Drawing.Size(218, 237)
        Me.tView.TabIndex = 1
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(8, 111)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(216, 30)
        Me.lst.TabIndex = 0
        Me.lst.Visible = False
        '
        'frmCopyAgenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(935, 376)
        Me.ControlBox = False
        Me.Controls.Add(Me.fra1)
        Me.Controls.Add(Me.fra0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.grd)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopyAgenda"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copy Meeting Agenda"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fra0.ResumeLayout(False)
        Me.fra0.PerformLayout()
        Me.fra1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmd0 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents fra0 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents fra1 As System.Windows.Forms.GroupBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents tView As System.Windows.Forms.TreeView
End Class
