<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMeetingProtocol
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
    Me.lbl3 = New System.Windows.Forms.Label
    Me.cmd4 = New System.Windows.Forms.Button
    Me.cmd3 = New System.Windows.Forms.Button
    Me.cmd2 = New System.Windows.Forms.Button
    Me.cmd1 = New System.Windows.Forms.Button
    Me.cmd0 = New System.Windows.Forms.Button
    Me.lbl2 = New System.Windows.Forms.Label
    Me.rtf1 = New System.Windows.Forms.RichTextBox
    Me.lbl1 = New System.Windows.Forms.Label
    Me.rtf0 = New System.Windows.Forms.RichTextBox
    Me.txt1 = New System.Windows.Forms.TextBox
    Me.lbl0 = New System.Windows.Forms.Label
    Me.grp = New System.Windows.Forms.GroupBox
    Me.chkLstbox = New System.Windows.Forms.CheckedListBox
    Me.lkp0 = New System.Windows.Forms.Button
    Me.lkp1 = New System.Windows.Forms.Button
    Me.grp.SuspendLayout()
    Me.SuspendLayout()
    '
    'txt0
    '
    Me.txt0.Location = New System.Drawing.Point(113, 6)
    Me.txt0.Name = "txt0"
    Me.txt0.Size = New System.Drawing.Size(449, 20)
    Me.txt0.TabIndex = 0
    '
    'lbl3
    '
    Me.lbl3.AutoSize = True
    Me.lbl3.Location = New System.Drawing.Point(12, 9)
    Me.lbl3.Name = "lbl3"
    Me.lbl3.Size = New System.Drawing.Size(30, 13)
    Me.lbl3.TabIndex = 13
    Me.lbl3.Text = "Title:"
    '
    'cmd4
    '
    Me.cmd4.Location = New System.Drawing.Point(220, 449)
    Me.cmd4.Name = "cmd4"
    Me.cmd4.Size = New System.Drawing.Size(75, 23)
    Me.cmd4.TabIndex = 4
    Me.cmd4.Text = "&Send Mail"
    Me.cmd4.UseVisualStyleBackColor = True
    '
    'cmd3
    '
    Me.cmd3.Location = New System.Drawing.Point(301, 449)
    Me.cmd3.Name = "cmd3"
    Me.cmd3.Size = New System.Drawing.Size(75, 23)
    Me.cmd3.TabIndex = 5
    Me.cmd3.Text = "Pre&view"
    Me.cmd3.UseVisualStyleBackColor = True
    '
    'cmd2
    '
    Me.cmd2.Location = New System.Drawing.Point(382, 449)
    Me.cmd2.Name = "cmd2"
    Me.cmd2.Size = New System.Drawing.Size(75, 23)
    Me.cmd2.TabIndex = 6
    Me.cmd2.Text = "P&rint"
    Me.cmd2.UseVisualStyleBackColor = True
    '
    'cmd1
    '
    Me.cmd1.Location = New System.Drawing.Point(463, 449)
    Me.cmd1.Name = "cmd1"
    Me.cmd1.Size = New System.Drawing.Size(75, 23)
    Me.cmd1.TabIndex = 7
    Me.cmd1.Text = "&Save"
    Me.cmd1.UseVisualStyleBackColor = True
    '
    'cmd0
    '
    Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmd0.Location = New System.Drawing.Point(544, 449)
    Me.cmd0.Name = "cmd0"
    Me.cmd0.Size = New System.Drawing.Size(75, 23)
    Me.cmd0.TabIndex = 8
    Me.cmd0.Text = "&Close"
    Me.cmd0.UseVisualStyleBackColor = True
    '
    'lbl2
    '
    Me.lbl2.AutoSize = True
    Me.lbl2.Location = New System.Drawing.Point(12, 256)
    Me.lbl2.Name = "lbl2"
    Me.lbl2.Size = New System.Drawing.Size(40, 13)
    Me.lbl2.TabIndex = 19
    Me.lbl2.Text = "&Footer:"
    '
    'rtf1
    '
    Me.rtf1.Location = New System.Drawing.Point(113, 253)
    Me.rtf1.Name = "rtf1"
    Me.rtf1.Size = New System.Drawing.Size(449, 189)
    Me.rtf1.TabIndex = 3
    Me.rtf1.Text = ""
    '
    'lbl1
    '
    Me.lbl1.AutoSize = True
    Me.lbl1.Location = New System.Drawing.Point(12, 61)
    Me.lbl1.Name = "lbl1"
    Me.lbl1.Size = New System.Drawing.Size(45, 13)
    Me.lbl1.TabIndex = 17
    Me.lbl1.Text = "&Header:"
    '
    'rtf0
    '
    Me.rtf0.Location = New System.Drawing.Point(113, 58)
    Me.rtf0.Name = "rtf0"
    Me.rtf0.Size = New System.Drawing.Size(449, 189)
    Me.rtf0.TabIndex = 2
    Me.rtf0.Text = ""
    '
    'txt1
    '
    Me.txt1.Location = New System.Drawing.Point(113, 32)
    Me.txt1.Name = "txt1"
    Me.txt1.Size = New System.Drawing.Size(449, 20)
    Me.txt1.TabIndex = 1
    '
    'lbl0
    '
    Me.lbl0.AutoSize = True
    Me.lbl0.Location = New System.Drawing.Point(12, 35)
    Me.lbl0.Name = "lbl0"
    Me.lbl0.Size = New System.Drawing.Size(66, 13)
    Me.lbl0.TabIndex = 15
    Me.lbl0.Text = "&Place, Time:"
    '
    'grp
    '
    Me.grp.Controls.Add(Me.chkLstbox)
    Me.grp.Location = New System.Drawing.Point(571, 0)
    Me.grp.Name = "grp"
    Me.grp.Size = New System.Drawing.Size(244, 442)
    Me.grp.TabIndex = 26
    Me.grp.TabStop = False
    Me.grp.Text = "Send to participant/s"
    '
    'chkLstbox
    '
    Me.chkLstbox.BackColor = System.Drawing.SystemColors.Control
    Me.chkLstbox.CheckOnClick = True
    Me.chkLstbox.FormattingEnabled = True
    Me.chkLstbox.Location = New System.Drawing.Point(6, 19)
    Me.chkLstbox.Name = "chkLstbox"
    Me.chkLstbox.Size = New System.Drawing.Size(228, 409)
    Me.chkLstbox.TabIndex = 2
    '
    'lkp0
    '
    Me.lkp0.Location = New System.Drawing.Point(86, 61)
    Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
    Me.lkp0.Name = "lkp0"
    Me.lkp0.Size = New System.Drawing.Size(24, 20)
    Me.lkp0.TabIndex = 46
    Me.lkp0.TabStop = False
    Me.lkp0.Text = "..."
    Me.lkp0.UseVisualStyleBackColor = True
    '
    'lkp1
    '
    Me.lkp1.Location = New System.Drawing.Point(86, 256)
    Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
    Me.lkp1.Name = "lkp1"
    Me.lkp1.Size = New System.Drawing.Size(24, 20)
    Me.lkp1.TabIndex = 47
    Me.lkp1.TabStop = False
    Me.lkp1.Text = "..."
    Me.lkp1.UseVisualStyleBackColor = True
    '
    'frmMeetingProtocol
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.cmd0
    Me.ClientSize = New System.Drawing.Size(823, 484)
    Me.ControlBox = False
    Me.Controls.Add(Me.lkp1)
    Me.Controls.Add(Me.lkp0)
    Me.Controls.Add(Me.grp)
    Me.Controls.Add(Me.txt0)
    Me.Controls.Add(Me.lbl3)
    Me.Controls.Add(Me.cmd4)
    Me.Controls.Add(Me.cmd3)
    Me.Controls.Add(Me.cmd2)
    Me.Controls.Add(Me.cmd1)
    Me.Controls.Add(Me.cmd0)
    Me.Controls.Add(Me.lbl2)
    Me.Controls.Add(Me.rtf1)
    Me.Controls.Add(Me.lbl1)
    Me.Controls.Add(Me.rtf0)
    Me.Controls.Add(Me.txt1)
    Me.Controls.Add(Me.lbl0)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMeetingProtocol"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Protocol"
    Me.grp.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents txt0 As System.Windows.Forms.TextBox
  Friend WithEvents lbl3 As System.Windows.Forms.Label
  Friend WithEvents cmd4 As System.Windows.Forms.Button
  Friend WithEvents cmd3 As System.Windows.Forms.Button
  Friend WithEvents cmd2 As System.Windows.Forms.Button
  Friend WithEvents cmd1 As System.Windows.Forms.Button
  Friend WithEvents cmd0 As System.Windows.Forms.Button
  Friend WithEvents lbl2 As System.Windows.Forms.Label
  Friend WithEvents rtf1 As System.Windows.Forms.RichTextBox
  Friend WithEvents lbl1 As System.Windows.Forms.Label
  Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
  Friend WithEvents txt1 As System.Windows.Forms.TextBox
  Friend WithEvents lbl0 As System.Windows.Forms.Label
  Friend WithEvents grp As System.Windows.Forms.GroupBox
  Friend WithEvents chkLstbox As System.Windows.Forms.CheckedListBox
  Friend WithEvents lkp0 As System.Windows.Forms.Button
  Friend WithEvents lkp1 As System.Windows.Forms.Button
End Class
