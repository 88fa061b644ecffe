' Stand-in for the vendor's section-report engine: the report and its page layout.
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports

    ''' <summary>
    ''' A banded report: Run lays the page header at the top of each page and one detail band per
    ''' row of DataSource (a DataTable, in its row order) below it, starting a new page when the next
    ''' band would cross the bottom margin. The result is Document.
    ''' </summary>
    Public Class SectionReport
        Implements IDisposable

        Public Property DataSource As Object
        Public ReadOnly Property Sections As New SectionCollection()
        Public ReadOnly Property PageSettings As New PageSettings()
        Public ReadOnly Property Document As New SectionDocument()

        Public Sub Run()
            Dim header As PageHeader = Sections.OfType(Of PageHeader)().FirstOrDefault()
            Dim detail As Detail = Sections.OfType(Of Detail)().FirstOrDefault()
            Dim margins As Margins = PageSettings.Margins
            Dim bottom As Single = PageSettings.PageSize.Height - margins.Bottom
            Dim page As List(Of PageItem) = Nothing
            Dim y As Single
            Dim bandsOnPage As Integer

            Dim startPage = Sub(row As DataRow)
                                page = Document.AddPage()
                                y = margins.Top
                                bandsOnPage = 0
                                If header IsNot Nothing Then
                                    header.Bind(row)
                                    header.Emit(page, margins.Left, y)
                                    y += header.Height
                                End If
                            End Sub

            Document.Begin(PageSettings)
            If detail IsNot Nothing Then
                For Each row As DataRow In DataRows()
                    If page Is Nothing Then startPage(row)
                    detail.Bind(row)
                    If bandsOnPage > 0 AndAlso y + detail.Height > bottom Then startPage(row)
                    detail.Emit(page, margins.Left, y)
                    y += detail.Height
                    bandsOnPage += 1
                Next
            End If
            If page Is Nothing Then startPage(Nothing)
            Document.Render()
        End Sub

        Private Function DataRows() As IEnumerable(Of DataRow)
            If DataSource Is Nothing Then Return New DataRow() {}
            If TypeOf DataSource Is DataTable Then
                Return DirectCast(DataSource, DataTable).Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).ToList()
            End If
            Throw New NotSupportedException("DataSource must be a DataTable.")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Document.Dispose()
        End Sub
    End Class

End Namespace
