<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.Location = New System.Drawing.Point(12, 20)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(376, 30)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Alpha Project Workbench.net"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmd0.Location = New System.Drawing.Point(313, 65)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&OK"
        Me.cmd0.UseVisualStyleBackColor = True
        Me.cmd0.Visible = False
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(202, 65)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(105, 23)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&System Info..."
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(400, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
End Class
