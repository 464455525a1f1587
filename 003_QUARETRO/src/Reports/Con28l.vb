' Report Con28l (ShowPhasesList in modReportFunctions), made from a report file that is missing.
Public Class Con28l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_22")
    End Sub
End Class
