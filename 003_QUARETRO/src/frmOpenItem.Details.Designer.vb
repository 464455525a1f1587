Partial Class frmOpenItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cbo9 As System.Windows.Forms.ComboBox
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents cbo15 As System.Windows.Forms.ComboBox
End Class
