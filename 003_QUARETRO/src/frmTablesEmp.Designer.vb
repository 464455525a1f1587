<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTablesEmp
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.rtf0 = New System.Windows.Forms.RichTextBox
        Me.lbl9 = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.lbl10 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.grd0 = New System.Windows.Forms.DataGridView
        Me.cmd2 = New System.Windows.Forms.Button
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.cmd3 = New System.Windows.Forms.Button
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.grp0.SuspendLayout()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(221, 13)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(64, 17)
        Me.chk0.TabIndex = 2
        Me.chk0.Text = "Inactive"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(115, 11)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(100, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(13, 18)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(21, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Nr:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(115, 37)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(100, 20)
        Me.txt1.TabIndex = 4
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(13, 44)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(65, 13)
        Me.lbl1.TabIndex = 3
        Me.lbl1.Text = "&Initials, Title:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(221, 37)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(229, 20)
        Me.txt2.TabIndex = 5
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(115, 63)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(335, 20)
        Me.txt3.TabIndex = 7
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(13, 70)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(61, 13)
        Me.lbl2.TabIndex = 6
        Me.lbl2.Text = "&Last Name:"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(115, 89)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(335, 20)
        Me.txt4.TabIndex = 9
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(13, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(60, 13)
        Me.lbl3.TabIndex = 8
        Me.lbl3.Text = "&First Name:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(115, 115)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(335, 20)
        Me.txt5.TabIndex = 11
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(13, 122)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(48, 13)
        Me.lbl4.TabIndex = 10
        Me.lbl4.Text = "&Address:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(115, 141)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(335, 20)
        Me.txt6.TabIndex = 12
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(221, 167)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(229, 20)
        Me.txt8.TabIndex = 15
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(115, 167)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(100, 20)
        Me.txt7.TabIndex = 14
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(13, 174)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(86, 13)
        Me.lbl5.TabIndex = 13
        Me.lbl5.Text = "&Zip Code, Place:"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(115, 193)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(335, 20)
        Me.txt9.TabIndex = 17
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(13, 200)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(41, 13)
        Me.lbl6.TabIndex = 16
        Me.lbl6.Text = "&Phone:"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(115, 219)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(335, 20)
        Me.txt10.TabIndex = 19
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(13, 226)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(44, 13)
        Me.lbl7.TabIndex = 18
        Me.lbl7.Text = "Ce&llular:"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(115, 245)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(335, 20)
        Me.txt11.TabIndex = 21
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(13, 252)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(35, 13)
        Me.lbl8.TabIndex = 20
        Me.lbl8.Text = "&Email:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(499, 37)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(337, 254)
        Me.rtf0.TabIndex = 25
        Me.rtf0.Text = ""
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(496, 13)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(39, 13)
        Me.lbl9.TabIndex = 24
        Me.lbl9.Text = "&Memo:"
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(12, 15)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(86, 28)
        Me.cmd1.TabIndex = 26
        Me.cmd1.Text = "&Save"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(12, 46)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(86, 28)
        Me.cmd0.TabIndex = 27
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(115, 271)
        Me.txt12.Name = "txt12"
        Me.txt12.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt12.Size = New System.Drawing.Size(335, 20)
        Me.txt12.TabIndex = 23
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(13, 274)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(56, 13)
        Me.lbl10.TabIndex = 22
        Me.lbl10.Text = "&Password:"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(472, 36)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 45
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rtf0)
        Me.GroupBox1.Controls.Add(Me.lkp0)
        Me.GroupBox1.Controls.Add(Me.lbl0)
        Me.GroupBox1.Controls.Add(Me.txt12)
        Me.GroupBox1.Controls.Add(Me.txt0)
        Me.GroupBox1.Controls.Add(Me.lbl10)
        Me.GroupBox1.Controls.Add(Me.chk0)
        Me.GroupBox1.Controls.Add(Me.lbl1)
        Me.GroupBox1.Controls.Add(Me.txt1)
        Me.GroupBox1.Controls.Add(Me.lbl9)
        Me.GroupBox1.Controls.Add(Me.txt2)
        Me.GroupBox1.Controls.Add(Me.lbl2)
        Me.GroupBox1.Controls.Add(Me.txt11)
        Me.GroupBox1.Controls.Add(Me.txt3)
        Me.GroupBox1.Controls.Add(Me.lbl8)
        Me.GroupBox1.Controls.Add(Me.lbl3)
        Me.GroupBox1.Controls.Add(Me.txt10)
        Me.GroupBox1.Controls.Add(Me.txt4)
        Me.GroupBox1.Controls.Add(Me.lbl7)
        Me.GroupBox1.Controls.Add(Me.lbl4)
        Me.GroupBox1.Controls.Add(Me.txt9)
        Me.GroupBox1.Controls.Add(Me.txt5)
        Me.GroupBox1.Controls.Add(Me.lbl6)
        Me.GroupBox1.Controls.Add(Me.txt6)
        Me.GroupBox1.Controls.Add(Me.txt8)
        Me.GroupBox1.Controls.Add(Me.lbl5)
        Me.GroupBox1.Controls.Add(Me.txt7)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 307)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.grd0)
        Me.grp0.Location = New System.Drawing.Point(6, 325)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(725, 157)
        Me.grp0.TabIndex = 47
        Me.grp0.TabStop = False
        Me.grp0.Text = "Link Project"
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd0.Location = New System.Drawing.Point(7, 19)
        Me.grd0.MultiSelect = False
        Me.grd0.Name = "grd0"
        Me.grd0.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd0.RowTemplate.Height = 24
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(712, 127)
        Me.grd0.TabIndex = 47
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(12, 91)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(86, 28)
        Me.cmd2.TabIndex = 48
        Me.cmd2.Text = "&Link Project"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(12, 122)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(86, 28)
        Me.cmd3.TabIndex = 49
        Me.cmd3.Text = "&Delete Link "
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddMenuItem1, Me.DeleteMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(117, 48)
        '
        'AddMenuItem1
        '
        Me.AddMenuItem1.Image = My.Resources.Resources._new
        Me.AddMenuItem1.Name = "AddMenuItem1"
        Me.AddMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.AddMenuItem1.Text = "Add"
        '
        'DeleteMenuItem1
        '
        Me.DeleteMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteMenuItem1.Name = "DeleteMenuItem1"
        Me.DeleteMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.DeleteMenuItem1.Text = "Delete"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmd1)
        Me.GroupBox2.Controls.Add(Me.cmd0)
        Me.GroupBox2.Controls.Add(Me.cmd3)
        Me.GroupBox2.Controls.Add(Me.cmd2)
        Me.GroupBox2.Location = New System.Drawing.Point(737, 325)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(111, 157)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        '
        'frmTablesEmp
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(857, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTablesEmp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Employees"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp0.ResumeLayout(False)
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
