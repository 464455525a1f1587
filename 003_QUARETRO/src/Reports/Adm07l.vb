' Report Adm07l (ShowTaskD in modReportFunctions), made from a report file that is missing.
Public Class Adm07l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_Open", "val_Closed", "Doc_Label_Title_10", "Doc_Label_Original_Due_Date", "Doc_Label_Version")
        AddSubreports("documentPath")
    End Sub
End Class
