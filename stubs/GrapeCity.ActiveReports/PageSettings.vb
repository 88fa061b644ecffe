' Stand-in for the vendor's section-report engine: paper, orientation, margins and the text/border enums.
Imports System.Drawing.Printing

Namespace GrapeCity.ActiveReports.Document.Section

    Public Enum PageOrientation
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum TextAlignment
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Public Enum VerticalTextAlignment
        Top = 0
        Middle = 1
        Bottom = 2
    End Enum

    Public Enum BorderLineStyle
        None = 0
        Solid = 1
    End Enum

    ''' <summary>Page margins in inches.</summary>
    Public Class Margins
        Public Property Left As Single = 1.0F
        Public Property Right As Single = 1.0F
        Public Property Top As Single = 1.0F
        Public Property Bottom As Single = 1.0F
    End Class

    ''' <summary>
    ''' Paper and layout of a report. PaperWidth/PaperHeight are the portrait size in inches of
    ''' A4, the one paper the program uses. Orientation Landscape turns the page sideways.
    ''' </summary>
    Public Class PageSettings
        Private Const PaperWidth As Single = 8.27F
        Private Const PaperHeight As Single = 11.69F

        Public Property PaperKind As PaperKind = PaperKind.A4
        Public Property Orientation As PageOrientation = PageOrientation.Portrait
        Public ReadOnly Property Margins As New Margins()

        ''' <summary>The page as laid out and printed, in inches (width and height swapped for landscape).</summary>
        Public ReadOnly Property PageSize As SizeF
            Get
                If Orientation = PageOrientation.Landscape Then Return New SizeF(PaperHeight, PaperWidth)
                Return New SizeF(PaperWidth, PaperHeight)
            End Get
        End Property

        Friend Function Clone() As PageSettings
            Dim c As New PageSettings()
            c.PaperKind = PaperKind
            c.Orientation = Orientation
            c.Margins.Left = Margins.Left
            c.Margins.Right = Margins.Right
            c.Margins.Top = Margins.Top
            c.Margins.Bottom = Margins.Bottom
            Return c
        End Function
    End Class

End Namespace
