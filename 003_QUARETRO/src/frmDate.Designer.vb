<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDate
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
        Me.cal0 = New System.Windows.Forms.MonthCalendar()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cal0
        '
        Me.cal0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.cal0.Location = New System.Drawing.Point(12, 12)
        Me.cal0.MaxSelectionCount = 1
        Me.cal0.Name = "cal0"
        Me.cal0.TabIndex = 0
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(12, 186)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "&OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(93, 186)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'frmDate
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(252, 221)
        Me.Controls.Add(Me.cal0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Date"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cal0 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
End Class
