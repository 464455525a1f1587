' Report Adm03zp_D (ShowMeetingD in modReportFunctions), made from a report file that is missing.
Public Class Adm03zp_D
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Header and company formulas are added before the report's own values and labels.
    ''' </summary>
    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        ' This list also carries the day and status values that Adm03zp declares, plus priority
        ' and label fields of its own.
        AddFormulaFields("val_Sunday", "val_Monday", "val_Tuesday", "val_Wednesday", "val_Thursday", "val_Friday",
            "val_Saturday", "val_Low", "val_Medium", "val_High", "val_Status_Participant", "val_Status_CCAbsent",
            "val_Status_MLeader", "val_ReportPro",
            "Doc_Label_Title_03", "Doc_Label_Title", "Doc_Label_Due_Date", "Doc_Label_RespPrep", "Doc_Label_Agenda",
            "Doc_Label_Attachments", "Doc_Label_Code", "Doc_Label_DueDate", "Doc_Label_Duration", "Doc_Label_Enclosure",
            "Doc_Label_Note", "Doc_Label_Participants", "Doc_Label_PositionType", "Doc_Label_Priority",
            "Doc_Label_Responsible", "Doc_Label_ResponsibleT", "Doc_Label_Time")
        ' adm03a and adm03b are the same two subreports that Adm03zp adds; adm03c to adm03e are
        ' added only here.
        AddSubreports("adm03a", "adm03b", "adm03c", "adm03d", "adm03e")
    End Sub
End Class
