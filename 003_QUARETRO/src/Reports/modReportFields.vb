' Formula fields that every report of the program carries: the four header lines from CTF and the
' company details that SendValues fills (LoadReportArrays' CompanyVars with an MLB001 column).
' Each report class adds its own Doc_Label_ names: the ones its report function names, and the
' labels PrepReportVars lists after the report's title.
Friend Module modReportFields
    Friend ReadOnly ReportHeaderFields As String() = {"val_Line_1", "val_Line_2", "val_Line_3", "val_Line_4",
        "Co_Name", "Co_Add_1", "Co_Add_2", "Co_Add_3", "Co_Add_4", "Co_Zip_Code", "Co_Place", "Co_Country"}
End Module
