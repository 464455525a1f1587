<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskD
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
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl18 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.lkp2 = New System.Windows.Forms.Button
        Me.lbl8 = New System.Windows.Forms.Label
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lbl7 = New System.Windows.Forms.Label
        Me.msk3 = New System.Windows.Forms.MaskedTextBox
        Me.lkp4 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.msk2 = New System.Windows.Forms.MaskedTextBox
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lbl9 = New System.Windows.Forms.Label
        Me.msk4 = New System.Windows.Forms.MaskedTextBox
        Me.lkp5 = New System.Windows.Forms.Button
        Me.lbl11 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl14 = New System.Windows.Forms.Label
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.msk5 = New System.Windows.Forms.MaskedTextBox
        Me.lkp6 = New System.Windows.Forms.Button
        Me.lbl13 = New System.Windows.Forms.Label
        Me.lbl16 = New System.Windows.Forms.Label
        Me.rtf1 = New System.Windows.Forms.RichTextBox
        Me.lbl15 = New System.Windows.Forms.Label
        Me.rtf0 = New System.Windows.Forms.RichTextBox
        Me.lbl17 = New System.Windows.Forms.Label
        Me.rtf2 = New System.Windows.Forms.RichTextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.lbl20 = New System.Windows.Forms.Label
        Me.lbl19 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(125, 12)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(100, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(11, 19)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(21, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Nr:"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(231, 14)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(52, 17)
        Me.chk0.TabIndex = 2
        Me.chk0.Text = "Close"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(125, 38)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(657, 20)
        Me.txt1.TabIndex = 4
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(11, 45)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(63, 13)
        Me.lbl1.TabIndex = 3
        Me.lbl1.Text = "&Description:"
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(333, 138)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(28, 13)
        Me.lbl18.TabIndex = 13
        Me.lbl18.Text = "SFR"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(231, 135)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(100, 20)
        Me.txt5.TabIndex = 12
        Me.txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(125, 135)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(100, 20)
        Me.txt4.TabIndex = 11
        Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(11, 138)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(31, 13)
        Me.lbl4.TabIndex = 10
        Me.lbl4.Text = "&Cost:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(231, 109)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(100, 20)
        Me.txt3.TabIndex = 9
        Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(125, 109)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(100, 20)
        Me.txt2.TabIndex = 8
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(11, 112)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(66, 13)
        Me.lbl3.TabIndex = 7
        Me.lbl3.Text = "&Expenditure:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(125, 170)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(100, 20)
        Me.txt6.TabIndex = 15
        Me.txt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(11, 173)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(73, 13)
        Me.lbl5.TabIndex = 14
        Me.lbl5.Text = "&Revised Cost:"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(125, 248)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 22
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(209, 247)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 23
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(12, 251)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(97, 13)
        Me.lbl8.TabIndex = 21
        Me.lbl8.Text = "Planned End Date:"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(125, 222)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 19
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(209, 221)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 20
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(12, 225)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(60, 13)
        Me.lbl7.TabIndex = 18
        Me.lbl7.Text = "Entry &Date:"
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(125, 300)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 28
        Me.msk3.ValidatingType = GetType(Date)
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(209, 299)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 29
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(12, 303)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(81, 13)
        Me.lbl10.TabIndex = 27
        Me.lbl10.Text = "Client Dead&line:"
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(125, 274)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 25
        Me.msk2.ValidatingType = GetType(Date)
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(209, 273)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 26
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(12, 277)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(88, 13)
        Me.lbl9.TabIndex = 24
        Me.lbl9.Text = "Actual End Date:"
        '
        'msk4
        '
        Me.msk4.Location = New System.Drawing.Point(125, 326)
        Me.msk4.Mask = "00/00/0000"
        Me.msk4.Name = "msk4"
        Me.msk4.Size = New System.Drawing.Size(82, 20)
        Me.msk4.TabIndex = 31
        Me.msk4.ValidatingType = GetType(Date)
        '
        'lkp5
        '
        Me.lkp5.Location = New System.Drawing.Point(209, 325)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 32
        Me.lkp5.TabStop = False
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(12, 329)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(98, 13)
        Me.lbl11.TabIndex = 30
        Me.lbl11.Text = "Revised Due Date:"
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(125, 352)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(135, 21)
        Me.cbo1.TabIndex = 34
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(12, 355)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(62, 13)
        Me.lbl12.TabIndex = 33
        Me.lbl12.Text = "Entered By:"
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(12, 407)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(55, 13)
        Me.lbl14.TabIndex = 38
        Me.lbl14.Text = "Edited By:"
        '
        'cbo2
        '
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(125, 404)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(135, 21)
        Me.cbo2.TabIndex = 39
        '
        'msk5
        '
        Me.msk5.Location = New System.Drawing.Point(125, 379)
        Me.msk5.Mask = "00/00/0000"
        Me.msk5.Name = "msk5"
        Me.msk5.Size = New System.Drawing.Size(82, 20)
        Me.msk5.TabIndex = 36
        Me.msk5.ValidatingType = GetType(Date)
        '
        'lkp6
        '
        Me.lkp6.Location = New System.Drawing.Point(209, 378)
        Me.lkp6.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp6.Name = "lkp6"
        Me.lkp6.Size = New System.Drawing.Size(24, 20)
        Me.lkp6.TabIndex = 37
        Me.lkp6.TabStop = False
        Me.lkp6.Text = "..."
        Me.lkp6.UseVisualStyleBackColor = True
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(12, 382)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(66, 13)
        Me.lbl13.TabIndex = 35
        Me.lbl13.Text = "Date Edited:"
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(392, 223)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(122, 13)
        Me.lbl16.TabIndex = 42
        Me.lbl16.Text = "Definition of Deliverable:"
        '
        'rtf1
        '
        Me.rtf1.Location = New System.Drawing.Point(411, 239)
        Me.rtf1.Name = "rtf1"
        Me.rtf1.Size = New System.Drawing.Size(371, 127)
        Me.rtf1.TabIndex = 43
        Me.rtf1.Text = ""
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(392, 67)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(66, 13)
        Me.lbl15.TabIndex = 40
        Me.lbl15.Text = "&Introduction:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(411, 83)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(371, 127)
        Me.rtf0.TabIndex = 41
        Me.rtf0.Text = ""
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(392, 378)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(90, 13)
        Me.lbl17.TabIndex = 44
        Me.lbl17.Text = "Task Description:"
        '
        'rtf2
        '
        Me.rtf2.Location = New System.Drawing.Point(411, 394)
        Me.rtf2.Name = "rtf2"
        Me.rtf2.Size = New System.Drawing.Size(371, 127)
        Me.rtf2.TabIndex = 45
        Me.rtf2.Text = ""
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(11, 67)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(68, 13)
        Me.lbl2.TabIndex = 5
        Me.lbl2.Text = "&Responsible:"
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(125, 64)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(189, 21)
        Me.cbo0.TabIndex = 6
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(707, 531)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 47
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(626, 531)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 46
        Me.cmd1.Text = "&Save"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(125, 196)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(100, 20)
        Me.txt7.TabIndex = 17
        Me.txt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(12, 199)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(108, 13)
        Me.lbl6.TabIndex = 16
        Me.lbl6.Text = "&Revised Expenditure:"
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(538, 533)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 48
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.ForeColor = System.Drawing.Color.Red
        Me.lbl20.Location = New System.Drawing.Point(261, 93)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(37, 13)
        Me.lbl20.TabIndex = 50
        Me.lbl20.Text = "&Actual"
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.ForeColor = System.Drawing.Color.Red
        Me.lbl19.Location = New System.Drawing.Point(149, 93)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(46, 13)
        Me.lbl19.TabIndex = 49
        Me.lbl19.Text = "&Planned"
        '
        'frmTaskD
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(797, 566)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl20)
        Me.Controls.Add(Me.lbl19)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.cbo0)
        Me.Controls.Add(Me.lbl17)
        Me.Controls.Add(Me.rtf2)
        Me.Controls.Add(Me.lbl15)
        Me.Controls.Add(Me.rtf0)
        Me.Controls.Add(Me.lbl16)
        Me.Controls.Add(Me.rtf1)
        Me.Controls.Add(Me.lbl14)
        Me.Controls.Add(Me.cbo2)
        Me.Controls.Add(Me.msk5)
        Me.Controls.Add(Me.lkp6)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.lbl12)
        Me.Controls.Add(Me.cbo1)
        Me.Controls.Add(Me.msk4)
        Me.Controls.Add(Me.lkp5)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.msk3)
        Me.Controls.Add(Me.lkp4)
        Me.Controls.Add(Me.lbl10)
        Me.Controls.Add(Me.msk2)
        Me.Controls.Add(Me.lkp3)
        Me.Controls.Add(Me.lbl9)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.lkp2)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl18)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaskD"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Task Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents msk4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp5 As System.Windows.Forms.Button
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents msk5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp6 As System.Windows.Forms.Button
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents rtf1 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents rtf2 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lbl19 As System.Windows.Forms.Label
End Class
