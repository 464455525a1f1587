' Report Con25l (ShowEmployeesList in modReportFunctions), made from a report file that is missing.
Public Class Con25l
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New()
        AddFormulaFields(ReportHeaderFields)
        AddFormulaFields("Doc_Label_Title_01", "Doc_Label_Address_2", "Doc_Label_Cell", "Doc_Label_Comm", "Doc_Label_Fax",
            "Doc_Label_Filter", "Doc_Label_Initials", "Doc_Label_Name", "Doc_Label_Nr", "Doc_Label_Phone", "Doc_Label_Place",
            "Doc_Label_Sort")
    End Sub
End Class
