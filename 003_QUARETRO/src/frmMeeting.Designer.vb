Partial Class frmMeeting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeeting))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.cmd3 = New DevComponents.DotNetBar.ButtonX()
        Me.cmd2 = New DevComponents.DotNetBar.ButtonX()
        Me.cmd1 = New DevComponents.DotNetBar.ButtonX()
        Me.cmd0 = New DevComponents.DotNetBar.ButtonX()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lblOI = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMeetingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.grp4 = New System.Windows.Forms.GroupBox()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.grd1 = New System.Windows.Forms.DataGridView()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.grp3.SuspendLayout()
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
        'grp0
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(8, 27)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(549, 70)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        'lbl1
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(201, 21)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(81, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Meeting Leader"
        'cbo1
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(201, 37)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(189, 21)
        Me.cbo1.TabIndex = 2
        'lbl0
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 21)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(72, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Meeting Type"
        'cbo0
        Me.cbo0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cbo0.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(6, 37)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(189, 21)
        Me.cbo0.TabIndex = 1
        'imglst
        Me.imglst.ImageStream = CType(resources.GetObject("imglst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst.Images.SetKeyName(0, "agenda.png")
        Me.imglst.Images.SetKeyName(1, "attachment.png")
        Me.imglst.Images.SetKeyName(2, "invitation.png")
        Me.imglst.Images.SetKeyName(3, "meetingminutes.png")
        Me.imglst.Images.SetKeyName(4, "participants.ico")
        Me.imglst.Images.SetKeyName(5, "employee_png 16X16.png")
        'grp1
        Me.grp1.Controls.Add(Me.cmd3)
        Me.grp1.Controls.Add(Me.cmd2)
        Me.grp1.Controls.Add(Me.cmd1)
        Me.grp1.Controls.Add(Me.cmd0)
        Me.grp1.Location = New System.Drawing.Point(573, 27)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(495, 70)
        Me.grp1.TabIndex = 19
        Me.grp1.TabStop = False
        Me.grp1.Text = "More Options"
        'cmd3
        Me.cmd3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.Location = New System.Drawing.Point(296, 27)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(94, 23)
        Me.cmd3.TabIndex = 3
        Me.cmd3.Text = "Attachment"
        Me.cmd3.Visible = False
        'cmd2
        Me.cmd2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(202, 27)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(86, 23)
        Me.cmd2.TabIndex = 2
        Me.cmd2.Text = "Participants"
        'cmd1
        Me.cmd1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.Location = New System.Drawing.Point(110, 27)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(86, 23)
        Me.cmd1.TabIndex = 1
        Me.cmd1.Text = "Invitation"
        'cmd0
        Me.cmd0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd0.Image = My.Resources.Resources.OrgChartHS
        Me.cmd0.Location = New System.Drawing.Point(18, 27)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(86, 23)
        Me.cmd0.TabIndex = 0
        Me.cmd0.Text = "&Details"
        'lbl6
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(1003, 524)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(47, 13)
        Me.lbl6.TabIndex = 12
        Me.lbl6.Text = "Minutes:"
        Me.lbl6.Visible = False
        'txt2
        Me.txt2.Location = New System.Drawing.Point(992, 440)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(108, 20)
        Me.txt2.TabIndex = 13
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt2.Visible = False
        'lkp0
        Me.lkp0.Location = New System.Drawing.Point(1103, 414)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 10
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        Me.lkp0.Visible = False
        'lblOI
        Me.lblOI.AutoSize = True
        Me.lblOI.ForeColor = System.Drawing.Color.Red
        Me.lblOI.Location = New System.Drawing.Point(1130, 417)
        Me.lblOI.Name = "lblOI"
        Me.lblOI.Size = New System.Drawing.Size(0, 13)
        Me.lblOI.TabIndex = 11
        Me.lblOI.Visible = False
        'txt1
        Me.txt1.Location = New System.Drawing.Point(992, 414)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(108, 20)
        Me.txt1.TabIndex = 9
        Me.txt1.Visible = False
        'lbl5
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(1003, 498)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(44, 13)
        Me.lbl5.TabIndex = 8
        Me.lbl5.Text = "OI &Link:"
        Me.lbl5.Visible = False
        'mskBlank
        Me.mskBlank.Location = New System.Drawing.Point(1006, 471)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 21
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        'MenuStrip
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.CopyMeetingToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(152, 70)
        'AddToolStripMenuItem1
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        'CopyMeetingToolStripMenuItem1
        Me.CopyMeetingToolStripMenuItem1.Image = My.Resources.Resources.Reports
        Me.CopyMeetingToolStripMenuItem1.Name = "CopyMeetingToolStripMenuItem1"
        Me.CopyMeetingToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.CopyMeetingToolStripMenuItem1.Text = "Copy Meeting"
        'DeleteToolStripMenuItem1
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        'Button1
        Me.Button1.Location = New System.Drawing.Point(1012, 536)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 20)
        Me.Button1.TabIndex = 56
        Me.Button1.TabStop = False
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        'grp3
        Me.grp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp3.Controls.Add(Me.lkp2)
        Me.grp3.Controls.Add(Me.txt0)
        Me.grp3.Controls.Add(Me.lbl2)
        Me.grp3.Controls.Add(Me.lbl7)
        Me.grp3.Controls.Add(Me.lkp1)
        Me.grp3.Controls.Add(Me.msk0)
        Me.grp3.Controls.Add(Me.cbo2)
        Me.grp3.Controls.Add(Me.lbl3)
        Me.grp3.Controls.Add(Me.cbo3)
        Me.grp3.Controls.Add(Me.lbl4)
        Me.grp3.Controls.Add(Me.lbl8)
        Me.grp3.Controls.Add(Me.rtf0)
        Me.grp3.Location = New System.Drawing.Point(22, 16)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(974, 136)
        Me.grp3.TabIndex = 54
        Me.grp3.TabStop = False
        Me.grp3.Text = "Edit Entry"
        'lkp2
        Me.lkp2.Location = New System.Drawing.Point(538, 99)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 9
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        'txt0
        Me.txt0.Location = New System.Drawing.Point(111, 19)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(298, 20)
        Me.txt0.TabIndex = 3
        'lbl2
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(10, 22)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(72, 13)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "&Agenda/Title:"
        'lbl7
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(10, 102)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(74, 13)
        Me.lbl7.TabIndex = 14
        Me.lbl7.Text = "Meeting &Date:"
        'lkp1
        Me.lkp1.Location = New System.Drawing.Point(195, 98)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 7
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        'msk0
        Me.msk0.Location = New System.Drawing.Point(111, 99)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 6
        Me.msk0.ValidatingType = GetType(Date)
        'cbo2
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(111, 45)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(189, 21)
        Me.cbo2.TabIndex = 4
        'lbl3
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(10, 48)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(84, 13)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "Meeting &Leader:"
        'cbo3
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(111, 72)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(189, 21)
        Me.cbo3.TabIndex = 5
        'lbl4
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(10, 75)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(75, 13)
        Me.lbl4.TabIndex = 6
        Me.lbl4.Text = "&Meeting Type:"
        'lbl8
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(454, 22)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(72, 13)
        Me.lbl8.TabIndex = 17
        Me.lbl8.Text = "Meeting &Text:"
        'rtf0
        Me.rtf0.Location = New System.Drawing.Point(565, 19)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(394, 100)
        Me.rtf0.TabIndex = 8
        Me.rtf0.Text = ""
        'grp4
        Me.grp4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp4.Controls.Add(Me.GroupBox1)
        Me.grp4.Controls.Add(Me.grd1)
        Me.grp4.Controls.Add(Me.txt4)
        Me.grp4.Controls.Add(Me.lbl9)
        Me.grp4.Controls.Add(Me.lbl10)
        Me.grp4.Controls.Add(Me.txt3)
        Me.grp4.Location = New System.Drawing.Point(22, 158)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(974, 128)
        Me.grp4.TabIndex = 55
        Me.grp4.TabStop = False
        Me.grp4.Text = "File Attachment"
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
        Me.grd1.Size = New System.Drawing.Size(795, 100)
        Me.grd1.TabIndex = 46
        'txt4
        Me.txt4.Enabled = False
        Me.txt4.Location = New System.Drawing.Point(955, 135)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(319, 20)
        Me.txt4.TabIndex = 50
        Me.txt4.Visible = False
        'lbl9
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(844, 112)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(90, 13)
        Me.lbl9.TabIndex = 47
        Me.lbl9.Text = "Document &Name:"
        Me.lbl9.Visible = False
        'lbl10
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(844, 138)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(84, 13)
        Me.lbl10.TabIndex = 49
        Me.lbl10.Text = "Document &Path:"
        Me.lbl10.Visible = False
        'txt3
        Me.txt3.Enabled = False
        Me.txt3.Location = New System.Drawing.Point(955, 109)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(319, 20)
        Me.txt3.TabIndex = 48
        Me.txt3.Visible = False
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
        'exp0
        Me.exp0.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp0.Controls.Add(Me.GroupPanel1)
        Me.exp0.Controls.Add(Me.txtSearch1)
        Me.exp0.Controls.Add(Me.PictureBox1)
        Me.exp0.Controls.Add(Me.txtSearch)
        Me.exp0.Controls.Add(Me.grp)
        Me.exp0.Controls.Add(Me.grp0)
        Me.exp0.Controls.Add(Me.grp1)
        Me.exp0.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp0.ExpandButtonVisible = False
        Me.exp0.ExpandOnTitleClick = True
        Me.exp0.Location = New System.Drawing.Point(0, 0)
        Me.exp0.Name = "exp0"
        Me.exp0.Size = New System.Drawing.Size(1183, 106)
        Me.exp0.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp0.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp0.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp0.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp0.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.exp0.Style.GradientAngle = 90
        Me.exp0.TabIndex = 85
        Me.exp0.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackgroundImagePosition = CType(4, DevComponents.DotNetBar.eBackgroundImagePosition)
        Me.exp0.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp0.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp0.TitleStyle.GradientAngle = 90
        Me.exp0.TitleText = "  Search"
        'GroupPanel1
        Me.GroupPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupPanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.GroupPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.GroupPanel1.Controls.Add(Me.PictureBox2)
        Me.GroupPanel1.Location = New System.Drawing.Point(889, 1)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(30, 22)
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.GroupPanel1.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Me.GroupPanel1.Style.BorderBottomWidth = 1
        Me.GroupPanel1.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.GroupPanel1.Style.BorderLeftWidth = 1
        Me.GroupPanel1.Style.BorderRightWidth = 1
        Me.GroupPanel1.Style.BorderTopWidth = 1
        Me.GroupPanel1.Style.CornerDiameter = 4
        Me.GroupPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.GroupPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.GroupPanel1.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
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
        Me.txtSearch1.Location = New System.Drawing.Point(921, 3)
        Me.txtSearch1.MaxLength = 30
        Me.txtSearch1.Name = "txtSearch1"
        Me.txtSearch1.Size = New System.Drawing.Size(238, 20)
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
        Me.txtSearch.Location = New System.Drawing.Point(3078, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(227, 20)
        Me.txtSearch.TabIndex = 0
        'grp
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.CanvasColor = System.Drawing.SystemColors.Control
        Me.grp.Controls.Add(Me.pic)
        Me.grp.Location = New System.Drawing.Point(3043, 2)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(30, 23)
        Me.grp.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.grp.Style.BackColorGradientAngle = 90
        Me.grp.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.grp.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopLeft
        Me.grp.Style.BorderBottomWidth = 1
        Me.grp.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.grp.Style.BorderLeftWidth = 1
        Me.grp.Style.BorderRightWidth = 1
        Me.grp.Style.BorderTopWidth = 1
        Me.grp.Style.CornerDiameter = 4
        Me.grp.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grp.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grp.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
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
        Me.cboS.Location = New System.Drawing.Point(1149, 309)
        Me.cboS.Name = "cboS"
        Me.cboS.Size = New System.Drawing.Size(34, 21)
        Me.cboS.TabIndex = 11
        Me.cboS.Visible = False
        'Panel2
        Me.Panel2.Controls.Add(Me.grp3)
        Me.Panel2.Controls.Add(Me.grp4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 442)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1183, 306)
        Me.Panel2.TabIndex = 87
        'Panel1
        Me.Panel1.Controls.Add(Me.cboS)
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 106)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1183, 336)
        Me.Panel1.TabIndex = 88
        'grd
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(8, 6)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1163, 324)
        Me.grd.TabIndex = 53
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.cmd4)
        Me.GroupBox1.Location = New System.Drawing.Point(828, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        'frmMeeting
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1183, 748)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lblOI)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMeeting"
        Me.ShowIcon = False
        'Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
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
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
