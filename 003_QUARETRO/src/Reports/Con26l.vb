' Report Con26l (ShowMeetingTypesList in modReportFunctions), made from a report file that is missing.
Public Class Con26l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_20", "Doc_Label_Description2")
    End Sub
End Class
