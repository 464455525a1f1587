' Report Con06l (ShowResult in modReportFunctions), made from a report file that is missing.
Public Class Con06l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_High", "val_Medium", "val_Low",
            "Doc_Label_Title_07", "Doc_Label_OINmbr", "Doc_Label_CR_Nr", "Doc_Label_Deadline", "Doc_Label_Decision",
            "Doc_Label_Decision_By", "Doc_Label_Expenditure", "Doc_Label_Person_Hours", "Doc_Label_Recommendation",
            "Doc_Label_Request_Deliverable", "Doc_Label_Request_Type", "Doc_Label_Requestor")
    End Sub
End Class
