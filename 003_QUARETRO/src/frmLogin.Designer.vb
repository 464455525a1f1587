<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(149, 79)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(191, 20)
        Me.txt0.TabIndex = 9
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(61, 86)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(38, 13)
        Me.lbl0.TabIndex = 8
        Me.lbl0.Text = "Name:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(149, 105)
        Me.txt1.Name = "txt1"
        Me.txt1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt1.Size = New System.Drawing.Size(191, 20)
        Me.txt1.TabIndex = 11
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(61, 112)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(56, 13)
        Me.lbl1.TabIndex = 10
        Me.lbl1.Text = "Password:"
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Location = New System.Drawing.Point(36, 34)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(140, 17)
        Me.opt0.TabIndex = 12
        Me.opt0.Text = "Windows Authentication"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(36, 57)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(109, 17)
        Me.opt1.TabIndex = 13
        Me.opt1.Text = "SQL Server Login"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 18)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(80, 13)
        Me.lbl2.TabIndex = 14
        Me.lbl2.Text = "Connect Using:"
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(225, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 15
        Me.cmd0.Text = "OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(225, 43)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 16
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(358, 138)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.opt1)
        Me.Controls.Add(Me.opt0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmLogin"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connect to SQL Server"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
End Class
