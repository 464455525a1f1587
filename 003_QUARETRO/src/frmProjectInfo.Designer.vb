<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectInfo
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
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.GroupBox0 = New System.Windows.Forms.GroupBox()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.GroupBox0.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(138, 36)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(84, 20)
        Me.txt0.TabIndex = 11
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(29, 39)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(24, 13)
        Me.lbl0.TabIndex = 12
        Me.lbl0.Text = "ID :"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(138, 75)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(258, 20)
        Me.txt1.TabIndex = 13
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(29, 78)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(36, 13)
        Me.lbl1.TabIndex = 14
        Me.lbl1.Text = "Label:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(138, 112)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(258, 20)
        Me.txt2.TabIndex = 15
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(29, 115)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(77, 13)
        Me.lbl2.TabIndex = 16
        Me.lbl2.Text = "Project Owner:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(138, 149)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(258, 20)
        Me.txt3.TabIndex = 17
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(29, 152)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(79, 13)
        Me.lbl3.TabIndex = 18
        Me.lbl3.Text = "Project Leader:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(29, 188)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(56, 13)
        Me.lbl4.TabIndex = 20
        Me.lbl4.Text = "Start date:"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(29, 224)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(53, 13)
        Me.lbl5.TabIndex = 22
        Me.lbl5.Text = "End date:"
        '
        'GroupBox0
        '
        Me.GroupBox0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox0.Controls.Add(Me.msk1)
        Me.GroupBox0.Controls.Add(Me.lkp1)
        Me.GroupBox0.Controls.Add(Me.msk0)
        Me.GroupBox0.Controls.Add(Me.lkp0)
        Me.GroupBox0.Controls.Add(Me.txt0)
        Me.GroupBox0.Controls.Add(Me.lbl0)
        Me.GroupBox0.Controls.Add(Me.lbl5)
        Me.GroupBox0.Controls.Add(Me.lbl1)
        Me.GroupBox0.Controls.Add(Me.txt1)
        Me.GroupBox0.Controls.Add(Me.lbl4)
        Me.GroupBox0.Controls.Add(Me.lbl2)
        Me.GroupBox0.Controls.Add(Me.txt3)
        Me.GroupBox0.Controls.Add(Me.txt2)
        Me.GroupBox0.Controls.Add(Me.lbl3)
        Me.GroupBox0.Location = New System.Drawing.Point(27, 24)
        Me.GroupBox0.Name = "GroupBox0"
        Me.GroupBox0.Size = New System.Drawing.Size(811, 399)
        Me.GroupBox0.TabIndex = 23
        Me.GroupBox0.TabStop = False
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(138, 221)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 25
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(222, 220)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 21)
        Me.lkp1.TabIndex = 26
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(138, 185)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 23
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(222, 184)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 21)
        Me.lkp0.TabIndex = 24
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'frmProjectInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 451)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox0.ResumeLayout(False)
        Me.GroupBox0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox0 As System.Windows.Forms.GroupBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
End Class
