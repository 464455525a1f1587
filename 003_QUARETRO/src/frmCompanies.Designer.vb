<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanies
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
        Me.lst = New System.Windows.Forms.ListBox()
        Me.FormNum = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(12, 22)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(276, 212)
        Me.lst.TabIndex = 0
        '
        'FormNum
        '
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(218, 5)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 44
        Me.FormNum.Text = "22.00.03.000"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(173, 252)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "Abbre&chen"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(12, 252)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 1
        Me.cmd1.Text = "&Auswahl"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'frmCompanies
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(304, 293)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCompanies"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Company"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
End Class
