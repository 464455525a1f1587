' Declares a Windows Forms form class: its constructor, its Dispose override, the controls it
' holds and the private and public state fields that its event handlers share. The constructor
' calls InitializeComponent, and Dispose releases the components container before handing off to
' the base Form. Fields hold sort, selection, search and copy state, plus a set of grid column
' objects created with each instance.
#Region " Imports "
Imports inTACT.Universal
Imports inTACT
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.Cursors
#End Region
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls InitializeComponent once per instance. The WithEvents control fields below hold
    ''' Nothing until they are assigned, so any setup that uses them belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose (disposing True) and only when
            ' one was created. A finalizer-driven call skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally, so the base Form still releases its handle even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clauses bound to them follow the field:
    ''' reassigning a control detaches the old instance's handlers and attaches the new one's.
    ''' </summary>
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox

    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents cmd6 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A single context menu whose items are declared on the following lines.
    ''' </summary>
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuperTooltip As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents CreateOIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkOIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLinkedOIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendEmailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents cbo10 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents cbo9 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents cbo8 As System.Windows.Forms.ComboBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbo11 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents cbo12 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button

#Region "Feilds"

    ''' <summary>
    ''' Public, so other code can set it before the form is shown. It starts as String.Empty rather
    ''' than Nothing.
    ''' </summary>
    Public nTCode As String = String.Empty
    Private nCTCode As String = String.Empty
    Private bChanged As Boolean = False
    ''' <summary>
    ''' Starts at -1, below any zero-based index.
    ''' </summary>
    Private nIndex As Integer = -1
    Private m_nRow As Integer
    ''' <summary>
    ''' Declared Short while m_nRow is Integer, so column values beyond Short's range would overflow
    ''' on assignment.
    ''' </summary>
    Private m_nCol As Short
    Private m_nCIndex As Integer = 0
    ''' <summary>
    ''' Defaults to "Result" for every instance unless changed.
    ''' </summary>
    Private m_sTable As String = "Result"
    Private m_dvTemp As DataView
    ''' <summary>
    ''' These column objects are built by field initializers, which run before the constructor body
    ''' and InitializeComponent. Declaring them here does not add them to any grid.
    ''' </summary>
    Private gB As New DataGridViewButtonColumn
    Private gB1 As New DataGridViewButtonColumn
    Private gB2 As New DataGridViewButtonColumn
    Private gC As New DataGridViewCheckBoxColumn
    Private gC1 As New DataGridViewCheckBoxColumn
    Private gC2 As New DataGridViewCheckBoxColumn
    Private gCo As New DataGridViewComboBoxColumn
    Private gC3 As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Has no initializer, so it starts as Nothing, unlike the fields set to String.Empty. String
    ''' comparisons and Length calls must allow for that.
    ''' </summary>
    Private sBLMSK As String
    Private bTChange As Boolean
    Private bSel As Boolean
    ''' <summary>
    ''' Both sort fields and m_Desc start at zero or False, so the first comparison of m_nSort with
    ''' m_nOldSort finds them equal.
    ''' </summary>
    Private m_nSort As Short = 0
    Private m_nOldSort As Short = 0
    Private m_Desc As Boolean = False
    Private m_bFlagRght As Boolean = False
    Private sCopy As String = String.Empty
    Private bAddmenu As Boolean
    ''' <summary>
    ''' Public flags that code outside the form can read and set.
    ''' </summary>
    Public m_bFladCMD10 As Boolean = False
    Public bBtnShowCR As Boolean
    Public sEmpNum As String = String.Empty
    Public sEmpTempCR As String = String.Empty
    Private bArrow As Boolean
    Private bNewRow As Boolean
    Private bCellCR As Boolean
    ''' <summary>
    ''' Starts as Nothing, like sBLMSK. The Boolean fields without initializers start as False.
    ''' </summary>
    Private sTxtSearch As String
    Private bSearch As Boolean
    Private bNew As Boolean

#End Region

End Class
