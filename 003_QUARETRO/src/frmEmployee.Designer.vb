<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployee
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grd = New System.Windows.Forms.DataGridView
        Me.grd1 = New System.Windows.Forms.DataGridView
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.TabC = New DevComponents.DotNetBar.TabControl
        Me.tbp0a = New DevComponents.DotNetBar.TabControlPanel
        Me.Tbp0 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tbp2a = New DevComponents.DotNetBar.TabControlPanel
        Me.grd3 = New System.Windows.Forms.DataGridView
        Me.tbp2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tbp1a = New DevComponents.DotNetBar.TabControlPanel
        Me.grd2 = New System.Windows.Forms.DataGridView
        Me.tbp1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.cmd0 = New System.Windows.Forms.Button
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabC.SuspendLayout()
        Me.tbp0a.SuspendLayout()
        Me.tbp2a.SuspendLayout()
        CType(Me.grd3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp1a.SuspendLayout()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        'grd
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Location = New System.Drawing.Point(19, 8)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(784, 300)
        Me.grd.TabIndex = 0
        Me.grd.TabStop = False
        'grd1
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        Me.grd1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd1.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd1.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd1.Location = New System.Drawing.Point(7, 19)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd1.RowHeadersVisible = False
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.Size = New System.Drawing.Size(782, 226)
        Me.grd1.TabIndex = 1
        Me.grd1.TabStop = False
        'lbl0
        Me.lbl0.AutoSize = True
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.Location = New System.Drawing.Point(915, 98)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(35, 16)
        Me.lbl0.TabIndex = 2
        Me.lbl0.Text = "OI's"
        Me.lbl0.Visible = False
        'lbl1
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(10, 387)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(75, 16)
        Me.lbl1.TabIndex = 3
        Me.lbl1.Text = "Meeting's"
        'TabC
        Me.TabC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabC.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabC.CanReorderTabs = True
        Me.TabC.Controls.Add(Me.tbp0a)
        Me.TabC.Controls.Add(Me.tbp2a)
        Me.TabC.Controls.Add(Me.tbp1a)
        Me.TabC.Location = New System.Drawing.Point(0, 0)
        Me.TabC.Name = "TabC"
        Me.TabC.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabC.SelectedTabIndex = 0
        Me.TabC.Size = New System.Drawing.Size(819, 349)
        Me.TabC.TabIndex = 5
        Me.TabC.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabC.Tabs.Add(Me.Tbp0)
        Me.TabC.Tabs.Add(Me.tbp1)
        Me.TabC.Tabs.Add(Me.tbp2)
        Me.TabC.Text = "Task"
        'tbp0a
        Me.tbp0a.Controls.Add(Me.grd)
        Me.tbp0a.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbp0a.Location = New System.Drawing.Point(0, 26)
        Me.tbp0a.Name = "tbp0a"
        Me.tbp0a.Padding = New System.Windows.Forms.Padding(1)
        Me.tbp0a.Size = New System.Drawing.Size(819, 323)
        Me.tbp0a.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tbp0a.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbp0a.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tbp0a.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tbp0a.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tbp0a.Style.GradientAngle = 90
        Me.tbp0a.TabIndex = 1
        Me.tbp0a.TabItem = Me.Tbp0
        Me.tbp0a.Text = "Open Item"
        'Tbp0
        Me.Tbp0.AttachedControl = Me.tbp0a
        Me.Tbp0.Name = "Tbp0"
        Me.Tbp0.Text = "Open Item"
        'tbp2a
        Me.tbp2a.Controls.Add(Me.grd3)
        Me.tbp2a.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbp2a.Location = New System.Drawing.Point(0, 26)
        Me.tbp2a.Name = "tbp2a"
        Me.tbp2a.Padding = New System.Windows.Forms.Padding(1)
        Me.tbp2a.Size = New System.Drawing.Size(819, 323)
        Me.tbp2a.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tbp2a.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbp2a.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tbp2a.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tbp2a.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tbp2a.Style.GradientAngle = 90
        Me.tbp2a.TabIndex = 3
        Me.tbp2a.TabItem = Me.tbp2
        'grd3
        Me.grd3.AllowUserToAddRows = False
        Me.grd3.AllowUserToDeleteRows = False
        Me.grd3.AllowUserToResizeRows = False
        Me.grd3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd3.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd3.DefaultCellStyle = DataGridViewCellStyle5
        Me.grd3.Location = New System.Drawing.Point(19, 8)
        Me.grd3.MultiSelect = False
        Me.grd3.Name = "grd3"
        Me.grd3.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd3.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grd3.RowHeadersVisible = False
        Me.grd3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd3.Size = New System.Drawing.Size(784, 300)
        Me.grd3.TabIndex = 1
        Me.grd3.TabStop = False
        'tbp2
        Me.tbp2.AttachedControl = Me.tbp2a
        Me.tbp2.Name = "tbp2"
        Me.tbp2.Text = "Cost Information"
        'tbp1a
        Me.tbp1a.Controls.Add(Me.grd2)
        Me.tbp1a.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbp1a.Location = New System.Drawing.Point(0, 26)
        Me.tbp1a.Name = "tbp1a"
        Me.tbp1a.Padding = New System.Windows.Forms.Padding(1)
        Me.tbp1a.Size = New System.Drawing.Size(819, 323)
        Me.tbp1a.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tbp1a.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tbp1a.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tbp1a.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tbp1a.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tbp1a.Style.GradientAngle = 90
        Me.tbp1a.TabIndex = 2
        Me.tbp1a.TabItem = Me.tbp1
        'grd2
        Me.grd2.AllowUserToAddRows = False
        Me.grd2.AllowUserToDeleteRows = False
        Me.grd2.AllowUserToResizeRows = False
        Me.grd2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd2.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.grd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd2.DefaultCellStyle = DataGridViewCellStyle7
        Me.grd2.Location = New System.Drawing.Point(19, 8)
        Me.grd2.MultiSelect = False
        Me.grd2.Name = "grd2"
        Me.grd2.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd2.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grd2.RowHeadersVisible = False
        Me.grd2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd2.Size = New System.Drawing.Size(784, 300)
        Me.grd2.TabIndex = 1
        Me.grd2.TabStop = False
        'tbp1
        Me.tbp1.AttachedControl = Me.tbp1a
        Me.tbp1.Name = "tbp1"
        Me.tbp1.Text = "Results"
        'GroupBox1
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grd1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 403)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(795, 251)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        'lbl2
        Me.lbl2.AutoSize = True
        Me.lbl2.Enabled = False
        Me.lbl2.Location = New System.Drawing.Point(855, 76)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(35, 13)
        Me.lbl2.TabIndex = 0
        Me.lbl2.Text = "User :"
        Me.lbl2.Visible = False
        'txt0
        Me.txt0.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.txt0.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(876, 73)
        Me.txt0.Name = "txt0"
        Me.txt0.ReadOnly = True
        Me.txt0.Size = New System.Drawing.Size(36, 20)
        Me.txt0.TabIndex = 2
        Me.txt0.TabStop = False
        Me.txt0.Visible = False
        'cmd0
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(918, 70)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(60, 25)
        Me.cmd0.TabIndex = 7
        Me.cmd0.Text = "Change"
        Me.cmd0.UseVisualStyleBackColor = True
        Me.cmd0.Visible = False
        'frmEmployee
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(819, 663)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabC)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployee"
        Me.ShowIcon = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabC.ResumeLayout(False)
        Me.tbp0a.ResumeLayout(False)
        Me.tbp2a.ResumeLayout(False)
        CType(Me.grd3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp1a.ResumeLayout(False)
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents TabC As DevComponents.DotNetBar.TabControl
    Friend WithEvents tbp0a As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Tbp0 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tbp2a As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbp2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tbp1a As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbp1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grd3 As System.Windows.Forms.DataGridView
    Friend WithEvents grd2 As System.Windows.Forms.DataGridView
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
End Class
