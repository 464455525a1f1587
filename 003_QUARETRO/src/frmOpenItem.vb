' Declares the controls and the working state of a Windows Forms dialog, and builds and disposes
' it. The dialog uses DotNetBar panels, a DataGridView and several check-box combo boxes. The
' controls are WithEvents fields, so any handler that uses Handles on one of them attaches when
' that field is assigned. The extra grid columns are created by field initializers, which run
' before the constructor body. The remaining strings, flags and counters keep their language
' defaults unless a value is given here.
Imports System.Data.SqlClient
Imports inntactDeclares
Imports fenmeTia
Imports DevComponents.DotNetBar
Imports outlook = Microsoft.Office.Interop.Outlook

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOpenItem
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to a WithEvents field moves its Handles-bound handlers from the old
    ''' instance to the new one; setting the field to Nothing detaches them.
    ''' </summary>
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
    Friend WithEvents txtNr As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbo16 As System.Windows.Forms.ComboBox
    Friend WithEvents chckCbo1 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chckCbo0 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chckCbo2 As PresentationControls.CheckBoxComboBox
    Friend WithEvents chckCbo3 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chckCbo4 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chckCbo5 As PresentationControls.CheckBoxComboBox
    Friend WithEvents chckCbo6 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chckCbo7 As PresentationControls.CheckBoxComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

#Region "Declarations"
    Public nTCode As String = String.Empty
    Private nCTCode As String = String.Empty
    Private bChanged As Boolean = False
    ''' <summary>
    ''' Starts at -1, not 0, so it differs from any zero-based index until code sets it.
    ''' </summary>
    Private nIndex As Integer = -1
    Private m_nRow As Integer = 0
    ''' <summary>
    ''' Has no initializer, so it starts at 0, like the two sort fields declared on one line below.
    ''' </summary>
    Private m_nCol As Int16
    Private m_nCIndex As Integer = 0
    Private m_sTable As String = "Open Item"
    Private m_dvTemp As DataView
    ''' <summary>
    ''' Each column object is created once per form instance, before the constructor calls
    ''' InitializeComponent.
    ''' </summary>
    Private gB As New DataGridViewButtonColumn
    Private gB1 As New DataGridViewButtonColumn
    Private gB2 As New DataGridViewButtonColumn
    Private gC As New DataGridViewCheckBoxColumn
    Private gC1 As New DataGridViewCheckBoxColumn
    Private gCo As New DataGridViewComboBoxColumn
    Private sBLMSK As String
    Private bTChange As Boolean = False
    Private m_bFlagRght As Boolean = False
    Private m_nSort As Int16 = 0, m_nOldSort As Int16 = 0
    Private m_Desc As Boolean = False
    Private bSel As Boolean
    Public bBtnShowOI As Boolean
    Public sEmpNumOI As String = String.Empty
    Public sTPNum As String = String.Empty
    Public sEmpTemp As String = String.Empty
    Public sNumOI As String = String.Empty
    Public iTempOI As Int32
    Public bMeetingS As Boolean = False
    Private bArrow As Boolean
    Private bNewRow As Boolean
    Private bSaved As Boolean = True
    Private bResponsible As Boolean
    Private sCopy As String = String.Empty
    Private bCell As Boolean
    Private sTxtSearch As String
    Private bSearch As Boolean
    ''' <summary>
    ''' Int16 holds values only from -32768 to 32767.
    ''' </summary>
    Private nOldRow As Int16
    Private bLoading As Boolean
    ''' <summary>
    ''' Starts at 1, unlike the other counters, which default to 0.
    ''' </summary>
    Private nTempTPNum As Int16 = 1
    Private bTxtChange As Boolean
    Private IsHandleAdded As Boolean
    ''' <summary>
    ''' These fields, sChckCbo1 apart, have no initializer and stay Nothing until assigned. Code that
    ''' reads them before then must allow for Nothing; the responsible filter is read without a check.
    ''' </summary>
    Private sChckCbo0 As String
    Private sChckCbo1 As String = String.Empty
    Private sChckCbo2 As String
    Private sChckCbo3 As String
    Private sChckCbo4 As String
    Private sChckCbo5 As String
    Private sChckCbo6 As String
    Private sChckCbo7 As String
    Private bCheckAll As Boolean
#End Region

    ''' <summary>
    ''' InitializeComponent runs after the field initializers, so the column objects above already
    ''' exist when it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose its own resources even if
        ' components.Dispose throws.
        Try
            ' AndAlso skips the container when disposing is False, the finalizer path, or when no
            ' container was created. This avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
