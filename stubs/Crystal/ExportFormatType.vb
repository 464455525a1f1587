' Stand-in for the Crystal Reports export format list (CrystalDecisions.Shared.ExportFormatType).
' ReportDocument.ExportToDisk of this stand-in writes plain text whatever the format.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        PortableDocFormat
    End Enum

End Namespace
