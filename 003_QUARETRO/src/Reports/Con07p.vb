' Report Con07p (ShowResultD in modReportFunctions), made from a report file that is missing.
Public Class Con07p
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_ReqEntered", "val_High", "val_Medium", "val_Low", "Doc_Label_Title_08")
        AddSubreports("documentPath")
    End Sub
End Class
