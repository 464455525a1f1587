' Declares the main window's controls and some form-level state, and overrides disposal to also
' remove a temporary file. Disposal releases the designer's component container, runs the base
' Form disposal even if that release throws, then tries to delete the file whose name is held in
' the shared variable modServiceDeclares.g_sTempFilename. Any failure in that deletion is
' swallowed, so closing the form is never stopped by it.
Imports inn
Imports inn.clsApplication
Imports inn.clsBuilder

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls with Handles clauses, and assigning a
    ''' new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents cmd22 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents cmd20 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NewMeeting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigationPanePanel8 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents nav8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents tViewTask As System.Windows.Forms.TreeView
    Friend WithEvents tViewResult As System.Windows.Forms.TreeView
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents NavigationPanePanel10 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents nav3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NavigationPanePanel11 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents NavigationPanePanel9 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents tViewTP As System.Windows.Forms.TreeView
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents mnu1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigationPanePanel12 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents cmd50 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd49 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd48 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd47 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd46 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd45 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmd32 As System.Windows.Forms.Button
    Friend WithEvents cmd31 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents tViewCC As System.Windows.Forms.TreeView
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cmd33 As System.Windows.Forms.Button
    Friend WithEvents mnu2_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmd34 As System.Windows.Forms.Button
    Friend WithEvents nav4 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Dim at class level makes these fields private to the form, while the Public fields below can
    ''' be read and set by any code holding a frmMain reference.
    ''' </summary>
    Dim m_dvTemp As DataView
    Dim sRecord As String
    Dim sRowPrev As String
    Dim sFormPrev As String
    ''' <summary>
    ''' Short fields hold only -32768 to 32767, and larger assigned values overflow.
    ''' </summary>
    Public m_nOpenTemp As Short
    Public EmpNrMain As Short
    Public EmpMainNr As Short
    Public m_sMainCode As String
    Public m_bFlagMeetStruct As Boolean
    Public m_NrDoc As Long
    Public m_sPathExe As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even when components.Dispose throws, but that
        ' exception still escapes, and the temp-file deletion below is then skipped.
        Try
            ' AndAlso skips the call when components is Nothing, and a disposing value of False
            ' leaves the managed container untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
        ' This block runs on every Dispose call, whatever the value of disposing, after the base
        ' form has already been disposed.
        Try
            If modServiceDeclares.g_sTempFilename <> "" Then
                ' Kill throws if the file is missing or locked, for example on a second Dispose
                ' call, and the empty Catch absorbs that error.
                Kill(modServiceDeclares.g_sTempFilename)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
