<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseInfo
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
        Me.FormNum = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.info0 = New System.Windows.Forms.Label
        Me.info1 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.info3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.info2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.grd0 = New System.Windows.Forms.DataGridView
        Me.grd1 = New System.Windows.Forms.DataGridView
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FormNum
        '
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(264, -3)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 45
        Me.FormNum.Text = "22.05.02.000"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 19)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(80, 13)
        Me.lbl0.TabIndex = 46
        Me.lbl0.Text = "Datenbankinfo:"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmd0
        '
        Me.cmd0.BackColor = System.Drawing.SystemColors.Control
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(224, 397)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 26)
        Me.cmd0.TabIndex = 76
        Me.cmd0.Text = "OK"
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'info0
        '
        Me.info0.AutoSize = True
        Me.info0.Location = New System.Drawing.Point(121, 19)
        Me.info0.Name = "info0"
        Me.info0.Size = New System.Drawing.Size(60, 13)
        Me.info0.TabIndex = 77
        Me.info0.Text = "Description"
        '
        'info1
        '
        Me.info1.AutoSize = True
        Me.info1.Location = New System.Drawing.Point(121, 41)
        Me.info1.Name = "info1"
        Me.info1.Size = New System.Drawing.Size(60, 13)
        Me.info1.TabIndex = 79
        Me.info1.Text = "Description"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 41)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(32, 13)
        Me.lbl1.TabIndex = 78
        Me.lbl1.Text = "Pfad:"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info3
        '
        Me.info3.AutoSize = True
        Me.info3.Location = New System.Drawing.Point(623, 118)
        Me.info3.Name = "info3"
        Me.info3.Size = New System.Drawing.Size(60, 13)
        Me.info3.TabIndex = 83
        Me.info3.Text = "Description"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(514, 118)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(32, 13)
        Me.lbl4.TabIndex = 82
        Me.lbl4.Text = "Path:"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info2
        '
        Me.info2.AutoSize = True
        Me.info2.Location = New System.Drawing.Point(623, 96)
        Me.info2.Name = "info2"
        Me.info2.Size = New System.Drawing.Size(60, 13)
        Me.info2.TabIndex = 81
        Me.info2.Text = "Description"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(514, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(92, 13)
        Me.lbl3.TabIndex = 80
        Me.lbl3.Text = "Inntact Database:"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 64)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(48, 13)
        Me.lbl2.TabIndex = 84
        Me.lbl2.Text = "Tabellen"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(514, 140)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(39, 13)
        Me.lbl5.TabIndex = 85
        Me.lbl5.Text = "Tables"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.grd0.Location = New System.Drawing.Point(12, 80)
        Me.grd0.MultiSelect = False
        Me.grd0.Name = "grd0"
        Me.grd0.RowHeadersVisible = False
        Me.grd0.RowHeadersWidth = 35
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd0.RowTemplate.Height = 18
        Me.grd0.RowTemplate.ReadOnly = True
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(327, 311)
        Me.grd0.TabIndex = 86
        '
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.Location = New System.Drawing.Point(517, 156)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        Me.grd1.RowHeadersWidth = 35
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd1.RowTemplate.Height = 18
        Me.grd1.RowTemplate.ReadOnly = True
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(327, 133)
        Me.grd1.TabIndex = 87
        '
        'frmDatabaseInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(351, 431)
        Me.ControlBox = False
        Me.Controls.Add(Me.grd1)
        Me.Controls.Add(Me.grd0)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.info3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.info2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.info1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.info0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.FormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmDatabaseInfo"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datenbankinfo"
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents info0 As System.Windows.Forms.Label
    Friend WithEvents info1 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents info3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents info2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
End Class
