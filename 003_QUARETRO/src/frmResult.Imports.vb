Imports mivelor.Browse
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility
Imports DevComponents.DotNetBar
Imports BrightIdeasSoftware
Imports System.Dynamic
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Partial Public Class frmResult
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
#End Region
End Class
