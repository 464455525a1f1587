<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMeetingS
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
        Me.pnl0 = New System.Windows.Forms.Panel()
        Me.spl0 = New System.Windows.Forms.SplitContainer()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.tView = New System.Windows.Forms.TreeView()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.pnl0.SuspendLayout()
        CType(Me.spl0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spl0.Panel1.SuspendLayout()
        Me.spl0.Panel2.SuspendLayout()
        Me.spl0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl0
        '
        Me.pnl0.Controls.Add(Me.cmd0)
        Me.pnl0.Controls.Add(Me.cmd1)
        Me.pnl0.Controls.Add(Me.cmd2)
        Me.pnl0.Controls.Add(Me.cmd3)
        Me.pnl0.Controls.Add(Me.cmd4)
        Me.pnl0.Controls.Add(Me.cmd5)
        Me.pnl0.Controls.Add(Me.lbl0)
        Me.pnl0.Controls.Add(Me.txt0)
        Me.pnl0.Controls.Add(Me.lbl1)
        Me.pnl0.Controls.Add(Me.cbo0)
        Me.pnl0.Controls.Add(Me.lbl2)
        Me.pnl0.Controls.Add(Me.cbo1)
        Me.pnl0.Controls.Add(Me.lbl3)
        Me.pnl0.Controls.Add(Me.txt4)
        Me.pnl0.Controls.Add(Me.lkp0)
        Me.pnl0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl0.Location = New System.Drawing.Point(0, 0)
        Me.pnl0.Name = "pnl0"
        Me.pnl0.Size = New System.Drawing.Size(900, 96)
        Me.pnl0.TabIndex = 0
        '
        'spl0
        '
        Me.spl0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spl0.Location = New System.Drawing.Point(0, 96)
        Me.spl0.Name = "spl0"
        Me.spl0.Panel1.Controls.Add(Me.tView)
        Me.spl0.Panel2.Controls.Add(Me.grp1)
        Me.spl0.Size = New System.Drawing.Size(900, 404)
        Me.spl0.SplitterDistance = 420
        Me.spl0.TabIndex = 1
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(6, 6)
        Me.cmd0.Size = New System.Drawing.Size(100, 23)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "Add &Root"
        Me.cmd0.UseVisualStyleBackColor = True
        Me.cmd0.Name = "cmd0"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(112, 6)
        Me.cmd1.Size = New System.Drawing.Size(100, 23)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "&Add"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Name = "cmd1"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(218, 6)
        Me.cmd2.Size = New System.Drawing.Size(100, 23)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "&Edit"
        Me.cmd2.UseVisualStyleBackColor = True
        Me.cmd2.Name = "cmd2"
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(324, 6)
        Me.cmd3.Size = New System.Drawing.Size(100, 23)
        Me.cmd3.TabIndex = 4
        Me.cmd3.Text = "&Minutes"
        Me.cmd3.UseVisualStyleBackColor = True
        Me.cmd3.Name = "cmd3"
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(430, 6)
        Me.cmd4.Size = New System.Drawing.Size(100, 23)
        Me.cmd4.TabIndex = 5
        Me.cmd4.Text = "&Copy Agenda"
        Me.cmd4.UseVisualStyleBackColor = True
        Me.cmd4.Name = "cmd4"
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(536, 6)
        Me.cmd5.Size = New System.Drawing.Size(100, 23)
        Me.cmd5.TabIndex = 6
        Me.cmd5.Text = "C&lose"
        Me.cmd5.UseVisualStyleBackColor = True
        Me.cmd5.Name = "cmd5"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 41)
        Me.lbl0.TabIndex = 7
        Me.lbl0.Text = "Title:"
        Me.lbl0.Name = "lbl0"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(100, 38)
        Me.txt0.Size = New System.Drawing.Size(380, 20)
        Me.txt0.TabIndex = 8
        Me.txt0.MaxLength = 150
        Me.txt0.Name = "txt0"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(500, 41)
        Me.lbl1.TabIndex = 9
        Me.lbl1.Text = "Meeting Leader:"
        Me.lbl1.Name = "lbl1"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(600, 38)
        Me.cbo0.Size = New System.Drawing.Size(220, 21)
        Me.cbo0.TabIndex = 10
        Me.cbo0.Name = "cbo0"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(6, 69)
        Me.lbl2.TabIndex = 11
        Me.lbl2.Text = "Meeting Type:"
        Me.lbl2.Name = "lbl2"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(100, 66)
        Me.cbo1.Size = New System.Drawing.Size(250, 21)
        Me.cbo1.TabIndex = 12
        Me.cbo1.Name = "cbo1"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(500, 69)
        Me.lbl3.TabIndex = 13
        Me.lbl3.Text = "Date:"
        Me.lbl3.Name = "lbl3"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(600, 66)
        Me.txt4.Size = New System.Drawing.Size(100, 20)
        Me.txt4.TabIndex = 14
        Me.txt4.Name = "txt4"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(705, 65)
        Me.lkp0.Size = New System.Drawing.Size(25, 22)
        Me.lkp0.TabIndex = 15
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        Me.lkp0.Name = "lkp0"
        '
        'tView
        '
        Me.tView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tView.Location = New System.Drawing.Point(0, 0)
        Me.tView.Size = New System.Drawing.Size(420, 404)
        Me.tView.HideSelection = False
        Me.tView.TabIndex = 16
        Me.tView.Name = "tView"
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lbl4)
        Me.grp1.Controls.Add(Me.txt2)
        Me.grp1.Controls.Add(Me.lbl5)
        Me.grp1.Controls.Add(Me.cbo2)
        Me.grp1.Controls.Add(Me.lbl6)
        Me.grp1.Controls.Add(Me.txt3)
        Me.grp1.Controls.Add(Me.lbl7)
        Me.grp1.Controls.Add(Me.cbo3)
        Me.grp1.Controls.Add(Me.lbl8)
        Me.grp1.Controls.Add(Me.cbo4)
        Me.grp1.Controls.Add(Me.lbl9)
        Me.grp1.Controls.Add(Me.txt5)
        Me.grp1.Controls.Add(Me.lkp1)
        Me.grp1.Controls.Add(Me.lbl10)
        Me.grp1.Controls.Add(Me.cbo5)
        Me.grp1.Controls.Add(Me.lbl11)
        Me.grp1.Controls.Add(Me.rtf0)
        Me.grp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp1.Location = New System.Drawing.Point(0, 0)
        Me.grp1.Size = New System.Drawing.Size(476, 404)
        Me.grp1.TabIndex = 17
        Me.grp1.TabStop = False
        Me.grp1.Text = "Agenda Item"
        Me.grp1.Name = "grp1"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(10, 25)
        Me.lbl4.TabIndex = 18
        Me.lbl4.Text = "Description:"
        Me.lbl4.Name = "lbl4"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(100, 22)
        Me.txt2.Size = New System.Drawing.Size(300, 20)
        Me.txt2.TabIndex = 19
        Me.txt2.ReadOnly = True
        Me.txt2.Name = "txt2"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(10, 53)
        Me.lbl5.TabIndex = 20
        Me.lbl5.Text = "Presenter:"
        Me.lbl5.Name = "lbl5"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(100, 50)
        Me.cbo2.Size = New System.Drawing.Size(250, 21)
        Me.cbo2.TabIndex = 21
        Me.cbo2.Name = "cbo2"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(10, 81)
        Me.lbl6.TabIndex = 22
        Me.lbl6.Text = "Duration:"
        Me.lbl6.Name = "lbl6"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(100, 78)
        Me.txt3.Size = New System.Drawing.Size(150, 20)
        Me.txt3.TabIndex = 23
        Me.txt3.MaxLength = 100
        Me.txt3.Name = "txt3"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(10, 109)
        Me.lbl7.TabIndex = 24
        Me.lbl7.Text = "Position Type:"
        Me.lbl7.Name = "lbl7"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(100, 106)
        Me.cbo3.Size = New System.Drawing.Size(250, 21)
        Me.cbo3.TabIndex = 25
        Me.cbo3.Name = "cbo3"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(10, 137)
        Me.lbl8.TabIndex = 26
        Me.lbl8.Text = "Responsible:"
        Me.lbl8.Name = "lbl8"
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(100, 134)
        Me.cbo4.Size = New System.Drawing.Size(250, 21)
        Me.cbo4.TabIndex = 27
        Me.cbo4.Name = "cbo4"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(10, 165)
        Me.lbl9.TabIndex = 28
        Me.lbl9.Text = "Due Date:"
        Me.lbl9.Name = "lbl9"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(100, 162)
        Me.txt5.Size = New System.Drawing.Size(100, 20)
        Me.txt5.TabIndex = 29
        Me.txt5.Name = "txt5"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(205, 161)
        Me.lkp1.Size = New System.Drawing.Size(25, 22)
        Me.lkp1.TabIndex = 30
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        Me.lkp1.Name = "lkp1"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(10, 193)
        Me.lbl10.TabIndex = 31
        Me.lbl10.Text = "Priority:"
        Me.lbl10.Name = "lbl10"
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(100, 190)
        Me.cbo5.Size = New System.Drawing.Size(250, 21)
        Me.cbo5.TabIndex = 32
        Me.cbo5.Name = "cbo5"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(10, 221)
        Me.lbl11.TabIndex = 33
        Me.lbl11.Text = "Note (F4):"
        Me.lbl11.Name = "lbl11"
        '
        'rtf0
        '
        Me.rtf0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtf0.Location = New System.Drawing.Point(100, 218)
        Me.rtf0.Size = New System.Drawing.Size(300, 120)
        Me.rtf0.TabIndex = 34
        Me.rtf0.Text = ""
        Me.rtf0.Name = "rtf0"
        '
        'frmMeetingS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.spl0)
        Me.Controls.Add(Me.pnl0)
        Me.Name = "frmMeetingS"
        Me.ShowIcon = False
        Me.Text = "Meeting"
        Me.pnl0.ResumeLayout(False)
        Me.pnl0.PerformLayout()
        Me.spl0.Panel1.ResumeLayout(False)
        Me.spl0.Panel2.ResumeLayout(False)
        CType(Me.spl0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spl0.ResumeLayout(False)
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnl0 As System.Windows.Forms.Panel
    Friend WithEvents spl0 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents tView As System.Windows.Forms.TreeView
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
End Class
