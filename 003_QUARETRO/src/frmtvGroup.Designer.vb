<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtvGroup
    Inherits System.Windows.Forms.Form

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.opt5 = New System.Windows.Forms.RadioButton()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(9, 15)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(18, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Nr"
        Me.lbl0.Visible = False
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(101, 33)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(99, 20)
        Me.txt0.TabIndex = 3
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(343, 51)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 9
        Me.cmd1.Text = "&Abbrechen"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(9, 34)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "&Code:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(9, 57)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(72, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "&Bezeichnung:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(101, 54)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(230, 20)
        Me.txt1.TabIndex = 5
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(343, 15)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 8
        Me.cmd0.Text = "&Speichern"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt5)
        Me.grp0.Controls.Add(Me.opt4)
        Me.grp0.Controls.Add(Me.opt3)
        Me.grp0.Controls.Add(Me.cbo2)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(12, 98)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(325, 107)
        Me.grp0.TabIndex = 6
        Me.grp0.TabStop = False
        Me.grp0.Text = "Übergeordnet"
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(15, 72)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(82, 17)
        Me.opt5.TabIndex = 4
        Me.opt5.TabStop = True
        Me.opt5.Text = "Sub-Gruppe"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(15, 45)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(60, 17)
        Me.opt4.TabIndex = 2
        Me.opt4.TabStop = True
        Me.opt4.Text = "Gruppe"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(15, 18)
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
        Me.cbo2.Location = New System.Drawing.Point(119, 71)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(195, 21)
        Me.cbo2.TabIndex = 5
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(119, 44)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(195, 21)
        Me.cbo1.TabIndex = 3
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(119, 17)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(196, 21)
        Me.cbo0.TabIndex = 1
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.opt2)
        Me.grp1.Controls.Add(Me.opt1)
        Me.grp1.Controls.Add(Me.opt0)
        Me.grp1.Enabled = False
        Me.grp1.Location = New System.Drawing.Point(343, 98)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(115, 107)
        Me.grp1.TabIndex = 7
        Me.grp1.TabStop = False
        Me.grp1.Text = "Kind"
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
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(101, 12)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(99, 20)
        Me.txt2.TabIndex = 1
        Me.txt2.Visible = False
        '
        'frmtvGroup
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(465, 209)
        Me.ControlBox = False
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmtvGroup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gruppe"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
End Class
