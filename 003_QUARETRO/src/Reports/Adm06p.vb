' Report Adm06p (ShowTask in modReportFunctions), made from a report file that is missing.
Public Class Adm06p
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_High", "val_Medium", "val_Low",
            "Doc_Label_Title_09", "Doc_Label_Actual", "Doc_Label_Client_Deadline", "Doc_Label_Cost", "Doc_Label_Origin",
            "Doc_Label_Planned", "Doc_Label_Revised")
    End Sub
End Class
