<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerformanceTypeDetails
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
        Me.pnl = New System.Windows.Forms.Panel
        Me.lkpInfo1 = New System.Windows.Forms.Label
        Me.lkpInfo0 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.FormNum = New System.Windows.Forms.Label
        Me.pnl.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.lkpInfo1)
        Me.pnl.Controls.Add(Me.lkpInfo0)
        Me.pnl.Controls.Add(Me.lbl6)
        Me.pnl.Controls.Add(Me.txt6)
        Me.pnl.Controls.Add(Me.lbl3)
        Me.pnl.Controls.Add(Me.txt5)
        Me.pnl.Controls.Add(Me.lbl2)
        Me.pnl.Controls.Add(Me.txt2)
        Me.pnl.Controls.Add(Me.txt0)
        Me.pnl.Controls.Add(Me.lbl0)
        Me.pnl.Controls.Add(Me.lbl1)
        Me.pnl.Controls.Add(Me.txt1)
        Me.pnl.Location = New System.Drawing.Point(3, 3)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(557, 162)
        Me.pnl.TabIndex = 7
        '
        'lkpInfo1
        '
        Me.lkpInfo1.AutoSize = True
        Me.lkpInfo1.ForeColor = System.Drawing.Color.Blue
        Me.lkpInfo1.Location = New System.Drawing.Point(195, 149)
        Me.lkpInfo1.Name = "lkpInfo1"
        Me.lkpInfo1.Size = New System.Drawing.Size(0, 13)
        Me.lkpInfo1.TabIndex = 59
        '
        'lkpInfo0
        '
        Me.lkpInfo0.AutoSize = True
        Me.lkpInfo0.ForeColor = System.Drawing.Color.Blue
        Me.lkpInfo0.Location = New System.Drawing.Point(256, 123)
        Me.lkpInfo0.Name = "lkpInfo0"
        Me.lkpInfo0.Size = New System.Drawing.Size(0, 13)
        Me.lkpInfo0.TabIndex = 58
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Enabled = False
        Me.chk0.Location = New System.Drawing.Point(290, 473)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(67, 17)
        Me.chk0.TabIndex = 55
        Me.chk0.Text = "Expense"
        Me.chk0.UseVisualStyleBackColor = True
        Me.chk0.Visible = False
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(14, 123)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(87, 13)
        Me.lbl6.TabIndex = 53
        Me.lbl6.Text = "Amount Per Unit:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(117, 120)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(111, 20)
        Me.txt6.TabIndex = 54
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(14, 97)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(29, 13)
        Me.lbl3.TabIndex = 51
        Me.lbl3.Text = "Unit:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(117, 94)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(111, 20)
        Me.txt5.TabIndex = 48
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(14, 71)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(63, 13)
        Me.lbl2.TabIndex = 45
        Me.lbl2.Text = "Description:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(117, 68)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(399, 20)
        Me.txt2.TabIndex = 46
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(117, 16)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(50, 20)
        Me.txt0.TabIndex = 42
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(14, 19)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(21, 13)
        Me.lbl0.TabIndex = 41
        Me.lbl0.Text = "Nr:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(14, 45)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 13)
        Me.lbl1.TabIndex = 43
        Me.lbl1.Text = "Code:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(117, 42)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(66, 20)
        Me.txt1.TabIndex = 44
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(210, 534)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 57
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        Me.lkp1.Visible = False
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(273, 507)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 56
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        Me.lkp0.Visible = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(56, 537)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(59, 13)
        Me.lbl5.TabIndex = 49
        Me.lbl5.Text = "VAT Code:"
        Me.lbl5.Visible = False
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(159, 534)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(50, 20)
        Me.txt4.TabIndex = 52
        Me.txt4.Visible = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(56, 511)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(45, 13)
        Me.lbl4.TabIndex = 47
        Me.lbl4.Text = "Income:"
        Me.lbl4.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(159, 508)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(111, 20)
        Me.txt3.TabIndex = 50
        Me.txt3.Visible = False
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt2)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp0.Location = New System.Drawing.Point(496, 473)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(119, 98)
        Me.grp0.TabIndex = 52
        Me.grp0.TabStop = False
        Me.grp0.Text = "Color"
        Me.grp0.Visible = False
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt2.Location = New System.Drawing.Point(32, 69)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(56, 17)
        Me.opt2.TabIndex = 49
        Me.opt2.TabStop = True
        Me.opt2.Text = "&Yellow"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt1.Location = New System.Drawing.Point(32, 46)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(46, 17)
        Me.opt1.TabIndex = 48
        Me.opt1.TabStop = True
        Me.opt1.Text = "&Blue"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt0.Location = New System.Drawing.Point(32, 23)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(45, 17)
        Me.opt0.TabIndex = 47
        Me.opt0.TabStop = True
        Me.opt0.Text = "&Red"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(570, 19)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 8
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(570, 50)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 9
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'FormNum
        '
        Me.FormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(605, 2)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 50
        Me.FormNum.Text = "31.40.01.000"
        Me.FormNum.Visible = False
        '
        'frmPerformanceTypeDetails
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(697, 173)
        Me.ControlBox = False
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmPerformanceTypeDetails"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Performance Type Details"
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkpInfo0 As System.Windows.Forms.Label
    Friend WithEvents lkpInfo1 As System.Windows.Forms.Label
End Class
