' Designer half of a partial Windows Forms class: it declares the form's labels, text boxes, combo
' boxes, a data grid, DevComponents panels and a context menu, plus private state shared with the
' form's other partial code. The constructor calls InitializeComponent, and Dispose releases the
' components container before the base form. Four grid combo-box columns are created as field
' initializers. Several Boolean flags, a row number, an index of -1 and a table name of
' "CostControl" are kept as fields. A private nested enum gives a ShowMessage number a name.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, such as the four grid columns, run before this body, so those columns
    ''' already exist when InitializeComponent is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' When disposing is False, the container is left alone. The Nothing check covers a
            ' form whose container was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a new control to a field
    ''' moves its handlers to that control.
    ''' </summary>
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exp0 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents GroupPanel1 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents GroupPanel2 As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo16 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo15 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents cbo14 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents cbo12 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These are built once per form instance, so the same column objects last for the form's
    ''' lifetime.
    ''' </summary>
    Private gC1 As New DataGridViewComboBoxColumn
    Private gCo As New DataGridViewComboBoxColumn
    Private gC2 As New DataGridViewComboBoxColumn
    Private gC3 As New DataGridViewComboBoxColumn
    Private bChanged As Boolean = False
    ''' <summary>
    ''' A start of -1 lies outside any zero-based position, so it can't be mistaken for a real row
    ''' or item.
    ''' </summary>
    Private nIndex As Integer = -1
    ''' <summary>
    ''' bSaved and the flags below have no initializer, so they start False. m_nRow starts at 0.
    ''' </summary>
    Private bSaved As Boolean
    Private m_sTable As String = "CostControl"
    ''' <summary>
    ''' nTCode is a String that starts as String.Empty, while nTCode1 and nTCode2 are Integers that
    ''' start at 0. All three are Public so code outside the form can set them.
    ''' </summary>
    Public nTCode As String = String.Empty
    Public nTCode1 As Integer
    Public nTCode2 As Integer
    Private m_nRow As Integer
    Private bRight As Boolean
    Private bLoading As Boolean
    Private bCbo As Boolean
    Private bGrd As Boolean
    ''' <summary>
    ''' sTxtSearch starts as Nothing, not as an empty string.
    ''' </summary>
    Private sTxtSearch As String
    Private bSearch As Boolean
    ''' <summary>
    ''' Message numbers of ShowMessage by name.
    ''' </summary>
    Private Class InnSys
        Public Enum MessageType
            ''' <summary>
            ''' DeleteLineConfirmation equals 56, so callers pass the name instead of the bare
            ''' number.
            ''' </summary>
            DeleteLineConfirmation = 56
        End Enum
    End Class

End Class
