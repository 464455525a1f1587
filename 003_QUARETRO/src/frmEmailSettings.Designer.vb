<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSettings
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
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.lbl10 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.grp3 = New System.Windows.Forms.GroupBox
        Me.opt5 = New System.Windows.Forms.RadioButton
        Me.opt4 = New System.Windows.Forms.RadioButton
        Me.opt3 = New System.Windows.Forms.RadioButton
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.lbl8 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl9 = New System.Windows.Forms.Label
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.grp0.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(350, 351)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 14
        Me.cmd1.Text = "&Close"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(269, 351)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 13
        Me.cmd0.Text = "&Save"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(109, 43)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(301, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 46)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(65, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "SMTP &Host:"
        '
        'txt2
        '
        Me.txt2.Enabled = False
        Me.txt2.Location = New System.Drawing.Point(113, 96)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(297, 20)
        Me.txt2.TabIndex = 12
        Me.txt2.Visible = False
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Enabled = False
        Me.lbl2.Location = New System.Drawing.Point(6, 99)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 13)
        Me.lbl2.TabIndex = 6
        Me.lbl2.Text = "&Always CC:"
        Me.lbl2.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(113, 22)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(297, 20)
        Me.txt3.TabIndex = 11
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(6, 25)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(40, 13)
        Me.lbl3.TabIndex = 8
        Me.lbl3.Text = "CC &To:"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Enabled = False
        Me.grp0.Location = New System.Drawing.Point(12, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(418, 62)
        Me.grp0.TabIndex = 10
        Me.grp0.TabStop = False
        Me.grp0.Text = "Connection Options"
        Me.grp0.Visible = False
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(109, 69)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(128, 17)
        Me.opt1.TabIndex = 14
        Me.opt1.Text = "Option 2 (using Gmail)"
        Me.opt1.UseVisualStyleBackColor = True
        Me.opt1.Visible = False
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Location = New System.Drawing.Point(109, 20)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(65, 17)
        Me.opt0.TabIndex = 13
        Me.opt0.Text = "Option 1"
        Me.opt0.UseVisualStyleBackColor = True
        Me.opt0.Visible = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(10, 42)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(72, 13)
        Me.lbl4.TabIndex = 10
        Me.lbl4.Text = "&Server Name:"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(113, 39)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(297, 20)
        Me.txt4.TabIndex = 2
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(70, 64)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(56, 13)
        Me.lbl5.TabIndex = 12
        Me.lbl5.Text = "Passw&ord:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(149, 61)
        Me.txt5.Name = "txt5"
        Me.txt5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt5.Size = New System.Drawing.Size(261, 20)
        Me.txt5.TabIndex = 6
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.txt3)
        Me.grp2.Controls.Add(Me.lbl2)
        Me.grp2.Controls.Add(Me.txt2)
        Me.grp2.Controls.Add(Me.lbl3)
        Me.grp2.Location = New System.Drawing.Point(12, 278)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(418, 61)
        Me.grp2.TabIndex = 12
        Me.grp2.TabStop = False
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(10, 68)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(29, 13)
        Me.lbl7.TabIndex = 17
        Me.lbl7.Text = "&Port:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(113, 65)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(297, 20)
        Me.txt7.TabIndex = 3
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lbl10)
        Me.grp1.Controls.Add(Me.txt1)
        Me.grp1.Controls.Add(Me.lbl7)
        Me.grp1.Controls.Add(Me.lbl4)
        Me.grp1.Controls.Add(Me.txt7)
        Me.grp1.Controls.Add(Me.txt4)
        Me.grp1.Location = New System.Drawing.Point(12, 12)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(418, 96)
        Me.grp1.TabIndex = 13
        Me.grp1.TabStop = False
        Me.grp1.Text = "Settings"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(11, 16)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(92, 13)
        Me.lbl10.TabIndex = 20
        Me.lbl10.Text = "&From Mailaddress:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(113, 13)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(297, 20)
        Me.txt1.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(82, 74)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(81, 13)
        Me.lbl1.TabIndex = 19
        Me.lbl1.Text = "&DefaultSender :"
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.opt5)
        Me.grp3.Controls.Add(Me.opt4)
        Me.grp3.Controls.Add(Me.opt3)
        Me.grp3.Controls.Add(Me.opt2)
        Me.grp3.Controls.Add(Me.lbl8)
        Me.grp3.Controls.Add(Me.chk0)
        Me.grp3.Controls.Add(Me.lbl9)
        Me.grp3.Controls.Add(Me.txt8)
        Me.grp3.Controls.Add(Me.lbl5)
        Me.grp3.Controls.Add(Me.txt5)
        Me.grp3.Location = New System.Drawing.Point(12, 120)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(418, 146)
        Me.grp3.TabIndex = 14
        Me.grp3.TabStop = False
        Me.grp3.Text = "Security and Authentication"
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(335, 123)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(45, 17)
        Me.opt5.TabIndex = 10
        Me.opt5.TabStop = True
        Me.opt5.Text = "SS&L"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(253, 123)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(45, 17)
        Me.opt4.TabIndex = 9
        Me.opt4.TabStop = True
        Me.opt4.Text = "&TLS"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(115, 123)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(101, 17)
        Me.opt3.TabIndex = 8
        Me.opt3.TabStop = True
        Me.opt3.Text = "TLS, if &available"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(39, 123)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(39, 17)
        Me.opt2.TabIndex = 7
        Me.opt2.TabStop = True
        Me.opt2.Text = "&No"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(10, 107)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(120, 13)
        Me.lbl8.TabIndex = 17
        Me.lbl8.Text = "Use secure connection:"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(14, 18)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(144, 17)
        Me.chk0.TabIndex = 4
        Me.chk0.Text = "&Use name and Password"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(70, 38)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(63, 13)
        Me.lbl9.TabIndex = 14
        Me.lbl9.Text = "User Na&me:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(149, 35)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(261, 20)
        Me.txt8.TabIndex = 5
        '
        'frmEmailSettings
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(435, 387)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp3)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailSettings"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Email Settings"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
End Class
