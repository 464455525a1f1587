Partial Class frmTask
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTask))
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.lbl29 = New System.Windows.Forms.Label()
        Me.cbo6 = New System.Windows.Forms.ComboBox()
        Me.lbl28 = New System.Windows.Forms.Label()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.lkp11 = New System.Windows.Forms.Button()
        Me.lkp8 = New System.Windows.Forms.Button()
        Me.lkp10 = New System.Windows.Forms.Button()
        Me.lkp7 = New System.Windows.Forms.Button()
        Me.lkp9 = New System.Windows.Forms.Button()
        Me.lkp6 = New System.Windows.Forms.Button()
        Me.msk9 = New System.Windows.Forms.MaskedTextBox()
        Me.msk8 = New System.Windows.Forms.MaskedTextBox()
        Me.msk7 = New System.Windows.Forms.MaskedTextBox()
        Me.msk6 = New System.Windows.Forms.MaskedTextBox()
        Me.msk5 = New System.Windows.Forms.MaskedTextBox()
        Me.msk4 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.lbl24 = New System.Windows.Forms.Label()
        Me.lbl23 = New System.Windows.Forms.Label()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.lbl26 = New System.Windows.Forms.Label()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.lbl22 = New System.Windows.Forms.Label()
        Me.lkp5 = New System.Windows.Forms.Button()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.lbl19 = New System.Windows.Forms.Label()
        Me.lbl18 = New System.Windows.Forms.Label()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.msk3 = New System.Windows.Forms.MaskedTextBox()
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lkp4 = New System.Windows.Forms.Button()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.txt6 = New System.Windows.Forms.TextBox()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.msk2 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lkp3 = New System.Windows.Forms.Button()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl27 = New System.Windows.Forms.Label()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.grd1 = New System.Windows.Forms.DataGridView()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.exp0 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.txtSearch1 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.grp = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.cboS = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.grp0.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp3.SuspendLayout()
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
        'grp0
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(12, 28)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(406, 70)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        'lbl1
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(212, 21)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(34, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Show"
        'cbo1
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(212, 37)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(135, 21)
        Me.cbo1.TabIndex = 3
        'lbl0
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 21)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(65, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Responsible"
        'cbo0
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(6, 37)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(189, 21)
        Me.cbo0.TabIndex = 1
        'MenuStrip
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(117, 48)
        'AddToolStripMenuItem1
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        'DeleteToolStripMenuItem1
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        'grp2
        Me.grp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp2.Controls.Add(Me.lbl29)
        Me.grp2.Controls.Add(Me.cbo6)
        Me.grp2.Controls.Add(Me.lbl28)
        Me.grp2.Controls.Add(Me.cbo5)
        Me.grp2.Controls.Add(Me.lkp11)
        Me.grp2.Controls.Add(Me.lkp8)
        Me.grp2.Controls.Add(Me.lkp10)
        Me.grp2.Controls.Add(Me.lkp7)
        Me.grp2.Controls.Add(Me.lkp9)
        Me.grp2.Controls.Add(Me.lkp6)
        Me.grp2.Controls.Add(Me.msk9)
        Me.grp2.Controls.Add(Me.msk8)
        Me.grp2.Controls.Add(Me.msk7)
        Me.grp2.Controls.Add(Me.msk6)
        Me.grp2.Controls.Add(Me.msk5)
        Me.grp2.Controls.Add(Me.msk4)
        Me.grp2.Controls.Add(Me.lbl25)
        Me.grp2.Controls.Add(Me.lbl24)
        Me.grp2.Controls.Add(Me.lbl23)
        Me.grp2.Controls.Add(Me.txt11)
        Me.grp2.Controls.Add(Me.txt9)
        Me.grp2.Controls.Add(Me.txt10)
        Me.grp2.Controls.Add(Me.lbl26)
        Me.grp2.Controls.Add(Me.cbo4)
        Me.grp2.Controls.Add(Me.lbl22)
        Me.grp2.Controls.Add(Me.lkp5)
        Me.grp2.Controls.Add(Me.chk0)
        Me.grp2.Controls.Add(Me.lbl20)
        Me.grp2.Controls.Add(Me.lbl21)
        Me.grp2.Controls.Add(Me.lbl19)
        Me.grp2.Controls.Add(Me.lbl18)
        Me.grp2.Controls.Add(Me.lbl17)
        Me.grp2.Controls.Add(Me.lbl16)
        Me.grp2.Controls.Add(Me.lbl2)
        Me.grp2.Controls.Add(Me.msk3)
        Me.grp2.Controls.Add(Me.mskBlank)
        Me.grp2.Controls.Add(Me.txt0)
        Me.grp2.Controls.Add(Me.lkp4)
        Me.grp2.Controls.Add(Me.cbo3)
        Me.grp2.Controls.Add(Me.lbl13)
        Me.grp2.Controls.Add(Me.lbl8)
        Me.grp2.Controls.Add(Me.cbo2)
        Me.grp2.Controls.Add(Me.lbl3)
        Me.grp2.Controls.Add(Me.lbl11)
        Me.grp2.Controls.Add(Me.txt6)
        Me.grp2.Controls.Add(Me.rtf0)
        Me.grp2.Controls.Add(Me.lbl4)
        Me.grp2.Controls.Add(Me.msk2)
        Me.grp2.Controls.Add(Me.lbl7)
        Me.grp2.Controls.Add(Me.lkp3)
        Me.grp2.Controls.Add(Me.txt1)
        Me.grp2.Controls.Add(Me.lbl12)
        Me.grp2.Controls.Add(Me.txt5)
        Me.grp2.Controls.Add(Me.msk1)
        Me.grp2.Controls.Add(Me.txt2)
        Me.grp2.Controls.Add(Me.lkp2)
        Me.grp2.Controls.Add(Me.lbl6)
        Me.grp2.Controls.Add(Me.lbl10)
        Me.grp2.Controls.Add(Me.lbl5)
        Me.grp2.Controls.Add(Me.msk0)
        Me.grp2.Controls.Add(Me.lbl27)
        Me.grp2.Controls.Add(Me.lkp1)
        Me.grp2.Controls.Add(Me.txt3)
        Me.grp2.Controls.Add(Me.lbl9)
        Me.grp2.Controls.Add(Me.txt4)
        Me.grp2.Location = New System.Drawing.Point(3, 6)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(1017, 224)
        Me.grp2.TabIndex = 54
        Me.grp2.TabStop = False
        Me.grp2.Text = "Edit Entry"
        'lbl29
        Me.lbl29.AutoSize = True
        Me.lbl29.Location = New System.Drawing.Point(281, 71)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(40, 13)
        Me.lbl29.TabIndex = 63
        Me.lbl29.Text = "&Phase:"
        'cbo6
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(337, 65)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(175, 21)
        Me.cbo6.TabIndex = 7
        'lbl28
        Me.lbl28.AutoSize = True
        Me.lbl28.Location = New System.Drawing.Point(281, 44)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(52, 13)
        Me.lbl28.TabIndex = 62
        Me.lbl28.Text = "Ca&tegory:"
        'cbo5
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(337, 38)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(175, 21)
        Me.cbo5.TabIndex = 5
        'lkp11
        Me.lkp11.Location = New System.Drawing.Point(409, 126)
        Me.lkp11.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp11.Name = "lkp11"
        Me.lkp11.Size = New System.Drawing.Size(24, 20)
        Me.lkp11.TabIndex = 19
        Me.lkp11.Text = "..."
        Me.lkp11.UseVisualStyleBackColor = True
        'lkp8
        Me.lkp8.Location = New System.Drawing.Point(409, 102)
        Me.lkp8.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp8.Name = "lkp8"
        Me.lkp8.Size = New System.Drawing.Size(24, 20)
        Me.lkp8.TabIndex = 13
        Me.lkp8.Text = "..."
        Me.lkp8.UseVisualStyleBackColor = True
        'lkp10
        Me.lkp10.Location = New System.Drawing.Point(305, 126)
        Me.lkp10.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp10.Name = "lkp10"
        Me.lkp10.Size = New System.Drawing.Size(24, 20)
        Me.lkp10.TabIndex = 17
        Me.lkp10.Text = "..."
        Me.lkp10.UseVisualStyleBackColor = True
        'lkp7
        Me.lkp7.Location = New System.Drawing.Point(305, 102)
        Me.lkp7.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp7.Name = "lkp7"
        Me.lkp7.Size = New System.Drawing.Size(24, 20)
        Me.lkp7.TabIndex = 11
        Me.lkp7.Text = "..."
        Me.lkp7.UseVisualStyleBackColor = True
        'lkp9
        Me.lkp9.Location = New System.Drawing.Point(201, 126)
        Me.lkp9.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp9.Name = "lkp9"
        Me.lkp9.Size = New System.Drawing.Size(24, 20)
        Me.lkp9.TabIndex = 15
        Me.lkp9.Text = "..."
        Me.lkp9.UseVisualStyleBackColor = True
        'lkp6
        Me.lkp6.Location = New System.Drawing.Point(201, 104)
        Me.lkp6.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp6.Name = "lkp6"
        Me.lkp6.Size = New System.Drawing.Size(24, 20)
        Me.lkp6.TabIndex = 9
        Me.lkp6.Text = "..."
        Me.lkp6.UseVisualStyleBackColor = True
        'msk9
        Me.msk9.Location = New System.Drawing.Point(343, 127)
        Me.msk9.Mask = "00/00/0000"
        Me.msk9.Name = "msk9"
        Me.msk9.Size = New System.Drawing.Size(65, 20)
        Me.msk9.TabIndex = 18
        Me.msk9.ValidatingType = GetType(Date)
        'msk8
        Me.msk8.Location = New System.Drawing.Point(239, 127)
        Me.msk8.Mask = "00/00/0000"
        Me.msk8.Name = "msk8"
        Me.msk8.Size = New System.Drawing.Size(65, 20)
        Me.msk8.TabIndex = 16
        Me.msk8.ValidatingType = GetType(Date)
        'msk7
        Me.msk7.Location = New System.Drawing.Point(135, 127)
        Me.msk7.Mask = "00/00/0000"
        Me.msk7.Name = "msk7"
        Me.msk7.Size = New System.Drawing.Size(65, 20)
        Me.msk7.TabIndex = 14
        Me.msk7.ValidatingType = GetType(Date)
        'msk6
        Me.msk6.Location = New System.Drawing.Point(343, 103)
        Me.msk6.Mask = "00/00/0000"
        Me.msk6.Name = "msk6"
        Me.msk6.Size = New System.Drawing.Size(65, 20)
        Me.msk6.TabIndex = 12
        Me.msk6.ValidatingType = GetType(Date)
        'msk5
        Me.msk5.Location = New System.Drawing.Point(239, 103)
        Me.msk5.Mask = "00/00/0000"
        Me.msk5.Name = "msk5"
        Me.msk5.Size = New System.Drawing.Size(65, 20)
        Me.msk5.TabIndex = 10
        Me.msk5.ValidatingType = GetType(Date)
        'msk4
        Me.msk4.Location = New System.Drawing.Point(135, 103)
        Me.msk4.Mask = "00/00/0000"
        Me.msk4.Name = "msk4"
        Me.msk4.Size = New System.Drawing.Size(65, 20)
        Me.msk4.TabIndex = 8
        Me.msk4.ValidatingType = GetType(Date)
        'lbl25
        Me.lbl25.AutoSize = True
        Me.lbl25.Location = New System.Drawing.Point(10, 156)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(47, 13)
        Me.lbl25.TabIndex = 59
        Me.lbl25.Text = "Duration"
        'lbl24
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(10, 132)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(52, 13)
        Me.lbl24.TabIndex = 58
        Me.lbl24.Text = "End Date"
        'lbl23
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(10, 108)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(55, 13)
        Me.lbl23.TabIndex = 57
        Me.lbl23.Text = "Start Date"
        'txt11
        Me.txt11.BackColor = System.Drawing.SystemColors.Window
        Me.txt11.Location = New System.Drawing.Point(343, 153)
        Me.txt11.Name = "txt11"
        Me.txt11.ReadOnly = True
        Me.txt11.Size = New System.Drawing.Size(90, 20)
        Me.txt11.TabIndex = 22
        'txt9
        Me.txt9.BackColor = System.Drawing.SystemColors.Window
        Me.txt9.Location = New System.Drawing.Point(135, 153)
        Me.txt9.Name = "txt9"
        Me.txt9.ReadOnly = True
        Me.txt9.Size = New System.Drawing.Size(90, 20)
        Me.txt9.TabIndex = 20
        'txt10
        Me.txt10.BackColor = System.Drawing.SystemColors.Window
        Me.txt10.Location = New System.Drawing.Point(239, 153)
        Me.txt10.Name = "txt10"
        Me.txt10.ReadOnly = True
        Me.txt10.Size = New System.Drawing.Size(90, 20)
        Me.txt10.TabIndex = 21
        'lbl26
        Me.lbl26.AutoSize = True
        Me.lbl26.Location = New System.Drawing.Point(437, 179)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(13, 13)
        Me.lbl26.TabIndex = 47
        Me.lbl26.Text = "h"
        'cbo4
        Me.cbo4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(89, 38)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(175, 21)
        Me.cbo4.TabIndex = 4
        'lbl22
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(10, 41)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(59, 13)
        Me.lbl22.TabIndex = 45
        Me.lbl22.Text = "R&equestor:"
        'lkp5
        Me.lkp5.Location = New System.Drawing.Point(583, 196)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 40
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        'chk0
        Me.chk0.AutoCheck = False
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(733, 67)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(52, 17)
        Me.chk0.TabIndex = 38
        Me.chk0.Text = "Done"
        Me.chk0.UseVisualStyleBackColor = True
        'lbl20
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(163, 89)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(41, 13)
        Me.lbl20.TabIndex = 42
        Me.lbl20.Text = "Budget"
        'lbl21
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(365, 89)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(46, 13)
        Me.lbl21.TabIndex = 41
        Me.lbl21.Text = "Revised"
        'lbl19
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(193, 270)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(40, 13)
        Me.lbl19.TabIndex = 40
        Me.lbl19.Text = "&Actual:"
        Me.lbl19.Visible = False
        'lbl18
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(264, 89)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(40, 13)
        Me.lbl18.TabIndex = 39
        Me.lbl18.Text = "&Actual:"
        'lbl17
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(266, 274)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(49, 13)
        Me.lbl17.TabIndex = 38
        Me.lbl17.Text = "&Planned:"
        Me.lbl17.Visible = False
        'lbl16
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(266, 248)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(49, 13)
        Me.lbl16.TabIndex = 37
        Me.lbl16.Text = "&Planned:"
        Me.lbl16.Visible = False
        'lbl2
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(10, 17)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(63, 13)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "&Description:"
        'msk3
        Me.msk3.Location = New System.Drawing.Point(831, 14)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 31
        Me.msk3.ValidatingType = GetType(Date)
        'mskBlank
        Me.mskBlank.Location = New System.Drawing.Point(909, -3)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 33
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        'txt0
        Me.txt0.Location = New System.Drawing.Point(89, 14)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(344, 20)
        Me.txt0.TabIndex = 3
        'lkp4
        Me.lkp4.Location = New System.Drawing.Point(915, 13)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 32
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        'cbo3
        Me.cbo3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(610, 65)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(90, 21)
        Me.cbo3.TabIndex = 37
        'lbl13
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(730, 17)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(88, 13)
        Me.lbl13.TabIndex = 34
        Me.lbl13.Text = "&Actual End Date:"
        'lbl8
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(520, 68)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(41, 13)
        Me.lbl8.TabIndex = 17
        Me.lbl8.Text = "&Priority:"
        'cbo2
        Me.cbo2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(89, 65)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(175, 21)
        Me.cbo2.TabIndex = 6
        'lbl3
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(10, 68)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(68, 13)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "&Responsible:"
        'lbl11
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(520, 94)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(66, 13)
        Me.lbl11.TabIndex = 30
        Me.lbl11.Text = "&Introduction:"
        'txt6
        Me.txt6.Location = New System.Drawing.Point(343, 200)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(90, 20)
        Me.txt6.TabIndex = 28
        'rtf0
        Me.rtf0.Location = New System.Drawing.Point(610, 91)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(388, 125)
        Me.rtf0.TabIndex = 39
        Me.rtf0.Text = ""
        'lbl4
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(10, 179)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(66, 13)
        Me.lbl4.TabIndex = 6
        Me.lbl4.Text = "&Expenditure:"
        'msk2
        Me.msk2.Location = New System.Drawing.Point(831, 40)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 35
        Me.msk2.ValidatingType = GetType(Date)
        'lbl7
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(21, 264)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(73, 13)
        Me.lbl7.TabIndex = 15
        Me.lbl7.Text = "&Revised Cost:"
        Me.lbl7.Visible = False
        'lkp3
        Me.lkp3.Location = New System.Drawing.Point(915, 39)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 36
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        'txt1
        Me.txt1.Location = New System.Drawing.Point(135, 176)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(90, 20)
        Me.txt1.TabIndex = 23
        'lbl12
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(730, 43)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(97, 13)
        Me.lbl12.TabIndex = 25
        Me.lbl12.Text = "&Planned End Date:"
        'txt5
        Me.txt5.Location = New System.Drawing.Point(343, 176)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(90, 20)
        Me.txt5.TabIndex = 25
        'msk1
        Me.msk1.Location = New System.Drawing.Point(610, 40)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 33
        Me.msk1.ValidatingType = GetType(Date)
        'txt2
        Me.txt2.Location = New System.Drawing.Point(239, 176)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(90, 20)
        Me.txt2.TabIndex = 24
        'lkp2
        Me.lkp2.Location = New System.Drawing.Point(694, 39)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 34
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        'lbl6
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(79, 267)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(108, 13)
        Me.lbl6.TabIndex = 13
        Me.lbl6.Text = "&Revised Expenditure:"
        Me.lbl6.Visible = False
        'lbl10
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(520, 43)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(81, 13)
        Me.lbl10.TabIndex = 22
        Me.lbl10.Text = "Client Dead&line:"
        'lbl5
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(11, 203)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(31, 13)
        Me.lbl5.TabIndex = 9
        Me.lbl5.Text = "&Cost:"
        'msk0
        Me.msk0.Location = New System.Drawing.Point(610, 14)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 29
        Me.msk0.ValidatingType = GetType(Date)
        'lbl27
        Me.lbl27.AutoSize = True
        Me.lbl27.Location = New System.Drawing.Point(437, 205)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(28, 13)
        Me.lbl27.TabIndex = 12
        Me.lbl27.Text = "SFR"
        'lkp1
        Me.lkp1.Location = New System.Drawing.Point(694, 13)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 30
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        'txt3
        Me.txt3.Location = New System.Drawing.Point(135, 200)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(90, 20)
        Me.txt3.TabIndex = 26
        'lbl9
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(520, 17)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(60, 13)
        Me.lbl9.TabIndex = 19
        Me.lbl9.Text = "Entry &Date:"
        'txt4
        Me.txt4.Location = New System.Drawing.Point(239, 200)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(90, 20)
        Me.txt4.TabIndex = 27
        'grp3
        Me.grp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp3.Controls.Add(Me.GroupBox1)
        Me.grp3.Controls.Add(Me.grd1)
        Me.grp3.Controls.Add(Me.txt8)
        Me.grp3.Controls.Add(Me.lbl14)
        Me.grp3.Controls.Add(Me.lbl15)
        Me.grp3.Controls.Add(Me.txt7)
        Me.grp3.Location = New System.Drawing.Point(2, 236)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(1016, 126)
        Me.grp3.TabIndex = 55
        Me.grp3.TabStop = False
        Me.grp3.Text = "File Attachment"
        'grd1
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd1.Location = New System.Drawing.Point(13, 18)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd1.RowTemplate.Height = 24
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(825, 100)
        Me.grd1.TabIndex = 46
        'txt8
        Me.txt8.Enabled = False
        Me.txt8.Location = New System.Drawing.Point(1006, 103)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(319, 20)
        Me.txt8.TabIndex = 50
        Me.txt8.Visible = False
        'lbl14
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(902, 80)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(90, 13)
        Me.lbl14.TabIndex = 47
        Me.lbl14.Text = "Document &Name:"
        Me.lbl14.Visible = False
        'lbl15
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(902, 106)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(84, 13)
        Me.lbl15.TabIndex = 49
        Me.lbl15.Text = "Document &Path:"
        Me.lbl15.Visible = False
        'txt7
        Me.txt7.Enabled = False
        Me.txt7.Location = New System.Drawing.Point(1006, 77)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(319, 20)
        Me.txt7.TabIndex = 48
        Me.txt7.Visible = False
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "down.png")
        Me.ImageList1.Images.SetKeyName(1, "up.png")
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuCut, Me.ToolStripMenuCopy, Me.ToolStripMenuPaste, Me.ToolStripMenuDelete})
        Me.MenuStrip1.Name = "MenuStrip"
        Me.MenuStrip1.Size = New System.Drawing.Size(146, 92)
        'ToolStripMenuCut
        Me.ToolStripMenuCut.Image = CType(resources.GetObject("ToolStripMenuCut.Image"), System.Drawing.Image)
        Me.ToolStripMenuCut.Name = "ToolStripMenuCut"
        Me.ToolStripMenuCut.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuCut.Text = "Cut"
        'ToolStripMenuCopy
        Me.ToolStripMenuCopy.Image = CType(resources.GetObject("ToolStripMenuCopy.Image"), System.Drawing.Image)
        Me.ToolStripMenuCopy.Name = "ToolStripMenuCopy"
        Me.ToolStripMenuCopy.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuCopy.Text = "Copy"
        'ToolStripMenuPaste
        Me.ToolStripMenuPaste.Image = CType(resources.GetObject("ToolStripMenuPaste.Image"), System.Drawing.Image)
        Me.ToolStripMenuPaste.Name = "ToolStripMenuPaste"
        Me.ToolStripMenuPaste.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuPaste.Text = "Paste"
        'ToolStripMenuDelete
        Me.ToolStripMenuDelete.Image = CType(resources.GetObject("ToolStripMenuDelete.Image"), System.Drawing.Image)
        Me.ToolStripMenuDelete.Name = "ToolStripMenuDelete"
        Me.ToolStripMenuDelete.Size = New System.Drawing.Size(145, 22)
        Me.ToolStripMenuDelete.Text = "Delete/Clear"
        'cmd0
        Me.cmd0.Location = New System.Drawing.Point(447, 61)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(80, 26)
        Me.cmd0.TabIndex = 56
        Me.cmd0.Text = "Gantt Chart"
        Me.cmd0.UseVisualStyleBackColor = True
        'exp0
        Me.exp0.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp0.Controls.Add(Me.GroupPanel1)
        Me.exp0.Controls.Add(Me.txtSearch1)
        Me.exp0.Controls.Add(Me.PictureBox1)
        Me.exp0.Controls.Add(Me.txtSearch)
        Me.exp0.Controls.Add(Me.cmd0)
        Me.exp0.Controls.Add(Me.grp)
        Me.exp0.Controls.Add(Me.grp0)
        Me.exp0.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp0.ExpandButtonVisible = False
        Me.exp0.ExpandOnTitleClick = True
        Me.exp0.Location = New System.Drawing.Point(0, 0)
        Me.exp0.Name = "exp0"
        Me.exp0.Size = New System.Drawing.Size(1038, 108)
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
        Me.exp0.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.TopRight
        Me.exp0.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp0.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp0.TitleStyle.GradientAngle = 90
        Me.exp0.TitleText = "  Search"
        'GroupPanel1
        Me.GroupPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.PictureBox2)
        Me.GroupPanel1.Location = New System.Drawing.Point(744, 1)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(30, 22)
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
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
        'PictureBox2
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(-1, -4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 28)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        'txtSearch1
        Me.txtSearch1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch1.Location = New System.Drawing.Point(774, 3)
        Me.txtSearch1.MaxLength = 30
        Me.txtSearch1.Name = "txtSearch1"
        Me.txtSearch1.Size = New System.Drawing.Size(239, 20)
        Me.txtSearch1.TabIndex = 0
        'PictureBox1
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(-122, -5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 28)
        Me.PictureBox1.TabIndex = 295
        Me.PictureBox1.TabStop = False
        'txtSearch
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(2933, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(227, 20)
        Me.txtSearch.TabIndex = 0
        'grp
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.CanvasColor = System.Drawing.SystemColors.Control
        Me.grp.Controls.Add(Me.pic)
        Me.grp.Location = New System.Drawing.Point(2898, 2)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(30, 23)
        Me.grp.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grp.Style.BackColorGradientAngle = 90
        Me.grp.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grp.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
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
        'pic
        Me.pic.BackgroundImage = CType(resources.GetObject("pic.BackgroundImage"), System.Drawing.Image)
        Me.pic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pic.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pic.Location = New System.Drawing.Point(0, -5)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(30, 28)
        Me.pic.TabIndex = 0
        Me.pic.TabStop = False
        'cboS
        Me.cboS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboS.Enabled = False
        Me.cboS.FormattingEnabled = True
        Me.cboS.Location = New System.Drawing.Point(1044, 316)
        Me.cboS.Name = "cboS"
        Me.cboS.Size = New System.Drawing.Size(12, 21)
        Me.cboS.TabIndex = 11
        Me.cboS.Visible = False
        'Panel2
        Me.Panel2.Controls.Add(Me.grp2)
        Me.Panel2.Controls.Add(Me.grp3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 363)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1038, 368)
        Me.Panel2.TabIndex = 89
        'Panel1
        Me.Panel1.Controls.Add(Me.cboS)
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1038, 255)
        Me.Panel1.TabIndex = 90
        'grd
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(5, 3)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1021, 247)
        Me.grd.TabIndex = 1
        Me.grd.TabStop = False
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.cmd4)
        Me.GroupBox1.Location = New System.Drawing.Point(861, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        'cmd4
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(18, 19)
        Me.cmd4.Margin = New System.Windows.Forms.Padding(0)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(94, 25)
        Me.cmd4.TabIndex = 51
        Me.cmd4.Text = "Attachment"
        Me.cmd4.UseVisualStyleBackColor = True
        'frmTask
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1038, 731)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTask"
        Me.ShowIcon = False
        'Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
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
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
