' Report Adm07p (ShowMeeting in modReportFunctions), made from a report file that is missing.
Public Class Adm07p
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Unlike the other meeting reports, this report adds formula fields only and no subreports.
    ''' </summary>
    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        ' Doc_Label_Title is listed beside Doc_Label_Title_02, as Adm03zp_D does.
        AddFormulaFields("val_H", "val_M", "val_L", "val_Action", "val_Decision", "val_Information",
            "Doc_Label_Title_02", "Doc_Label_Cooperation", "Doc_Label_Due_Date", "Doc_Label_Legend", "Doc_Label_Line_Number",
            "Doc_Label_Meeting_Detail_Title", "Doc_Label_Meeting_Title", "Doc_Label_Meeting_Type", "Doc_Label_Position_Type",
            "Doc_Label_Prio", "Doc_Label_Record_Date", "Doc_Label_Ref_Nr", "Doc_Label_Responsible", "Doc_Label_Text",
            "Doc_Label_Title")
    End Sub
End Class
