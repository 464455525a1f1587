' Report Adm02l (ShowOpenItem in modReportFunctions), made from a report file that is missing.
Public Class Adm02l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_Status_Open", "val_Status_Closed", "val_H", "val_M", "val_L",
            "Doc_Label_Title_05", "Doc_Label_CRno", "Doc_Label_Requestor", "Doc_Label_Cooperation", "Doc_Label_Date_Done",
            "Doc_Label_Documents", "Doc_Label_Entry_Date", "Doc_Label_Line_Number", "Doc_Label_LinkedDocuments",
            "Doc_Label_No_Filter", "Doc_Label_OI_Nr", "Doc_Label_OI_Type")
        AddSubreports("adm02lb", "OILink")
    End Sub
End Class
