Partial Class frmTestProcess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestProcess))
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.cbo10 = New System.Windows.Forms.ComboBox()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.cbo9 = New System.Windows.Forms.ComboBox()
        Me.lbl19 = New System.Windows.Forms.Label()
        Me.cbo8 = New System.Windows.Forms.ComboBox()
        Me.lbl22 = New System.Windows.Forms.Label()
        Me.cbo6 = New System.Windows.Forms.ComboBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.cmd1 = New DevComponents.DotNetBar.ButtonX()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.cmd0 = New DevComponents.DotNetBar.ButtonX()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLinkedCRToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendEmailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.lkp6 = New System.Windows.Forms.Button()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.rtf1 = New System.Windows.Forms.RichTextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lkp4 = New System.Windows.Forms.Button()
        Me.msk3 = New System.Windows.Forms.MaskedTextBox()
        Me.msk2 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp5 = New System.Windows.Forms.Button()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.cbo11 = New System.Windows.Forms.ComboBox()
        Me.lbl23 = New System.Windows.Forms.Label()
        Me.cbo12 = New System.Windows.Forms.ComboBox()
        Me.lbl24 = New System.Windows.Forms.Label()
        Me.cbo7 = New System.Windows.Forms.ComboBox()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.lkp3 = New System.Windows.Forms.Button()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grp4 = New System.Windows.Forms.GroupBox()
        Me.grd1 = New System.Windows.Forms.DataGridView()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.exp0 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.cboS = New System.Windows.Forms.ComboBox()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txtSearch1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.grp = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp4.SuspendLayout()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.exp0.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lbl21)
        Me.grp0.Controls.Add(Me.cbo10)
        Me.grp0.Controls.Add(Me.lbl20)
        Me.grp0.Controls.Add(Me.cbo9)
        Me.grp0.Controls.Add(Me.lbl19)
        Me.grp0.Controls.Add(Me.cbo8)
        Me.grp0.Controls.Add(Me.lbl22)
        Me.grp0.Controls.Add(Me.cbo6)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.cbo2)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(9, 30)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(985, 70)
        Me.grp0.TabIndex = 57
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(636, 20)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(42, 13)
        Me.lbl21.TabIndex = 20
        Me.lbl21.Text = "Version"
        '
        'cbo10
        '
        Me.cbo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10.FormattingEnabled = True
        Me.cbo10.Location = New System.Drawing.Point(636, 36)
        Me.cbo10.Name = "cbo10"
        Me.cbo10.Size = New System.Drawing.Size(107, 21)
        Me.cbo10.TabIndex = 27
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(522, 20)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(37, 13)
        Me.lbl20.TabIndex = 18
        Me.lbl20.Text = "Phase"
        '
        'cbo9
        '
        Me.cbo9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo9.FormattingEnabled = True
        Me.cbo9.Location = New System.Drawing.Point(522, 36)
        Me.cbo9.Name = "cbo9"
        Me.cbo9.Size = New System.Drawing.Size(107, 21)
        Me.cbo9.TabIndex = 26
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(409, 20)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(49, 13)
        Me.lbl19.TabIndex = 16
        Me.lbl19.Text = "Category"
        '
        'cbo8
        '
        Me.cbo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo8.FormattingEnabled = True
        Me.cbo8.Location = New System.Drawing.Point(409, 36)
        Me.cbo8.Name = "cbo8"
        Me.cbo8.Size = New System.Drawing.Size(107, 21)
        Me.cbo8.TabIndex = 25
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(863, 20)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(61, 13)
        Me.lbl22.TabIndex = 14
        Me.lbl22.Text = "Open Items"
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(863, 36)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(107, 21)
        Me.cbo6.TabIndex = 29
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(751, 20)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(37, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Status"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(751, 36)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(103, 21)
        Me.cbo2.TabIndex = 28
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(211, 20)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(89, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Test Responsible"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(211, 36)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(189, 21)
        Me.cbo1.TabIndex = 24
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(16, 20)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(122, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Preparation Responsible"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(16, 36)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(189, 21)
        Me.cbo0.TabIndex = 23
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.cmd1)
        Me.grp1.Controls.Add(Me.txt5)
        Me.grp1.Controls.Add(Me.lbl17)
        Me.grp1.Controls.Add(Me.cmd0)
        Me.grp1.Controls.Add(Me.txt0)
        Me.grp1.Controls.Add(Me.lbl3)
        Me.grp1.Location = New System.Drawing.Point(1035, 6)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(60, 70)
        Me.grp1.TabIndex = 58
        Me.grp1.TabStop = False
        Me.grp1.Text = "Reference"
        Me.grp1.Visible = False
        '
        'cmd1
        '
        Me.cmd1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd1.Location = New System.Drawing.Point(130, 36)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(104, 20)
        Me.cmd1.TabIndex = 17
        Me.cmd1.Text = "Open linked OI"
        Me.cmd1.Visible = False
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(259, 36)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(103, 20)
        Me.txt5.TabIndex = 16
        Me.txt5.Visible = False
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(256, 20)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(58, 13)
        Me.lbl17.TabIndex = 15
        Me.lbl17.Text = "OI Number"
        Me.lbl17.Visible = False
        '
        'cmd0
        '
        Me.cmd0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd0.Location = New System.Drawing.Point(20, 37)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(104, 20)
        Me.cmd0.TabIndex = 14
        Me.cmd0.Text = "Open linked CR"
        Me.cmd0.Visible = False
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(21, 37)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(103, 20)
        Me.txt0.TabIndex = 12
        Me.txt0.Visible = False
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(18, 21)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(57, 13)
        Me.lbl3.TabIndex = 0
        Me.lbl3.Text = "Cr Number"
        Me.lbl3.Visible = False
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Image = Global.QUARETRO.My.Resources.Resources.phases
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.PrintToolStripMenuItem1.Text = "Print details"
        '
        'OpenLinkedCRToolStripMenuItem1
        '
        Me.OpenLinkedCRToolStripMenuItem1.Image = Global.QUARETRO.My.Resources.Resources.open
        Me.OpenLinkedCRToolStripMenuItem1.Name = "OpenLinkedCRToolStripMenuItem1"
        Me.OpenLinkedCRToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.OpenLinkedCRToolStripMenuItem1.Text = "Open Linked CR"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = Global.QUARETRO.My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'SendEmailToolStripMenuItem1
        '
        Me.SendEmailToolStripMenuItem1.Image = Global.QUARETRO.My.Resources.Resources.email
        Me.SendEmailToolStripMenuItem1.Name = "SendEmailToolStripMenuItem1"
        Me.SendEmailToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.SendEmailToolStripMenuItem1.Text = "Send E-mail"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.PrintToolStripMenuItem1, Me.OpenLinkedCRToolStripMenuItem1, Me.SendEmailToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(162, 114)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = Global.QUARETRO.My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(1028, 235)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(72, 20)
        Me.mskBlank.TabIndex = 67
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'grp3
        '
        Me.grp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp3.Controls.Add(Me.lkp6)
        Me.grp3.Controls.Add(Me.cbo5)
        Me.grp3.Controls.Add(Me.lbl14)
        Me.grp3.Controls.Add(Me.lbl12)
        Me.grp3.Controls.Add(Me.rtf1)
        Me.grp3.Controls.Add(Me.txt2)
        Me.grp3.Controls.Add(Me.lbl11)
        Me.grp3.Controls.Add(Me.lbl9)
        Me.grp3.Controls.Add(Me.cbo4)
        Me.grp3.Controls.Add(Me.lbl10)
        Me.grp3.Controls.Add(Me.lkp4)
        Me.grp3.Controls.Add(Me.msk3)
        Me.grp3.Controls.Add(Me.msk2)
        Me.grp3.Controls.Add(Me.lkp5)
        Me.grp3.Controls.Add(Me.lbl13)
        Me.grp3.Location = New System.Drawing.Point(515, 9)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(514, 229)
        Me.grp3.TabIndex = 66
        Me.grp3.TabStop = False
        Me.grp3.Text = "Test Process"
        '
        'lkp6
        '
        Me.lkp6.Location = New System.Drawing.Point(105, 148)
        Me.lkp6.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp6.Name = "lkp6"
        Me.lkp6.Size = New System.Drawing.Size(24, 20)
        Me.lkp6.TabIndex = 21
        Me.lkp6.TabStop = False
        Me.lkp6.Text = "..."
        Me.lkp6.UseVisualStyleBackColor = True
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(394, 72)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(108, 21)
        Me.cbo5.TabIndex = 19
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(303, 75)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(40, 13)
        Me.lbl14.TabIndex = 76
        Me.lbl14.Text = "Sta&tus:"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(19, 101)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(59, 13)
        Me.lbl12.TabIndex = 74
        Me.lbl12.Text = "Co&mments:"
        '
        'rtf1
        '
        Me.rtf1.Location = New System.Drawing.Point(132, 98)
        Me.rtf1.Name = "rtf1"
        Me.rtf1.Size = New System.Drawing.Size(370, 70)
        Me.rtf1.TabIndex = 20
        Me.rtf1.Text = ""
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(132, 72)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(108, 20)
        Me.txt2.TabIndex = 16
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(19, 75)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(66, 13)
        Me.lbl11.TabIndex = 72
        Me.lbl11.Text = "E&xpenditure:"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(19, 22)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(68, 13)
        Me.lbl9.TabIndex = 70
        Me.lbl9.Text = "&Responsible:"
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(132, 19)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(211, 21)
        Me.cbo4.TabIndex = 13
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(19, 49)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(56, 13)
        Me.lbl10.TabIndex = 64
        Me.lbl10.Text = "D&ue Date:"
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(216, 45)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 15
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(394, 46)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 17
        Me.msk3.ValidatingType = GetType(Date)
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(132, 46)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 14
        Me.msk2.ValidatingType = GetType(Date)
        '
        'lkp5
        '
        Me.lkp5.Location = New System.Drawing.Point(478, 45)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 18
        Me.lkp5.TabStop = False
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(303, 49)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(62, 13)
        Me.lbl13.TabIndex = 67
        Me.lbl13.Text = "Date &Done:"
        '
        'grp2
        '
        Me.grp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp2.Controls.Add(Me.cbo11)
        Me.grp2.Controls.Add(Me.lbl23)
        Me.grp2.Controls.Add(Me.cbo12)
        Me.grp2.Controls.Add(Me.lbl24)
        Me.grp2.Controls.Add(Me.cbo7)
        Me.grp2.Controls.Add(Me.lbl25)
        Me.grp2.Controls.Add(Me.lkp3)
        Me.grp2.Controls.Add(Me.lbl7)
        Me.grp2.Controls.Add(Me.rtf0)
        Me.grp2.Controls.Add(Me.txt1)
        Me.grp2.Controls.Add(Me.lbl6)
        Me.grp2.Controls.Add(Me.lbl4)
        Me.grp2.Controls.Add(Me.cbo3)
        Me.grp2.Controls.Add(Me.lbl5)
        Me.grp2.Controls.Add(Me.lkp1)
        Me.grp2.Controls.Add(Me.msk1)
        Me.grp2.Controls.Add(Me.msk0)
        Me.grp2.Controls.Add(Me.lkp2)
        Me.grp2.Controls.Add(Me.lbl8)
        Me.grp2.Location = New System.Drawing.Point(9, 9)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(500, 229)
        Me.grp2.TabIndex = 65
        Me.grp2.TabStop = False
        Me.grp2.Text = "Preparation"
        '
        'cbo11
        '
        Me.cbo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo11.FormattingEnabled = True
        Me.cbo11.Location = New System.Drawing.Point(131, 97)
        Me.cbo11.Name = "cbo11"
        Me.cbo11.Size = New System.Drawing.Size(152, 21)
        Me.cbo11.TabIndex = 6
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(18, 99)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(52, 13)
        Me.lbl23.TabIndex = 69
        Me.lbl23.Text = "Category:"
        '
        'cbo12
        '
        Me.cbo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo12.FormattingEnabled = True
        Me.cbo12.Location = New System.Drawing.Point(131, 123)
        Me.cbo12.Name = "cbo12"
        Me.cbo12.Size = New System.Drawing.Size(152, 21)
        Me.cbo12.TabIndex = 7
        '
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(18, 125)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(40, 13)
        Me.lbl24.TabIndex = 67
        Me.lbl24.Text = "Phase:"
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.Location = New System.Drawing.Point(381, 72)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(108, 21)
        Me.cbo7.TabIndex = 10
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Location = New System.Drawing.Point(293, 72)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(45, 13)
        Me.lbl25.TabIndex = 65
        Me.lbl25.Text = "&Version:"
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(104, 199)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 12
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(18, 152)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(59, 13)
        Me.lbl7.TabIndex = 62
        Me.lbl7.Text = "Co&mments:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(131, 149)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(358, 70)
        Me.rtf0.TabIndex = 11
        Me.rtf0.Text = ""
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(131, 72)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(108, 20)
        Me.txt1.TabIndex = 5
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(18, 75)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(66, 13)
        Me.lbl6.TabIndex = 60
        Me.lbl6.Text = "E&xpenditure:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(18, 22)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(68, 13)
        Me.lbl4.TabIndex = 58
        Me.lbl4.Text = "&Responsible:"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(131, 19)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(211, 21)
        Me.cbo3.TabIndex = 2
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(18, 49)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(56, 13)
        Me.lbl5.TabIndex = 52
        Me.lbl5.Text = "D&ue Date:"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(215, 45)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 4
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(381, 46)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 8
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(131, 46)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 3
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(465, 45)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 9
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(293, 49)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(62, 13)
        Me.lbl8.TabIndex = 55
        Me.lbl8.Text = "Date &Done:"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(1035, 331)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 20)
        Me.Button1.TabIndex = 64
        Me.Button1.TabStop = False
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'grp4
        '
        Me.grp4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp4.Controls.Add(Me.GroupBox1)
        Me.grp4.Controls.Add(Me.grd1)
        Me.grp4.Controls.Add(Me.txt4)
        Me.grp4.Controls.Add(Me.lbl15)
        Me.grp4.Controls.Add(Me.lbl16)
        Me.grp4.Controls.Add(Me.txt3)
        Me.grp4.Location = New System.Drawing.Point(9, 244)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(1020, 106)
        Me.grp4.TabIndex = 63
        Me.grp4.TabStop = False
        Me.grp4.Text = "File Attachment"
        '
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd1.Location = New System.Drawing.Point(13, 16)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd1.RowTemplate.Height = 24
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(836, 81)
        Me.grd1.TabIndex = 46
        '
        'txt4
        '
        Me.txt4.Enabled = False
        Me.txt4.Location = New System.Drawing.Point(999, 84)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(319, 20)
        Me.txt4.TabIndex = 50
        Me.txt4.Visible = False
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(897, 61)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(90, 13)
        Me.lbl15.TabIndex = 47
        Me.lbl15.Text = "Document &Name:"
        Me.lbl15.Visible = False
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(897, 87)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(84, 13)
        Me.lbl16.TabIndex = 49
        Me.lbl16.Text = "Document &Path:"
        Me.lbl16.Visible = False
        '
        'txt3
        '
        Me.txt3.Enabled = False
        Me.txt3.Location = New System.Drawing.Point(999, 58)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(319, 20)
        Me.txt3.TabIndex = 48
        Me.txt3.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "down.png")
        Me.ImageList1.Images.SetKeyName(1, "up.png")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuCut, Me.ToolStripMenuCopy, Me.ToolStripMenuPaste, Me.ToolStripMenuDelete})
        Me.MenuStrip1.Name = "MenuStrip"
        Me.MenuStrip1.Size = New System.Drawing.Size(146, 92)
        '
        'ToolStripMenuCut
        '
        Me.ToolStripMenuCut.Image = CType(resources.GetObject("ToolStripMenuCut.Image"), System.Drawing.Image)
        Me.ToolStripMenuCut.Name = "ToolStripMenuCut"
        Me.ToolStripMenuCut.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuCut.Text = "Cut"
        '
        'ToolStripMenuCopy
        '
        Me.ToolStripMenuCopy.Image = CType(resources.GetObject("ToolStripMenuCopy.Image"), System.Drawing.Image)
        Me.ToolStripMenuCopy.Name = "ToolStripMenuCopy"
        Me.ToolStripMenuCopy.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuCopy.Text = "Copy"
        '
        'ToolStripMenuPaste
        '
        Me.ToolStripMenuPaste.Image = CType(resources.GetObject("ToolStripMenuPaste.Image"), System.Drawing.Image)
        Me.ToolStripMenuPaste.Name = "ToolStripMenuPaste"
        Me.ToolStripMenuPaste.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuPaste.Text = "Paste"
        '
        'ToolStripMenuDelete
        '
        Me.ToolStripMenuDelete.Image = CType(resources.GetObject("ToolStripMenuDelete.Image"), System.Drawing.Image)
        Me.ToolStripMenuDelete.Name = "ToolStripMenuDelete"
        Me.ToolStripMenuDelete.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuDelete.Text = "Delete/Clear"
        '
        'exp0
        '
        Me.exp0.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp0.Controls.Add(Me.cboS)
        Me.exp0.Controls.Add(Me.GroupPanel1)
        Me.exp0.Controls.Add(Me.txtSearch1)
        Me.exp0.Controls.Add(Me.PictureBox1)
        Me.exp0.Controls.Add(Me.txtSearch)
        Me.exp0.Controls.Add(Me.grp)
        Me.exp0.Controls.Add(Me.grp0)
        Me.exp0.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp0.ExpandButtonVisible = False
        Me.exp0.ExpandOnTitleClick = True
        Me.exp0.Location = New System.Drawing.Point(0, 0)
        Me.exp0.Name = "exp0"
        Me.exp0.Size = New System.Drawing.Size(1110, 108)
        Me.exp0.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp0.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp0.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp0.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp0.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.exp0.Style.GradientAngle = 90
        Me.exp0.TabIndex = 87
        Me.exp0.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.exp0.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp0.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp0.TitleStyle.GradientAngle = 90
        Me.exp0.TitleText = "  Search"
        '
        'cboS
        '
        Me.cboS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboS.Enabled = False
        Me.cboS.FormattingEnabled = True
        Me.cboS.Location = New System.Drawing.Point(1014, 66)
        Me.cboS.Name = "cboS"
        Me.cboS.Size = New System.Drawing.Size(36, 21)
        Me.cboS.TabIndex = 11
        Me.cboS.Visible = False
        '
        'GroupPanel1
        '
        Me.GroupPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.PictureBox2)
        Me.GroupPanel1.Location = New System.Drawing.Point(816, 1)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(30, 22)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel1.TabIndex = 294
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(-1, -4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 28)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'txtSearch1
        '
        Me.txtSearch1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch1.Location = New System.Drawing.Point(849, 3)
        Me.txtSearch1.MaxLength = 30
        Me.txtSearch1.Name = "txtSearch1"
        Me.txtSearch1.Size = New System.Drawing.Size(238, 20)
        Me.txtSearch1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(-122, -5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 28)
        Me.PictureBox1.TabIndex = 295
        Me.PictureBox1.TabStop = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(3005, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(227, 20)
        Me.txtSearch.TabIndex = 0
        '
        'grp
        '
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.CanvasColor = System.Drawing.SystemColors.Control
        Me.grp.Controls.Add(Me.pic)
        Me.grp.Location = New System.Drawing.Point(2970, 2)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(30, 23)
        '
        '
        '
        Me.grp.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grp.Style.BackColorGradientAngle = 90
        Me.grp.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grp.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
        Me.grp.Style.BorderBottomWidth = 1
        Me.grp.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grp.Style.BorderLeftWidth = 1
        Me.grp.Style.BorderRightWidth = 1
        Me.grp.Style.BorderTopWidth = 1
        Me.grp.Style.CornerDiameter = 4
        Me.grp.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grp.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grp.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grp.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grp.TabIndex = 1
        '
        'pic
        '
        Me.pic.BackgroundImage = CType(resources.GetObject("pic.BackgroundImage"), System.Drawing.Image)
        Me.pic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pic.Location = New System.Drawing.Point(0, -5)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(30, 28)
        Me.pic.TabIndex = 0
        Me.pic.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grp2)
        Me.Panel2.Controls.Add(Me.grp3)
        Me.Panel2.Controls.Add(Me.grp4)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.mskBlank)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 393)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1110, 356)
        Me.Panel2.TabIndex = 89
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1110, 285)
        Me.Panel1.TabIndex = 90
        '
        'grd
        '
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(9, 3)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1091, 276)
        Me.grd.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd4)
        Me.GroupBox1.Location = New System.Drawing.Point(866, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(18, 19)
        Me.cmd4.Margin = New System.Windows.Forms.Padding(0)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(94, 25)
        Me.cmd4.TabIndex = 51
        Me.cmd4.Text = "Attachment"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'frmTestProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1110, 749)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.Controls.Add(Me.grp1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestProcess"
        Me.Text = "Test Process"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.exp0.ResumeLayout(False)
        Me.exp0.PerformLayout()
        Me.GroupPanel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp.ResumeLayout(False)
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
