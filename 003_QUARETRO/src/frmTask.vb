' Declares the form frmTask, which holds DevComponents group panels, search text boxes, picture
' boxes, panels, a data grid, a button, and private state for sorting, searching and row tracking.
' The constructor builds the controls through InitializeComponent. Dispose releases the component
' container before the base form cleans up.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTask
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    Dim bChanged As Boolean = False
    ''' <summary>
    ''' Public, so other code can read or set it; it starts empty.
    ''' </summary>
    Public nTCode As String = String.Empty
    Dim nCTCode As String = String.Empty
    Dim nIndex As Integer = -1
    Dim m_nCIndex As Integer = 0
    Dim m_nRow As Integer, m_nCol As Int16
    ''' <summary>
    ''' The table name starts as Task, and nothing here changes it.
    ''' </summary>
    Dim m_sTable As String = "Task"
    Dim m_dvTemp As DataView

    ''' <summary>
    ''' These five grid column objects are created with each form instance: three button columns,
    ''' one check box column and one combo box column.
    ''' </summary>
    Dim gB As New DataGridViewButtonColumn()
    Dim gB1 As New DataGridViewButtonColumn()
    Dim gB2 As New DataGridViewButtonColumn()
    Dim gC As New DataGridViewCheckBoxColumn()
    Dim gCo As New DataGridViewComboBoxColumn()
    Public sBLMSK As String
    Dim bTChange As Boolean
    Dim bSel As Boolean
    Dim m_bFlagRght2 As Boolean
    Dim m_nSort As Int16 = 0
    Dim m_nOldSort As Int16 = 0
    Dim m_Desc As Boolean = False
    Dim bArrow0, bArrow1 As Boolean
    Dim bNewRow As Boolean
    Dim sCopy As String
    Dim bCellT As Boolean
    Dim sTxtSearch As String
    Dim bSearch As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components may be Nothing, so it is checked first; managed cleanup runs only when
            ' disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is always disposed, even if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
