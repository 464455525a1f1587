Partial Class frmResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents lbl23 As System.Windows.Forms.Label
End Class
