' Holds the designer half of a Windows Forms form. The constructor builds the controls, and
' Dispose releases the designer's component container before the base form. The class declares the
' control references with WithEvents, plus form-level fields, some with initial values. Fields
' without an initializer take the language defaults.
Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmMeeting
    Inherits System.Windows.Forms.Form

#Region "Constructors"

    ''' <summary>
    ''' In VB, field initializers such as the grid column objects run right after MyBase.New, so
    ''' they exist before InitializeComponent builds the controls.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the managed components are left alone. The container can be
            ' Nothing if the designer never created one.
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
    ''' WithEvents lets Handles clauses bind event handlers. Assigning a new control to one of these
    ''' fields moves the handlers to that control.
    ''' </summary>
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
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Public nTCode As String = ""
    Private nCTCode As String = ""
    Private bChanged As Boolean = False
    ''' <summary>
    ''' Starts at -1, a value outside any zero-based index.
    ''' </summary>
    Private nIndex As Integer = -1
    Public m_nRow As Integer = 0
    Private m_nCol As Short             ' Current cell column
    Private m_sTable As String = "Meeting"
    Private m_dvTemp As DataView
    Dim gB As New DataGridViewButtonColumn
    Dim gC As New DataGridViewCheckBoxColumn
    Dim gCo As New DataGridViewComboBoxColumn
    Dim gCo1 As New DataGridViewComboBoxColumn
    ''' <summary>
    ''' Unlike the fields initialized to "", this string starts as Nothing.
    ''' </summary>
    Private sBLMSK As String
    Private bCombo As Boolean
    Private bTChange As Boolean
    Private m_bFlagRght1 As Boolean = False
    Private m_nSort As Short = 0
    Private m_nOldSort As Short = 0
    Private m_Desc As Boolean = False
    Public bProtocol1 As Boolean = False
    Public m_iTemp As Integer
    Public m_iTempMt As Integer
    Public m_sMainCodeM As String
    Public bMeetingFlag As Boolean
    Private bArrow0 As Boolean
    Private bArrow1 As Boolean
    Private bNewRow As Boolean
    Private bCellM As Boolean 'DataGrid Mouse
    Private sTxtSearch As String
    Private bSearch As Boolean
End Class
