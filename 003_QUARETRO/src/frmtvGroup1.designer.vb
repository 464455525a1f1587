<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtvGroup1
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
        Me.cmd0 = New System.Windows.Forms.Button
        Me.opt4 = New System.Windows.Forms.RadioButton
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt5 = New System.Windows.Forms.RadioButton
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt6 = New System.Windows.Forms.RadioButton
        Me.opt3 = New System.Windows.Forms.RadioButton
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lblKind = New System.Windows.Forms.Label
        Me.lblKindD = New System.Windows.Forms.Label
        Me.grp1.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(339, 13)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 18
        Me.cmd0.Text = "&Speichern"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(15, 77)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(60, 17)
        Me.opt4.TabIndex = 2
        Me.opt4.TabStop = True
        Me.opt4.Text = "Gruppe"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.opt2)
        Me.grp1.Controls.Add(Me.opt1)
        Me.grp1.Controls.Add(Me.opt0)
        Me.grp1.Enabled = False
        Me.grp1.Location = New System.Drawing.Point(520, 55)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(115, 107)
        Me.grp1.TabIndex = 17
        Me.grp1.TabStop = False
        Me.grp1.Text = "Kind"
        Me.grp1.Visible = False
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(13, 72)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(69, 17)
        Me.opt2.TabIndex = 2
        Me.opt2.TabStop = True
        Me.opt2.Text = "Elemente"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(13, 45)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(82, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.TabStop = True
        Me.opt1.Text = "Sub-Gruppe"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Location = New System.Drawing.Point(13, 18)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(54, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Group"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(15, 104)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(82, 17)
        Me.opt5.TabIndex = 4
        Me.opt5.TabStop = True
        Me.opt5.Text = "Sub-Gruppe"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt6)
        Me.grp0.Controls.Add(Me.opt5)
        Me.grp0.Controls.Add(Me.opt4)
        Me.grp0.Controls.Add(Me.opt3)
        Me.grp0.Controls.Add(Me.cbo2)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(8, 96)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(325, 137)
        Me.grp0.TabIndex = 16
        Me.grp0.TabStop = False
        Me.grp0.Text = "Übergeordnet"
        '
        'opt6
        '
        Me.opt6.AutoSize = True
        Me.opt6.Location = New System.Drawing.Point(15, 23)
        Me.opt6.Name = "opt6"
        Me.opt6.Size = New System.Drawing.Size(78, 17)
        Me.opt6.TabIndex = 6
        Me.opt6.TabStop = True
        Me.opt6.Text = "None (root)"
        Me.opt6.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(15, 50)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(59, 17)
        Me.opt3.TabIndex = 0
        Me.opt3.TabStop = True
        Me.opt3.Text = "System"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(119, 103)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(195, 21)
        Me.cbo2.TabIndex = 5
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(119, 76)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(195, 21)
        Me.cbo1.TabIndex = 3
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(119, 49)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(196, 21)
        Me.cbo0.TabIndex = 1
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 40)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(230, 20)
        Me.txt1.TabIndex = 15
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 14)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(99, 20)
        Me.txt0.TabIndex = 13
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(339, 49)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 19
        Me.cmd1.Text = "&Abbrechen"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(496, 186)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(18, 13)
        Me.lbl0.TabIndex = 10
        Me.lbl0.Text = "Nr"
        Me.lbl0.Visible = False
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(5, 43)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(72, 13)
        Me.lbl2.TabIndex = 14
        Me.lbl2.Text = "&Bezeichnung:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(5, 15)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 13)
        Me.lbl1.TabIndex = 12
        Me.lbl1.Text = "&Code:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(589, 183)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(99, 20)
        Me.txt2.TabIndex = 11
        Me.txt2.Visible = False
        '
        'lblKind
        '
        Me.lblKind.AutoSize = True
        Me.lblKind.Location = New System.Drawing.Point(5, 69)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(31, 13)
        Me.lblKind.TabIndex = 20
        Me.lblKind.Text = "&Kind:"
        '
        'lblKindD
        '
        Me.lblKindD.AutoSize = True
        Me.lblKindD.Location = New System.Drawing.Point(95, 69)
        Me.lblKindD.Name = "lblKindD"
        Me.lblKindD.Size = New System.Drawing.Size(0, 13)
        Me.lblKindD.TabIndex = 21
        '
        'frmtvGroup1
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(464, 245)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblKindD)
        Me.Controls.Add(Me.lblKind)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmtvGroup1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gruppe"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lblKind As System.Windows.Forms.Label
    Friend WithEvents lblKindD As System.Windows.Forms.Label
    Friend WithEvents opt6 As System.Windows.Forms.RadioButton
End Class
