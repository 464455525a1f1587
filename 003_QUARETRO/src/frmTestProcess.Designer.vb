<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestProcess
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd0 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLinkedCRToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendEmailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmd1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents cbo10 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents cbo9 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents cbo8 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents lkp6 As System.Windows.Forms.Button
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents rtf1 As System.Windows.Forms.RichTextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp5 As System.Windows.Forms.Button
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo11 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents cbo12 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exp0 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents cboS As System.Windows.Forms.ComboBox
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents grp As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Public sEmpTemp As String = String.Empty
    Public sEmpNumOI As String = String.Empty
    Public sNumOI As String = String.Empty
    Public iTempOI As Integer
    Public bBtnShowOI As Boolean
    Private m_sTable As String = "TestProcess"
    Private gC As New DataGridViewCheckBoxColumn
    Private gC1 As New DataGridViewCheckBoxColumn
    Private gC2 As New DataGridViewCheckBoxColumn
    Private gC3 As New DataGridViewCheckBoxColumn
    Private gC4 As New DataGridViewCheckBoxColumn
    Private gCo As New DataGridViewComboBoxColumn
    Private gCo1 As New DataGridViewComboBoxColumn
    Private gCo2 As New DataGridViewComboBoxColumn
    Private gB As New DataGridViewButtonColumn
    Private gB1 As New DataGridViewButtonColumn
    Private gB2 As New DataGridViewButtonColumn
    Private gB3 As New DataGridViewButtonColumn
    Private sBLMSK As String
    Private bTChange As Boolean = False
    Private m_nSort As Short = 0
    Private m_Desc As Boolean = False
    Public nTCode As String = String.Empty
    Private nCTCode As String = String.Empty
    Private bChanged As Boolean = False
    Private nIndex As Integer = -1
    Private m_bFlagRght As Boolean = False
    Private m_nRow As Integer = 0
    Private m_nCol As Short = 0
    Private bSel As Boolean
    Private m_nOldSort As Short = 0
    Private bArrow0, bArrow1, bArrow2, bArrow3 As Boolean
    Private bNewRow As Boolean
    Private sTxtSearch As String
    Private bSearch As Boolean
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button
End Class
