' Stand-in for the vendor's section-report engine: the finished document, its page images and printing.
Imports System.Drawing.Drawing2D
Imports Printing = System.Drawing.Printing
Imports System.Drawing.Text
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports.Document

    ''' <summary>
    ''' What a SectionReport made when it ran: one Bitmap per page in Pages, drawn at Dpi dots per
    ''' inch over the whole sheet, plus what was drawn on each page (used for the PDF text layer).
    ''' </summary>
    Public Class SectionDocument
        Implements IDisposable

        Public Const Dpi As Integer = 100

        Public Property Name As String = ""
        Public ReadOnly Property Pages As New List(Of Image)
        Private mPageSettings As New PageSettings()
        Private mRunDateTime As Date

        ''' <summary>The report's page settings at the time it ran.</summary>
        Public ReadOnly Property PageSettings As PageSettings
            Get
                Return mPageSettings
            End Get
        End Property

        Public ReadOnly Property RunDateTime As Date
            Get
                Return mRunDateTime
            End Get
        End Property

        Friend ReadOnly PageItems As New List(Of List(Of PageItem))

        Friend Sub Begin(settings As PageSettings)
            Clear()
            mPageSettings = settings.Clone()
            mRunDateTime = Date.Now
        End Sub

        Friend Function AddPage() As List(Of PageItem)
            Dim items As New List(Of PageItem)
            PageItems.Add(items)
            Return items
        End Function

        ''' <summary>Fills in the page information and draws every page into Pages.</summary>
        Friend Sub Render()
            Dim size As SizeF = PageSettings.PageSize
            For p As Integer = 0 To PageItems.Count - 1
                For Each item As PageItem In PageItems(p)
                    If item.InfoFormat IsNot Nothing Then
                        item.Text = ReportInfo.Resolve(item.InfoFormat, p + 1, PageItems.Count, RunDateTime)
                    End If
                Next
                Dim bmp As New Bitmap(CInt(Math.Round(size.Width * Dpi)), CInt(Math.Round(size.Height * Dpi)))
                bmp.SetResolution(Dpi, Dpi)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    PageRenderer.Draw(g, PageItems(p), Dpi)
                End Using
                Pages.Add(bmp)
            Next
        End Sub

        ''' <summary>
        ''' Prints every page on the named printer (the default printer when the name is empty),
        ''' one page image per sheet. Throws when the printer is unknown or not usable.
        ''' </summary>
        Public Sub Print(printerName As String)
            If Pages.Count = 0 Then Return
            Using pd As New Printing.PrintDocument()
                If Not String.IsNullOrEmpty(printerName) Then
                    ' Mono throws NullReferenceException when an unknown name is set, so it is checked first.
                    If Not Printing.PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(printerName) Then
                        Throw New InvalidOperationException("Settings to access printer '" & printerName & "' are not valid.")
                    End If
                    pd.PrinterSettings.PrinterName = printerName
                End If
                If Not pd.PrinterSettings.IsValid Then Throw New Printing.InvalidPrinterException(pd.PrinterSettings)
                pd.DocumentName = If(String.IsNullOrEmpty(Name), "SectionReport", Name)
                pd.PrintController = New Printing.StandardPrintController()
                Dim sheet As SizeF = PageSettings.PageSize
                Dim landscape As Boolean = PageSettings.Orientation = PageOrientation.Landscape
                If landscape AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                    ' Mono sends CUPS sideways pages together with a "landscape" option, and CUPS then
                    ' turns every page after the first once more; a sideways paper size prints them all alike.
                    pd.DefaultPageSettings.PaperSize = New Printing.PaperSize(PageSettings.PaperKind.ToString(), CInt(sheet.Width * 100), CInt(sheet.Height * 100))
                Else
                    pd.DefaultPageSettings.Landscape = landscape
                    For Each ps As Printing.PaperSize In pd.PrinterSettings.PaperSizes
                        If ps.Kind = PageSettings.PaperKind AndAlso ps.Kind <> Printing.PaperKind.Custom Then
                            pd.DefaultPageSettings.PaperSize = ps
                            Exit For
                        End If
                    Next
                End If
                Dim index As Integer = 0
                AddHandler pd.PrintPage,
                    Sub(sender As Object, e As Printing.PrintPageEventArgs)
                        ' Units are 1/100 inch from the printable area's corner; the image covers the whole
                        ' sheet. The sheet size is our own: Mono reports PageBounds unrotated for landscape.
                        e.Graphics.PageUnit = GraphicsUnit.Display
                        e.Graphics.DrawImage(Pages(index), New RectangleF(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY,
                                                                          sheet.Width * 100, sheet.Height * 100))
                        index += 1
                        e.HasMorePages = index < Pages.Count
                    End Sub
                pd.Print()
            End Using
        End Sub

        Private Sub Clear()
            For Each img As Image In Pages
                img.Dispose()
            Next
            Pages.Clear()
            PageItems.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document.Section

    ''' <summary>One thing drawn on a page: a text box (Bounds, inches from the sheet's corner) or a line (P1 to P2).</summary>
    Friend Class PageItem
        Public Bounds As RectangleF
        Public Text As String
        Public InfoFormat As String
        Public Font As Font
        Public ForeColor As Color
        Public BackColor As Color
        Public Alignment As TextAlignment
        Public VerticalAlignment As VerticalTextAlignment
        Public Border As Border
        Public IsLine As Boolean
        Public P1 As PointF
        Public P2 As PointF
    End Class

    Friend Module PageRenderer

        Private Const Padding As Single = 0.03F    ' inches between a box's side and its text

        Public Sub Draw(g As Graphics, items As List(Of PageItem), dpi As Single)
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = SmoothingMode.None
            Dim fonts As New Dictionary(Of String, Font)
            Try
                For Each item As PageItem In items
                    If item.IsLine Then
                        Using pen As New Pen(item.ForeColor, 1.0F)
                            g.DrawLine(pen, item.P1.X * dpi, item.P1.Y * dpi, item.P2.X * dpi, item.P2.Y * dpi)
                        End Using
                        Continue For
                    End If
                    Dim r As New RectangleF(item.Bounds.X * dpi, item.Bounds.Y * dpi, item.Bounds.Width * dpi, item.Bounds.Height * dpi)
                    If item.BackColor.A > 0 Then
                        Using b As New SolidBrush(item.BackColor)
                            g.FillRectangle(b, r)
                        End Using
                    End If
                    If Not String.IsNullOrEmpty(item.Text) Then
                        Using sf As New StringFormat(), b As New SolidBrush(item.ForeColor)
                            sf.Alignment = If(item.Alignment = TextAlignment.Right, StringAlignment.Far,
                                           If(item.Alignment = TextAlignment.Center, StringAlignment.Center, StringAlignment.Near))
                            sf.LineAlignment = If(item.VerticalAlignment = VerticalTextAlignment.Bottom, StringAlignment.Far,
                                               If(item.VerticalAlignment = VerticalTextAlignment.Middle, StringAlignment.Center, StringAlignment.Near))
                            sf.FormatFlags = StringFormatFlags.LineLimit
                            sf.Trimming = StringTrimming.Character
                            Dim textRect As RectangleF = RectangleF.Inflate(r, -Padding * dpi, 0)
                            g.DrawString(item.Text, PixelFont(fonts, item.Font, dpi), b, textRect, sf)
                        End Using
                    End If
                    DrawBorder(g, item.Border, r)
                Next
            Finally
                For Each f As Font In fonts.Values
                    f.Dispose()
                Next
            End Try
        End Sub

        ''' <summary>The font at its point size for this resolution, whatever dpi the Graphics reports.</summary>
        Private Function PixelFont(cache As Dictionary(Of String, Font), f As Font, dpi As Single) As Font
            Dim key As String = f.FontFamily.Name & "|" & f.SizeInPoints & "|" & CInt(f.Style)
            Dim pf As Font = Nothing
            If Not cache.TryGetValue(key, pf) Then
                pf = New Font(f.FontFamily, f.SizeInPoints * dpi / 72.0F, f.Style, GraphicsUnit.Pixel)
                cache.Add(key, pf)
            End If
            Return pf
        End Function

        Private Sub DrawBorder(g As Graphics, border As Border, r As RectangleF)
            If border Is Nothing Then Return
            Using pen As New Pen(Color.Black, 1.0F)
                If border.LeftStyle <> BorderLineStyle.None Then g.DrawLine(pen, r.Left, r.Top, r.Left, r.Bottom)
                If border.TopStyle <> BorderLineStyle.None Then g.DrawLine(pen, r.Left, r.Top, r.Right, r.Top)
                If border.RightStyle <> BorderLineStyle.None Then g.DrawLine(pen, r.Right, r.Top, r.Right, r.Bottom)
                If border.BottomStyle <> BorderLineStyle.None Then g.DrawLine(pen, r.Left, r.Bottom, r.Right, r.Bottom)
            End Using
        End Sub

    End Module

End Namespace
