' Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms.CrystalReportViewer).
' A read-only text box that shows the report given as ReportSource as plain text: its formula
' values and the rows of each table. The selection formulas and view index are only kept.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits TextBox

        Private _reportSource As Object

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            BackColor = SystemColors.Window
            ScrollBars = ScrollBars.Both
            WordWrap = False
            Font = New Font(FontFamily.GenericMonospace, 9)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                Dim report As ReportDocument = TryCast(value, ReportDocument)
                Text = If(report Is Nothing, "", report.ReportText())
            End Set
        End Property
    End Class

End Namespace
