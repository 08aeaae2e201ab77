' Stand-in for the FarPoint Spread sheet model (SheetView, cells, rows, columns, headers, styles).
' Only the members that DPCSearchNet calls; the commercial control is not to be had here.
Namespace Global.FarPoint.Win

    Public MustInherit Class BorderBase
        Public ReadOnly Property LineColor As System.Drawing.Color
        Protected Sub New(c As System.Drawing.Color)
            LineColor = c
        End Sub
    End Class

    Public Class LineBorder
        Inherits BorderBase
        Public Sub New(c As System.Drawing.Color)
            MyBase.New(c)
        End Sub
    End Class

    Public Class DoubleLineBorder
        Inherits BorderBase
        Public Sub New(c As System.Drawing.Color)
            MyBase.New(c)
        End Sub
    End Class

    Public Class RoundedLineBorder
        Inherits BorderBase
        Public Sub New(c As System.Drawing.Color)
            MyBase.New(c)
        End Sub
    End Class

    Public Enum VisualStyles
        Off
        Auto
        [On]
    End Enum

    Public Enum ButtonAlign
        Left
        Right
    End Enum

End Namespace

Namespace Global.FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum

    Public Enum OperationMode
        Normal
        [ReadOnly]
        RowMode
        SingleSelect
        MultiSelect
        ExtendedSelect
    End Enum

    Public Enum SelectionStyles
        SelectionColors
        SelectionBlock
        Both
    End Enum

    Public Enum GridLineType
        None
        Flat
    End Enum

    Public Class GridLine
        Public ReadOnly Property Type As GridLineType
        Public Sub New(t As GridLineType)
            Type = t
        End Sub
    End Class

    Public Class NamedStyleCollection
    End Class

    Public Class StyleInfo
        Public Property Font As System.Drawing.Font
        Public Property Locked As Boolean
        Public Property NoteIndicatorColor As System.Drawing.Color
        Public Property Parent As String
        Public Property VisualStyles As FarPoint.Win.VisualStyles
    End Class

    Public Class SortInfo
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Ascending As Boolean
        Public Sub New(column As Integer, ascending As Boolean)
            Index = column
            Me.Ascending = ascending
        End Sub
    End Class

    ''' <summary>A cell, or with the four-index indexer a block of cells that every setter writes through.</summary>
    Public Class Cell
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private _value As Object
        Friend BackColorValue As System.Drawing.Color = System.Drawing.Color.Empty
        Friend ForeColorValue As System.Drawing.Color = System.Drawing.Color.Empty
        Friend FontValue As System.Drawing.Font
        Friend CellTypeValue As FarPoint.Win.Spread.CellType.CellTypeBase
        Friend HAlign As CellHorizontalAlignment?
        Friend LockedValue As Boolean?
        Friend BorderValue As FarPoint.Win.BorderBase

        Friend Sub New(sheet As SheetView, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            _sheet = sheet : _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2
        End Sub

        Private ReadOnly Property IsRange As Boolean
            Get
                Return _r1 <> _r2 OrElse _c1 <> _c2
            End Get
        End Property

        Private Sub ForEachCell(action As Action(Of Cell))
            For r = _r1 To _r2
                For c = _c1 To _c2
                    action(_sheet.GetCell(r, c))
                Next
            Next
            _sheet.Changed(False)
        End Sub

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                If IsRange Then ForEachCell(Sub(x) x.Value = v) : Return
                _value = v
                _sheet.Changed(False)
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                If _value Is Nothing OrElse TypeOf _value Is DBNull Then Return String.Empty
                Dim num = TryCast(_sheet.EffectiveCellType(_r1, _c1), FarPoint.Win.Spread.CellType.NumberCellType)
                If num IsNot Nothing AndAlso IsNumeric(_value) Then
                    Return CDec(_value).ToString(If(num.ShowSeparator, "#,##0", "0") & If(num.DecimalPlaces > 0, "." & New String("0"c, num.DecimalPlaces), ""))
                End If
                Return CStr(_value)
            End Get
        End Property

        Public Property CellType As FarPoint.Win.Spread.CellType.CellTypeBase
            Get
                Return CellTypeValue
            End Get
            Set(v As FarPoint.Win.Spread.CellType.CellTypeBase)
                If IsRange Then ForEachCell(Sub(x) x.CellType = v) : Return
                CellTypeValue = v
                _sheet.Changed(False)
            End Set
        End Property

        Public Property BackColor As System.Drawing.Color
            Get
                Return BackColorValue
            End Get
            Set(v As System.Drawing.Color)
                If IsRange Then ForEachCell(Sub(x) x.BackColor = v) : Return
                BackColorValue = v
                _sheet.Changed(False)
            End Set
        End Property

        Public Property ForeColor As System.Drawing.Color
            Get
                Return ForeColorValue
            End Get
            Set(v As System.Drawing.Color)
                If IsRange Then ForEachCell(Sub(x) x.ForeColor = v) : Return
                ForeColorValue = v
                _sheet.Changed(False)
            End Set
        End Property

        Public Sub ResetBackColor()
            BackColor = System.Drawing.Color.Empty
        End Sub

        Public Sub ResetForeColor()
            ForeColor = System.Drawing.Color.Empty
        End Sub

        Public Property Font As System.Drawing.Font
            Get
                Return FontValue
            End Get
            Set(v As System.Drawing.Font)
                If IsRange Then ForEachCell(Sub(x) x.Font = v) : Return
                FontValue = v
                _sheet.Changed(False)
            End Set
        End Property

        Public Property Border As FarPoint.Win.BorderBase
            Get
                Return BorderValue
            End Get
            Set(v As FarPoint.Win.BorderBase)
                If IsRange Then ForEachCell(Sub(x) x.Border = v) : Return
                BorderValue = v
                _sheet.Changed(False)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return HAlign.GetValueOrDefault()
            End Get
            Set(v As CellHorizontalAlignment)
                If IsRange Then ForEachCell(Sub(x) x.HorizontalAlignment = v) : Return
                ' Unlike the other setters of this class, this one and the Locked setter only
                ' store the value and never call Changed, so the owning grid gets no notice of the
                ' change, whereas the Spread control redraws a cell when its alignment changes.
                HAlign = v
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return _sheet.IsLocked(_r1, _c1)
            End Get
            Set(v As Boolean)
                If IsRange Then ForEachCell(Sub(x) x.Locked = v) : Return
                LockedValue = v
            End Set
        End Property

        ''' <summary>
        ''' These properties only hold what is set on them; nothing in this file reads them back,
        ''' whereas in the Spread control vertical alignment places the text in the cell and the tab
        ''' stop setting steers keyboard movement.
        ''' </summary>
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property TabStop As Boolean = True
        Public Property ColumnSpan As Integer = 1
        Public Property Tag As Object
        Public Property ParseFormatInfo As IFormatProvider
        Public Property ParseFormatString As String

        Public ReadOnly Property Row As Row
            Get
                Return _sheet.Rows(_r1)
            End Get
        End Property

        Friend Sub CopyFrom(src As Cell)
            _value = src._value : BackColorValue = src.BackColorValue : ForeColorValue = src.ForeColorValue
            FontValue = src.FontValue : CellTypeValue = src.CellTypeValue : HAlign = src.HAlign
            LockedValue = src.LockedValue : BorderValue = src.BorderValue : ColumnSpan = src.ColumnSpan
        End Sub
    End Class

    Public Class SheetCells
        Private ReadOnly _sheet As SheetView
        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return _sheet.GetCell(row, column)
            End Get
        End Property
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column, row2, column2)
            End Get
        End Property
        Public Function [Get](row As Integer, column As Integer) As Cell
            Return _sheet.GetCell(row, column)
        End Function
    End Class

    Public Class Column
        Private ReadOnly _sheet As SheetView
        Friend Index As Integer
        Private _width As Single = 60
        Private _visible As Boolean = True
        Private _cellType As FarPoint.Win.Spread.CellType.CellTypeBase
        Friend LockedValue As Boolean?

        Friend Sub New(sheet As SheetView, index As Integer)
            _sheet = sheet
            Me.Index = index
        End Sub

        ''' <summary>The caption: the column header's bottom row cell.</summary>
        Public Property Label As String
            Get
                If _sheet.HeaderOf Is Nothing Then Return CStr(_sheet.ColumnHeader.Cells(_sheet.ColumnHeader.RowCount - 1, Index).Value)
                Return Nothing
            End Get
            Set(v As String)
                _sheet.ColumnHeader.Cells(_sheet.ColumnHeader.RowCount - 1, Index).Value = v
                _sheet.Changed(True)
            End Set
        End Property

        Public Property Width As Single
            Get
                Return _width
            End Get
            Set(v As Single)
                _width = v
                _sheet.Changed(True)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v
                _sheet.Changed(True)
            End Set
        End Property

        Public Property CellType As FarPoint.Win.Spread.CellType.CellTypeBase
            Get
                Return _cellType
            End Get
            Set(v As FarPoint.Win.Spread.CellType.CellTypeBase)
                _cellType = v
                _sheet.Changed(True)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return LockedValue.GetValueOrDefault()
            End Get
            Set(v As Boolean)
                LockedValue = v
            End Set
        End Property

        Public Property BackColor As System.Drawing.Color
        Public Property Font As System.Drawing.Font
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property TabStop As Boolean = True
        Public Property Resizable As Boolean = True
        Public Property AllowAutoSort As Boolean
        Public Property ShowSortIndicator As Boolean = True
        Public Property SortIndicator As FarPoint.Win.Spread.Model.SortIndicator
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        ''' <summary>The width that shows the widest cell text of the column in its font.</summary>
        Public Function GetPreferredWidth() As Single
            Dim w As Integer = 0
            For r = 0 To _sheet.RowCount - 1
                Dim c = _sheet.FindCell(r, Index)
                If c Is Nothing Then Continue For
                Dim t = c.Text
                If t = String.Empty Then Continue For
                w = Math.Max(w, System.Windows.Forms.TextRenderer.MeasureText(t, _sheet.EffectiveFont(r, Index)).Width)
            Next
            Return w + 4
        End Function

        Friend Sub CopyFrom(src As Column)
            _width = src._width : _visible = src._visible : _cellType = src._cellType : LockedValue = src.LockedValue
            BackColor = src.BackColor : Font = src.Font : HorizontalAlignment = src.HorizontalAlignment : AllowAutoSort = src.AllowAutoSort
        End Sub
    End Class

    Public Class Row
        Private ReadOnly _sheet As SheetView
        Friend Index As Integer
        Private _height As Single = 20

        Friend Sub New(sheet As SheetView, index As Integer)
            _sheet = sheet
            Me.Index = index
        End Sub

        Public Property Height As Single
            Get
                Return _height
            End Get
            Set(v As Single)
                _height = v
                _sheet.Changed(True)
            End Set
        End Property

        Public Property Resizable As Boolean = True
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        ''' <summary>The height that shows every cell of the row, wrapped to its column's width.</summary>
        Public Function GetPreferredHeight() As Single
            Dim h As Integer = 0
            For c = 0 To _sheet.ColumnCount - 1
                Dim cell = _sheet.FindCell(Index, c)
                If cell Is Nothing OrElse cell.Text = String.Empty Then Continue For
                Dim size = System.Windows.Forms.TextRenderer.MeasureText(cell.Text, _sheet.EffectiveFont(Index, c),
                    New System.Drawing.Size(CInt(Math.Max(1, _sheet.Columns(c).Width - 4)), Integer.MaxValue), System.Windows.Forms.TextFormatFlags.WordBreak)
                h = Math.Max(h, size.Height)
            Next
            Return Math.Max(20, h + 6)
        End Function
    End Class

    Public Class SheetColumns
        Private ReadOnly _sheet As SheetView
        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return _sheet.GetColumn(index)
            End Get
        End Property
        Public Function [Get](index As Integer) As Column
            Return _sheet.GetColumn(index)
        End Function
        Public ReadOnly Property [Default] As New Column(Nothing, -1)
    End Class

    Public Class SheetRows
        Private ReadOnly _sheet As SheetView
        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return _sheet.GetRow(index)
            End Get
        End Property
        Public Function [Get](index As Integer) As Row
            Return _sheet.GetRow(index)
        End Function
        Public ReadOnly Property [Default] As New Row(Nothing, -1)
    End Class

    ''' <summary>The column header: its cells live in a sheet of their own; its columns are the data columns.</summary>
    Public Class ColumnHeader
        Friend ReadOnly Area As SheetView
        Private ReadOnly _owner As SheetView
        Private _visible As Boolean = True
        Friend Sub New(owner As SheetView)
            _owner = owner
            Area = New SheetView(owner)
            Area.RowCount = 1
        End Sub
        Public ReadOnly Property Cells As SheetCells
            Get
                Return Area.Cells
            End Get
        End Property
        Public ReadOnly Property Columns As SheetColumns
            Get
                Return _owner.Columns
            End Get
        End Property
        Public ReadOnly Property Rows As SheetRows
            Get
                Return Area.Rows
            End Get
        End Property
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public Property RowCount As Integer
            Get
                Return Area.RowCount
            End Get
            Set(v As Integer)
                Area.RowCount = v
                _owner.Changed(True)
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v
                _owner.Changed(True)
            End Set
        End Property
    End Class

    Public Class RowHeader
        Private ReadOnly _area As New SheetView
        Private ReadOnly _owner As SheetView
        Private _visible As Boolean = True
        Friend Sub New(owner As SheetView)
            _owner = owner
        End Sub
        Public ReadOnly Property Columns As SheetColumns
            Get
                Return _area.Columns
            End Get
        End Property
        Public ReadOnly Property Rows As SheetRows
            Get
                Return _area.Rows
            End Get
        End Property
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v
                _owner.Changed(True)
            End Set
        End Property
    End Class

    Public Class ColumnFooter
        Public ReadOnly Property DefaultStyle As New StyleInfo
    End Class

    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        Private _cells As New Dictionary(Of Long, Cell)
        Private _columns As New Dictionary(Of Integer, Column)
        Private _rows As New Dictionary(Of Integer, Row)
        Private _rowCount As Integer
        Private _columnCount As Integer
        Private _columnHeader As ColumnHeader
        Private _rowHeader As RowHeader
        ''' <summary>The grid that shows this sheet: the first that took it.</summary>
        Friend Owner As FpSpread
        ''' <summary>The sheet whose column header this sheet holds, if it is one.</summary>
        Friend ReadOnly HeaderOf As SheetView

        Public Sub New()
        End Sub

        Friend Sub New(headerOf As SheetView)
            Me.HeaderOf = headerOf
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            Changed(True)
        End Sub

        Friend Sub Changed(structural As Boolean)
            If HeaderOf IsNot Nothing Then HeaderOf.Changed(True) : Return
            If Owner IsNot Nothing Then Owner.SheetChanged(Me, structural)
        End Sub

        Private Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) * 100000L + c
        End Function

        Friend Function FindCell(r As Integer, c As Integer) As Cell
            Dim cell As Cell = Nothing
            _cells.TryGetValue(Key(r, c), cell)
            Return cell
        End Function

        Friend Function GetCell(r As Integer, c As Integer) As Cell
            Dim k = Key(r, c)
            Dim cell As Cell = Nothing
            If Not _cells.TryGetValue(k, cell) Then
                cell = New Cell(Me, r, c, r, c)
                _cells(k) = cell
            End If
            Return cell
        End Function

        Friend Function GetColumn(i As Integer) As Column
            Dim col As Column = Nothing
            If Not _columns.TryGetValue(i, col) Then
                col = New Column(Me, i)
                _columns(i) = col
            End If
            Return col
        End Function

        Friend Function GetRow(i As Integer) As Row
            Dim row As Row = Nothing
            If Not _rows.TryGetValue(i, row) Then
                row = New Row(Me, i)
                _rows(i) = row
            End If
            Return row
        End Function

        Friend Function HasRowHeight(i As Integer) As Boolean
            Return _rows.ContainsKey(i)
        End Function

        Friend Function EffectiveCellType(r As Integer, c As Integer) As FarPoint.Win.Spread.CellType.CellTypeBase
            Dim cell = FindCell(r, c)
            If cell IsNot Nothing AndAlso cell.CellTypeValue IsNot Nothing Then Return cell.CellTypeValue
            Return GetColumn(c).CellType
        End Function

        Friend Function EffectiveFont(r As Integer, c As Integer) As System.Drawing.Font
            Dim cell = FindCell(r, c)
            If cell IsNot Nothing AndAlso cell.FontValue IsNot Nothing Then Return cell.FontValue
            If GetColumn(c).Font IsNot Nothing Then Return GetColumn(c).Font
            If DefaultStyle.Font IsNot Nothing Then Return DefaultStyle.Font
            Return System.Windows.Forms.Control.DefaultFont
        End Function

        Friend Function IsLocked(r As Integer, c As Integer) As Boolean
            Dim cell = FindCell(r, c)
            If cell IsNot Nothing AndAlso cell.LockedValue.HasValue Then Return cell.LockedValue.Value
            If GetColumn(c).LockedValue.HasValue Then Return GetColumn(c).LockedValue.Value
            Return DefaultStyle.Locked
        End Function

        Public ReadOnly Property Cells As SheetCells
            Get
                Return New SheetCells(Me)
            End Get
        End Property

        Public ReadOnly Property Columns As SheetColumns
            Get
                Return New SheetColumns(Me)
            End Get
        End Property

        Public ReadOnly Property Rows As SheetRows
            Get
                Return New SheetRows(Me)
            End Get
        End Property

        Public ReadOnly Property ColumnHeader As ColumnHeader
            Get
                If _columnHeader Is Nothing Then _columnHeader = New ColumnHeader(Me)
                Return _columnHeader
            End Get
        End Property

        Public ReadOnly Property RowHeader As RowHeader
            Get
                If _rowHeader Is Nothing Then _rowHeader = New RowHeader(Me)
                Return _rowHeader
            End Get
        End Property

        Public ReadOnly Property ColumnFooter As New ColumnFooter

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(v As Integer)
                If v < _rowCount Then
                    For Each k In _cells.Keys.Where(Function(x) x \ 100000L >= v).ToList()
                        _cells.Remove(k)
                    Next
                    For Each k In _rows.Keys.Where(Function(x) x >= v).ToList()
                        _rows.Remove(k)
                    Next
                End If
                _rowCount = Math.Max(0, v)
                Changed(True)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _columnCount
            End Get
            Set(v As Integer)
                _columnCount = Math.Max(0, v)
                Changed(True)
            End Set
        End Property

        Private _activeRow As Integer
        Private _activeColumn As Integer

        Public Property ActiveRowIndex As Integer
            Get
                Return _activeRow
            End Get
            Set(v As Integer)
                _activeRow = v
                If Owner IsNot Nothing Then Owner.ActiveCellMoved(Me)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return _activeColumn
            End Get
            Set(v As Integer)
                _activeColumn = v
                If Owner IsNot Nothing Then Owner.ActiveCellMoved(Me)
            End Set
        End Property

        ''' <summary>Moves the active cell as the user does, without telling the grid back.</summary>
        Friend Sub SetActiveFromGrid(r As Integer, c As Integer)
            _activeRow = r
            _activeColumn = c
        End Sub

        Public ReadOnly Property ActiveCell As Cell
            Get
                Return GetCell(_activeRow, _activeColumn)
            End Get
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            _activeRow = row
            ActiveColumnIndex = column
        End Sub

        Public Property SheetName As String = "Sheet1"
        Public Property Tag As Object
        Public Property PrintInfo As New PrintInfo
        Public Property Protect As Boolean = True
        Public Property ColumnHeaderVisible As Boolean
            Get
                Return ColumnHeader.Visible
            End Get
            Set(v As Boolean)
                ColumnHeader.Visible = v
            End Set
        End Property
        Public Property RowHeaderVisible As Boolean
            Get
                Return RowHeader.Visible
            End Get
            Set(v As Boolean)
                RowHeader.Visible = v
            End Set
        End Property
        Public Property DefaultStyle As New StyleInfo
        Public Property SheetCornerStyle As New StyleInfo
        Public Property ColumnFooterSheetCornerStyle As New StyleInfo
        Public Property ReferenceStyle As FarPoint.Win.Spread.Model.ReferenceStyle
        Public Property SelectionStyle As SelectionStyles
        Private _operationMode As OperationMode
        Public Property OperationMode As OperationMode
            Get
                Return _operationMode
            End Get
            Set(v As OperationMode)
                _operationMode = v
                Changed(True)
            End Set
        End Property
        Public Property NamedStyles As NamedStyleCollection
        Public Property GrayAreaBackColor As System.Drawing.Color
        Public Property HorizontalGridLine As New GridLine(GridLineType.Flat)
        Public Property VerticalGridLine As New GridLine(GridLineType.Flat)

        ''' <summary>Back to an empty sheet, as the designer starts each sheet.</summary>
        Public Sub Reset()
            _cells.Clear() : _columns.Clear() : _rows.Clear()
            _rowCount = 0 : _columnCount = 0 : _columnHeader = Nothing : _rowHeader = Nothing
            Changed(True)
        End Sub

        Public Sub SetColumnVisible(column As Integer, visible As Boolean)
            GetColumn(column).Visible = visible
        End Sub

        ''' <summary>Sorts the block of rows by the given columns; equal rows keep their order.</summary>
        Public Sub SortRows(row As Integer, count As Integer, sortInfo() As SortInfo)
            Dim order = Enumerable.Range(row, count).ToList()
            Dim cmp As Comparison(Of Integer) =
                Function(a, b)
                    For Each si In sortInfo
                        Dim va = FindCell(a, si.Index)?.Value, vb = FindCell(b, si.Index)?.Value
                        Dim d = CompareValues(va, vb)
                        If d <> 0 Then Return If(si.Ascending, d, -d)
                    Next
                    Return a.CompareTo(b)
                End Function
            order.Sort(cmp)
            Dim moved As New Dictionary(Of Long, Cell)
            For i = 0 To order.Count - 1
                For c = 0 To _columnCount - 1
                    Dim src = FindCell(order(i), c)
                    Dim copy As New Cell(Me, row + i, c, row + i, c)
                    If src IsNot Nothing Then copy.CopyFrom(src)
                    moved(Key(row + i, c)) = copy
                Next
            Next
            For Each kv In moved
                _cells(kv.Key) = kv.Value
            Next
            Changed(False)
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return If(b Is Nothing OrElse TypeOf b Is DBNull, 0, -1)
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return 1
            If IsNumeric(a) AndAlso IsNumeric(b) AndAlso Not (TypeOf a Is String AndAlso TypeOf b Is String) Then Return CDec(a).CompareTo(CDec(b))
            Return String.CompareOrdinal(CStr(a), CStr(b))
        End Function

        Public Sub AddRows(row As Integer, count As Integer)
            ShiftRows(row, count)
            _rowCount += count
            Changed(True)
        End Sub

        Private Sub ShiftRows(from As Integer, by As Integer)
            Dim cells = _cells.Where(Function(kv) kv.Key \ 100000L >= from).ToList()
            For Each kv In cells
                _cells.Remove(kv.Key)
            Next
            For Each kv In cells
                Dim r = CInt(kv.Key \ 100000L), c = CInt(kv.Key Mod 100000L)
                Dim moved As New Cell(Me, r + by, c, r + by, c)
                moved.CopyFrom(kv.Value)
                _cells(Key(r + by, c)) = moved
            Next
        End Sub

        Public Sub AddColumns(column As Integer, count As Integer)
            ShiftColumns(column, count)
            _columnCount += count
            Changed(True)
        End Sub

        Public Sub RemoveColumns(column As Integer, count As Integer)
            For Each k In _cells.Keys.Where(Function(x) x Mod 100000L >= column AndAlso x Mod 100000L < column + count).ToList()
                _cells.Remove(k)
            Next
            For i = column To column + count - 1
                _columns.Remove(i)
            Next
            If _columnHeader IsNot Nothing Then _columnHeader.Area.RemoveColumns(column, count)
            ShiftColumns(column + count, -count)
            _columnCount = Math.Max(0, _columnCount - count)
            Changed(True)
        End Sub

        Friend Sub ShiftColumns(from As Integer, by As Integer)
            Dim cells = _cells.Where(Function(kv) kv.Key Mod 100000L >= from).ToList()
            For Each kv In cells
                _cells.Remove(kv.Key)
            Next
            For Each kv In cells
                Dim r = CInt(kv.Key \ 100000L), c = CInt(kv.Key Mod 100000L)
                Dim moved As New Cell(Me, r, c + by, r, c + by)
                moved.CopyFrom(kv.Value)
                _cells(Key(r, c + by)) = moved
            Next
            Dim cols = _columns.Where(Function(kv) kv.Key >= from).OrderBy(Function(kv) If(by > 0, -kv.Key, kv.Key)).ToList()
            For Each kv In cols
                _columns.Remove(kv.Key)
                kv.Value.Index = kv.Key + by
                _columns(kv.Key + by) = kv.Value
            Next
            If by > 0 AndAlso _columnHeader IsNot Nothing Then _columnHeader.Area.ShiftColumns(from, by)
        End Sub

        ''' <summary>Copies everything the sheet holds from another sheet.</summary>
        Friend Sub CopyFrom(src As SheetView)
            Reset()
            _rowCount = src._rowCount : _columnCount = src._columnCount
            For Each kv In src._cells
                Dim r = CInt(kv.Key \ 100000L), c = CInt(kv.Key Mod 100000L)
                GetCell(r, c).CopyFrom(kv.Value)
            Next
            For Each kv In src._columns
                GetColumn(kv.Key).CopyFrom(kv.Value)
            Next
            For Each kv In src._rows
                GetRow(kv.Key).Height = kv.Value.Height
            Next
            If src._columnHeader IsNot Nothing Then
                ColumnHeader.Area.CopyFrom(src._columnHeader.Area)
                ColumnHeader.Visible = src._columnHeader.Visible
            End If
            RowHeader.Visible = src.RowHeader.Visible
            DefaultStyle = src.DefaultStyle : Protect = src.Protect : SheetName = src.SheetName
            HorizontalGridLine = src.HorizontalGridLine : VerticalGridLine = src.VerticalGridLine
            _operationMode = src._operationMode
            Changed(True)
        End Sub

        ''' <summary>The cells that hold something, as (row, column, cell).</summary>
        Friend Iterator Function StoredCells() As IEnumerable(Of Tuple(Of Integer, Integer, Cell))
            For Each kv In _cells.ToList()
                Yield Tuple.Create(CInt(kv.Key \ 100000L), CInt(kv.Key Mod 100000L), kv.Value)
            Next
        End Function

        Public Sub Dispose()
            If Owner IsNot Nothing Then Owner.Sheets.Remove(Me)
            _cells.Clear()
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly _owner As FpSpread
        Private ReadOnly _list As New List(Of SheetView)
        Friend Sub New(owner As FpSpread)
            _owner = owner
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return _list(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As SheetView
            Get
                Return Find(name)
            End Get
        End Property
        Public Sub AddRange(sheets() As SheetView)
            For Each s In sheets
                Add(s)
            Next
        End Sub
        Public Sub Add(sheet As SheetView)
            Insert(_list.Count, sheet)
        End Sub
        Public Sub Insert(index As Integer, sheet As SheetView)
            _list.Insert(index, sheet)
            If sheet.Owner Is Nothing Then sheet.Owner = _owner
            _owner.SheetsChanged()
        End Sub
        Public Sub Remove(sheet As SheetView)
            _list.Remove(sheet)
            If sheet.Owner Is _owner Then sheet.Owner = Nothing
            _owner.SheetsChanged()
        End Sub
        Public Function Find(name As String) As SheetView
            Return _list.FirstOrDefault(Function(s) s.SheetName = name)
        End Function
    End Class

End Namespace

Namespace Global.FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
    Public Enum SortIndicator
        None
        Ascending
        Descending
    End Enum
    Public Enum IncludeHeaders
        None
        ColumnHeadersCustomOnly
        RowHeadersCustomOnly
        BothCustomOnly
    End Enum
End Namespace
