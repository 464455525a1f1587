<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.tbps = New System.Windows.Forms.TabControl()
        Me.tbps0 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.tbp = New System.Windows.Forms.TabControl()
        Me.tbp0 = New System.Windows.Forms.TabPage()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.tbps1 = New System.Windows.Forms.TabPage()
        Me.tbps2 = New System.Windows.Forms.TabPage()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.tbps3 = New System.Windows.Forms.TabPage()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.lbl23 = New System.Windows.Forms.Label()
        Me.tbps4 = New System.Windows.Forms.TabPage()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.tbps5 = New System.Windows.Forms.TabPage()
        Me.tbps6 = New System.Windows.Forms.TabPage()
        Me.tbps7 = New System.Windows.Forms.TabPage()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.lbl22 = New System.Windows.Forms.Label()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.opt5 = New System.Windows.Forms.RadioButton()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.tbps8 = New System.Windows.Forms.TabPage()
        Me.grp = New System.Windows.Forms.GroupBox()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.Folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.tbps.SuspendLayout()
        Me.tbps0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.tbp.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.tbps2.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbps3.SuspendLayout()
        Me.tbps4.SuspendLayout()
        Me.tbps7.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.tbps8.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(521, 371)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(400, 371)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'tbps
        '
        Me.tbps.Controls.Add(Me.tbps0)
        Me.tbps.Controls.Add(Me.tbps1)
        Me.tbps.Controls.Add(Me.tbps2)
        Me.tbps.Controls.Add(Me.tbps3)
        Me.tbps.Controls.Add(Me.tbps4)
        Me.tbps.Controls.Add(Me.tbps5)
        Me.tbps.Controls.Add(Me.tbps6)
        Me.tbps.Controls.Add(Me.tbps7)
        Me.tbps.Controls.Add(Me.tbps8)
        Me.tbps.Location = New System.Drawing.Point(12, 14)
        Me.tbps.Name = "tbps"
        Me.tbps.SelectedIndex = 0
        Me.tbps.Size = New System.Drawing.Size(626, 351)
        Me.tbps.TabIndex = 2
        '
        'tbps0
        '
        Me.tbps0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps0.Controls.Add(Me.GroupBox1)
        Me.tbps0.Controls.Add(Me.grp0)
        Me.tbps0.Controls.Add(Me.tbp)
        Me.tbps0.Location = New System.Drawing.Point(4, 22)
        Me.tbps0.Name = "tbps0"
        Me.tbps0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbps0.Size = New System.Drawing.Size(618, 325)
        Me.tbps0.TabIndex = 0
        Me.tbps0.Text = "General"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk4)
        Me.GroupBox1.Location = New System.Drawing.Point(350, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(177, 140)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(21, 41)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(92, 17)
        Me.chk4.TabIndex = 0
        Me.chk4.Text = "Sort by priority"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.chk5)
        Me.grp0.Controls.Add(Me.chk3)
        Me.grp0.Controls.Add(Me.chk2)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Location = New System.Drawing.Point(45, 166)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(296, 140)
        Me.grp0.TabIndex = 4
        Me.grp0.TabStop = False
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(36, 88)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(113, 17)
        Me.chk5.TabIndex = 3
        Me.chk5.Text = "Hide Test Process"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(36, 111)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(81, 17)
        Me.chk3.TabIndex = 4
        Me.chk3.Text = "Hide Result"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(36, 65)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(75, 17)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "Hide Task"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(36, 42)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(100, 17)
        Me.chk1.TabIndex = 1
        Me.chk1.Text = "Hide Open Item"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(36, 19)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(89, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "Hide Meeting"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'tbp
        '
        Me.tbp.Controls.Add(Me.tbp0)
        Me.tbp.Location = New System.Drawing.Point(44, 14)
        Me.tbp.Name = "tbp"
        Me.tbp.SelectedIndex = 0
        Me.tbp.Size = New System.Drawing.Size(486, 146)
        Me.tbp.TabIndex = 0
        '
        'tbp0
        '
        Me.tbp0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbp0.Controls.Add(Me.txt3)
        Me.tbp0.Controls.Add(Me.lbl3)
        Me.tbp0.Controls.Add(Me.txt2)
        Me.tbp0.Controls.Add(Me.lbl2)
        Me.tbp0.Controls.Add(Me.txt1)
        Me.tbp0.Controls.Add(Me.lbl1)
        Me.tbp0.Controls.Add(Me.txt0)
        Me.tbp0.Controls.Add(Me.lbl0)
        Me.tbp0.Location = New System.Drawing.Point(4, 22)
        Me.tbp0.Name = "tbp0"
        Me.tbp0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp0.Size = New System.Drawing.Size(478, 120)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Report Header"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(121, 89)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(336, 20)
        Me.txt3.TabIndex = 3
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(33, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(39, 13)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "Line 4:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(121, 63)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(336, 20)
        Me.txt2.TabIndex = 2
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(33, 70)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(39, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Line 3:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(121, 37)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(336, 20)
        Me.txt1.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(33, 44)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(39, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Line 2:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(121, 11)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(336, 20)
        Me.txt0.TabIndex = 0
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(33, 18)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(39, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Line 1:"
        '
        'tbps1
        '
        Me.tbps1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps1.Location = New System.Drawing.Point(4, 22)
        Me.tbps1.Name = "tbps1"
        Me.tbps1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbps1.Size = New System.Drawing.Size(618, 325)
        Me.tbps1.TabIndex = 1
        Me.tbps1.Text = "Meeting"
        '
        'tbps2
        '
        Me.tbps2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps2.Controls.Add(Me.lbl20)
        Me.tbps2.Controls.Add(Me.grd)
        Me.tbps2.Location = New System.Drawing.Point(4, 22)
        Me.tbps2.Name = "tbps2"
        Me.tbps2.Size = New System.Drawing.Size(618, 325)
        Me.tbps2.TabIndex = 2
        Me.tbps2.Text = "Open Item"
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Enabled = False
        Me.lbl20.Location = New System.Drawing.Point(71, 88)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(40, 13)
        Me.lbl20.TabIndex = 32
        Me.lbl20.Text = "&Status:"
        Me.lbl20.Visible = False
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Enabled = False
        Me.grd.Location = New System.Drawing.Point(74, 104)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(415, 132)
        Me.grd.TabIndex = 31
        Me.grd.Visible = False
        '
        'tbps3
        '
        Me.tbps3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps3.Controls.Add(Me.cmd3)
        Me.tbps3.Controls.Add(Me.txt12)
        Me.tbps3.Controls.Add(Me.lbl23)
        Me.tbps3.Location = New System.Drawing.Point(4, 22)
        Me.tbps3.Name = "tbps3"
        Me.tbps3.Size = New System.Drawing.Size(618, 325)
        Me.tbps3.TabIndex = 3
        Me.tbps3.Text = "Task"
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(403, 30)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(57, 25)
        Me.cmd3.TabIndex = 5
        Me.cmd3.Text = "&Browse"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(98, 33)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(299, 20)
        Me.txt12.TabIndex = 4
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(12, 36)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(84, 13)
        Me.lbl23.TabIndex = 3
        Me.lbl23.Text = "Document Path:"
        '
        'tbps4
        '
        Me.tbps4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps4.Controls.Add(Me.cmd2)
        Me.tbps4.Controls.Add(Me.txt4)
        Me.tbps4.Controls.Add(Me.lbl21)
        Me.tbps4.Location = New System.Drawing.Point(4, 22)
        Me.tbps4.Name = "tbps4"
        Me.tbps4.Size = New System.Drawing.Size(618, 325)
        Me.tbps4.TabIndex = 4
        Me.tbps4.Text = "Result"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(403, 30)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(57, 25)
        Me.cmd2.TabIndex = 2
        Me.cmd2.Text = "&Browse"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(98, 33)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(299, 20)
        Me.txt4.TabIndex = 1
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(12, 36)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(84, 13)
        Me.lbl21.TabIndex = 0
        Me.lbl21.Text = "Document Path:"
        '
        'tbps5
        '
        Me.tbps5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps5.Location = New System.Drawing.Point(4, 22)
        Me.tbps5.Name = "tbps5"
        Me.tbps5.Size = New System.Drawing.Size(618, 325)
        Me.tbps5.TabIndex = 5
        Me.tbps5.Text = "Test Process"
        '
        'tbps6
        '
        Me.tbps6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps6.Location = New System.Drawing.Point(4, 22)
        Me.tbps6.Name = "tbps6"
        Me.tbps6.Size = New System.Drawing.Size(618, 325)
        Me.tbps6.TabIndex = 6
        Me.tbps6.Text = "Tables"
        '
        'tbps7
        '
        Me.tbps7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbps7.Controls.Add(Me.grp2)
        Me.tbps7.Controls.Add(Me.grp3)
        Me.tbps7.Controls.Add(Me.grp1)
        Me.tbps7.Location = New System.Drawing.Point(4, 22)
        Me.tbps7.Name = "tbps7"
        Me.tbps7.Padding = New System.Windows.Forms.Padding(3)
        Me.tbps7.Size = New System.Drawing.Size(618, 325)
        Me.tbps7.TabIndex = 7
        Me.tbps7.Text = "Email Settings"
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.txt11)
        Me.grp2.Controls.Add(Me.TextBox4)
        Me.grp2.Controls.Add(Me.lbl22)
        Me.grp2.Location = New System.Drawing.Point(40, 249)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(512, 61)
        Me.grp2.TabIndex = 17
        Me.grp2.TabStop = False
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(152, 19)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(297, 20)
        Me.txt11.TabIndex = 11
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(113, 96)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(297, 20)
        Me.TextBox4.TabIndex = 12
        Me.TextBox4.Visible = False
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(50, 22)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(40, 13)
        Me.lbl22.TabIndex = 8
        Me.lbl22.Text = "CC &To:"
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.opt5)
        Me.grp3.Controls.Add(Me.opt4)
        Me.grp3.Controls.Add(Me.opt3)
        Me.grp3.Controls.Add(Me.opt2)
        Me.grp3.Controls.Add(Me.lbl8)
        Me.grp3.Controls.Add(Me.chk6)
        Me.grp3.Controls.Add(Me.lbl9)
        Me.grp3.Controls.Add(Me.txt8)
        Me.grp3.Controls.Add(Me.lbl5)
        Me.grp3.Controls.Add(Me.txt5)
        Me.grp3.Location = New System.Drawing.Point(40, 109)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(512, 134)
        Me.grp3.TabIndex = 16
        Me.grp3.TabStop = False
        Me.grp3.Text = "Security and Authentication"
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(374, 108)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(45, 17)
        Me.opt5.TabIndex = 10
        Me.opt5.TabStop = True
        Me.opt5.Text = "SS&L"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'opt4
        '
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(292, 108)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(45, 17)
        Me.opt4.TabIndex = 9
        Me.opt4.TabStop = True
        Me.opt4.Text = "&TLS"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(154, 108)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(101, 17)
        Me.opt3.TabIndex = 8
        Me.opt3.TabStop = True
        Me.opt3.Text = "TLS, if &available"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(78, 108)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(39, 17)
        Me.opt2.TabIndex = 7
        Me.opt2.TabStop = True
        Me.opt2.Text = "&No"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(49, 92)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(120, 13)
        Me.lbl8.TabIndex = 17
        Me.lbl8.Text = "Use secure connection:"
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(53, 18)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(144, 17)
        Me.chk6.TabIndex = 4
        Me.chk6.Text = "&Use name and Password"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(109, 38)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(63, 13)
        Me.lbl9.TabIndex = 14
        Me.lbl9.Text = "User Na&me:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(188, 35)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(261, 20)
        Me.txt8.TabIndex = 5
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(109, 64)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(56, 13)
        Me.lbl5.TabIndex = 12
        Me.lbl5.Text = "Passw&ord:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(188, 61)
        Me.txt5.Name = "txt5"
        Me.txt5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt5.Size = New System.Drawing.Size(261, 20)
        Me.txt5.TabIndex = 6
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lbl10)
        Me.grp1.Controls.Add(Me.txt9)
        Me.grp1.Controls.Add(Me.lbl7)
        Me.grp1.Controls.Add(Me.lbl4)
        Me.grp1.Controls.Add(Me.txt7)
        Me.grp1.Controls.Add(Me.txt10)
        Me.grp1.Location = New System.Drawing.Point(40, 3)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(512, 96)
        Me.grp1.TabIndex = 15
        Me.grp1.TabStop = False
        Me.grp1.Text = "Settings"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(50, 17)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(92, 13)
        Me.lbl10.TabIndex = 20
        Me.lbl10.Text = "&From Mailaddress:"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(152, 14)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(297, 20)
        Me.txt9.TabIndex = 1
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(49, 69)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(29, 13)
        Me.lbl7.TabIndex = 17
        Me.lbl7.Text = "&Port:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(49, 43)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(72, 13)
        Me.lbl4.TabIndex = 10
        Me.lbl4.Text = "&Server Name:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(152, 66)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(297, 20)
        Me.txt7.TabIndex = 3
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(152, 40)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(297, 20)
        Me.txt10.TabIndex = 2
        '
        'tbps8
        '
        Me.tbps8.Controls.Add(Me.grp)
        Me.tbps8.Location = New System.Drawing.Point(4, 22)
        Me.tbps8.Name = "tbps8"
        Me.tbps8.Padding = New System.Windows.Forms.Padding(3)
        Me.tbps8.Size = New System.Drawing.Size(618, 325)
        Me.tbps8.TabIndex = 8
        Me.tbps8.Text = "Cost Controlling"
        Me.tbps8.UseVisualStyleBackColor = True
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chk7)
        Me.grp.Location = New System.Drawing.Point(3, 3)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(609, 316)
        Me.grp.TabIndex = 1
        Me.grp.TabStop = False
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(22, 19)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(164, 17)
        Me.chk7.TabIndex = 0
        Me.chk7.Text = "Projects -Categories - Phases"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'Folder
        '
        Me.Folder.Description = "Select path"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(648, 407)
        Me.ControlBox = False
        Me.Controls.Add(Me.tbps)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.tbps.ResumeLayout(False)
        Me.tbps0.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.tbp.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp0.PerformLayout()
        Me.tbps2.ResumeLayout(False)
        Me.tbps2.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbps3.ResumeLayout(False)
        Me.tbps3.PerformLayout()
        Me.tbps4.ResumeLayout(False)
        Me.tbps4.PerformLayout()
        Me.tbps7.ResumeLayout(False)
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.tbps8.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents tbps As System.Windows.Forms.TabControl
    Friend WithEvents tbps0 As System.Windows.Forms.TabPage
    Friend WithEvents tbps1 As System.Windows.Forms.TabPage
    Friend WithEvents tbps2 As System.Windows.Forms.TabPage
    Friend WithEvents tbps3 As System.Windows.Forms.TabPage
    Friend WithEvents tbps4 As System.Windows.Forms.TabPage
    Friend WithEvents tbps5 As System.Windows.Forms.TabPage
    Friend WithEvents tbps6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents tbp As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents Folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents tbps7 As System.Windows.Forms.TabPage
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents tbps8 As System.Windows.Forms.TabPage
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
End Class
