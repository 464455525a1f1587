' Report Adm03zp (ShowMeetingI in modReportFunctions), made from a report file that is missing.
Public Class Adm03zp
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("val_Sunday", "val_Monday", "val_Tuesday", "val_Wednesday", "val_Thursday", "val_Friday",
            "val_Saturday", "val_Status_Participant", "val_Status_CCAbsent", "val_Status_MLeader",
            "Doc_Label_Title_04", "Doc_Label_Agenda", "Doc_Label_ Starttime", "Doc_Label_Duration", "Doc_Label_Leader")
        AddSubreports("adm03a", "adm03b")
    End Sub
End Class
