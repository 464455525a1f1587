Partial Class frmResult
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResult))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.lbl21 = New System.Windows.Forms.Label
        Me.cbo10 = New System.Windows.Forms.ComboBox
        Me.lbl20 = New System.Windows.Forms.Label
        Me.cbo9 = New System.Windows.Forms.ComboBox
        Me.lbl19 = New System.Windows.Forms.Label
        Me.cbo8 = New System.Windows.Forms.ComboBox
        Me.lbl15 = New System.Windows.Forms.Label
        Me.cbo6 = New System.Windows.Forms.ComboBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.grp4 = New System.Windows.Forms.GroupBox
        Me.cmd6 = New DevComponents.DotNetBar.ButtonX
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl14 = New System.Windows.Forms.Label
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateOIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkOIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenLinkedOIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SendEmailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.lbl24 = New System.Windows.Forms.Label
        Me.lbl23 = New System.Windows.Forms.Label
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.cbo11 = New System.Windows.Forms.ComboBox
        Me.lbl22 = New System.Windows.Forms.Label
        Me.cbo12 = New System.Windows.Forms.ComboBox
        Me.lbl18 = New System.Windows.Forms.Label
        Me.cbo7 = New System.Windows.Forms.ComboBox
        Me.lkp4 = New System.Windows.Forms.Button
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl17 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl16 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.rtf0 = New System.Windows.Forms.RichTextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lkp2 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lbl9 = New System.Windows.Forms.Label
        Me.msk2 = New System.Windows.Forms.MaskedTextBox
        Me.cbo5 = New System.Windows.Forms.ComboBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.cbo3 = New System.Windows.Forms.ComboBox
        Me.cbo4 = New System.Windows.Forms.ComboBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.grp3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmd4 = New System.Windows.Forms.Button
        Me.grd1 = New System.Windows.Forms.DataGridView
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl13 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.exp0 = New DevComponents.DotNetBar.ExpandablePanel
        Me.GroupPanel1 = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.txtSearch1 = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.grp = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.pic = New System.Windows.Forms.PictureBox
        Me.cboS = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grd = New System.Windows.Forms.DataGridView
        Me.grp0.SuspendLayout()
        Me.grp4.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(183, 21)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(65, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Responsible"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(183, 37)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(170, 21)
        Me.cbo1.TabIndex = 22
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lbl21)
        Me.grp0.Controls.Add(Me.cbo10)
        Me.grp0.Controls.Add(Me.lbl20)
        Me.grp0.Controls.Add(Me.cbo9)
        Me.grp0.Controls.Add(Me.lbl19)
        Me.grp0.Controls.Add(Me.cbo8)
        Me.grp0.Controls.Add(Me.lbl15)
        Me.grp0.Controls.Add(Me.cbo6)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.cbo2)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(6, 31)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(946, 70)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(589, 21)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(42, 13)
        Me.lbl21.TabIndex = 12
        Me.lbl21.Text = "Version"
        '
        'cbo10
        '
        Me.cbo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10.FormattingEnabled = True
        Me.cbo10.Location = New System.Drawing.Point(589, 37)
        Me.cbo10.Name = "cbo10"
        Me.cbo10.Size = New System.Drawing.Size(107, 21)
        Me.cbo10.TabIndex = 25
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(475, 21)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(37, 13)
        Me.lbl20.TabIndex = 10
        Me.lbl20.Text = "Phase"
        '
        'cbo9
        '
        Me.cbo9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo9.FormattingEnabled = True
        Me.cbo9.Location = New System.Drawing.Point(475, 37)
        Me.cbo9.Name = "cbo9"
        Me.cbo9.Size = New System.Drawing.Size(107, 21)
        Me.cbo9.TabIndex = 24
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(362, 21)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(49, 13)
        Me.lbl19.TabIndex = 8
        Me.lbl19.Text = "Category"
        '
        'cbo8
        '
        Me.cbo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo8.FormattingEnabled = True
        Me.cbo8.Location = New System.Drawing.Point(362, 37)
        Me.cbo8.Name = "cbo8"
        Me.cbo8.Size = New System.Drawing.Size(107, 21)
        Me.cbo8.TabIndex = 23
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(816, 21)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(61, 13)
        Me.lbl15.TabIndex = 6
        Me.lbl15.Text = "Open Items"
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(816, 37)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(107, 21)
        Me.cbo6.TabIndex = 27
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(702, 21)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(34, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Show"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(702, 37)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(107, 21)
        Me.cbo2.TabIndex = 26
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 21)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(56, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Requestor"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(6, 37)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(170, 21)
        Me.cbo0.TabIndex = 21
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.cmd6)
        Me.grp4.Controls.Add(Me.chk1)
        Me.grp4.Controls.Add(Me.txt5)
        Me.grp4.Controls.Add(Me.lbl14)
        Me.grp4.Location = New System.Drawing.Point(1040, 114)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(69, 70)
        Me.grp4.TabIndex = 54
        Me.grp4.TabStop = False
        Me.grp4.Text = "Reference"
        Me.grp4.Visible = False
        '
        'cmd6
        '
        Me.cmd6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd6.Location = New System.Drawing.Point(152, 37)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(104, 20)
        Me.cmd6.TabIndex = 16
        Me.cmd6.Text = "Open linked OI"
        Me.cmd6.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Enabled = False
        Me.chk1.Location = New System.Drawing.Point(152, 17)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(78, 17)
        Me.chk1.TabIndex = 15
        Me.chk1.Text = "E-Mail sent"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'txt5
        '
        Me.txt5.Enabled = False
        Me.txt5.Location = New System.Drawing.Point(18, 37)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(103, 20)
        Me.txt5.TabIndex = 12
        Me.txt5.Visible = False
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Enabled = False
        Me.lbl14.Location = New System.Drawing.Point(15, 21)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(58, 13)
        Me.lbl14.TabIndex = 0
        Me.lbl14.Text = "OI Number"
        Me.lbl14.Visible = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.CreateOIToolStripMenuItem1, Me.PrintToolStripMenuItem1, Me.LinkOIToolStripMenuItem1, Me.OpenLinkedOIToolStripMenuItem1, Me.SendEmailToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(160, 158)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'CreateOIToolStripMenuItem1
        '
        Me.CreateOIToolStripMenuItem1.Image = My.Resources.Resources.O3
        Me.CreateOIToolStripMenuItem1.Name = "CreateOIToolStripMenuItem1"
        Me.CreateOIToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.CreateOIToolStripMenuItem1.Text = "Create OI"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Image = My.Resources.Resources.phases
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.PrintToolStripMenuItem1.Text = "Print details"
        '
        'LinkOIToolStripMenuItem1
        '
        Me.LinkOIToolStripMenuItem1.Image = My.Resources.Resources.EditTableHS
        Me.LinkOIToolStripMenuItem1.Name = "LinkOIToolStripMenuItem1"
        Me.LinkOIToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.LinkOIToolStripMenuItem1.Text = "Link OI"
        '
        'OpenLinkedOIToolStripMenuItem1
        '
        Me.OpenLinkedOIToolStripMenuItem1.Image = My.Resources.Resources.open
        Me.OpenLinkedOIToolStripMenuItem1.Name = "OpenLinkedOIToolStripMenuItem1"
        Me.OpenLinkedOIToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.OpenLinkedOIToolStripMenuItem1.Text = "Open Linked OI"
        '
        'SendEmailToolStripMenuItem1
        '
        Me.SendEmailToolStripMenuItem1.Image = My.Resources.Resources.email
        Me.SendEmailToolStripMenuItem1.Name = "SendEmailToolStripMenuItem1"
        Me.SendEmailToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.SendEmailToolStripMenuItem1.Text = "Send E-mail"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'SuperTooltip
        '
        Me.SuperTooltip.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'grp2
        '
        Me.grp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp2.Controls.Add(Me.lbl24)
        Me.grp2.Controls.Add(Me.lbl23)
        Me.grp2.Controls.Add(Me.txt11)
        Me.grp2.Controls.Add(Me.txt10)
        Me.grp2.Controls.Add(Me.txt9)
        Me.grp2.Controls.Add(Me.txt8)
        Me.grp2.Controls.Add(Me.cbo11)
        Me.grp2.Controls.Add(Me.lbl22)
        Me.grp2.Controls.Add(Me.cbo12)
        Me.grp2.Controls.Add(Me.lbl18)
        Me.grp2.Controls.Add(Me.cbo7)
        Me.grp2.Controls.Add(Me.lkp4)
        Me.grp2.Controls.Add(Me.chk2)
        Me.grp2.Controls.Add(Me.txt7)
        Me.grp2.Controls.Add(Me.lbl17)
        Me.grp2.Controls.Add(Me.txt6)
        Me.grp2.Controls.Add(Me.lbl16)
        Me.grp2.Controls.Add(Me.lbl3)
        Me.grp2.Controls.Add(Me.txt0)
        Me.grp2.Controls.Add(Me.lbl8)
        Me.grp2.Controls.Add(Me.lbl11)
        Me.grp2.Controls.Add(Me.rtf0)
        Me.grp2.Controls.Add(Me.txt1)
        Me.grp2.Controls.Add(Me.msk0)
        Me.grp2.Controls.Add(Me.lbl7)
        Me.grp2.Controls.Add(Me.lkp1)
        Me.grp2.Controls.Add(Me.lkp2)
        Me.grp2.Controls.Add(Me.lbl10)
        Me.grp2.Controls.Add(Me.msk1)
        Me.grp2.Controls.Add(Me.lkp3)
        Me.grp2.Controls.Add(Me.lbl9)
        Me.grp2.Controls.Add(Me.msk2)
        Me.grp2.Controls.Add(Me.cbo5)
        Me.grp2.Controls.Add(Me.lbl6)
        Me.grp2.Controls.Add(Me.lbl5)
        Me.grp2.Controls.Add(Me.cbo3)
        Me.grp2.Controls.Add(Me.cbo4)
        Me.grp2.Controls.Add(Me.lbl4)
        Me.grp2.Location = New System.Drawing.Point(12, 7)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(946, 201)
        Me.grp2.TabIndex = 55
        Me.grp2.TabStop = False
        Me.grp2.Text = "Edit Entry"
        '
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(445, 179)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(28, 13)
        Me.lbl24.TabIndex = 40
        Me.lbl24.Text = "SFR"
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(445, 152)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(13, 13)
        Me.lbl23.TabIndex = 39
        Me.lbl23.Text = "h"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(337, 176)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(103, 20)
        Me.txt11.TabIndex = 16
        Me.txt11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(337, 149)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(103, 20)
        Me.txt10.TabIndex = 13
        Me.txt10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt9
        '
        Me.txt9.AcceptsTab = True
        Me.txt9.Location = New System.Drawing.Point(224, 176)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(103, 20)
        Me.txt9.TabIndex = 15
        Me.txt9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(224, 149)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(103, 20)
        Me.txt8.TabIndex = 12
        Me.txt8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbo11
        '
        Me.cbo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo11.FormattingEnabled = True
        Me.cbo11.Location = New System.Drawing.Point(109, 96)
        Me.cbo11.Name = "cbo11"
        Me.cbo11.Size = New System.Drawing.Size(151, 21)
        Me.cbo11.TabIndex = 7
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(8, 99)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(52, 13)
        Me.lbl22.TabIndex = 34
        Me.lbl22.Text = "Category:"
        '
        'cbo12
        '
        Me.cbo12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo12.FormattingEnabled = True
        Me.cbo12.Location = New System.Drawing.Point(109, 122)
        Me.cbo12.Name = "cbo12"
        Me.cbo12.Size = New System.Drawing.Size(151, 21)
        Me.cbo12.TabIndex = 9
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(8, 125)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(40, 13)
        Me.lbl18.TabIndex = 32
        Me.lbl18.Text = "Phase:"
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.Location = New System.Drawing.Point(337, 96)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(103, 21)
        Me.cbo7.TabIndex = 8
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(523, 145)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 24
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(343, 74)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(88, 17)
        Me.chk2.TabIndex = 6
        Me.chk2.Text = "Test Process"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(109, 176)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(103, 20)
        Me.txt7.TabIndex = 14
        Me.txt7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(9, 179)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(31, 13)
        Me.lbl17.TabIndex = 27
        Me.lbl17.Text = "&Cost:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(109, 149)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(103, 20)
        Me.txt6.TabIndex = 11
        Me.txt6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(8, 152)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(66, 13)
        Me.lbl16.TabIndex = 25
        Me.lbl16.Text = "Expenditure:"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(8, 19)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(30, 13)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "&Title:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(109, 16)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(331, 20)
        Me.txt0.TabIndex = 3
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(468, 16)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(60, 13)
        Me.lbl8.TabIndex = 12
        Me.lbl8.Text = "Entry &Date:"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(468, 72)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(59, 13)
        Me.lbl11.TabIndex = 21
        Me.lbl11.Text = "&Comments:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(550, 72)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(390, 93)
        Me.rtf0.TabIndex = 23
        Me.rtf0.Text = ""
        '
        'txt1
        '
        Me.txt1.Enabled = False
        Me.txt1.Location = New System.Drawing.Point(327, 218)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(103, 20)
        Me.txt1.TabIndex = 11
        Me.txt1.Visible = False
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(550, 16)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 17
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(287, 100)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(45, 13)
        Me.lbl7.TabIndex = 10
        Me.lbl7.Text = "&Version:"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(634, 15)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 18
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(634, 44)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 20
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(708, 19)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(62, 13)
        Me.lbl10.TabIndex = 18
        Me.lbl10.Text = "D&ate Done:"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(550, 45)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 19
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(871, 15)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 22
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(468, 45)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(52, 13)
        Me.lbl9.TabIndex = 15
        Me.lbl9.Text = "Dead&line:"
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(787, 16)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 21
        Me.msk2.ValidatingType = GetType(Date)
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(337, 122)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(103, 21)
        Me.cbo5.TabIndex = 10
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(286, 125)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(41, 13)
        Me.lbl6.TabIndex = 8
        Me.lbl6.Text = "&Priority:"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(8, 72)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(68, 13)
        Me.lbl5.TabIndex = 6
        Me.lbl5.Text = "Res&ponsible:"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(109, 42)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(189, 21)
        Me.cbo3.TabIndex = 4
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(109, 69)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(189, 21)
        Me.cbo4.TabIndex = 5
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(8, 45)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(59, 13)
        Me.lbl4.TabIndex = 4
        Me.lbl4.Text = "&Requestor:"
        '
        'grp3
        '
        Me.grp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp3.Controls.Add(Me.GroupBox1)
        Me.grp3.Controls.Add(Me.grd1)
        Me.grp3.Controls.Add(Me.txt4)
        Me.grp3.Controls.Add(Me.lbl12)
        Me.grp3.Controls.Add(Me.lbl13)
        Me.grp3.Controls.Add(Me.txt3)
        Me.grp3.Controls.Add(Me.mskBlank)
        Me.grp3.Location = New System.Drawing.Point(15, 214)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(946, 118)
        Me.grp3.TabIndex = 56
        Me.grp3.TabStop = False
        Me.grp3.Text = "File Attachment"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd4)
        Me.GroupBox1.Location = New System.Drawing.Point(801, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox1.TabIndex = 55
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
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd1.Location = New System.Drawing.Point(12, 22)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd1.RowTemplate.Height = 24
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(772, 88)
        Me.grd1.TabIndex = 46
        '
        'txt4
        '
        Me.txt4.Enabled = False
        Me.txt4.Location = New System.Drawing.Point(938, 104)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(319, 20)
        Me.txt4.TabIndex = 50
        Me.txt4.TabStop = False
        Me.txt4.Visible = False
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(841, 81)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(90, 13)
        Me.lbl12.TabIndex = 47
        Me.lbl12.Text = "Document &Name:"
        Me.lbl12.Visible = False
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(841, 107)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(84, 13)
        Me.lbl13.TabIndex = 49
        Me.lbl13.Text = "Document &Path:"
        Me.lbl13.Visible = False
        '
        'txt3
        '
        Me.txt3.Enabled = False
        Me.txt3.Location = New System.Drawing.Point(938, 78)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(319, 20)
        Me.txt3.TabIndex = 48
        Me.txt3.TabStop = False
        Me.txt3.Visible = False
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(937, 90)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 24
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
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
        Me.exp0.Size = New System.Drawing.Size(1109, 108)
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
        Me.GroupPanel1.Location = New System.Drawing.Point(815, 1)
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
        Me.txtSearch1.Location = New System.Drawing.Point(846, 3)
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
        Me.txtSearch.Location = New System.Drawing.Point(3004, 3)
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
        Me.grp.Location = New System.Drawing.Point(2969, 2)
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
        'cboS
        '
        Me.cboS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboS.Enabled = False
        Me.cboS.FormattingEnabled = True
        Me.cboS.Location = New System.Drawing.Point(1114, 287)
        Me.cboS.Name = "cboS"
        Me.cboS.Size = New System.Drawing.Size(10, 21)
        Me.cboS.TabIndex = 11
        Me.cboS.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grp2)
        Me.Panel2.Controls.Add(Me.grp3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 436)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1109, 344)
        Me.Panel2.TabIndex = 89
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboS)
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1109, 328)
        Me.Panel1.TabIndex = 90
        '
        'grd
        '
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(17, 16)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1056, 295)
        Me.grd.TabIndex = 1
        '
        'frmResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1060, 797)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.Controls.Add(Me.grp4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResult"
        Me.ShowIcon = False
        'Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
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
        Me.ResumeLayout(False)

    End Sub

End Class
