' Stand-in for the vendor's section-report engine: sections and the controls placed on them.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports GrapeCity.ActiveReports.Document.Section

Namespace GrapeCity.ActiveReports.SectionReportModel

    ''' <summary>A band of the report. Height and control positions are in inches.</summary>
    Public MustInherit Class Section
        Public Property Height As Single
        Public ReadOnly Property Controls As New ControlCollection()

        ''' <summary>Raised each time the section is filled for a page or a data row, before it is placed.</summary>
        Public Event Format As EventHandler

        Friend Sub Bind(row As DataRow)
            For Each c As ARControl In Controls
                c.Bind(row)
            Next
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Sub Emit(page As List(Of PageItem), left As Single, top As Single)
            For Each c As ARControl In Controls
                page.Add(c.ToItem(left, top))
            Next
        End Sub
    End Class

    ''' <summary>Printed at the top of every page.</summary>
    Public Class PageHeader
        Inherits Section
    End Class

    ''' <summary>Printed once per data row.</summary>
    Public Class Detail
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits Collection(Of Section)
    End Class

    Public Class ControlCollection
        Inherits Collection(Of ARControl)
    End Class

    Public Class Border
        Public Property LeftStyle As BorderLineStyle
        Public Property TopStyle As BorderLineStyle
        Public Property RightStyle As BorderLineStyle
        Public Property BottomStyle As BorderLineStyle

        Friend Function Clone() As Border
            Return DirectCast(MemberwiseClone(), Border)
        End Function
    End Class

    ''' <summary>Base of everything placed on a section. Location and Size are in inches from the section's top-left.</summary>
    Public MustInherit Class ARControl
        Public Property Location As PointF
        Public Property Size As SizeF

        Friend Overridable Sub Bind(row As DataRow)
        End Sub

        Friend MustOverride Function ToItem(left As Single, top As Single) As PageItem
    End Class

    ''' <summary>A control that draws text in a box.</summary>
    Public MustInherit Class TextControl
        Inherits ARControl

        Public Property Text As String = ""
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property Alignment As TextAlignment = TextAlignment.Left
        Public Property VerticalAlignment As VerticalTextAlignment = VerticalTextAlignment.Top
        Public ReadOnly Property Border As New Border()
        Public Property Font As Font

        Friend Overrides Function ToItem(left As Single, top As Single) As PageItem
            Return New PageItem With {
                .Bounds = New RectangleF(left + Location.X, top + Location.Y, Size.Width, Size.Height),
                .Text = Text, .Font = Font, .ForeColor = ForeColor, .BackColor = BackColor,
                .Alignment = Alignment, .VerticalAlignment = VerticalAlignment, .Border = Border.Clone()}
        End Function
    End Class

    ''' <summary>Fixed text.</summary>
    Public Class Label
        Inherits TextControl
    End Class

    ''' <summary>
    ''' Shows the DataField column of the current row, formatted with OutputFormat (a .NET format
    ''' string such as "#,##0" or "yyyy/MM/dd"); with no DataField it shows its Text.
    ''' </summary>
    Public Class TextBox
        Inherits TextControl

        Public Property DataField As String = ""
        Public Property OutputFormat As String = ""

        Friend Overrides Sub Bind(row As DataRow)
            If String.IsNullOrEmpty(DataField) Then Return
            Text = FormatValue(If(row IsNot Nothing AndAlso row.Table.Columns.Contains(DataField), row(DataField), Nothing))
        End Sub

        Private Function FormatValue(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If OutputFormat <> "" AndAlso TypeOf v Is IFormattable Then
                Return DirectCast(v, IFormattable).ToString(OutputFormat, CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function
    End Class

    ''' <summary>
    ''' Page information filled in when the pages are drawn. FormatString may hold {PageNumber},
    ''' {PageCount} and {RunDateTime} or {RunDateTime:format}, e.g. "{PageNumber} / {PageCount}".
    ''' </summary>
    Public Class ReportInfo
        Inherits TextControl

        Public Property FormatString As String = "{PageNumber} / {PageCount}"

        Friend Overrides Function ToItem(left As Single, top As Single) As PageItem
            Dim item As PageItem = MyBase.ToItem(left, top)
            item.InfoFormat = FormatString
            Return item
        End Function

        Friend Shared Function Resolve(format As String, pageNumber As Integer, pageCount As Integer, runDateTime As Date) As String
            Return Regex.Replace(format, "\{(\w+)(?::([^}]*))?\}",
                Function(m As Match) As String
                    Dim v As IFormattable
                    Select Case m.Groups(1).Value.ToLowerInvariant()
                        Case "pagenumber" : v = pageNumber
                        Case "pagecount" : v = pageCount
                        Case "rundatetime" : v = runDateTime
                        Case Else : Return m.Value
                    End Select
                    Return v.ToString(If(m.Groups(2).Success, m.Groups(2).Value, Nothing), CultureInfo.CurrentCulture)
                End Function)
        End Function
    End Class

    ''' <summary>A thin straight line from (X1, Y1) to (X2, Y2), inches within the section (Location and Size are not used).</summary>
    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineColor As Color = Color.Black

        Friend Overrides Function ToItem(left As Single, top As Single) As PageItem
            Return New PageItem With {
                .IsLine = True, .ForeColor = LineColor,
                .P1 = New PointF(left + X1, top + Y1), .P2 = New PointF(left + X2, top + Y2)}
        End Function
    End Class

End Namespace
