<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyInfo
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
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txt6 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 18)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Name:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(100, 15)
        Me.txt0.MaxLength = 50
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(290, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 44)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Address 1:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(100, 41)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(290, 20)
        Me.txt1.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 70)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Address 2:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(100, 67)
        Me.txt2.MaxLength = 50
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(290, 20)
        Me.txt2.TabIndex = 5
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(12, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "Address 3:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(100, 93)
        Me.txt3.MaxLength = 50
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(290, 20)
        Me.txt3.TabIndex = 7
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(12, 122)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.TabIndex = 8
        Me.lbl4.Text = "Address 4:"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(100, 119)
        Me.txt4.MaxLength = 50
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(290, 20)
        Me.txt4.TabIndex = 9
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(12, 148)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.TabIndex = 10
        Me.lbl5.Text = "Zip Code:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(100, 145)
        Me.txt5.MaxLength = 50
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(290, 20)
        Me.txt5.TabIndex = 11
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(12, 174)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.TabIndex = 12
        Me.lbl6.Text = "Place:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(100, 171)
        Me.txt6.MaxLength = 50
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(290, 20)
        Me.txt6.TabIndex = 13
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(12, 200)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.TabIndex = 14
        Me.lbl7.Text = "Country:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(100, 197)
        Me.txt7.MaxLength = 50
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(290, 20)
        Me.txt7.TabIndex = 15
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(234, 225)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 16
        Me.cmd0.Text = "&Save"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(315, 225)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 17
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'frmCompanyInfo
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(402, 260)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
End Class
