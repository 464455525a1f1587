<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivities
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
        Me.lblRefNr = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblResponsible = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lblDesc = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.msk3 = New System.Windows.Forms.MaskedTextBox
        Me.lkp4 = New System.Windows.Forms.Button
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.lkp2 = New System.Windows.Forms.Button
        Me.msk2 = New System.Windows.Forms.MaskedTextBox
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lbl7 = New System.Windows.Forms.Label
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.rtf0 = New System.Windows.Forms.RichTextBox
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRefNr
        '
        Me.lblRefNr.AutoSize = True
        Me.lblRefNr.ForeColor = System.Drawing.Color.Red
        Me.lblRefNr.Location = New System.Drawing.Point(12, 9)
        Me.lblRefNr.Name = "lblRefNr"
        Me.lblRefNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefNr.Size = New System.Drawing.Size(44, 13)
        Me.lblRefNr.TabIndex = 0
        Me.lblRefNr.Text = "Ref. Nr."
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(72, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(41, 13)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "OI Title"
        '
        'lblResponsible
        '
        Me.lblResponsible.AutoSize = True
        Me.lblResponsible.Location = New System.Drawing.Point(72, 31)
        Me.lblResponsible.Name = "lblResponsible"
        Me.lblResponsible.Size = New System.Drawing.Size(101, 13)
        Me.lblResponsible.TabIndex = 2
        Me.lblResponsible.Text = "Responsible Person"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(113, 76)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(82, 20)
        Me.txt0.TabIndex = 4
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 79)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(40, 13)
        Me.lbl0.TabIndex = 3
        Me.lbl0.Text = "&Result:"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(224, 79)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(96, 13)
        Me.lblDesc.TabIndex = 6
        Me.lblDesc.Text = "Result Description:"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(197, 76)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 5
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.txt6)
        Me.grp0.Controls.Add(Me.txt5)
        Me.grp0.Controls.Add(Me.txt4)
        Me.grp0.Controls.Add(Me.txt3)
        Me.grp0.Controls.Add(Me.lbl5)
        Me.grp0.Controls.Add(Me.txt2)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.msk3)
        Me.grp0.Controls.Add(Me.lkp4)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.lkp2)
        Me.grp0.Controls.Add(Me.msk2)
        Me.grp0.Controls.Add(Me.lkp3)
        Me.grp0.Controls.Add(Me.lbl7)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Controls.Add(Me.lbl6)
        Me.grp0.Location = New System.Drawing.Point(15, 102)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(340, 174)
        Me.grp0.TabIndex = 7
        Me.grp0.TabStop = False
        Me.grp0.Text = "Progress"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(226, 142)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(82, 20)
        Me.txt6.TabIndex = 20
        Me.txt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(226, 116)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(82, 20)
        Me.txt5.TabIndex = 17
        Me.txt5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(226, 90)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(82, 20)
        Me.txt4.TabIndex = 14
        Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(107, 142)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(82, 20)
        Me.txt3.TabIndex = 19
        Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(6, 145)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(35, 13)
        Me.lbl5.TabIndex = 18
        Me.lbl5.Text = "Effort:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(107, 116)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(82, 20)
        Me.txt2.TabIndex = 16
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(6, 119)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(31, 13)
        Me.lbl4.TabIndex = 15
        Me.lbl4.Text = "Cost:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(107, 90)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(82, 20)
        Me.txt1.TabIndex = 13
        Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(6, 93)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(50, 13)
        Me.lbl3.TabIndex = 12
        Me.lbl3.Text = "Duration:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(6, 67)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(55, 13)
        Me.lbl2.TabIndex = 7
        Me.lbl2.Text = "End Date:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(6, 41)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(58, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Start Date:"
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(226, 64)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 10
        Me.msk3.ValidatingType = GetType(Date)
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(310, 63)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 11
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(107, 64)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 8
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(191, 63)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 9
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(226, 38)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 5
        Me.msk2.ValidatingType = GetType(Date)
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(310, 37)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 6
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.ForeColor = System.Drawing.Color.Red
        Me.lbl7.Location = New System.Drawing.Point(257, 18)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(37, 13)
        Me.lbl7.TabIndex = 1
        Me.lbl7.Text = "&Actual"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(107, 38)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 3
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(191, 37)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 4
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.ForeColor = System.Drawing.Color.Red
        Me.lbl6.Location = New System.Drawing.Point(136, 18)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(46, 13)
        Me.lbl6.TabIndex = 0
        Me.lbl6.Text = "&Planned"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(12, 290)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(83, 13)
        Me.lbl8.TabIndex = 8
        Me.lbl8.Text = "Progress Memo:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(15, 306)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(493, 149)
        Me.rtf0.TabIndex = 9
        Me.rtf0.Text = ""
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(429, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 10
        Me.cmd0.Text = "Save"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(429, 41)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 11
        Me.cmd1.Text = "Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(429, 79)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 12
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'frmActivities
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(519, 465)
        Me.ControlBox = False
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.rtf0)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lblResponsible)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblRefNr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActivities"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activities"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRefNr As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblResponsible As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
End Class
