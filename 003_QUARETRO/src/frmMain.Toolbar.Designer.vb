Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmd11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyMeeting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyAgendaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
