' Report Con27l (ShowCategoryList in modReportFunctions), made from a report file that is missing.
Public Class Con27l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_21")
    End Sub
End Class
