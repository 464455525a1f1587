<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddRoot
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
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(263, 38)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 11
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(182, 38)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 10
        Me.cmd0.Text = "&Save"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(114, 12)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(224, 20)
        Me.txt0.TabIndex = 7
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(11, 15)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(64, 13)
        Me.lbl0.TabIndex = 6
        Me.lbl0.Text = "Root Name:"
        '
        'frmAddRoot
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(352, 71)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddRoot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Root"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
End Class
