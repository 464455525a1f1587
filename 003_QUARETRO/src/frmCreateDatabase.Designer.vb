<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateDatabase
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
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lkp0 = New System.Windows.Forms.Button
        Me.folder = New System.Windows.Forms.FolderBrowserDialog
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.lbl3 = New System.Windows.Forms.Label
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(115, 37)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(310, 20)
        Me.txt0.TabIndex = 0
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 40)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(29, 13)
        Me.lbl0.TabIndex = 7
        Me.lbl0.Text = "&Path"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(470, 37)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 3
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(470, 68)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 4
        Me.cmd1.Text = "C&reate"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(426, 37)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 1
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'folder
        '
        Me.folder.Description = "Select Path"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(115, 60)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(224, 20)
        Me.txt1.TabIndex = 2
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 63)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(38, 13)
        Me.lbl1.TabIndex = 21
        Me.lbl1.Text = "&Name:"
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(12, 9)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(249, 13)
        Me.lbl3.TabIndex = 23
        Me.lbl3.Text = "Please select the project path and enter a filename."
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.lst)
        Me.grp0.Controls.Add(Me.grp1)
        Me.grp0.Location = New System.Drawing.Point(15, 101)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(435, 306)
        Me.grp0.TabIndex = 24
        Me.grp0.TabStop = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(6, 16)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(128, 13)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Copy record/s from tables"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(6, 34)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(423, 134)
        Me.lst.TabIndex = 5
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chk7)
        Me.grp1.Controls.Add(Me.chk6)
        Me.grp1.Controls.Add(Me.chk5)
        Me.grp1.Controls.Add(Me.chk4)
        Me.grp1.Controls.Add(Me.chk3)
        Me.grp1.Controls.Add(Me.chk2)
        Me.grp1.Controls.Add(Me.chk1)
        Me.grp1.Controls.Add(Me.chk0)
        Me.grp1.Location = New System.Drawing.Point(6, 178)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(423, 118)
        Me.grp1.TabIndex = 6
        Me.grp1.TabStop = False
        Me.grp1.Text = "Please select Data to be copy"
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(210, 88)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(72, 17)
        Me.chk7.TabIndex = 7
        Me.chk7.Text = "Results D"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(210, 65)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(71, 17)
        Me.chk6.TabIndex = 6
        Me.chk6.Text = "Results C"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(210, 42)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(71, 17)
        Me.chk5.TabIndex = 5
        Me.chk5.Text = "Results B"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(210, 19)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(71, 17)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "Results A"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(25, 88)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(61, 17)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "Phases"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(25, 65)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(68, 17)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "Category"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(25, 42)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(91, 17)
        Me.chk1.TabIndex = 1
        Me.chk1.Text = "Meeting Type"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(25, 19)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(72, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "Employee"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'frmCreateDatabase
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(559, 419)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCreateDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Project Creation"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
End Class
