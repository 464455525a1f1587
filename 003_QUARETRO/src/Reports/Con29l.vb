' Report Con29l (ShowVersionList in modReportFunctions), made from a report file that is missing.
Public Class Con29l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_23")
    End Sub
End Class
