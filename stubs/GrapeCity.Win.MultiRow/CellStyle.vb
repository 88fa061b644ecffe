' Stand-in for the vendor's multi-row grid (GcMultiRow) used by this program: cell styles and borders.
Namespace GrapeCity.Win.MultiRow

    Public Class CellStyle
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property DisabledForeColor As Color
        Public Property Font As Font
        Public Property TextAlign As MultiRowContentAlignment
        Public Property ImageAlign As MultiRowContentAlignment
        Public Property WordWrap As MultiRowTriState
        Public Property Border As Border
        Public Property TextEffect As TextEffect
        Public Property TextAngle As Single
        Public Property TextIndent As Integer
        Public Property TextImageRelation As MultiRowTextImageRelation
        Public Property ImeMode As ImeMode
        Public Property ImeSentenceMode As ImeSentenceMode
    End Class

    ' One border line; the default value (LineStyle.None) draws nothing.
    Public Structure Line
        Public Sub New(style As LineStyle, color As Color)
            Me.Style = style
            Me.Color = color
        End Sub

        Public ReadOnly Property Style As LineStyle
        Public ReadOnly Property Color As Color
    End Structure

    ' The four sides of a cell or section; Outline stands for every side not set on its own.
    Public Class Border
        Public Property Top As Line
        Public Property Bottom As Line
        Public Property Left As Line
        Public Property Right As Line
        Public Property Outline As Line

        Friend Function Side(line As Line) As Line
            Return If(line.Style = LineStyle.None, Outline, line)
        End Function

        Friend ReadOnly Property IsEmpty As Boolean
            Get
                Return Side(Top).Style = LineStyle.None AndAlso Side(Bottom).Style = LineStyle.None AndAlso
                    Side(Left).Style = LineStyle.None AndAlso Side(Right).Style = LineStyle.None
            End Get
        End Property
    End Class

End Namespace
