' Stand-in for the vendor's multi-row grid (GcMultiRow) used by this program: the enumerations its templates set.
Namespace GrapeCity.Win.MultiRow

    ' The order (three per line, top to bottom) is used to derive StringFormat alignments.
    Public Enum MultiRowContentAlignment
        NotSet
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
    End Enum

    Public Enum MultiRowTriState
        NotSet
        [True]
        [False]
    End Enum

    Public Enum TextEffect
        NotSet
        Flat
        Emboss
        Shadow
    End Enum

    Public Enum MultiRowTextImageRelation
        NotSet
        Overlay
        ImageBeforeText
    End Enum

    Public Enum ImeSentenceMode
        NotSet
        Disable
        Sentence
    End Enum

    Public Enum LineStyle
        None
        Thin
        Hair
        [Double]
    End Enum

    Public Enum HoverDirection
        None
    End Enum

    Public Enum MultiRowSelectionMode
        None
        Row
        Column
        MultiRow
    End Enum

    Public Enum CellButtonVisibility
        NotShown
        Always
        ShowForCurrentCell
    End Enum

    Public Enum ResizeMode
        None
    End Enum

    ' Which part of the grid a cell event came from.
    Public Enum CellScope
        ColumnHeader
        Row
    End Enum

End Namespace
