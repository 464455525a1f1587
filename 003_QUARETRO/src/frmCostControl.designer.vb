Partial Class frmCostControl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCostControl))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl12 = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.lbl9 = New System.Windows.Forms.Label
        Me.cbo3 = New System.Windows.Forms.ComboBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.exp0 = New DevComponents.DotNetBar.ExpandablePanel
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.txtSearch1 = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.GroupPanel2 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.pic = New System.Windows.Forms.PictureBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.cbo7 = New System.Windows.Forms.ComboBox
        Me.cbo6 = New System.Windows.Forms.ComboBox
        Me.cbo5 = New System.Windows.Forms.ComboBox
        Me.cbo4 = New System.Windows.Forms.ComboBox
        Me.cbo16 = New System.Windows.Forms.ComboBox
        Me.cbo15 = New System.Windows.Forms.ComboBox
        Me.lbl20 = New System.Windows.Forms.Label
        Me.cbo14 = New System.Windows.Forms.ComboBox
        Me.lbl23 = New System.Windows.Forms.Label
        Me.cbo12 = New System.Windows.Forms.ComboBox
        Me.lbl22 = New System.Windows.Forms.Label
        Me.lbl21 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grd = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grp.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.exp0.SuspendLayout()
        Me.GroupPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupPanel2.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(13, 22)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(53, 13)
        Me.lbl0.TabIndex = 1
        Me.lbl0.Text = "Employee"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(13, 102)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(94, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Performance Type"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(609, 19)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(103, 20)
        Me.txt1.TabIndex = 3
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(609, 45)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(103, 20)
        Me.txt2.TabIndex = 4
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(609, 71)
        Me.txt3.Name = "txt3"
        Me.txt3.ReadOnly = True
        Me.txt3.Size = New System.Drawing.Size(103, 20)
        Me.txt3.TabIndex = 5
        Me.txt3.TabStop = False
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(609, 109)
        Me.txt4.Name = "txt4"
        Me.txt4.ReadOnly = True
        Me.txt4.Size = New System.Drawing.Size(103, 20)
        Me.txt4.TabIndex = 6
        Me.txt4.TabStop = False
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(609, 136)
        Me.txt5.Name = "txt5"
        Me.txt5.ReadOnly = True
        Me.txt5.Size = New System.Drawing.Size(103, 20)
        Me.txt5.TabIndex = 7
        Me.txt5.TabStop = False
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(500, 22)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(32, 13)
        Me.lbl3.TabIndex = 10
        Me.lbl3.Text = "Effort"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(500, 48)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(56, 13)
        Me.lbl4.TabIndex = 11
        Me.lbl4.Text = "Fixed Cost"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(500, 74)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(31, 13)
        Me.lbl5.TabIndex = 12
        Me.lbl5.Text = "Total"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(500, 112)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(47, 13)
        Me.lbl6.TabIndex = 13
        Me.lbl6.Text = "IS Value"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(500, 139)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(56, 13)
        Me.lbl7.TabIndex = 14
        Me.lbl7.Text = "Difference"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(718, 22)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(21, 13)
        Me.lbl10.TabIndex = 15
        Me.lbl10.Text = "hrs"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(718, 48)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(28, 13)
        Me.lbl11.TabIndex = 16
        Me.lbl11.Text = "SFR"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(718, 74)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(28, 13)
        Me.lbl12.TabIndex = 17
        Me.lbl12.Text = "SFR"
        '
        'grp
        '
        Me.grp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.Controls.Add(Me.lbl2)
        Me.grp.Controls.Add(Me.txt0)
        Me.grp.Controls.Add(Me.cbo1)
        Me.grp.Controls.Add(Me.lbl8)
        Me.grp.Controls.Add(Me.cbo2)
        Me.grp.Controls.Add(Me.lbl9)
        Me.grp.Controls.Add(Me.cbo3)
        Me.grp.Controls.Add(Me.cbo0)
        Me.grp.Controls.Add(Me.lbl12)
        Me.grp.Controls.Add(Me.lbl0)
        Me.grp.Controls.Add(Me.lbl11)
        Me.grp.Controls.Add(Me.lbl1)
        Me.grp.Controls.Add(Me.lbl10)
        Me.grp.Controls.Add(Me.lbl7)
        Me.grp.Controls.Add(Me.txt1)
        Me.grp.Controls.Add(Me.lbl6)
        Me.grp.Controls.Add(Me.txt2)
        Me.grp.Controls.Add(Me.lbl5)
        Me.grp.Controls.Add(Me.txt3)
        Me.grp.Controls.Add(Me.lbl4)
        Me.grp.Controls.Add(Me.txt4)
        Me.grp.Controls.Add(Me.lbl3)
        Me.grp.Controls.Add(Me.txt5)
        Me.grp.Location = New System.Drawing.Point(13, 7)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(1034, 239)
        Me.grp.TabIndex = 18
        Me.grp.TabStop = False
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(13, 140)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(102, 13)
        Me.lbl2.TabIndex = 24
        Me.lbl2.Text = "Performance rate/hr"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(129, 137)
        Me.txt0.Name = "txt0"
        Me.txt0.ReadOnly = True
        Me.txt0.Size = New System.Drawing.Size(103, 20)
        Me.txt0.TabIndex = 2
        Me.txt0.TabStop = False
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(129, 99)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(211, 21)
        Me.cbo1.TabIndex = 1
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(13, 77)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(40, 13)
        Me.lbl8.TabIndex = 21
        Me.lbl8.Text = "&Phase:"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(129, 72)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(211, 21)
        Me.cbo2.TabIndex = 8
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(13, 48)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(52, 13)
        Me.lbl9.TabIndex = 20
        Me.lbl9.Text = "Ca&tegory:"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(129, 45)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(211, 21)
        Me.cbo3.TabIndex = 9
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(129, 18)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(211, 21)
        Me.cbo0.TabIndex = 0
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(117, 48)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'exp0
        '
        Me.exp0.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp0.Controls.Add(Me.GroupPanel1)
        Me.exp0.Controls.Add(Me.txtSearch1)
        Me.exp0.Controls.Add(Me.PictureBox1)
        Me.exp0.Controls.Add(Me.txtSearch)
        Me.exp0.Controls.Add(Me.GroupPanel2)
        Me.exp0.Controls.Add(Me.grp0)
        Me.exp0.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp0.ExpandButtonVisible = False
        Me.exp0.ExpandOnTitleClick = True
        Me.exp0.Location = New System.Drawing.Point(0, 0)
        Me.exp0.Name = "exp0"
        Me.exp0.Size = New System.Drawing.Size(1058, 118)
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
        '
        'GroupPanel1
        '
        Me.GroupPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.PictureBox2)
        Me.GroupPanel1.Location = New System.Drawing.Point(764, 1)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(30, 22)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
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
        Me.txtSearch1.Location = New System.Drawing.Point(796, 3)
        Me.txtSearch1.MaxLength = 30
        Me.txtSearch1.Name = "txtSearch1"
        Me.txtSearch1.Size = New System.Drawing.Size(239, 20)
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
        Me.txtSearch.Location = New System.Drawing.Point(2953, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(227, 20)
        Me.txtSearch.TabIndex = 0
        '
        'GroupPanel2
        '
        Me.GroupPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPanel2.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel2.Controls.Add(Me.pic)
        Me.GroupPanel2.Location = New System.Drawing.Point(2918, 2)
        Me.GroupPanel2.Name = "GroupPanel2"
        Me.GroupPanel2.Size = New System.Drawing.Size(30, 23)
        '
        '
        '
        Me.GroupPanel2.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel2.Style.BackColorGradientAngle = 90
        Me.GroupPanel2.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel2.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Me.GroupPanel2.Style.BorderBottomWidth = 1
        Me.GroupPanel2.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.GroupPanel2.Style.BorderLeftWidth = 1
        Me.GroupPanel2.Style.BorderRightWidth = 1
        Me.GroupPanel2.Style.BorderTopWidth = 1
        Me.GroupPanel2.Style.CornerDiameter = 4
        Me.GroupPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel2.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel2.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.GroupPanel2.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.GroupPanel2.TabIndex = 1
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
        'grp0
        '
        Me.grp0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp0.Controls.Add(Me.cbo7)
        Me.grp0.Controls.Add(Me.cbo6)
        Me.grp0.Controls.Add(Me.cbo5)
        Me.grp0.Controls.Add(Me.cbo4)
        Me.grp0.Controls.Add(Me.cbo16)
        Me.grp0.Controls.Add(Me.cbo15)
        Me.grp0.Controls.Add(Me.lbl20)
        Me.grp0.Controls.Add(Me.cbo14)
        Me.grp0.Controls.Add(Me.lbl23)
        Me.grp0.Controls.Add(Me.cbo12)
        Me.grp0.Controls.Add(Me.lbl22)
        Me.grp0.Controls.Add(Me.lbl21)
        Me.grp0.Location = New System.Drawing.Point(9, 29)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(1038, 72)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.Location = New System.Drawing.Point(725, 34)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(207, 21)
        Me.cbo7.TabIndex = 40
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(485, 34)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(207, 21)
        Me.cbo6.TabIndex = 39
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(249, 34)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(207, 21)
        Me.cbo5.TabIndex = 38
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(12, 34)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(207, 21)
        Me.cbo4.TabIndex = 37
        '
        'cbo16
        '
        Me.cbo16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo16.FormattingEnabled = True
        Me.cbo16.Location = New System.Drawing.Point(928, 153)
        Me.cbo16.Name = "cbo16"
        Me.cbo16.Size = New System.Drawing.Size(91, 21)
        Me.cbo16.TabIndex = 26
        Me.cbo16.Visible = False
        '
        'cbo15
        '
        Me.cbo15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo15.FormattingEnabled = True
        Me.cbo15.Location = New System.Drawing.Point(822, 150)
        Me.cbo15.Name = "cbo15"
        Me.cbo15.Size = New System.Drawing.Size(91, 21)
        Me.cbo15.TabIndex = 24
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(9, 18)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(53, 13)
        Me.lbl20.TabIndex = 12
        Me.lbl20.Text = "Employee"
        '
        'cbo14
        '
        Me.cbo14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo14.FormattingEnabled = True
        Me.cbo14.Location = New System.Drawing.Point(12, 166)
        Me.cbo14.Name = "cbo14"
        Me.cbo14.Size = New System.Drawing.Size(157, 21)
        Me.cbo14.TabIndex = 18
        Me.cbo14.Visible = False
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(722, 18)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(94, 13)
        Me.lbl23.TabIndex = 10
        Me.lbl23.Text = "Performance Type"
        '
        'cbo12
        '
        Me.cbo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo12.FormattingEnabled = True
        Me.cbo12.Location = New System.Drawing.Point(625, 164)
        Me.cbo12.Name = "cbo12"
        Me.cbo12.Size = New System.Drawing.Size(91, 21)
        Me.cbo12.TabIndex = 22
        Me.cbo12.Visible = False
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(482, 18)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(37, 13)
        Me.lbl22.TabIndex = 8
        Me.lbl22.Text = "Phase"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(246, 18)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(49, 13)
        Me.lbl21.TabIndex = 4
        Me.lbl21.Text = "Category"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1058, 232)
        Me.Panel1.TabIndex = 88
        '
        'grd
        '
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(13, 6)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1033, 223)
        Me.grd.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 350)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1058, 258)
        Me.Panel2.TabIndex = 89
        '
        'frmCostControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1058, 608)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostControl"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frmCostControl"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.exp0.ResumeLayout(False)
        Me.exp0.PerformLayout()
        Me.GroupPanel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupPanel2.ResumeLayout(False)
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
