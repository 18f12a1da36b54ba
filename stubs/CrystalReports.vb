' Stand-in for the Crystal Reports engine and its Windows Forms viewer (CrystalDecisions.*), which
' can't be had here. Only the types and members that eLogbook uses are here. It renders no layout:
' a report is its name and the rows and columns of the table given to SetDataSource, a page at a
' time. The viewer shows that plain rendering, ExportToDisk writes it to the named file whatever
' the format, and printing sends it to the printer through System.Drawing.Printing.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.CrystalDecisions.Shared

    Public Enum ExportFormatType
        NoFormat = 0
        WordForWindows = 3
        PortableDocFormat = 5
    End Enum

    ''' <summary>
    ''' The values are those of System.Drawing.Printing.PaperKind.
    ''' </summary>
    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperA4 = 9
    End Enum

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Function GetCustomizedCacheKey(ByVal request As RequestContext) As String
        Function CreateReport() As ReportDocument
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class Section
    End Class

    ''' <summary>
    ''' A layout's five standard sections: report header, page header, details, report footer and
    ''' page footer.
    ''' </summary>
    Public Class ReportDefinition
        Public ReadOnly Sections() As Section = {New Section, New Section, New Section, New Section, New Section}
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String
        Public Property PaperSize As PaperSize
    End Class

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private Const RowsPerPage As Integer = 40
        Private tbl As DataTable

        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportDefinition As New ReportDefinition

        Public Overridable Property ResourceName As String

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            tbl = dataTable
        End Sub

        ''' <summary>
        ''' The plain rendering: each page holds the report's name and page number, the column names
        ''' and up to RowsPerPage rows, every column padded to its widest value.
        ''' </summary>
        Public Function Pages() As List(Of String)
            Dim lines As New List(Of String)
            If tbl IsNot Nothing Then
                Dim cols As List(Of DataColumn) = tbl.Columns.Cast(Of DataColumn)().ToList()
                Dim cells As New List(Of String()) From {cols.Select(Function(c) c.ColumnName).ToArray()}
                cells.AddRange(tbl.Rows.Cast(Of DataRow)().Select(Function(r) cols.Select(Function(c) Cell(r(c))).ToArray()))
                Dim w() As Integer = cols.Select(Function(c, i) cells.Max(Function(l) l(i).Length)).ToArray()
                lines = cells.Select(Function(l) String.Join("  ", l.Select(Function(s, i) s.PadRight(w(i)))).TrimEnd()).ToList()
            Else
                lines.Add("")
            End If
            Dim intPages As Integer = Math.Max(1, (lines.Count + RowsPerPage - 2) \ RowsPerPage)
            Return Enumerable.Range(0, intPages).Select(Function(p) ResourceName & "   Page " & (p + 1) & " of " & intPages & vbCrLf & vbCrLf & lines(0) & vbCrLf _
                & String.Join(vbCrLf, lines.Skip(1 + p * RowsPerPage).Take(RowsPerPage))).ToList()
        End Function

        Private Shared Function Cell(ByVal objValue As Object) As String
            If TypeOf objValue Is Date Then Return CDate(objValue).ToString("dd MMM yyyy")
            Return Convert.ToString(objValue).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            IO.File.WriteAllText(fileName, String.Join(vbCrLf & vbFormFeed, Pages()))
        End Sub

        ''' <summary>
        ''' Pages startPageN to endPageN (0 for all) to the printer named in PrintOptions, or to the
        ''' default printer.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim p As List(Of String) = Pages()
            Dim i As Integer = Math.Max(startPageN, 1) - 1
            Dim intLast As Integer = If(endPageN > 0, Math.Min(endPageN, p.Count), p.Count)
            Dim fnt As New Font(FontFamily.GenericMonospace, 7)
            Dim doc As New Printing.PrintDocument
            If Len(PrintOptions.PrinterName) > 0 Then doc.PrinterSettings.PrinterName = PrintOptions.PrinterName
            doc.PrinterSettings.Copies = CShort(nCopies)
            doc.PrinterSettings.Collate = collated
            If PrintOptions.PaperSize <> PaperSize.DefaultPaperSize Then
                For Each ps As Printing.PaperSize In doc.PrinterSettings.PaperSizes
                    If ps.Kind = PrintOptions.PaperSize Then doc.DefaultPageSettings.PaperSize = ps
                Next
            End If
            AddHandler doc.PrintPage, Sub(sender As Object, e As Printing.PrintPageEventArgs)
                                          e.Graphics.DrawString(p(i), fnt, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top)
                                          i += 1
                                          e.HasMorePages = i < intLast
                                      End Sub
            doc.Print()
        End Sub
    End Class

    ''' <summary>
    ''' Base of the typed report classes; each names its layout.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows the report given as ReportSource a page at a time, scrolled when larger than the viewer.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly box As New Label With {.AutoSize = True, .UseMnemonic = False}
        Private rpt As ReportDocument
        Private intPage As Integer

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property DisplayToolbar As Boolean
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            AutoScroll = True
            BackColor = Color.White
            Controls.Add(box)
            Zoom(100)
        End Sub

        Public Property ReportSource As Object
            Get
                Return rpt
            End Get
            Set(ByVal value As Object)
                rpt = CType(value, ReportDocument)
                intPage = 0
                RefreshReport()
            End Set
        End Property

        Public Sub RefreshReport()
            Dim p As List(Of String) = If(rpt Is Nothing, New List(Of String) From {""}, rpt.Pages())
            intPage = Math.Max(0, Math.Min(intPage, p.Count - 1))
            box.Text = p(intPage)
        End Sub

        Public Sub ShowNextPage()
            intPage += 1
            RefreshReport()
        End Sub

        Public Sub ShowPreviousPage()
            intPage -= 1
            RefreshReport()
        End Sub

        ''' <summary>
        ''' A percentage, except 1 (the page at its own size) and 2 (the whole page in view).
        ''' </summary>
        Public Sub Zoom(ByVal zoomFactor As Integer)
            Dim intPercent As Integer = If(zoomFactor = 1, 100, zoomFactor)
            If zoomFactor = 2 Then intPercent = Math.Max(20, Math.Min(100, 100 * ClientSize.Height \ (15 * box.Text.Split(CChar(vbLf)).Length)))
            box.Font = New Font(FontFamily.GenericMonospace, 9.0! * intPercent / 100)
        End Sub

        Public Sub PrintReport()
            If rpt IsNot Nothing Then rpt.PrintToPrinter(1, True, 0, 0)
        End Sub

        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            box.ContextMenu = ContextMenu
            MyBase.OnContextMenuChanged(e)
        End Sub
    End Class

End Namespace
