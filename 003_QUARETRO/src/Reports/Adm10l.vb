' Report Adm10l (ShowOpenItemD in modReportFunctions), made from a report file that is missing.
Public Class Adm10l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        ' These value names begin with a capital V, unlike the val_ names of the other reports.
        AddFormulaFields("Val_Priority_Hi", "Val_Priority_Med", "Val_Priority_Low", "Val_Status_Open", "Val_Status_Closed",
            "Doc_Label_Title_06", "Doc_Label_MPosition", "Doc_Label_RespPrep", "Doc_Label_DateDone", "Doc_Label_Description",
            "Doc_Label_Entry", "Doc_Label_EntryDate", "Doc_Label_MeetingType", "Doc_Label_OINr", "Doc_Label_OITitle",
            "Doc_Label_Responsible", "Doc_Label_Status")
        ' Adm07l and Con07p add the same documentPath subreport.
        AddSubreports("documentPath")
    End Sub
End Class
