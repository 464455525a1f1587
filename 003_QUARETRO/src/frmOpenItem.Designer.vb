Partial Class frmOpenItem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CheckBoxProperties1 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties2 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties3 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties4 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties5 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties6 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties7 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim CheckBoxProperties8 As PresentationControls.CheckBoxProperties = New PresentationControls.CheckBoxProperties
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenItem))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.chckCbo7 = New PresentationControls.CheckBoxComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chckCbo6 = New PresentationControls.CheckBoxComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chckCbo5 = New PresentationControls.CheckBoxComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chckCbo4 = New PresentationControls.CheckBoxComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chckCbo3 = New PresentationControls.CheckBoxComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chckCbo2 = New PresentationControls.CheckBoxComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chckCbo0 = New PresentationControls.CheckBoxComboBox
        Me.chckCbo1 = New PresentationControls.CheckBoxComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbo16 = New System.Windows.Forms.ComboBox
        Me.lbl24 = New System.Windows.Forms.Label
        Me.cbo15 = New System.Windows.Forms.ComboBox
        Me.lbl23 = New System.Windows.Forms.Label
        Me.cbo14 = New System.Windows.Forms.ComboBox
        Me.lbl22 = New System.Windows.Forms.Label
        Me.cbo12 = New System.Windows.Forms.ComboBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.cbo4 = New System.Windows.Forms.ComboBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.cbo3 = New System.Windows.Forms.ComboBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cboS = New System.Windows.Forms.ComboBox
        Me.grp4 = New System.Windows.Forms.GroupBox
        Me.cmd6 = New DevComponents.DotNetBar.ButtonX
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl18 = New System.Windows.Forms.Label
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenLinkedCRToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SendEmailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Button1 = New System.Windows.Forms.Button
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.cbo13 = New System.Windows.Forms.ComboBox
        Me.lbl21 = New System.Windows.Forms.Label
        Me.lbl20 = New System.Windows.Forms.Label
        Me.cbo11 = New System.Windows.Forms.ComboBox
        Me.lbl19 = New System.Windows.Forms.Label
        Me.cbo10 = New System.Windows.Forms.ComboBox
        Me.lkp5 = New System.Windows.Forms.Button
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.lbl15 = New System.Windows.Forms.Label
        Me.cbo8 = New System.Windows.Forms.ComboBox
        Me.lbl14 = New System.Windows.Forms.Label
        Me.cbo7 = New System.Windows.Forms.ComboBox
        Me.lbl13 = New System.Windows.Forms.Label
        Me.rtf0 = New System.Windows.Forms.RichTextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.cbo6 = New System.Windows.Forms.ComboBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.cbo5 = New System.Windows.Forms.ComboBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.cbo9 = New System.Windows.Forms.ComboBox
        Me.msk3 = New System.Windows.Forms.MaskedTextBox
        Me.lkp4 = New System.Windows.Forms.Button
        Me.lbl12 = New System.Windows.Forms.Label
        Me.msk2 = New System.Windows.Forms.MaskedTextBox
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lbl11 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.lkp2 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lbl9 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.grp3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmd4 = New System.Windows.Forms.Button
        Me.grd1 = New System.Windows.Forms.DataGridView
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl16 = New System.Windows.Forms.Label
        Me.lbl17 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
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
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtNr = New System.Windows.Forms.TextBox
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
        'grp0
        '
        Me.grp0.Controls.Add(Me.chckCbo7)
        Me.grp0.Controls.Add(Me.Label9)
        Me.grp0.Controls.Add(Me.Label8)
        Me.grp0.Controls.Add(Me.chckCbo6)
        Me.grp0.Controls.Add(Me.Label7)
        Me.grp0.Controls.Add(Me.chckCbo5)
        Me.grp0.Controls.Add(Me.Label6)
        Me.grp0.Controls.Add(Me.chckCbo4)
        Me.grp0.Controls.Add(Me.Label5)
        Me.grp0.Controls.Add(Me.chckCbo3)
        Me.grp0.Controls.Add(Me.Label4)
        Me.grp0.Controls.Add(Me.chckCbo2)
        Me.grp0.Controls.Add(Me.Label3)
        Me.grp0.Controls.Add(Me.chckCbo0)
        Me.grp0.Controls.Add(Me.chckCbo1)
        Me.grp0.Controls.Add(Me.Label2)
        Me.grp0.Controls.Add(Me.Label1)
        Me.grp0.Controls.Add(Me.cbo16)
        Me.grp0.Controls.Add(Me.lbl24)
        Me.grp0.Controls.Add(Me.cbo15)
        Me.grp0.Controls.Add(Me.lbl23)
        Me.grp0.Controls.Add(Me.cbo14)
        Me.grp0.Controls.Add(Me.lbl22)
        Me.grp0.Controls.Add(Me.cbo12)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.cbo4)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.cbo3)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.cbo2)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(9, 29)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(1086, 72)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filters"
        '
        'chckCbo7
        '
        CheckBoxProperties1.AutoSize = True
        CheckBoxProperties1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo7.CheckBoxProperties = CheckBoxProperties1
        Me.chckCbo7.DisplayMemberSingleItem = ""
        Me.chckCbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo7.FormattingEnabled = True
        Me.chckCbo7.Location = New System.Drawing.Point(923, 34)
        Me.chckCbo7.MaxDropDownItems = 3
        Me.chckCbo7.Name = "chckCbo7"
        Me.chckCbo7.Size = New System.Drawing.Size(91, 21)
        Me.chckCbo7.TabIndex = 43
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(925, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Priority"
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(819, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "STatus"
        '
        'chckCbo6
        '
        CheckBoxProperties2.AutoSize = True
        CheckBoxProperties2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo6.CheckBoxProperties = CheckBoxProperties2
        Me.chckCbo6.DisplayMemberSingleItem = ""
        Me.chckCbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo6.FormattingEnabled = True
        Me.chckCbo6.Location = New System.Drawing.Point(822, 34)
        Me.chckCbo6.MaxDropDownItems = 3
        Me.chckCbo6.Name = "chckCbo6"
        Me.chckCbo6.Size = New System.Drawing.Size(91, 21)
        Me.chckCbo6.TabIndex = 40
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(723, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Show"
        Me.Label7.Visible = False
        '
        'chckCbo5
        '
        CheckBoxProperties3.AutoSize = True
        CheckBoxProperties3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo5.CheckBoxProperties = CheckBoxProperties3
        Me.chckCbo5.DisplayMemberSingleItem = ""
        Me.chckCbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo5.FormattingEnabled = True
        Me.chckCbo5.Location = New System.Drawing.Point(721, 34)
        Me.chckCbo5.MaxDropDownItems = 3
        Me.chckCbo5.Name = "chckCbo5"
        Me.chckCbo5.Size = New System.Drawing.Size(91, 21)
        Me.chckCbo5.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(638, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Version"
        Me.Label6.Visible = False
        '
        'chckCbo4
        '
        CheckBoxProperties4.AutoSize = True
        CheckBoxProperties4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo4.CheckBoxProperties = CheckBoxProperties4
        Me.chckCbo4.DisplayMemberSingleItem = ""
        Me.chckCbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo4.FormattingEnabled = True
        Me.chckCbo4.Location = New System.Drawing.Point(620, 34)
        Me.chckCbo4.MaxDropDownItems = 3
        Me.chckCbo4.Name = "chckCbo4"
        Me.chckCbo4.Size = New System.Drawing.Size(91, 21)
        Me.chckCbo4.TabIndex = 36
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(491, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Phase"
        Me.Label5.Visible = False
        '
        'chckCbo3
        '
        CheckBoxProperties5.AutoSize = True
        CheckBoxProperties5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo3.CheckBoxProperties = CheckBoxProperties5
        Me.chckCbo3.DisplayMemberSingleItem = ""
        Me.chckCbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo3.FormattingEnabled = True
        Me.chckCbo3.Location = New System.Drawing.Point(480, 34)
        Me.chckCbo3.Name = "chckCbo3"
        Me.chckCbo3.Size = New System.Drawing.Size(131, 21)
        Me.chckCbo3.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(399, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Category"
        Me.Label4.Visible = False
        '
        'chckCbo2
        '
        CheckBoxProperties6.AutoSize = True
        CheckBoxProperties6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo2.CheckBoxProperties = CheckBoxProperties6
        Me.chckCbo2.DisplayMemberSingleItem = ""
        Me.chckCbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo2.FormattingEnabled = True
        Me.chckCbo2.Location = New System.Drawing.Point(340, 34)
        Me.chckCbo2.Name = "chckCbo2"
        Me.chckCbo2.Size = New System.Drawing.Size(131, 21)
        Me.chckCbo2.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 150)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Requestor"
        Me.Label3.Visible = False
        '
        'chckCbo0
        '
        CheckBoxProperties7.AutoSize = True
        CheckBoxProperties7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo0.CheckBoxProperties = CheckBoxProperties7
        Me.chckCbo0.DisplayMemberSingleItem = ""
        Me.chckCbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo0.FormattingEnabled = True
        Me.chckCbo0.Location = New System.Drawing.Point(11, 34)
        Me.chckCbo0.Name = "chckCbo0"
        Me.chckCbo0.Size = New System.Drawing.Size(157, 21)
        Me.chckCbo0.TabIndex = 30
        '
        'chckCbo1
        '
        CheckBoxProperties8.AutoSize = True
        CheckBoxProperties8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chckCbo1.CheckBoxProperties = CheckBoxProperties8
        Me.chckCbo1.DisplayMemberSingleItem = ""
        Me.chckCbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chckCbo1.FormattingEnabled = True
        Me.chckCbo1.Location = New System.Drawing.Point(175, 34)
        Me.chckCbo1.Name = "chckCbo1"
        Me.chckCbo1.Size = New System.Drawing.Size(157, 21)
        Me.chckCbo1.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(246, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Responsible"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(925, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Priority"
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
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(823, 18)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(41, 13)
        Me.lbl24.TabIndex = 25
        Me.lbl24.Text = "STatus"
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
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(9, 18)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(56, 13)
        Me.lbl23.TabIndex = 12
        Me.lbl23.Text = "Requestor"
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
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(621, 18)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(42, 13)
        Me.lbl22.TabIndex = 10
        Me.lbl22.Text = "Version"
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
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(480, 18)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(37, 13)
        Me.lbl4.TabIndex = 8
        Me.lbl4.Text = "Phase"
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(486, 164)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(126, 21)
        Me.cbo4.TabIndex = 21
        Me.cbo4.Visible = False
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(723, 18)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(34, 13)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "Show"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(721, 150)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(91, 21)
        Me.cbo3.TabIndex = 23
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(340, 18)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(49, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "Category"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(399, 166)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(73, 21)
        Me.cbo2.TabIndex = 20
        Me.cbo2.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(175, 18)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(65, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Responsible"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(249, 166)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(157, 21)
        Me.cbo1.TabIndex = 19
        Me.cbo1.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(179, 153)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(72, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Meeting Type"
        Me.lbl0.Visible = False
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(179, 169)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(189, 21)
        Me.cbo0.TabIndex = 1
        Me.cbo0.Visible = False
        '
        'cboS
        '
        Me.cboS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboS.Enabled = False
        Me.cboS.FormattingEnabled = True
        Me.cboS.Location = New System.Drawing.Point(1067, 249)
        Me.cboS.Name = "cboS"
        Me.cboS.Size = New System.Drawing.Size(40, 21)
        Me.cboS.TabIndex = 11
        Me.cboS.Visible = False
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.cmd6)
        Me.grp4.Controls.Add(Me.chk1)
        Me.grp4.Controls.Add(Me.txt5)
        Me.grp4.Controls.Add(Me.lbl18)
        Me.grp4.Location = New System.Drawing.Point(1088, 6)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(10, 70)
        Me.grp4.TabIndex = 55
        Me.grp4.TabStop = False
        Me.grp4.Text = "Reference"
        Me.grp4.Visible = False
        '
        'cmd6
        '
        Me.cmd6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd6.Location = New System.Drawing.Point(127, 37)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(104, 20)
        Me.cmd6.TabIndex = 14
        Me.cmd6.Text = "Open linked CR"
        Me.cmd6.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(25, 38)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(78, 17)
        Me.chk1.TabIndex = 13
        Me.chk1.Text = "E-Mail sent"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(86, 14)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(103, 20)
        Me.txt5.TabIndex = 12
        Me.txt5.Visible = False
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(22, 17)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(57, 13)
        Me.lbl18.TabIndex = 0
        Me.lbl18.Text = "Cr Number"
        Me.lbl18.Visible = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.PrintToolStripMenuItem1, Me.OpenLinkedCRToolStripMenuItem1, Me.SendEmailToolStripMenuItem1, Me.DeleteToolStripMenuItem1})
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(162, 114)
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Image = My.Resources.Resources.phases
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.PrintToolStripMenuItem1.Text = "Print details"
        '
        'OpenLinkedCRToolStripMenuItem1
        '
        Me.OpenLinkedCRToolStripMenuItem1.Image = My.Resources.Resources.open
        Me.OpenLinkedCRToolStripMenuItem1.Name = "OpenLinkedCRToolStripMenuItem1"
        Me.OpenLinkedCRToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.OpenLinkedCRToolStripMenuItem1.Text = "Open Linked CR"
        '
        'SendEmailToolStripMenuItem1
        '
        Me.SendEmailToolStripMenuItem1.Image = My.Resources.Resources.email
        Me.SendEmailToolStripMenuItem1.Name = "SendEmailToolStripMenuItem1"
        Me.SendEmailToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.SendEmailToolStripMenuItem1.Text = "Send E-mail"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(1025, 283)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 20)
        Me.Button1.TabIndex = 58
        Me.Button1.TabStop = False
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'grp2
        '
        Me.grp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp2.Controls.Add(Me.cbo13)
        Me.grp2.Controls.Add(Me.lbl21)
        Me.grp2.Controls.Add(Me.lbl20)
        Me.grp2.Controls.Add(Me.cbo11)
        Me.grp2.Controls.Add(Me.lbl19)
        Me.grp2.Controls.Add(Me.cbo10)
        Me.grp2.Controls.Add(Me.lkp5)
        Me.grp2.Controls.Add(Me.mskBlank)
        Me.grp2.Controls.Add(Me.lbl15)
        Me.grp2.Controls.Add(Me.cbo8)
        Me.grp2.Controls.Add(Me.lbl14)
        Me.grp2.Controls.Add(Me.cbo7)
        Me.grp2.Controls.Add(Me.lbl13)
        Me.grp2.Controls.Add(Me.rtf0)
        Me.grp2.Controls.Add(Me.lbl7)
        Me.grp2.Controls.Add(Me.cbo6)
        Me.grp2.Controls.Add(Me.lbl6)
        Me.grp2.Controls.Add(Me.cbo5)
        Me.grp2.Controls.Add(Me.lbl8)
        Me.grp2.Controls.Add(Me.cbo9)
        Me.grp2.Controls.Add(Me.msk3)
        Me.grp2.Controls.Add(Me.lkp4)
        Me.grp2.Controls.Add(Me.lbl12)
        Me.grp2.Controls.Add(Me.msk2)
        Me.grp2.Controls.Add(Me.lkp3)
        Me.grp2.Controls.Add(Me.lbl11)
        Me.grp2.Controls.Add(Me.msk1)
        Me.grp2.Controls.Add(Me.lkp2)
        Me.grp2.Controls.Add(Me.lbl10)
        Me.grp2.Controls.Add(Me.msk0)
        Me.grp2.Controls.Add(Me.lkp1)
        Me.grp2.Controls.Add(Me.lbl9)
        Me.grp2.Controls.Add(Me.txt0)
        Me.grp2.Controls.Add(Me.lbl5)
        Me.grp2.Location = New System.Drawing.Point(10, -1)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(946, 157)
        Me.grp2.TabIndex = 56
        Me.grp2.TabStop = False
        Me.grp2.Text = "Edit Entry"
        '
        'cbo13
        '
        Me.cbo13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo13.FormattingEnabled = True
        Me.cbo13.Location = New System.Drawing.Point(377, 70)
        Me.cbo13.Name = "cbo13"
        Me.cbo13.Size = New System.Drawing.Size(80, 21)
        Me.cbo13.TabIndex = 6
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(320, 74)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(45, 13)
        Me.lbl21.TabIndex = 31
        Me.lbl21.Text = "&Version:"
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(320, 100)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(40, 13)
        Me.lbl20.TabIndex = 29
        Me.lbl20.Text = "&Status:"
        '
        'cbo11
        '
        Me.cbo11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo11.FormattingEnabled = True
        Me.cbo11.Location = New System.Drawing.Point(377, 97)
        Me.cbo11.Name = "cbo11"
        Me.cbo11.Size = New System.Drawing.Size(80, 21)
        Me.cbo11.TabIndex = 7
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(6, 46)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(59, 13)
        Me.lbl19.TabIndex = 27
        Me.lbl19.Text = "R&equestor:"
        '
        'cbo10
        '
        Me.cbo10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo10.FormattingEnabled = True
        Me.cbo10.Location = New System.Drawing.Point(107, 43)
        Me.cbo10.Name = "cbo10"
        Me.cbo10.Size = New System.Drawing.Size(189, 21)
        Me.cbo10.TabIndex = 2
        '
        'lkp5
        '
        Me.lkp5.Location = New System.Drawing.Point(529, 120)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 18
        Me.lkp5.TabStop = False
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(377, 42)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 4
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(6, 127)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(40, 13)
        Me.lbl15.TabIndex = 8
        Me.lbl15.Text = "&Phase:"
        '
        'cbo8
        '
        Me.cbo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo8.FormattingEnabled = True
        Me.cbo8.Location = New System.Drawing.Point(107, 124)
        Me.cbo8.Name = "cbo8"
        Me.cbo8.Size = New System.Drawing.Size(189, 21)
        Me.cbo8.TabIndex = 5
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(6, 100)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(52, 13)
        Me.lbl14.TabIndex = 6
        Me.lbl14.Text = "Ca&tegory:"
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.Location = New System.Drawing.Point(107, 97)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(189, 21)
        Me.cbo7.TabIndex = 4
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(482, 73)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(59, 13)
        Me.lbl13.TabIndex = 24
        Me.lbl13.Text = "&Comments:"
        '
        'rtf0
        '
        Me.rtf0.Location = New System.Drawing.Point(556, 70)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(384, 70)
        Me.rtf0.TabIndex = 17
        Me.rtf0.Text = ""
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Enabled = False
        Me.lbl7.Location = New System.Drawing.Point(28, 227)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(75, 13)
        Me.lbl7.TabIndex = 4
        Me.lbl7.Text = "&Meeting Type:"
        Me.lbl7.Visible = False
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.Enabled = False
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(129, 224)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(189, 21)
        Me.cbo6.TabIndex = 5
        Me.cbo6.Visible = False
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(6, 73)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(68, 13)
        Me.lbl6.TabIndex = 2
        Me.lbl6.Text = "&Responsible:"
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(107, 70)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(189, 21)
        Me.cbo5.TabIndex = 3
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(320, 127)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(41, 13)
        Me.lbl8.TabIndex = 10
        Me.lbl8.Text = "&Priority:"
        '
        'cbo9
        '
        Me.cbo9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo9.FormattingEnabled = True
        Me.cbo9.Location = New System.Drawing.Point(377, 124)
        Me.cbo9.Name = "cbo9"
        Me.cbo9.Size = New System.Drawing.Size(80, 21)
        Me.cbo9.TabIndex = 8
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(790, 43)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(82, 20)
        Me.msk3.TabIndex = 15
        Me.msk3.ValidatingType = GetType(Date)
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(874, 42)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 16
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(689, 46)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(94, 13)
        Me.lbl12.TabIndex = 21
        Me.lbl12.Text = "Ori&ginal Due Date:"
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(790, 17)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(82, 20)
        Me.msk2.TabIndex = 13
        Me.msk2.ValidatingType = GetType(Date)
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(874, 16)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 14
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(689, 20)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(62, 13)
        Me.lbl11.TabIndex = 15
        Me.lbl11.Text = "D&ate Done:"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(556, 43)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(82, 20)
        Me.msk1.TabIndex = 11
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(640, 42)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 12
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(482, 46)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(56, 13)
        Me.lbl10.TabIndex = 18
        Me.lbl10.Text = "D&ue Date:"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(556, 17)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(82, 20)
        Me.msk0.TabIndex = 9
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(640, 16)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 10
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(482, 20)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(60, 13)
        Me.lbl9.TabIndex = 12
        Me.lbl9.Text = "Entry &Date:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(107, 17)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(298, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(6, 20)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(30, 13)
        Me.lbl5.TabIndex = 0
        Me.lbl5.Text = "&Title:"
        '
        'grp3
        '
        Me.grp3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grp3.Controls.Add(Me.GroupBox1)
        Me.grp3.Controls.Add(Me.grd1)
        Me.grp3.Controls.Add(Me.txt4)
        Me.grp3.Controls.Add(Me.lbl16)
        Me.grp3.Controls.Add(Me.lbl17)
        Me.grp3.Controls.Add(Me.txt3)
        Me.grp3.Location = New System.Drawing.Point(7, 162)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(946, 125)
        Me.grp3.TabIndex = 57
        Me.grp3.TabStop = False
        Me.grp3.Text = "File Attachment"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd4)
        Me.GroupBox1.Location = New System.Drawing.Point(800, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 58)
        Me.GroupBox1.TabIndex = 53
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
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd1.Location = New System.Drawing.Point(13, 18)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grd1.RowTemplate.Height = 24
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(773, 100)
        Me.grd1.TabIndex = 46
        '
        'txt4
        '
        Me.txt4.Enabled = False
        Me.txt4.Location = New System.Drawing.Point(923, 105)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(319, 20)
        Me.txt4.TabIndex = 50
        Me.txt4.Visible = False
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(821, 82)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(90, 13)
        Me.lbl16.TabIndex = 47
        Me.lbl16.Text = "Document &Name:"
        Me.lbl16.Visible = False
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(821, 108)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(84, 13)
        Me.lbl17.TabIndex = 49
        Me.lbl17.Text = "Document &Path:"
        Me.lbl17.Visible = False
        '
        'txt3
        '
        Me.txt3.Enabled = False
        Me.txt3.Location = New System.Drawing.Point(923, 79)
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
        Me.exp0.Size = New System.Drawing.Size(1110, 118)
        Me.exp0.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp0.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp0.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp0.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp0.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.exp0.Style.GradientAngle = 90
        Me.exp0.TabIndex = 86
        Me.exp0.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackgroundImagePosition = CType(4, DevComponents.DotNetBar.eBackgroundImagePosition)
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
        Me.GroupPanel1.Location = New System.Drawing.Point(816, 1)
        Me.GroupPanel1.Name = "GroupPanel1"
        Me.GroupPanel1.Size = New System.Drawing.Size(30, 22)
        '
        '
        '
        Me.GroupPanel1.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.GroupPanel1.Style.BackColorGradientAngle = 90
        Me.GroupPanel1.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.GroupPanel1.Style.BackgroundImagePosition = CType(1, DevComponents.DotNetBar.eStyleBackgroundImage)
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
        Me.txtSearch1.Location = New System.Drawing.Point(848, 3)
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
        Me.grp.Style.BackgroundImagePosition = CType(1, DevComponents.DotNetBar.eStyleBackgroundImage)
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
        Me.Panel2.Controls.Add(Me.txtNr)
        Me.Panel2.Controls.Add(Me.grp2)
        Me.Panel2.Controls.Add(Me.grp3)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 384)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1110, 304)
        Me.Panel2.TabIndex = 88
        '
        'txtNr
        '
        Me.txtNr.Enabled = False
        Me.txtNr.Location = New System.Drawing.Point(1014, 92)
        Me.txtNr.Name = "txtNr"
        Me.txtNr.Size = New System.Drawing.Size(84, 20)
        Me.txtNr.TabIndex = 59
        Me.txtNr.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboS)
        Me.Panel1.Controls.Add(Me.grd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1110, 266)
        Me.Panel1.TabIndex = 89
        '
        'grd
        '
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(9, 3)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(1089, 257)
        Me.grd.TabIndex = 1
        Me.grd.TabStop = False
        '
        'frmOpenItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1110, 688)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.exp0)
        Me.Controls.Add(Me.grp4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenItem"
        Me.ShowIcon = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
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
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
