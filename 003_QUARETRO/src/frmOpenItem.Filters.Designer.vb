Partial Class frmOpenItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLinkedCRToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendEmailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents cbo12 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents cbo14 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo13 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents cbo11 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents cbo10 As System.Windows.Forms.ComboBox
    Friend WithEvents lkp5 As System.Windows.Forms.Button
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents cbo8 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
End Class
