' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine: ReportDocument,
' its formula fields and subreports). It renders nothing: a report keeps the formula texts and the
' data the program hands it and writes them out as plain text for the viewer, the printer and
' ExportToDisk. A typed report class of the program declares its formula fields and subreports
' through AddFormulaFields and AddSubreports; asking for a name it lacks throws.
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private ReadOnly _dataDefinition As New DataDefinition
        Private ReadOnly _subreports As New Subreports
        Private _tables As DataTable() = {}
        Friend ReportName As String

        Public Sub New()
            ReportName = Me.GetType().Name
        End Sub

        Protected Sub AddFormulaFields(ParamArray names As String())
            For Each sName As String In names
                _dataDefinition.FormulaFields.Add(New FormulaFieldDefinition(sName))
            Next
        End Sub

        Protected Sub AddSubreports(ParamArray names As String())
            For Each sName As String In names
                _subreports.Add(New ReportDocument With {.ReportName = sName})
            Next
        End Sub

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return _dataDefinition
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return _subreports
            End Get
        End Property

        ' The data is copied as it stands now; later changes to the caller's set do not reach the report.
        Public Sub SetDataSource(ByVal dataSet As DataSet)
            Dim copy As DataSet = dataSet.Copy()
            _tables = New DataTable(copy.Tables.Count - 1) {}
            copy.Tables.CopyTo(_tables, 0)
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            _tables = {dataTable.Copy()}
        End Sub

        ' The report lets go of the data it was handed; the stand-in holds nothing else to release.
        Public Sub Close()
            _tables = {}
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        ' Whatever the format asked for, the file holds the report as plain text.
        Public Sub ExportToDisk(ByVal formatType As CrystalDecisions.Shared.ExportFormatType, ByVal fileName As String)
            IO.File.WriteAllText(fileName, ReportText())
        End Sub

        ' Sends the plain text to the default printer. The page range is not used: all pages print.
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim lines As String() = ReportText().Split({vbCrLf}, StringSplitOptions.None)
            Dim nLine As Integer = 0
            Using doc As New PrintDocument, font As New Font(FontFamily.GenericMonospace, 8)
                doc.DocumentName = ReportName
                doc.PrinterSettings.Copies = CShort(nCopies)
                doc.PrinterSettings.Collate = collated
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        ' Mono's printer page counts in points, not in the hundredths of an inch of the margins.
                        e.Graphics.ScaleTransform(0.72F, 0.72F)
                        Dim y As Single = e.MarginBounds.Top
                        While nLine < lines.Length AndAlso y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lines(nLine), font, Brushes.Black, e.MarginBounds.Left, y)
                            y += font.GetHeight(e.Graphics)
                            nLine += 1
                        End While
                        e.HasMorePages = nLine < lines.Length
                    End Sub
                doc.Print()
            End Using
        End Sub

        ' The report as plain text: its formula fields, the rows of each table, then each subreport.
        Friend Function ReportText() As String
            Dim sb As New StringBuilder
            AppendText(sb, "")
            Return sb.ToString().Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Function

        Private Sub AppendText(ByVal sb As StringBuilder, ByVal indent As String)
            sb.Append(indent).Append("Report ").AppendLine(ReportName)
            For Each fmla As FormulaFieldDefinition In _dataDefinition.FormulaFields
                sb.Append(indent).Append("  ").Append(fmla.Name).Append(" = ").AppendLine(fmla.Text)
            Next
            For Each table As DataTable In _tables
                sb.AppendLine()
                sb.Append(indent).Append("Table ").Append(table.TableName).Append(" (").Append(table.Rows.Count).AppendLine(" rows)")
                Dim widths(table.Columns.Count - 1) As Integer
                For i As Integer = 0 To widths.Length - 1
                    widths(i) = Math.Min(30, table.Columns(i).ColumnName.Length)
                    For Each row As DataRow In table.Rows
                        widths(i) = Math.Min(30, Math.Max(widths(i), Cell(row(i)).Length))
                    Next
                Next
                AppendRow(sb, indent, widths, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                For Each row As DataRow In table.Rows
                    AppendRow(sb, indent, widths, row.ItemArray.Select(AddressOf Cell))
                Next
            Next
            For Each subreport As ReportDocument In _subreports
                sb.AppendLine()
                subreport.AppendText(sb, indent & "    ")
            Next
        End Sub

        Private Shared Sub AppendRow(ByVal sb As StringBuilder, ByVal indent As String, ByVal widths As Integer(), ByVal cells As IEnumerable(Of String))
            sb.Append(indent).Append("  ").AppendLine(String.Join(" | ", cells.Select(Function(c, i) c.PadRight(widths(i)))).TrimEnd())
        End Sub

        Private Shared Function Cell(ByVal value As Object) As String
            Return Convert.ToString(value).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function
    End Class

    Public Class DataDefinition
        Private ReadOnly _formulaFields As New FormulaFieldDefinitions

        Public ReadOnly Property FormulaFields As FormulaFieldDefinitions
            Get
                Return _formulaFields
            End Get
        End Property
    End Class

    ' Indexed by position or by name.
    Public Class FormulaFieldDefinitions
        Inherits KeyedCollection(Of String, FormulaFieldDefinition)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As FormulaFieldDefinition) As String
            Return item.Name
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Private ReadOnly _name As String

        Friend Sub New(ByVal name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ' The formula text as the program sets it; it is shown, not evaluated.
        Public Property Text As String = ""
    End Class

    ' Indexed by position or by subreport name.
    Public Class Subreports
        Inherits KeyedCollection(Of String, ReportDocument)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Protected Overrides Function GetKeyForItem(ByVal item As ReportDocument) As String
            Return item.ReportName
        End Function
    End Class

End Namespace
