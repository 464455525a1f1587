<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMeetingP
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.grd0 = New System.Windows.Forms.DataGridView
        Me.grd1 = New System.Windows.Forms.DataGridView
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(1037, 194)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(61, 13)
        Me.lbl0.TabIndex = 1
        Me.lbl0.Text = "&Employees:"
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(1123, 191)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(299, 21)
        Me.cbo0.TabIndex = 2
        '
        'cmd2
        '
        Me.cmd2.Enabled = False
        Me.cmd2.Location = New System.Drawing.Point(470, 60)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(75, 23)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "&Add <<"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(470, 89)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 4
        Me.cmd1.Text = "&Remove >>"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(864, 316)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 5
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd0.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd0.Location = New System.Drawing.Point(12, 12)
        Me.grd0.Name = "grd0"
        Me.grd0.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd0.RowTemplate.Height = 18
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(452, 298)
        Me.grd0.TabIndex = 0
        '
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd1.Location = New System.Drawing.Point(551, 12)
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd1.RowTemplate.Height = 18
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(400, 298)
        Me.grd1.TabIndex = 6
        '
        'frmMeetingP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(964, 348)
        Me.ControlBox = False
        Me.Controls.Add(Me.grd1)
        Me.Controls.Add(Me.grd0)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cbo0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMeetingP"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meeting Participants"
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
End Class
