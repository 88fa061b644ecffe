' Stand-in for the vendor's multi-row grid (GcMultiRow) used by this program: the cell types of a template.
Imports System.Collections.ObjectModel

Namespace GrapeCity.Win.MultiRow

    ' A cell placed in a section at Location/Size. In a template row, Value is the default shown
    ' when DataField is empty; in a row taken from the grid, Value is the bound data value.
    Public MustInherit Class Cell
        Public Property Name As String = ""
        Public Property Location As Point
        Public Property Size As Size
        Public Property Style As CellStyle = New CellStyle()
        Public Property Value As Object
        Public Property DataField As String = ""
        Public Property TabIndex As Integer

        ' The text drawn for a value of this cell.
        Protected Friend Overridable Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return Convert.ToString(value)
        End Function

        ' A copy of this cell holding the given value (the style is shared with the template).
        Friend Function CopyWithValue(value As Object) As Cell
            Dim copy = DirectCast(MemberwiseClone(), Cell)
            copy.Value = value
            Return copy
        End Function
    End Class

    Public Class ColumnHeaderCell
        Inherits Cell
        ' Name of the row cell this header sorts by (read by the program, not by the grid).
        Public Property SortCellName As String = ""
        Public Property FlatStyle As FlatStyle = FlatStyle.Standard
        Public Property HoverDirection As HoverDirection
        Public Property SelectionMode As MultiRowSelectionMode
        Public Property ResizeMode As ResizeMode
    End Class

    Public Class RowHeaderCell
        Inherits Cell
        Public Property FlatStyle As FlatStyle = FlatStyle.Standard
        Public Property ShowIndicator As Boolean = True
    End Class

    Public Class LabelCell
        Inherits Cell
    End Class

    Public Class NumericUpDownCell
        Inherits Cell
        Public Property DecimalPlaces As Integer
        Public Property ThousandsSeparator As Boolean
        Public Property ShowSpinButton As CellButtonVisibility
        Public Property ShowSpinButtonInEditState As Boolean = True
        Public Property InterceptArrowKeys As Boolean = True

        ' Numbers as "0" or "#,##0", with DecimalPlaces digits after the point.
        Protected Friend Overrides Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse Not IsNumeric(value) Then Return MyBase.FormatValue(value)
            Dim pattern = If(ThousandsSeparator, "#,##0", "0")
            If DecimalPlaces > 0 Then pattern &= "." & New String("0"c, DecimalPlaces)
            Return CDec(value).ToString(pattern)
        End Function
    End Class

    Public Class DateTimePickerCell
        Inherits Cell
        Public Property Format As DateTimePickerFormat = DateTimePickerFormat.Long
        Public Property ShowDropDownButton As CellButtonVisibility
        Public Property ShowSpinButtonInEditState As Boolean = True

        ' Dates as yyyy/MM/dd: the program's date cells all use the Short format.
        Protected Friend Overrides Function FormatValue(value As Object) As String
            If Not TypeOf value Is Date Then Return MyBase.FormatValue(value)
            Return DirectCast(value, Date).ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    ' The cells of a section, by position or by Name.
    Public Class CellCollection
        Inherits Collection(Of Cell)

        Default Public Overloads ReadOnly Property Item(name As String) As Cell
            Get
                For Each c In Me
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("No cell is named '" & name & "'.", NameOf(name))
            End Get
        End Property
    End Class

End Namespace
