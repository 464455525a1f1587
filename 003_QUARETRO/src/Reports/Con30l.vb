' Report Con30l (ShowDefinitionList in modReportFunctions), made from a report file that is missing.
Public Class Con30l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_24", "Doc_Label_Description3")
    End Sub
End Class
