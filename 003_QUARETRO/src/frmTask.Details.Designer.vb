Partial Class frmTask
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lkp3 As System.Windows.Forms.Button

    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label


    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl27 As System.Windows.Forms.Label
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox

    Friend WithEvents grd1 As System.Windows.Forms.DataGridView

    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDelete As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents lbl29 As System.Windows.Forms.Label
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl28 As System.Windows.Forms.Label
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents exp0 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cboS As System.Windows.Forms.ComboBox
End Class
