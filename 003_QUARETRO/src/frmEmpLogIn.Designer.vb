<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpLogIn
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
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmpLogIn))
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.cmd0 = New DevComponents.DotNetBar.ButtonX
        Me.cmd1 = New DevComponents.DotNetBar.ButtonX
        Me.lbl2 = New System.Windows.Forms.Label
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = CType(resources.GetObject("LogoPictureBox.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(0, 0)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(165, 196)
        Me.LogoPictureBox.TabIndex = 0
        Me.LogoPictureBox.TabStop = False
        '
        'lbl0
        '
        Me.lbl0.Location = New System.Drawing.Point(171, 24)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(220, 23)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Employee First Name"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(171, 60)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(220, 22)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Password"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(173, 44)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(237, 20)
        Me.txt0.TabIndex = 0
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(173, 79)
        Me.txt1.Name = "txt1"
        Me.txt1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt1.Size = New System.Drawing.Size(237, 20)
        Me.txt1.TabIndex = 1
        '
        'cmd0
        '
        Me.cmd0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(173, 114)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&Ok"
        '
        'cmd1
        '
        Me.cmd1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(295, 114)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&Cancel"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.ForeColor = System.Drawing.Color.Red
        Me.lbl2.Location = New System.Drawing.Point(170, 160)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(104, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Note: Case sensitive"
        '
        'frmEmpLogIn
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(416, 197)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmpLogIn"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employee Log-in"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd0 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lbl2 As System.Windows.Forms.Label
End Class
