<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestProcessD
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
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.lkp3 = New System.Windows.Forms.Button()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lkp6 = New System.Windows.Forms.Button()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.rtf1 = New System.Windows.Forms.RichTextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lkp4 = New System.Windows.Forms.Button()
        Me.msk3 = New System.Windows.Forms.MaskedTextBox()
        Me.msk2 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp5 = New System.Windows.Forms.Button()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(16, 257)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 51
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(668, 257)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 49
        Me.cmd1.Text = "&Save"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(749, 257)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 50
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(131, 72)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 56
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(215, 71)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 57
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(18, 75)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(62, 13)
        Me.lbl2.TabIndex = 55
        Me.lbl2.Text = "Date &Done:"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(131, 46)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 53
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(215, 45)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 54
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(18, 49)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(56, 13)
        Me.lbl1.TabIndex = 52
        Me.lbl1.Text = "D&ue Date:"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lkp3)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.rtf0)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp2)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Location = New System.Drawing.Point(12, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(403, 239)
        Me.grp0.TabIndex = 58
        Me.grp0.TabStop = False
        Me.grp0.Text = "Preparation"
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(104, 205)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 64
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(18, 127)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(59, 13)
        Me.lbl4.TabIndex = 62
        Me.lbl4.Text = "Co&mments:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(131, 124)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(254, 101)
        Me.rtf0.TabIndex = 63
        Me.rtf0.Text = ""
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(131, 98)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(100, 20)
        Me.txt0.TabIndex = 61
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(18, 101)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(66, 13)
        Me.lbl3.TabIndex = 60
        Me.lbl3.Text = "E&xpenditure:"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(18, 22)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(68, 13)
        Me.lbl0.TabIndex = 58
        Me.lbl0.Text = "&Responsible:"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(131, 19)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(254, 21)
        Me.cbo0.TabIndex = 59
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lkp6)
        Me.grp1.Controls.Add(Me.cbo2)
        Me.grp1.Controls.Add(Me.lbl10)
        Me.grp1.Controls.Add(Me.lbl9)
        Me.grp1.Controls.Add(Me.rtf1)
        Me.grp1.Controls.Add(Me.txt1)
        Me.grp1.Controls.Add(Me.lbl8)
        Me.grp1.Controls.Add(Me.lbl5)
        Me.grp1.Controls.Add(Me.cbo1)
        Me.grp1.Controls.Add(Me.lbl6)
        Me.grp1.Controls.Add(Me.lkp4)
        Me.grp1.Controls.Add(Me.msk3)
        Me.grp1.Controls.Add(Me.msk2)
        Me.grp1.Controls.Add(Me.lkp5)
        Me.grp1.Controls.Add(Me.lbl7)
        Me.grp1.Location = New System.Drawing.Point(421, 12)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(403, 239)
        Me.grp1.TabIndex = 59
        Me.grp1.TabStop = False
        Me.grp1.Text = "Test Process"
        '
        'lkp6
        '
        Me.lkp6.Location = New System.Drawing.Point(105, 205)
        Me.lkp6.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp6.Name = "lkp6"
        Me.lkp6.Size = New System.Drawing.Size(24, 20)
        Me.lkp6.TabIndex = 78
        Me.lkp6.TabStop = False
        Me.lkp6.Text = "..."
        Me.lkp6.UseVisualStyleBackColor = True
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(323, 98)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(63, 21)
        Me.cbo2.TabIndex = 77
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(260, 101)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(40, 13)
        Me.lbl10.TabIndex = 76
        Me.lbl10.Text = "Sta&tus:"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(19, 127)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(59, 13)
        Me.lbl9.TabIndex = 74
        Me.lbl9.Text = "Co&mments:"
        '
        'rtf1
        '
        Me.rtf1.Location = New System.Drawing.Point(132, 124)
        Me.rtf1.Name = "rtf1"
        Me.rtf1.Size = New System.Drawing.Size(254, 101)
        Me.rtf1.TabIndex = 75
        Me.rtf1.Text = ""
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(132, 98)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(100, 20)
        Me.txt1.TabIndex = 73
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(19, 101)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(66, 13)
        Me.lbl8.TabIndex = 72
        Me.lbl8.Text = "E&xpenditure:"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(19, 22)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(68, 13)
        Me.lbl5.TabIndex = 70
        Me.lbl5.Text = "&Responsible:"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(132, 19)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(254, 21)
        Me.cbo1.TabIndex = 71
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(19, 49)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(56, 13)
        Me.lbl6.TabIndex = 64
        Me.lbl6.Text = "D&ue Date:"
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(216, 45)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 66
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(132, 72)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 68
        Me.msk3.ValidatingType = GetType(Date)
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(132, 46)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 65
        Me.msk2.ValidatingType = GetType(Date)
        '
        'lkp5
        '
        Me.lkp5.Location = New System.Drawing.Point(216, 71)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 69
        Me.lkp5.TabStop = False
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(19, 75)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(62, 13)
        Me.lbl7.TabIndex = 67
        Me.lbl7.Text = "Date &Done:"
        '
        'frmTestProcessD
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(836, 286)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestProcessD"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test Process"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents rtf1 As System.Windows.Forms.RichTextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp5 As System.Windows.Forms.Button
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lkp6 As System.Windows.Forms.Button
End Class
