<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocument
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocument))
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.grd = New System.Windows.Forms.DataGridView
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.cmd4 = New System.Windows.Forms.Button
        Me.openFile = New System.Windows.Forms.OpenFileDialog
        Me.folder = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(445, 80)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 38
        Me.cmd1.Text = "&Open"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(445, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 37
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(113, 323)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(325, 20)
        Me.txt0.TabIndex = 40
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 326)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(90, 13)
        Me.lbl0.TabIndex = 39
        Me.lbl0.Text = "Document &Name:"
        '
        'txt1
        '
        Me.txt1.Enabled = False
        Me.txt1.Location = New System.Drawing.Point(113, 349)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(325, 20)
        Me.txt1.TabIndex = 42
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 352)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(84, 13)
        Me.lbl1.TabIndex = 41
        Me.lbl1.Text = "Document &Path:"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(445, 109)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(75, 23)
        Me.cmd2.TabIndex = 43
        Me.cmd2.Text = "&Upload"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(445, 138)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(75, 23)
        Me.cmd3.TabIndex = 44
        Me.cmd3.Text = "Do&wnload"
        Me.cmd3.UseVisualStyleBackColor = True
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
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd.Location = New System.Drawing.Point(12, 12)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 24
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(426, 305)
        Me.grd.TabIndex = 45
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
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(445, 41)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(75, 23)
        Me.cmd4.TabIndex = 48
        Me.cmd4.Text = "&Delete"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'openFile
        '
        Me.openFile.FileName = "OpenfileDialog1"
        '
        'folder
        '
        Me.folder.Description = "Select Path"
        '
        'frmDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(529, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDocument"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documents"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Private gIm As New System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents folder As System.Windows.Forms.FolderBrowserDialog
End Class
