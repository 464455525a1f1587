Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.menuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu0_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu0_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.dlg1 = New System.Windows.Forms.PageSetupDialog
        Me.folder = New System.Windows.Forms.FolderBrowserDialog
        Me.rtf = New System.Windows.Forms.RichTextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmd4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd6 = New System.Windows.Forms.ToolStripButton
        Me.cmd7 = New System.Windows.Forms.ToolStripButton
        Me.cmd8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.cbo0 = New System.Windows.Forms.ToolStripComboBox
        Me.cmd22 = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.cmd9 = New System.Windows.Forms.ToolStripButton
        Me.cmd21 = New System.Windows.Forms.ToolStripButton
        Me.cmd10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd11 = New System.Windows.Forms.ToolStripButton
        Me.cmd12 = New System.Windows.Forms.ToolStripButton
        Me.cmd13 = New System.Windows.Forms.ToolStripButton
        Me.cmd30 = New System.Windows.Forms.ToolStripButton
        Me.cmd14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.cmd20 = New System.Windows.Forms.ToolStripDropDownButton
        Me.NewMeeting = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyMeeting = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyAgendaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.navPane = New DevComponents.DotNetBar.NavigationPane
        Me.NavigationPanePanel4 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.tViewOI = New System.Windows.Forms.TreeView
        Me.lbl1 = New System.Windows.Forms.Label
        Me.nav1 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel11 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.NavigationPanePanel9 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.NavigationPanePanel2 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.NavigationPanePanel5 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.lbl2 = New System.Windows.Forms.Label
        Me.tViewTask = New System.Windows.Forms.TreeView
        Me.nav5 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel6 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.tViewResult = New System.Windows.Forms.TreeView
        Me.lbl4 = New System.Windows.Forms.Label
        Me.nav2 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel12 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.nav4 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel8 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.lbl5 = New System.Windows.Forms.Label
        Me.tViewCC = New System.Windows.Forms.TreeView
        Me.nav8 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel7 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.tViewTP = New System.Windows.Forms.TreeView
        Me.lbl3 = New System.Windows.Forms.Label
        Me.nav6 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel10 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.cmd34 = New System.Windows.Forms.Button
        Me.cmd33 = New System.Windows.Forms.Button
        Me.cmd50 = New DevComponents.DotNetBar.ButtonX
        Me.cmd49 = New DevComponents.DotNetBar.ButtonX
        Me.cmd48 = New DevComponents.DotNetBar.ButtonX
        Me.cmd47 = New DevComponents.DotNetBar.ButtonX
        Me.cmd46 = New DevComponents.DotNetBar.ButtonX
        Me.cmd45 = New DevComponents.DotNetBar.ButtonX
        Me.cmd32 = New System.Windows.Forms.Button
        Me.cmd31 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.nav3 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel1 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.nav7 = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel3 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.lbl0 = New System.Windows.Forms.Label
        Me.tViewMeet = New System.Windows.Forms.TreeView
        Me.nav0 = New DevComponents.DotNetBar.ButtonItem
        Me.lblNum = New System.Windows.Forms.Label
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.menuStrip.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.navPane.SuspendLayout()
        Me.NavigationPanePanel4.SuspendLayout()
        Me.NavigationPanePanel5.SuspendLayout()
        Me.NavigationPanePanel6.SuspendLayout()
        Me.NavigationPanePanel8.SuspendLayout()
        Me.NavigationPanePanel7.SuspendLayout()
        Me.NavigationPanePanel10.SuspendLayout()
        Me.NavigationPanePanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip
        '
        Me.menuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.EditToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.menuStrip.Name = "menuStrip"
        Me.menuStrip.Size = New System.Drawing.Size(117, 70)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = My.Resources.Resources._new
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Image = My.Resources.Resources.HighlightHS
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.delete
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'mnu
        '
        Me.mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1165, 24)
        Me.mnu.TabIndex = 6
        Me.mnu.Text = "mnu"
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1, Me.mnu0_2, Me.ToolStripSeparator2, Me.mnu0_3, Me.ToolStripSeparator1, Me.mnu0_4})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(35, 20)
        Me.mnu0.Text = "&File"
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_0.Text = "Company &Information..."
        Me.mnu0_0.Visible = False
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_1.Text = "&Database Info"
        '
        'mnu0_2
        '
        Me.mnu0_2.Name = "mnu0_2"
        Me.mnu0_2.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_2.Text = "&Change Project"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'mnu0_3
        '
        Me.mnu0_3.Name = "mnu0_3"
        Me.mnu0_3.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_3.Text = "&Printer Setup"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'mnu0_4
        '
        Me.mnu0_4.Name = "mnu0_4"
        Me.mnu0_4.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_4.Text = "E&xit"
        '
        'mnu1
        '
        Me.mnu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_1, Me.ToolStripSeparator7, Me.mnu1_0, Me.mnu1_2})
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(50, 20)
        Me.mnu1.Text = "E&xtras"
        '
        'mnu1_1
        '
        Me.mnu1_1.Name = "mnu1_1"
        Me.mnu1_1.Size = New System.Drawing.Size(217, 22)
        Me.mnu1_1.Text = "Transfer Action Items to OI"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(214, 6)
        '
        'mnu1_0
        '
        Me.mnu1_0.Name = "mnu1_0"
        Me.mnu1_0.Size = New System.Drawing.Size(217, 22)
        Me.mnu1_0.Text = "&Email Settings"
        Me.mnu1_0.Visible = False
        '
        'mnu1_2
        '
        Me.mnu1_2.Name = "mnu1_2"
        Me.mnu1_2.Size = New System.Drawing.Size(217, 22)
        Me.mnu1_2.Text = "&Options"
        '
        'mnu2
        '
        Me.mnu2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu2_0, Me.mnu2_1})
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(40, 20)
        Me.mnu2.Text = "&Help"
        '
        'mnu2_0
        '
        Me.mnu2_0.Name = "mnu2_0"
        Me.mnu2_0.Size = New System.Drawing.Size(120, 22)
        Me.mnu2_0.Text = "&Info"
        '
        'mnu2_1
        '
        Me.mnu2_1.Name = "mnu2_1"
        Me.mnu2_1.Size = New System.Drawing.Size(120, 22)
        Me.mnu2_1.Text = "&Update"
        '
        'rtf
        '
        Me.rtf.Location = New System.Drawing.Point(503, 239)
        Me.rtf.Name = "rtf"
        Me.rtf.Size = New System.Drawing.Size(100, 96)
        Me.rtf.TabIndex = 9
        Me.rtf.Text = ""
        Me.rtf.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmd4, Me.ToolStripSeparator6, Me.cmd5, Me.ToolStripSeparator3, Me.cmd6, Me.cmd7, Me.cmd8, Me.ToolStripSeparator4, Me.cbo0, Me.cmd22, Me.cmd9, Me.cmd21, Me.cmd10, Me.ToolStripSeparator5, Me.cmd11, Me.cmd12, Me.cmd13, Me.cmd30, Me.cmd14, Me.ToolStripSeparator8, Me.cmd20})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1165, 25)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmd4
        '
        Me.cmd4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(23, 22)
        Me.cmd4.Text = "Change Project"
        Me.cmd4.ToolTipText = "Wechsle Mandant"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'cmd5
        '
        Me.cmd5.Image = My.Resources.Resources._exit
        Me.cmd5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(23, 22)
        Me.cmd5.ToolTipText = "Exit"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'cmd6
        '
        Me.cmd6.Image = My.Resources.Resources.delete
        Me.cmd6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(23, 22)
        '
        'cmd7
        '
        Me.cmd7.Image = My.Resources.Resources.attachment
        Me.cmd7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(23, 22)
        '
        'cmd8
        '
        Me.cmd8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd8.Image = My.Resources.Resources.email
        Me.cmd8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(23, 22)
        Me.cmd8.Text = "Send Email"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(121, 25)
        '
        'cmd22
        '
        Me.cmd22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd22.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuList, Me.mnuDetails})
        Me.cmd22.Image = My.Resources.Resources.PrintHS
        Me.cmd22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd22.Name = "cmd22"
        Me.cmd22.Size = New System.Drawing.Size(29, 22)
        Me.cmd22.Text = "ToolStripDropDownButton1"
        Me.cmd22.ToolTipText = "Select to preview or print"
        '
        'mnuList
        '
        Me.mnuList.Image = My.Resources.Resources.agenda
        Me.mnuList.Name = "mnuList"
        Me.mnuList.Size = New System.Drawing.Size(117, 22)
        Me.mnuList.Text = "List"
        '
        'mnuDetails
        '
        Me.mnuDetails.Image = My.Resources.Resources.phases
        Me.mnuDetails.Name = "mnuDetails"
        Me.mnuDetails.Size = New System.Drawing.Size(117, 22)
        Me.mnuDetails.Text = "Details"
        '
        'cmd9
        '
        Me.cmd9.Image = My.Resources.Resources.PrintHS
        Me.cmd9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(43, 22)
        Me.cmd9.Text = "List"
        Me.cmd9.Visible = False
        '
        'cmd21
        '
        Me.cmd21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd21.Image = My.Resources.Resources.open
        Me.cmd21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd21.Name = "cmd21"
        Me.cmd21.Size = New System.Drawing.Size(23, 22)
        Me.cmd21.Text = "Open linked OI"
        '
        'cmd10
        '
        Me.cmd10.Image = My.Resources.Resources.PrintHS
        Me.cmd10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd10.Name = "cmd10"
        Me.cmd10.Size = New System.Drawing.Size(59, 22)
        Me.cmd10.Text = "Details"
        Me.cmd10.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'cmd11
        '
        Me.cmd11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd11.Image = My.Resources.Resources.EditTableHS
        Me.cmd11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd11.Name = "cmd11"
        Me.cmd11.Size = New System.Drawing.Size(23, 22)
        Me.cmd11.Text = "Link OI"
        '
        'cmd12
        '
        Me.cmd12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd12.Image = My.Resources.Resources.O3
        Me.cmd12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd12.Name = "cmd12"
        Me.cmd12.Size = New System.Drawing.Size(23, 22)
        Me.cmd12.Text = "Create OI"
        '
        'cmd13
        '
        Me.cmd13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd13.Image = My.Resources.Resources.CheckSpellingHS
        Me.cmd13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd13.Name = "cmd13"
        Me.cmd13.Size = New System.Drawing.Size(23, 22)
        Me.cmd13.Text = "Activities"
        Me.cmd13.Visible = False
        '
        'cmd30
        '
        Me.cmd30.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmd30.Image = My.Resources.Resources._new
        Me.cmd30.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd30.Name = "cmd30"
        Me.cmd30.Size = New System.Drawing.Size(89, 22)
        Me.cmd30.Text = "New Meeting"
        Me.cmd30.Visible = False
        '
        'cmd14
        '
        Me.cmd14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd14.Image = My.Resources.Resources.OptionsHS
        Me.cmd14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd14.Name = "cmd14"
        Me.cmd14.Size = New System.Drawing.Size(23, 22)
        Me.cmd14.Text = "Show Details"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cmd20
        '
        Me.cmd20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmd20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewMeeting, Me.CopyMeeting, Me.CopyAgendaToolStripMenuItem})
        Me.cmd20.Image = My.Resources.Resources._new
        Me.cmd20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmd20.Name = "cmd20"
        Me.cmd20.Size = New System.Drawing.Size(29, 22)
        Me.cmd20.Text = "ToolStripDropDownButton1"
        '
        'NewMeeting
        '
        Me.NewMeeting.AutoSize = False
        Me.NewMeeting.Image = My.Resources.Resources._new
        Me.NewMeeting.Name = "NewMeeting"
        Me.NewMeeting.Size = New System.Drawing.Size(152, 22)
        Me.NewMeeting.Text = "New Meeting"
        '
        'CopyMeeting
        '
        Me.CopyMeeting.Image = My.Resources.Resources.Reports
        Me.CopyMeeting.Name = "CopyMeeting"
        Me.CopyMeeting.Size = New System.Drawing.Size(151, 22)
        Me.CopyMeeting.Text = "Copy Meeting"
        '
        'CopyAgendaToolStripMenuItem
        '
        Me.CopyAgendaToolStripMenuItem.Name = "CopyAgendaToolStripMenuItem"
        Me.CopyAgendaToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.CopyAgendaToolStripMenuItem.Text = "Copy Agenda"
        '
        'imglst
        '
        Me.imglst.ImageStream = CType(resources.GetObject("imglst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst.Images.SetKeyName(0, "meeting_Treeview1.png")
        Me.imglst.Images.SetKeyName(1, "RightArrowHS.png")
        Me.imglst.Images.SetKeyName(2, "StopHS.png")
        Me.imglst.Images.SetKeyName(3, "O3.png")
        Me.imglst.Images.SetKeyName(4, "task.png")
        Me.imglst.Images.SetKeyName(5, "ThumbnailLoadingHS.png")
        Me.imglst.Images.SetKeyName(6, "resulttreeview.png")
        Me.imglst.Images.SetKeyName(7, "OI.png")
        Me.imglst.Images.SetKeyName(8, "Results.png")
        Me.imglst.Images.SetKeyName(9, "TaskF.png")
        Me.imglst.Images.SetKeyName(10, "meeting_16X16.png")
        Me.imglst.Images.SetKeyName(11, "openitems_16X16.png")
        Me.imglst.Images.SetKeyName(12, "order_16X16.png")
        Me.imglst.Images.SetKeyName(13, "changerequest_16X16.png")
        Me.imglst.Images.SetKeyName(14, "arrow_selected.png")
        Me.imglst.Images.SetKeyName(15, "icon_dot1.png")
        '
        'navPane
        '
        Me.navPane.Controls.Add(Me.NavigationPanePanel1)
        Me.navPane.Controls.Add(Me.NavigationPanePanel11)
        Me.navPane.Controls.Add(Me.NavigationPanePanel9)
        Me.navPane.Controls.Add(Me.NavigationPanePanel2)
        Me.navPane.Controls.Add(Me.NavigationPanePanel5)
        Me.navPane.Controls.Add(Me.NavigationPanePanel6)
        Me.navPane.Controls.Add(Me.NavigationPanePanel12)
        Me.navPane.Controls.Add(Me.NavigationPanePanel8)
        Me.navPane.Controls.Add(Me.NavigationPanePanel7)
        Me.navPane.Controls.Add(Me.NavigationPanePanel10)
        Me.navPane.Controls.Add(Me.NavigationPanePanel3)
        Me.navPane.Controls.Add(Me.NavigationPanePanel4)
        Me.navPane.Dock = System.Windows.Forms.DockStyle.Left
        Me.navPane.ItemPaddingBottom = 2
        Me.navPane.ItemPaddingTop = 2
        Me.navPane.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.nav7, Me.nav0, Me.nav1, Me.nav5, Me.nav2, Me.nav6, Me.nav8, Me.nav3, Me.nav4})
        Me.navPane.Location = New System.Drawing.Point(0, 49)
        Me.navPane.Name = "navPane"
        Me.navPane.NavigationBarHeight = 419
        Me.navPane.Padding = New System.Windows.Forms.Padding(1)
        Me.navPane.Size = New System.Drawing.Size(198, 719)
        Me.navPane.TabIndex = 16
        '
        '
        '
        Me.navPane.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.navPane.TitlePanel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.navPane.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.navPane.TitlePanel.Name = "panelTitle"
        Me.navPane.TitlePanel.Size = New System.Drawing.Size(196, 24)
        '
        '
        '
        Me.navPane.TitlePanel.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.navPane.TitlePanel.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.navPane.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.navPane.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.navPane.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.navPane.TitlePanel.Style.ForeColor.Color = System.Drawing.Color.Navy
        Me.navPane.TitlePanel.Style.GradientAngle = 90
        Me.navPane.TitlePanel.Style.MarginLeft = 4
        Me.navPane.TitlePanel.TabIndex = 0
        Me.navPane.TitlePanel.Text = "Employee"
        '
        'NavigationPanePanel4
        '
        Me.NavigationPanePanel4.Controls.Add(Me.tViewOI)
        Me.NavigationPanePanel4.Controls.Add(Me.lbl1)
        Me.NavigationPanePanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel4.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel4.Name = "NavigationPanePanel4"
        Me.NavigationPanePanel4.ParentItem = Me.nav1
        Me.NavigationPanePanel4.Size = New System.Drawing.Size(196, 717)
        '
        '
        '
        Me.NavigationPanePanel4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel4.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel4.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel4.Style.GradientAngle = 90
        Me.NavigationPanePanel4.TabIndex = 5
        '
        'tViewOI
        '
        Me.tViewOI.AllowDrop = True
        Me.tViewOI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewOI.BackColor = System.Drawing.SystemColors.Window
        Me.tViewOI.ImageIndex = 15
        Me.tViewOI.ImageList = Me.imglst
        Me.tViewOI.Indent = 19
        Me.tViewOI.Location = New System.Drawing.Point(3, 23)
        Me.tViewOI.Name = "tViewOI"
        Me.tViewOI.SelectedImageIndex = 14
        Me.tViewOI.Size = New System.Drawing.Size(190, 691)
        Me.tViewOI.TabIndex = 14
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(4, 5)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(49, 15)
        Me.lbl1.TabIndex = 13
        Me.lbl1.Text = "Folders"
        '
        'nav1
        '
        Me.nav1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav1.Image = CType(resources.GetObject("nav1.Image"), System.Drawing.Image)
        Me.nav1.Name = "nav1"
        Me.nav1.OptionGroup = "navBar"
        Me.nav1.Text = "Open Item"
        '
        'NavigationPanePanel11
        '
        Me.NavigationPanePanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel11.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel11.Name = "NavigationPanePanel11"
        Me.NavigationPanePanel11.ParentItem = Nothing
        Me.NavigationPanePanel11.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel11.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel11.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel11.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel11.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel11.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel11.Style.GradientAngle = 90
        Me.NavigationPanePanel11.TabIndex = 12
        '
        'NavigationPanePanel9
        '
        Me.NavigationPanePanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel9.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel9.Name = "NavigationPanePanel9"
        Me.NavigationPanePanel9.ParentItem = Nothing
        Me.NavigationPanePanel9.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel9.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel9.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel9.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel9.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel9.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel9.Style.GradientAngle = 90
        Me.NavigationPanePanel9.TabIndex = 10
        '
        'NavigationPanePanel2
        '
        Me.NavigationPanePanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel2.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel2.Name = "NavigationPanePanel2"
        Me.NavigationPanePanel2.ParentItem = Nothing
        Me.NavigationPanePanel2.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel2.Style.GradientAngle = 90
        Me.NavigationPanePanel2.TabIndex = 3
        '
        'NavigationPanePanel5
        '
        Me.NavigationPanePanel5.Controls.Add(Me.lbl2)
        Me.NavigationPanePanel5.Controls.Add(Me.tViewTask)
        Me.NavigationPanePanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel5.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel5.Name = "NavigationPanePanel5"
        Me.NavigationPanePanel5.ParentItem = Me.nav5
        Me.NavigationPanePanel5.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel5.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel5.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel5.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel5.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel5.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel5.Style.GradientAngle = 90
        Me.NavigationPanePanel5.TabIndex = 6
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(4, 5)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(49, 15)
        Me.lbl2.TabIndex = 15
        Me.lbl2.Text = "Folders"
        '
        'tViewTask
        '
        Me.tViewTask.AllowDrop = True
        Me.tViewTask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewTask.BackColor = System.Drawing.SystemColors.Window
        Me.tViewTask.ImageIndex = 15
        Me.tViewTask.ImageList = Me.imglst
        Me.tViewTask.Indent = 19
        Me.tViewTask.Location = New System.Drawing.Point(3, 23)
        Me.tViewTask.Name = "tViewTask"
        Me.tViewTask.SelectedImageIndex = 14
        Me.tViewTask.Size = New System.Drawing.Size(190, 272)
        Me.tViewTask.TabIndex = 16
        '
        'nav5
        '
        Me.nav5.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav5.Image = CType(resources.GetObject("nav5.Image"), System.Drawing.Image)
        Me.nav5.Name = "nav5"
        Me.nav5.OptionGroup = "navBar"
        Me.nav5.Text = "Task"
        '
        'NavigationPanePanel6
        '
        Me.NavigationPanePanel6.Controls.Add(Me.tViewResult)
        Me.NavigationPanePanel6.Controls.Add(Me.lbl4)
        Me.NavigationPanePanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel6.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel6.Name = "NavigationPanePanel6"
        Me.NavigationPanePanel6.ParentItem = Me.nav2
        Me.NavigationPanePanel6.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel6.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel6.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel6.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel6.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel6.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel6.Style.GradientAngle = 90
        Me.NavigationPanePanel6.TabIndex = 7
        '
        'tViewResult
        '
        Me.tViewResult.AllowDrop = True
        Me.tViewResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewResult.BackColor = System.Drawing.SystemColors.Window
        Me.tViewResult.ImageIndex = 15
        Me.tViewResult.ImageList = Me.imglst
        Me.tViewResult.Indent = 19
        Me.tViewResult.Location = New System.Drawing.Point(3, 23)
        Me.tViewResult.Name = "tViewResult"
        Me.tViewResult.SelectedImageIndex = 14
        Me.tViewResult.Size = New System.Drawing.Size(190, 272)
        Me.tViewResult.TabIndex = 16
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(4, 5)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(49, 15)
        Me.lbl4.TabIndex = 17
        Me.lbl4.Text = "Folders"
        '
        'nav2
        '
        Me.nav2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav2.Image = CType(resources.GetObject("nav2.Image"), System.Drawing.Image)
        Me.nav2.Name = "nav2"
        Me.nav2.OptionGroup = "navBar"
        Me.nav2.Text = "Results"
        '
        'NavigationPanePanel12
        '
        Me.NavigationPanePanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel12.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel12.Name = "NavigationPanePanel12"
        Me.NavigationPanePanel12.ParentItem = Me.nav4
        Me.NavigationPanePanel12.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel12.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel12.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel12.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel12.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel12.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel12.Style.GradientAngle = 90
        Me.NavigationPanePanel12.TabIndex = 13
        '
        'nav4
        '
        Me.nav4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav4.Image = CType(resources.GetObject("nav4.Image"), System.Drawing.Image)
        Me.nav4.Name = "nav4"
        Me.nav4.OptionGroup = "navBar"
        Me.nav4.Text = "Documents"
        '
        'NavigationPanePanel8
        '
        Me.NavigationPanePanel8.Controls.Add(Me.lbl5)
        Me.NavigationPanePanel8.Controls.Add(Me.tViewCC)
        Me.NavigationPanePanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel8.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel8.Name = "NavigationPanePanel8"
        Me.NavigationPanePanel8.ParentItem = Me.nav8
        Me.NavigationPanePanel8.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel8.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel8.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel8.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel8.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
        Me.NavigationPanePanel8.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel8.Style.GradientAngle = 90
        Me.NavigationPanePanel8.TabIndex = 9
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(4, 4)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(49, 15)
        Me.lbl5.TabIndex = 20
        Me.lbl5.Text = "Folders"
        '
        'tViewCC
        '
        Me.tViewCC.AllowDrop = True
        Me.tViewCC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewCC.BackColor = System.Drawing.SystemColors.Window
        Me.tViewCC.ImageIndex = 15
        Me.tViewCC.ImageList = Me.imglst
        Me.tViewCC.Indent = 19
        Me.tViewCC.Location = New System.Drawing.Point(2, 24)
        Me.tViewCC.Name = "tViewCC"
        Me.tViewCC.SelectedImageIndex = 14
        Me.tViewCC.Size = New System.Drawing.Size(190, 272)
        Me.tViewCC.TabIndex = 15
        '
        'nav8
        '
        Me.nav8.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav8.Image = CType(resources.GetObject("nav8.Image"), System.Drawing.Image)
        Me.nav8.Name = "nav8"
        Me.nav8.OptionGroup = "navBar"
        Me.nav8.Text = "Cost Controlling"
        '
        'NavigationPanePanel7
        '
        Me.NavigationPanePanel7.Controls.Add(Me.tViewTP)
        Me.NavigationPanePanel7.Controls.Add(Me.lbl3)
        Me.NavigationPanePanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel7.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel7.Name = "NavigationPanePanel7"
        Me.NavigationPanePanel7.ParentItem = Me.nav6
        Me.NavigationPanePanel7.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel7.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel7.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel7.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel7.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel7.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel7.Style.GradientAngle = 90
        Me.NavigationPanePanel7.TabIndex = 8
        '
        'tViewTP
        '
        Me.tViewTP.AllowDrop = True
        Me.tViewTP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewTP.BackColor = System.Drawing.SystemColors.Window
        Me.tViewTP.ImageIndex = 15
        Me.tViewTP.ImageList = Me.imglst
        Me.tViewTP.Indent = 19
        Me.tViewTP.Location = New System.Drawing.Point(3, 22)
        Me.tViewTP.Name = "tViewTP"
        Me.tViewTP.SelectedImageIndex = 14
        Me.tViewTP.Size = New System.Drawing.Size(190, 272)
        Me.tViewTP.TabIndex = 18
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(4, 4)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(49, 15)
        Me.lbl3.TabIndex = 19
        Me.lbl3.Text = "Folders"
        '
        'nav6
        '
        Me.nav6.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav6.Image = CType(resources.GetObject("nav6.Image"), System.Drawing.Image)
        Me.nav6.Name = "nav6"
        Me.nav6.OptionGroup = "navBar"
        Me.nav6.Text = "Test Process"
        '
        'NavigationPanePanel10
        '
        Me.NavigationPanePanel10.Controls.Add(Me.cmd34)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd33)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd50)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd49)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd48)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd47)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd46)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd45)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd32)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd31)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd3)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd2)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd1)
        Me.NavigationPanePanel10.Controls.Add(Me.cmd0)
        Me.NavigationPanePanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel10.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel10.Name = "NavigationPanePanel10"
        Me.NavigationPanePanel10.ParentItem = Me.nav3
        Me.NavigationPanePanel10.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel10.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel10.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel10.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel10.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel10.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel10.Style.GradientAngle = 90
        Me.NavigationPanePanel10.TabIndex = 11
        '
        'cmd34
        '
        Me.cmd34.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd34.Image = CType(resources.GetObject("cmd34.Image"), System.Drawing.Image)
        Me.cmd34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd34.Location = New System.Drawing.Point(28, 324)
        Me.cmd34.Name = "cmd34"
        Me.cmd34.Size = New System.Drawing.Size(135, 40)
        Me.cmd34.TabIndex = 51
        Me.cmd34.Text = "Project Information"
        Me.cmd34.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd34.UseVisualStyleBackColor = True
        '
        'cmd33
        '
        Me.cmd33.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd33.Image = CType(resources.GetObject("cmd33.Image"), System.Drawing.Image)
        Me.cmd33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd33.Location = New System.Drawing.Point(28, 280)
        Me.cmd33.Name = "cmd33"
        Me.cmd33.Size = New System.Drawing.Size(135, 40)
        Me.cmd33.TabIndex = 50
        Me.cmd33.Text = "Performance Type"
        Me.cmd33.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd33.UseVisualStyleBackColor = True
        '
        'cmd50
        '
        Me.cmd50.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd50.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd50.ForeColor = System.Drawing.Color.Black
        Me.cmd50.Image = CType(resources.GetObject("cmd50.Image"), System.Drawing.Image)
        Me.cmd50.Location = New System.Drawing.Point(178, 311)
        Me.cmd50.Name = "cmd50"
        Me.cmd50.Size = New System.Drawing.Size(117, 50)
        Me.cmd50.TabIndex = 49
        Me.cmd50.Text = "Definition"
        Me.cmd50.Visible = False
        '
        'cmd49
        '
        Me.cmd49.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd49.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd49.ForeColor = System.Drawing.Color.Black
        Me.cmd49.Image = CType(resources.GetObject("cmd49.Image"), System.Drawing.Image)
        Me.cmd49.Location = New System.Drawing.Point(178, 255)
        Me.cmd49.Name = "cmd49"
        Me.cmd49.Size = New System.Drawing.Size(117, 50)
        Me.cmd49.TabIndex = 48
        Me.cmd49.Text = "Version"
        Me.cmd49.Visible = False
        '
        'cmd48
        '
        Me.cmd48.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd48.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd48.ForeColor = System.Drawing.Color.Black
        Me.cmd48.Image = CType(resources.GetObject("cmd48.Image"), System.Drawing.Image)
        Me.cmd48.Location = New System.Drawing.Point(178, 189)
        Me.cmd48.Name = "cmd48"
        Me.cmd48.Size = New System.Drawing.Size(117, 50)
        Me.cmd48.TabIndex = 47
        Me.cmd48.Text = "Phases "
        Me.cmd48.Visible = False
        '
        'cmd47
        '
        Me.cmd47.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd47.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd47.ForeColor = System.Drawing.Color.Black
        Me.cmd47.Image = CType(resources.GetObject("cmd47.Image"), System.Drawing.Image)
        Me.cmd47.Location = New System.Drawing.Point(178, 133)
        Me.cmd47.Name = "cmd47"
        Me.cmd47.Size = New System.Drawing.Size(117, 50)
        Me.cmd47.TabIndex = 46
        Me.cmd47.Text = "Categories"
        Me.cmd47.Visible = False
        '
        'cmd46
        '
        Me.cmd46.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd46.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd46.ForeColor = System.Drawing.Color.Black
        Me.cmd46.Image = CType(resources.GetObject("cmd46.Image"), System.Drawing.Image)
        Me.cmd46.Location = New System.Drawing.Point(178, 72)
        Me.cmd46.Name = "cmd46"
        Me.cmd46.Size = New System.Drawing.Size(117, 50)
        Me.cmd46.TabIndex = 45
        Me.cmd46.Text = "Meeting Types"
        Me.cmd46.Visible = False
        '
        'cmd45
        '
        Me.cmd45.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmd45.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd45.ForeColor = System.Drawing.Color.Black
        Me.cmd45.Image = CType(resources.GetObject("cmd45.Image"), System.Drawing.Image)
        Me.cmd45.Location = New System.Drawing.Point(178, 10)
        Me.cmd45.Name = "cmd45"
        Me.cmd45.Size = New System.Drawing.Size(117, 50)
        Me.cmd45.TabIndex = 44
        Me.cmd45.Text = "Employees               "
        Me.cmd45.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        Me.cmd45.Visible = False
        '
        'cmd32
        '
        Me.cmd32.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd32.Image = CType(resources.GetObject("cmd32.Image"), System.Drawing.Image)
        Me.cmd32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd32.Location = New System.Drawing.Point(28, 236)
        Me.cmd32.Name = "cmd32"
        Me.cmd32.Size = New System.Drawing.Size(135, 40)
        Me.cmd32.TabIndex = 43
        Me.cmd32.Text = "Definition"
        Me.cmd32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd32.UseVisualStyleBackColor = True
        '
        'cmd31
        '
        Me.cmd31.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd31.Image = CType(resources.GetObject("cmd31.Image"), System.Drawing.Image)
        Me.cmd31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd31.Location = New System.Drawing.Point(28, 191)
        Me.cmd31.Name = "cmd31"
        Me.cmd31.Size = New System.Drawing.Size(135, 40)
        Me.cmd31.TabIndex = 42
        Me.cmd31.Text = "Version"
        Me.cmd31.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd31.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(28, 146)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(135, 40)
        Me.cmd3.TabIndex = 41
        Me.cmd3.Text = "Phases "
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd2.Location = New System.Drawing.Point(28, 101)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(135, 40)
        Me.cmd2.TabIndex = 40
        Me.cmd2.Text = "Categories"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(28, 56)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(135, 40)
        Me.cmd1.TabIndex = 39
        Me.cmd1.Text = "Meeting Types"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(28, 11)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd0.Size = New System.Drawing.Size(135, 40)
        Me.cmd0.TabIndex = 38
        Me.cmd0.Text = "Employees"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'nav3
        '
        Me.nav3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav3.Image = CType(resources.GetObject("nav3.Image"), System.Drawing.Image)
        Me.nav3.Name = "nav3"
        Me.nav3.OptionGroup = "navBar"
        Me.nav3.Text = "Tables"
        '
        'NavigationPanePanel1
        '
        Me.NavigationPanePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel1.Location = New System.Drawing.Point(1, 25)
        Me.NavigationPanePanel1.Name = "NavigationPanePanel1"
        Me.NavigationPanePanel1.ParentItem = Me.nav7
        Me.NavigationPanePanel1.Size = New System.Drawing.Size(196, 274)
        '
        '
        '
        Me.NavigationPanePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel1.Style.GradientAngle = 90
        Me.NavigationPanePanel1.TabIndex = 2
        '
        'nav7
        '
        Me.nav7.AutoExpandOnClick = True
        Me.nav7.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav7.Checked = True
        Me.nav7.Image = CType(resources.GetObject("nav7.Image"), System.Drawing.Image)
        Me.nav7.Name = "nav7"
        Me.nav7.OptionGroup = "navBar"
        Me.nav7.Text = "Employee"
        '
        'NavigationPanePanel3
        '
        Me.NavigationPanePanel3.Controls.Add(Me.lbl0)
        Me.NavigationPanePanel3.Controls.Add(Me.tViewMeet)
        Me.NavigationPanePanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel3.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel3.Name = "NavigationPanePanel3"
        Me.NavigationPanePanel3.ParentItem = Me.nav0
        Me.NavigationPanePanel3.Size = New System.Drawing.Size(196, 298)
        '
        '
        '
        Me.NavigationPanePanel3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel3.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPanePanel3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.NavigationPanePanel3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel3.Style.GradientAngle = 90
        Me.NavigationPanePanel3.TabIndex = 4
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.Location = New System.Drawing.Point(4, 5)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(49, 15)
        Me.lbl0.TabIndex = 13
        Me.lbl0.Text = "Folders"
        '
        'tViewMeet
        '
        Me.tViewMeet.AllowDrop = True
        Me.tViewMeet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tViewMeet.BackColor = System.Drawing.SystemColors.Window
        Me.tViewMeet.ImageIndex = 15
        Me.tViewMeet.ImageList = Me.imglst
        Me.tViewMeet.Indent = 19
        Me.tViewMeet.Location = New System.Drawing.Point(3, 23)
        Me.tViewMeet.Name = "tViewMeet"
        Me.tViewMeet.SelectedImageIndex = 14
        Me.tViewMeet.Size = New System.Drawing.Size(190, 272)
        Me.tViewMeet.TabIndex = 12
        '
        'nav0
        '
        Me.nav0.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav0.Image = CType(resources.GetObject("nav0.Image"), System.Drawing.Image)
        Me.nav0.Name = "nav0"
        Me.nav0.OptionGroup = "navBar"
        Me.nav0.Text = "Meeting"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.Location = New System.Drawing.Point(547, 152)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(13, 13)
        Me.lblNum.TabIndex = 18
        Me.lblNum.Text = "1"
        Me.lblNum.Visible = False
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "Default.png")
        Me.img.Images.SetKeyName(1, "Word.ico")
        Me.img.Images.SetKeyName(2, "Excel.ico")
        Me.img.Images.SetKeyName(3, "Powerpoint.ico")
        Me.img.Images.SetKeyName(4, "Access.ico")
        Me.img.Images.SetKeyName(5, "Notepad.ico")
        Me.img.Images.SetKeyName(6, "email.png")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(198, 49)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 719)
        Me.Splitter1.TabIndex = 20
        Me.Splitter1.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1165, 768)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.navPane)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.rtf)
        Me.Controls.Add(Me.mnu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnu
        Me.Name = "frmMain"
        Me.Text = "Alpha Project Workbench.net"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuStrip.ResumeLayout(False)
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.navPane.ResumeLayout(False)
        Me.NavigationPanePanel4.ResumeLayout(False)
        Me.NavigationPanePanel4.PerformLayout()
        Me.NavigationPanePanel5.ResumeLayout(False)
        Me.NavigationPanePanel5.PerformLayout()
        Me.NavigationPanePanel6.ResumeLayout(False)
        Me.NavigationPanePanel6.PerformLayout()
        Me.NavigationPanePanel8.ResumeLayout(False)
        Me.NavigationPanePanel8.PerformLayout()
        Me.NavigationPanePanel7.ResumeLayout(False)
        Me.NavigationPanePanel7.PerformLayout()
        Me.NavigationPanePanel10.ResumeLayout(False)
        Me.NavigationPanePanel3.ResumeLayout(False)
        Me.NavigationPanePanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
