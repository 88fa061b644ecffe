' Stand-in for the vendor's multi-row grid (GcMultiRow) used by this program: templates and their sections.
Imports System.Collections.ObjectModel

Namespace GrapeCity.Win.MultiRow

    ' A block of cells laid out by their Location/Size.
    Public MustInherit Class Section
        Public ReadOnly Property Cells As New CellCollection()
        Public Property Name As String = ""
        Public Property Width As Integer
        Public Property Height As Integer
        Public Property Border As Border

        ' Size taken on screen: Width/Height, grown to hold every cell.
        Friend ReadOnly Property Extent As Size
            Get
                Dim w = Width, h = Height
                For Each c In Cells
                    w = Math.Max(w, c.Location.X + c.Size.Width)
                    h = Math.Max(h, c.Location.Y + c.Size.Height)
                Next
                Return New Size(w, h)
            End Get
        End Property
    End Class

    ' In a template, the section repeated for every data row. Taken from GcMultiRow.Rows
    ' or CurrentRow, one data row: each cell's Value is that row's value for the cell's DataField.
    Public Class Row
        Inherits Section
    End Class

    Public Class ColumnHeaderSection
        Inherits Section
    End Class

    Public Class ColumnHeaderSectionCollection
        Inherits Collection(Of ColumnHeaderSection)

        Public Sub AddRange(sections As ColumnHeaderSection())
            For Each s In sections
                Add(s)
            Next
        End Sub
    End Class

    ' Column header sections stacked at the top, then one Row block per data row.
    Public Class Template
        Inherits System.ComponentModel.Component

        Public ReadOnly Property Row As New Row()
        Public ReadOnly Property ColumnHeaders As New ColumnHeaderSectionCollection()
        Public Property Width As Integer
        Public Property Height As Integer
    End Class

End Namespace
