' Stand-in for the vendor's multi-row grid (GcMultiRow) used by this program: the grid control.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace GrapeCity.Win.MultiRow

    Public Class CellEventArgs
        Inherits EventArgs

        Public Sub New(rowIndex As Integer, cellIndex As Integer, scope As CellScope)
            Me.RowIndex = rowIndex
            Me.CellIndex = cellIndex
            Me.Scope = scope
        End Sub

        ' For Scope Row the data row index; for Scope ColumnHeader the header section index.
        Public ReadOnly Property RowIndex As Integer
        ' Index of the cell in its section's Cells.
        Public ReadOnly Property CellIndex As Integer
        Public ReadOnly Property Scope As CellScope
    End Class

    ''' <summary>
    ''' Rows here offers only an indexer, unlike the real GcMultiRow, whose Rows is a full
    ''' collection that also gives Count and lets rows be added and removed.
    ''' </summary>
    Public Class RowCollection
        Private ReadOnly mGrid As GcMultiRow

        Friend Sub New(grid As GcMultiRow)
            mGrid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return mGrid.GetRow(index)
            End Get
        End Property
    End Class

    ' Draws the template's column headers at the top and one Row block per row of DataSource
    ' (a DataTable, shown through its DefaultView). The header scrolls only sideways; rows
    ' scroll by whole rows.
    Public Class GcMultiRow
        Inherits Control
        Implements ISupportInitialize

        Public Event CellClick As EventHandler(Of CellEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellEventArgs)
        Public Event SelectionChanged As EventHandler

        Private mTemplate As Template
        Private mDataSource As Object
        Private mView As DataView
        Private mUnboundRowCount As Integer
        Private mCurrent As Integer = -1
        Private mFirstRow As Integer
        Private mScrollX As Integer
        Private mVisibleRows As Integer = 1
        Private mViewport As Rectangle
        Private mInitializing As Boolean
        Private mLayingOut As Boolean
        Private ReadOnly mVScroll As New VScrollBar() With {.Visible = False, .TabStop = False}
        Private ReadOnly mHScroll As New HScrollBar() With {.Visible = False, .TabStop = False}
        Private ReadOnly mEmptyHeaders As New ColumnHeaderSectionCollection()

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            TabStop = True
            Rows = New RowCollection(Me)
            AddHandler mVScroll.ValueChanged, Sub() If Not mLayingOut Then mFirstRow = mVScroll.Value : Invalidate()
            AddHandler mHScroll.ValueChanged, Sub() If Not mLayingOut Then mScrollX = mHScroll.Value : Invalidate()
            Controls.Add(mVScroll)
            Controls.Add(mHScroll)
        End Sub

        Public Property Template As Template
            Get
                Return mTemplate
            End Get
            Set(value As Template)
                mTemplate = value
                mFirstRow = 0
                mScrollX = 0
                UpdateLayout()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                Dim view As DataView = Nothing
                ' Only a DataTable or Nothing is accepted in this stub, unlike the real
                ' GcMultiRow, which also binds other list sources such as an IList, a DataSet or a
                ' BindingSource.
                If TypeOf value Is DataTable Then
                    view = DirectCast(value, DataTable).DefaultView
                ElseIf value IsNot Nothing Then
                    Throw New ArgumentException("DataSource must be a DataTable or Nothing.")
                End If
                If mView IsNot Nothing Then RemoveHandler mView.ListChanged, AddressOf OnListChanged
                mDataSource = value
                mView = view
                If mView IsNot Nothing Then AddHandler mView.ListChanged, AddressOf OnListChanged
                mUnboundRowCount = 0
                mFirstRow = 0
                ' The rows are new: any current row is gone and the first new row becomes current.
                Dim hadCurrent = mCurrent >= 0
                mCurrent = -1
                SyncRows(hadCurrent)
            End Set
        End Property

        ' The number of rows: those of DataSource, or when unbound the number set here
        ' (unbound rows show the template's values).
        <Browsable(False)>
        Public Property RowCount As Integer
            Get
                Return If(mView IsNot Nothing, mView.Count, mUnboundRowCount)
            End Get
            Set(value As Integer)
                If mView IsNot Nothing Then Throw New InvalidOperationException("RowCount cannot be set while DataSource is set.")
                If value < 0 Then Throw New ArgumentOutOfRangeException(NameOf(value))
                mUnboundRowCount = value
                SyncRows(False)
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property Rows As RowCollection

        ' The row the user is on, or Nothing when there are no rows.
        <Browsable(False)>
        Public ReadOnly Property CurrentRow As Row
            Get
                Return If(mCurrent >= 0 AndAlso mCurrent < RowCount, GetRow(mCurrent), Nothing)
            End Get
        End Property

        ' The template's column header sections (their cells are the template's own cells).
        <Browsable(False)>
        Public ReadOnly Property ColumnHeaders As ColumnHeaderSectionCollection
            Get
                Return If(mTemplate Is Nothing, mEmptyHeaders, mTemplate.ColumnHeaders)
            End Get
        End Property

        Protected Overridable Sub OnCellClick(e As CellEventArgs)
            RaiseEvent CellClick(Me, e)
        End Sub

        Protected Overridable Sub OnCellDoubleClick(e As CellEventArgs)
            RaiseEvent CellDoubleClick(Me, e)
        End Sub

        Protected Overridable Sub OnSelectionChanged(e As EventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInitializing = False
            UpdateLayout()
        End Sub

        ''' <summary>
        ''' Each call builds a fresh Row from the template and copies the current values into it.
        ''' Setting a cell's Value on the returned row changes nothing in the grid. In the real
        ''' GcMultiRow, Rows(i) gives the grid's own row, and setting its cells' values updates the
        ''' grid.
        ''' </summary>
        Friend Function GetRow(index As Integer) As Row
            If index < 0 OrElse index >= RowCount Then Throw New ArgumentOutOfRangeException(NameOf(index))
            Dim row As New Row()
            If mTemplate IsNot Nothing Then
                row.Width = mTemplate.Row.Width
                row.Height = mTemplate.Row.Height
                row.Border = mTemplate.Row.Border
                For Each c In mTemplate.Row.Cells
                    row.Cells.Add(c.CopyWithValue(GetValue(index, c)))
                Next
            End If
            Return row
        End Function

        ' The value a template row cell shows in a row: the DataField column of the bound row
        ' (Nothing if the table has no such column), or the template Value for unbound cells.
        Private Function GetValue(rowIndex As Integer, cell As Cell) As Object
            If mView Is Nothing OrElse String.IsNullOrEmpty(cell.DataField) Then Return cell.Value
            If Not mView.Table.Columns.Contains(cell.DataField) Then Return Nothing
            Return mView(rowIndex)(cell.DataField)
        End Function

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            SyncRows(False)
        End Sub

        ' Keeps the current row inside the rows (the first row when there was none) and the
        ' scroll bars in step with the row count.
        Private Sub SyncRows(forceSelectionChanged As Boolean)
            Dim old = mCurrent
            mCurrent = If(RowCount = 0, -1, Math.Max(0, Math.Min(mCurrent, RowCount - 1)))
            UpdateLayout()
            If forceSelectionChanged OrElse old <> mCurrent Then OnSelectionChanged(EventArgs.Empty)
        End Sub

        Private Sub SetCurrentRow(index As Integer)
            If RowCount = 0 Then Return
            index = Math.Max(0, Math.Min(index, RowCount - 1))
            If index < mFirstRow Then
                ScrollTo(index, mScrollX)
            ElseIf index >= mFirstRow + mVisibleRows Then
                ScrollTo(index - mVisibleRows + 1, mScrollX)
            End If
            If index <> mCurrent Then
                mCurrent = index
                Invalidate()
                OnSelectionChanged(EventArgs.Empty)
            End If
        End Sub

        Private Sub ScrollTo(firstRow As Integer, scrollX As Integer)
            mFirstRow = firstRow
            mScrollX = scrollX
            UpdateLayout()
        End Sub

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return ColumnHeaders.Sum(Function(s) s.Extent.Height)
            End Get
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return If(mTemplate Is Nothing, 1, Math.Max(1, mTemplate.Row.Extent.Height))
            End Get
        End Property

        Private ReadOnly Property ContentWidth As Integer
            Get
                If mTemplate Is Nothing Then Return 0
                Return ColumnHeaders.Select(Function(s) s.Extent.Width).
                    Concat({mTemplate.Width, mTemplate.Row.Extent.Width}).Max()
            End Get
        End Property

        ' Works out which scroll bars are needed, the area left for cells, and clamps the
        ' scroll position.
        Private Sub UpdateLayout()
            If mInitializing Then Return
            Dim client = ClientSize
            Dim headerH = HeaderHeight, rowH = RowHeight, width = ContentWidth
            Dim needV = False, needH = False, viewW = client.Width, viewH = client.Height
            For pass = 1 To 2
                viewW = client.Width - If(needV, SystemInformation.VerticalScrollBarWidth, 0)
                viewH = client.Height - If(needH, SystemInformation.HorizontalScrollBarHeight, 0)
                mVisibleRows = Math.Max(1, (viewH - headerH) \ rowH)
                needV = RowCount > mVisibleRows
                needH = width > viewW
            Next
            mViewport = New Rectangle(0, 0, Math.Max(0, viewW), Math.Max(0, viewH))
            mFirstRow = Math.Max(0, Math.Min(mFirstRow, RowCount - mVisibleRows))
            mScrollX = Math.Max(0, Math.Min(mScrollX, width - viewW))
            mLayingOut = True
            Try
                mVScroll.Visible = needV
                If needV Then
                    mVScroll.SetBounds(viewW, 0, SystemInformation.VerticalScrollBarWidth, viewH)
                    mVScroll.Maximum = RowCount - 1
                    mVScroll.LargeChange = mVisibleRows
                    mVScroll.SmallChange = 1
                    mVScroll.Value = mFirstRow
                End If
                mHScroll.Visible = needH
                If needH Then
                    mHScroll.SetBounds(0, viewH, viewW, SystemInformation.HorizontalScrollBarHeight)
                    mHScroll.Maximum = width - 1
                    mHScroll.LargeChange = Math.Max(1, viewW)
                    mHScroll.SmallChange = 20
                    mHScroll.Value = mScrollX
                End If
            Finally
                mLayingOut = False
            End Try
            Invalidate()
        End Sub

        ' The cell under a client point: a header cell (Scope ColumnHeader, RowIndex = section
        ' index) or a row (Scope Row, CellIndex -1 between cells); Nothing elsewhere.
        Private Function HitTest(p As Point) As CellEventArgs
            If mTemplate Is Nothing OrElse Not mViewport.Contains(p) Then Return Nothing
            Dim x = p.X + mScrollX, top = 0
            For s = 0 To ColumnHeaders.Count - 1
                Dim section = ColumnHeaders(s)
                Dim h = section.Extent.Height
                If p.Y < top + h Then
                    Dim i = CellAt(section, x, p.Y - top)
                    Return If(i < 0, Nothing, New CellEventArgs(s, i, CellScope.ColumnHeader))
                End If
                top += h
            Next
            Dim row = mFirstRow + (p.Y - top) \ RowHeight
            If row >= RowCount OrElse x >= mTemplate.Row.Extent.Width Then Return Nothing
            Return New CellEventArgs(row, CellAt(mTemplate.Row, x, (p.Y - top) Mod RowHeight), CellScope.Row)
        End Function

        Private Shared Function CellAt(section As Section, x As Integer, y As Integer) As Integer
            For i = 0 To section.Cells.Count - 1
                Dim c = section.Cells(i)
                If New Rectangle(c.Location, c.Size).Contains(x, y) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            If e.Button = MouseButtons.Left Then
                Dim hit = HitTest(e.Location)
                If hit IsNot Nothing AndAlso hit.Scope = CellScope.Row Then SetCurrentRow(hit.RowIndex)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso hit IsNot Nothing AndAlso hit.CellIndex >= 0 Then OnCellClick(hit)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim hit = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso hit IsNot Nothing AndAlso hit.CellIndex >= 0 Then OnCellDoubleClick(hit)
        End Sub

        ' Each wheel notch moves the current row by one.
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If e.Delta <> 0 Then SetCurrentRow(mCurrent - Math.Sign(e.Delta) * Math.Max(1, Math.Abs(e.Delta) \ 120))
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ' Up/Down/PageUp/PageDown move the current row; Left/Right scroll sideways.
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Select Case e.KeyCode
                Case Keys.Up : SetCurrentRow(mCurrent - 1)
                Case Keys.Down : SetCurrentRow(mCurrent + 1)
                Case Keys.PageUp : SetCurrentRow(mCurrent - mVisibleRows)
                Case Keys.PageDown : SetCurrentRow(mCurrent + mVisibleRows)
                ' Left and Right scroll sideways by 20 pixels here because this stub keeps only a
                ' current row. The real grid has a current cell, and these keys move it from cell
                ' to cell.
                Case Keys.Left : ScrollTo(mFirstRow, mScrollX - 20)
                Case Keys.Right : ScrollTo(mFirstRow, mScrollX + 20)
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateLayout()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mTemplate Is Nothing Then Return
            Dim g = e.Graphics
            Dim headerH = HeaderHeight, rowH = RowHeight
            Dim rowSection = mTemplate.Row
            g.SetClip(Rectangle.FromLTRB(0, headerH, mViewport.Right, Math.Max(headerH, mViewport.Bottom)))
            Dim y = headerH
            For r = mFirstRow To RowCount - 1
                If y >= mViewport.Bottom Then Exit For
                Dim block As New Rectangle(New Point(-mScrollX, y), rowSection.Extent)
                g.FillRectangle(SystemBrushes.Window, block)
                For Each c In rowSection.Cells
                    Dim selected = r = mCurrent AndAlso Not TypeOf c Is RowHeaderCell
                    DrawCell(g, c, GetValue(r, c), New Rectangle(block.X + c.Location.X, y + c.Location.Y, c.Size.Width, c.Size.Height), selected)
                Next
                DrawBorder(g, rowSection.Border, block)
                If r = mCurrent AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(block, -3, -3))
                y += rowH
            Next
            g.SetClip(Rectangle.Intersect(mViewport, New Rectangle(0, 0, mViewport.Width, headerH)))
            Dim top = 0
            For Each section In ColumnHeaders
                For Each c In section.Cells
                    DrawCell(g, c, c.Value, New Rectangle(c.Location.X - mScrollX, top + c.Location.Y, c.Size.Width, c.Size.Height), False)
                Next
                DrawBorder(g, section.Border, New Rectangle(New Point(-mScrollX, top), section.Extent))
                top += section.Extent.Height
            Next
        End Sub

        ''' <summary>
        ''' Every cell is drawn only as formatted text over its background and border. The spin and
        ''' drop-down buttons that the real grid shows for numeric and date cells are never drawn
        ''' here, and no cell can be edited.
        ''' </summary>
        Private Sub DrawCell(g As Graphics, cell As Cell, value As Object, bounds As Rectangle, selected As Boolean)
            Dim style = If(cell.Style, New CellStyle())
            Dim back = If(selected, SystemColors.Highlight, style.BackColor)
            If Not back.IsEmpty Then
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            If (TypeOf cell Is ColumnHeaderCell OrElse TypeOf cell Is RowHeaderCell) AndAlso (style.Border Is Nothing OrElse style.Border.IsEmpty) Then
                ControlPaint.DrawBorder(g, bounds, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Else
                DrawBorder(g, style.Border, bounds)
            End If
            Dim text = cell.FormatValue(value)
            If text.Length = 0 Then Return
            Dim fore = If(selected, SystemColors.HighlightText, If(style.ForeColor.IsEmpty, ForeColor, style.ForeColor))
            Dim font = If(style.Font, Me.Font)
            Dim align = If(style.TextAlign = MultiRowContentAlignment.NotSet, MultiRowContentAlignment.MiddleLeft, style.TextAlign)
            Using format As New StringFormat()
                format.Alignment = CType((align - 1) Mod 3, StringAlignment)
                format.LineAlignment = CType((align - 1) \ 3, StringAlignment)
                If style.WordWrap <> MultiRowTriState.True Then format.FormatFlags = StringFormatFlags.NoWrap
                Dim area = Rectangle.Inflate(bounds, -2, -1)
                Dim effect = If(style.TextEffect = TextEffect.Shadow, SystemColors.ControlDarkDark,
                             If(style.TextEffect = TextEffect.Emboss, SystemColors.ControlLightLight, Color.Empty))
                If Not effect.IsEmpty AndAlso Not selected Then
                    Using b As New SolidBrush(effect)
                        g.DrawString(text, font, b, New RectangleF(area.X + 1, area.Y + 1, area.Width, area.Height), format)
                    End Using
                End If
                Using b As New SolidBrush(fore)
                    g.DrawString(text, font, b, area, format)
                End Using
            End Using
        End Sub

        Private Shared Sub DrawBorder(g As Graphics, border As Border, r As Rectangle)
            If border Is Nothing Then Return
            DrawSide(g, border.Side(border.Top), r.Left, r.Top, r.Right - 1, r.Top, 0, 2)
            DrawSide(g, border.Side(border.Bottom), r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1, 0, -2)
            DrawSide(g, border.Side(border.Left), r.Left, r.Top, r.Left, r.Bottom - 1, 2, 0)
            DrawSide(g, border.Side(border.Right), r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1, -2, 0)
        End Sub

        ' One side of a border; (dx, dy) points inwards, where a Double line draws its second stroke.
        Private Shared Sub DrawSide(g As Graphics, line As Line, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, dx As Integer, dy As Integer)
            If line.Style = LineStyle.None Then Return
            Using pen As New Pen(line.Color)
                If line.Style = LineStyle.Hair Then pen.DashStyle = DashStyle.Dot
                g.DrawLine(pen, x1, y1, x2, y2)
                If line.Style = LineStyle.Double Then g.DrawLine(pen, x1 + dx, y1 + dy, x2 + dx, y2 + dy)
            End Using
        End Sub

    End Class

End Namespace
