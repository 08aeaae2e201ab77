' Stand-in for the FarPoint Spread control (FpSpread) and its check-box editor (FpCheckBox).
' It shows the active SheetView in a DataGridView and raises the grid events the forms handle.
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType

Namespace Global.FarPoint.Win

    ''' <summary>The live editor of a check-box cell while it is in edit mode.</summary>
    Public Class FpCheckBox
        Inherits System.Windows.Forms.Control
        Private _state As System.Windows.Forms.CheckState
        Public Event CheckChanged As EventHandler
        Public Property CheckState As System.Windows.Forms.CheckState
            Get
                Return _state
            End Get
            Set(v As System.Windows.Forms.CheckState)
                If v = _state Then Return
                _state = v
                RaiseEvent CheckChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

End Namespace

Namespace Global.FarPoint.Win.Spread

    Partial Public Class FpSpread
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private WithEvents _grid As New DataGridView
        Private _activeSheetIndex As Integer
        Private _shown As SheetView
        Private _initializing As Boolean
        Private _syncPosted As Boolean
        Private _structureDirty As Boolean = True
        Private _activeDirty As Boolean
        Private _syncing As Boolean
        Private _checkEditor As FpCheckBox
        Private _checkRow As Integer = -1
        Private _checkColumn As Integer = -1
        Private _lastRow As Integer = -1
        Private _lastColumn As Integer = -1
        Private _pushedRow As Integer = -1
        Private _pushedColumn As Integer = -1
        Private _sortAscending As Boolean

        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)
        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event ComboSelChange As EventHandler(Of EditorNotifyEventArgs)
        Public Event EditModeOff As EventHandler
        Public Event EditModeOn As EventHandler
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event PrintMessageBox As EventHandler(Of PrintMessageBoxEventArgs)

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            _grid.Dock = DockStyle.Fill
            _grid.VirtualMode = True
            _grid.AllowUserToAddRows = False
            _grid.AllowUserToDeleteRows = False
            _grid.AllowUserToResizeRows = False
            _grid.MultiSelect = False
            _grid.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            _grid.BackgroundColor = System.Drawing.SystemColors.Window
            _grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            Controls.Add(_grid)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            _initializing = False
            RequestSync(True)
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If Sheets.Count = 0 Then Return Nothing
                Return Sheets(Math.Min(_activeSheetIndex, Sheets.Count - 1))
            End Get
        End Property

        Public Property ActiveSheetIndex As Integer
            Get
                Return _activeSheetIndex
            End Get
            Set(v As Integer)
                _activeSheetIndex = v
                RequestSync(True)
            End Set
        End Property

        Public ReadOnly Property EditingControl As Control
            Get
                If _checkEditor IsNot Nothing Then Return _checkEditor
                Return _grid.EditingControl
            End Get
        End Property

        Public ReadOnly Property HorizontalScrollBar As New SpreadScrollBar
        Public ReadOnly Property VerticalScrollBar As New SpreadScrollBar
        ''' <summary>
        ''' These settings are only stored and handed back here; this stub applies none of them to
        ''' the grid, while in FarPoint Spread they decide when scroll bars show, how focus is
        ''' drawn, how the control is skinned and zoomed, and how the clipboard works.
        ''' </summary>
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property EditModeReplace As Boolean
        Public Property FocusRenderer As IFocusIndicatorRenderer
        Public Property RetainSelectionBlock As Boolean
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property Skin As SpreadSkin
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property AutoClipboard As Boolean = True
        Public Property AllowUserZoom As Boolean = True
        Public Property ClipboardOptions As ClipboardOptions

        Public Property BorderStyle As System.Windows.Forms.BorderStyle
            Get
                Return _grid.BorderStyle
            End Get
            Set(v As System.Windows.Forms.BorderStyle)
                _grid.BorderStyle = v
            End Set
        End Property

        ' ---- keeping the view in step with the model ----

        Friend Sub SheetsChanged()
            RequestSync(True)
        End Sub

        Friend Sub SheetChanged(sheet As SheetView, structural As Boolean)
            If sheet IsNot ActiveSheet Then Return
            If structural Then _structureDirty = True
            RequestSync(False)
        End Sub

        Friend Sub ActiveCellMoved(sheet As SheetView)
            If sheet IsNot ActiveSheet Then Return
            _activeDirty = True
            RequestSync(False)
        End Sub

        Private Sub RequestSync(structural As Boolean)
            If structural Then _structureDirty = True
            If _initializing OrElse Not IsHandleCreated OrElse _syncPosted Then Return
            _syncPosted = True
            BeginInvoke(New MethodInvoker(AddressOf Sync))
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            _structureDirty = True
            _activeDirty = True
            Sync()
        End Sub

        Private Sub Sync()
            _syncPosted = False
            If IsDisposed Then Return
            Dim sheet = ActiveSheet
            _syncing = True
            Try
                If sheet Is Nothing Then
                    _grid.RowCount = 0 : _grid.ColumnCount = 0
                    Return
                End If
                If _structureDirty OrElse sheet IsNot _shown Then
                    _structureDirty = False
                    BuildColumns(sheet)
                    _activeDirty = True
                End If
                If _activeDirty Then
                    _activeDirty = False
                    Dim r = Math.Min(sheet.ActiveRowIndex, sheet.RowCount - 1), c = sheet.ActiveColumnIndex
                    If r >= 0 AndAlso c >= 0 AndAlso c < _grid.ColumnCount AndAlso _grid.Columns(c).Visible Then
                        If _grid.CurrentCell Is Nothing OrElse _grid.CurrentCell.RowIndex <> r OrElse _grid.CurrentCell.ColumnIndex <> c Then
                            _grid.CurrentCell = _grid(c, r)
                        End If
                        _lastRow = r : _lastColumn = c
                    End If
                End If
                _grid.Invalidate()
            Catch ex As InvalidOperationException
                ' The grid is in the middle of an edit; the next change syncs again.
                _structureDirty = True
            Finally
                _syncing = False
            End Try
        End Sub

        Private Sub BuildColumns(sheet As SheetView)
            _shown = sheet
            If _grid.IsCurrentCellInEditMode Then _grid.EndEdit()
            _grid.RowCount = 0
            _grid.Columns.Clear()
            Dim mode = sheet.OperationMode
            _grid.SelectionMode = If(mode = OperationMode.Normal, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
            _grid.ReadOnly = (mode = OperationMode.ReadOnly OrElse mode = OperationMode.SingleSelect)
            _grid.ColumnHeadersVisible = sheet.ColumnHeader.Visible
            _grid.RowHeadersVisible = sheet.RowHeader.Visible
            _grid.CellBorderStyle = If(sheet.HorizontalGridLine.Type = GridLineType.None, DataGridViewCellBorderStyle.None, DataGridViewCellBorderStyle.Single)
            _grid.DefaultCellStyle.Font = If(sheet.DefaultStyle.Font, Control.DefaultFont)
            Dim headerRows = sheet.ColumnHeader.RowCount
            _grid.ColumnHeadersHeight = Math.Max(20, 18 * headerRows + 4)
            For c = 0 To sheet.ColumnCount - 1
                Dim col = sheet.Columns(c)
                Dim ct = col.CellType
                Dim gc As DataGridViewColumn
                If TypeOf ct Is CheckBoxCellType Then
                    gc = New DataGridViewCheckBoxColumn With {.ReadOnly = True}
                ElseIf TypeOf ct Is ButtonCellType Then
                    gc = New DataGridViewButtonColumn
                ElseIf TypeOf ct Is ComboBoxCellType Then
                    Dim cb = New DataGridViewComboBoxColumn With {.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton}
                    cb.Items.AddRange(DirectCast(ct, ComboBoxCellType).Items.Cast(Of Object).ToArray())
                    gc = cb
                Else
                    Dim tc = New DataGridViewTextBoxColumn
                    Dim tt = TryCast(ct, TextCellType)
                    If tt IsNot Nothing Then
                        tc.MaxInputLength = tt.MaxLength
                        If tt.WordWrap OrElse tt.Multiline Then tc.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    End If
                    Dim mt = TryCast(ct, MaskCellType)
                    If mt IsNot Nothing Then tc.MaxInputLength = mt.Mask.Length
                    gc = tc
                End If
                Dim header As New List(Of String)
                For hr = 0 To headerRows - 1
                    Dim v = sheet.ColumnHeader.Cells(hr, c).Value
                    If v IsNot Nothing AndAlso CStr(v) <> String.Empty Then header.Add(CStr(v))
                Next
                gc.HeaderText = String.Join(vbLf, header)
                gc.MinimumWidth = 2
                gc.Width = Math.Max(2, CInt(col.Width))
                gc.Visible = col.Visible
                gc.SortMode = If(col.AllowAutoSort, DataGridViewColumnSortMode.Programmatic, DataGridViewColumnSortMode.NotSortable)
                If col.BackColor <> System.Drawing.Color.Empty Then gc.DefaultCellStyle.BackColor = col.BackColor
                If col.Font IsNot Nothing Then gc.DefaultCellStyle.Font = col.Font
                gc.DefaultCellStyle.Alignment = ToAlignment(col.HorizontalAlignment)
                _grid.Columns.Add(gc)
            Next
            _grid.RowCount = sheet.RowCount
            For r = 0 To sheet.RowCount - 1
                If sheet.HasRowHeight(r) Then _grid.Rows(r).Height = Math.Max(2, CInt(sheet.Rows(r).Height))
            Next
        End Sub

        Private Shared Function ToAlignment(a As CellHorizontalAlignment) As DataGridViewContentAlignment
            Select Case a
                Case CellHorizontalAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case CellHorizontalAlignment.Right : Return DataGridViewContentAlignment.MiddleRight
                Case Else : Return DataGridViewContentAlignment.MiddleLeft
            End Select
        End Function

        Private Function Valid(r As Integer, c As Integer) As Boolean
            Dim s = ActiveSheet
            Return s IsNot Nothing AndAlso s Is _shown AndAlso r >= 0 AndAlso c >= 0 AndAlso r < s.RowCount AndAlso c < s.ColumnCount
        End Function

        ' ---- what the grid shows ----

        Private Sub _grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles _grid.CellValueNeeded
            If Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            Dim s = ActiveSheet
            Dim ct = s.EffectiveCellType(e.RowIndex, e.ColumnIndex)
            Dim cell = s.FindCell(e.RowIndex, e.ColumnIndex)
            Dim v = If(cell Is Nothing, Nothing, cell.Value)
            If TypeOf ct Is CheckBoxCellType Then
                e.Value = v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CStr(v) <> String.Empty AndAlso CBool(v)
            ElseIf TypeOf ct Is ButtonCellType Then
                e.Value = DirectCast(ct, ButtonCellType).Text
            ElseIf TypeOf ct Is ComboBoxCellType Then
                Dim cb = DirectCast(ct, ComboBoxCellType)
                Dim i = If(cb.ItemData Is Nothing, -1, Array.IndexOf(cb.ItemData, CStr(v)))
                e.Value = If(i >= 0 AndAlso i < cb.Items.Length, cb.Items(i), If(cb.Items.Contains(CStr(v)), CStr(v), Nothing))
            Else
                e.Value = If(cell Is Nothing, String.Empty, cell.Text)
            End If
        End Sub

        Private Sub _grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _grid.CellFormatting
            If Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            Dim cell = ActiveSheet.FindCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            If cell.BackColorValue <> System.Drawing.Color.Empty Then e.CellStyle.BackColor = cell.BackColorValue
            If cell.ForeColorValue <> System.Drawing.Color.Empty Then e.CellStyle.ForeColor = cell.ForeColorValue
            If cell.FontValue IsNot Nothing Then e.CellStyle.Font = cell.FontValue
            If cell.HAlign.HasValue Then e.CellStyle.Alignment = ToAlignment(cell.HAlign.Value)
        End Sub

        Private Sub _grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles _grid.CellPainting
            If Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            Dim cell = ActiveSheet.FindCell(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse cell.BorderValue Is Nothing Then Return
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rc = e.CellBounds
            rc.Width -= 1 : rc.Height -= 1
            Using pen As New System.Drawing.Pen(cell.BorderValue.LineColor)
                e.Graphics.DrawRectangle(pen, rc)
                If TypeOf cell.BorderValue Is DoubleLineBorder Then
                    rc.Inflate(-2, -2)
                    e.Graphics.DrawRectangle(pen, rc)
                End If
            End Using
            e.Handled = True
        End Sub

        ' ---- what the user does ----

        Private Sub _grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles _grid.CellBeginEdit
            Dim s = ActiveSheet
            If Not Valid(e.RowIndex, e.ColumnIndex) OrElse (s.Protect AndAlso s.IsLocked(e.RowIndex, e.ColumnIndex)) Then e.Cancel = True : Return
            Dim tt = TryCast(s.EffectiveCellType(e.RowIndex, e.ColumnIndex), TextCellType)
            If tt IsNot Nothing AndAlso (tt.ReadOnly OrElse tt.Static) Then e.Cancel = True : Return
            If TypeOf s.EffectiveCellType(e.RowIndex, e.ColumnIndex) Is ButtonCellType Then e.Cancel = True : Return
            _pushedRow = -1
            s.SetActiveFromGrid(e.RowIndex, e.ColumnIndex)
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        Private Sub _grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles _grid.CellValuePushed
            If Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            Dim s = ActiveSheet
            Dim ct = s.EffectiveCellType(e.RowIndex, e.ColumnIndex)
            Dim v As Object = If(e.Value Is Nothing, String.Empty, CStr(e.Value))
            If TypeOf ct Is MaskCellType Then
                v = DirectCast(ct, MaskCellType).Apply(CStr(v))
            ElseIf TypeOf ct Is ComboBoxCellType Then
                Dim cb = DirectCast(ct, ComboBoxCellType)
                Dim i = Array.IndexOf(cb.Items, CStr(v))
                If cb.ItemData IsNot Nothing AndAlso cb.EditorValue = EditorValue.ItemData AndAlso i >= 0 AndAlso i < cb.ItemData.Length Then v = cb.ItemData(i)
            ElseIf TypeOf ct Is NumberCellType Then
                If IsNumeric(v) Then v = CDec(v)
            End If
            Dim cell = s.GetCell(e.RowIndex, e.ColumnIndex)
            If Object.Equals(cell.Value, v) OrElse (cell.Value Is Nothing AndAlso CStr(v) = String.Empty) Then Return
            cell.Value = v
            _pushedRow = e.RowIndex : _pushedColumn = e.ColumnIndex
        End Sub

        Private Sub _grid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles _grid.CurrentCellDirtyStateChanged
            If _grid.IsCurrentCellDirty AndAlso TypeOf _grid.CurrentCell Is DataGridViewComboBoxCell Then
                _grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Dim r = _grid.CurrentCell.RowIndex, c = _grid.CurrentCell.ColumnIndex
                If _pushedRow = r AndAlso _pushedColumn = c Then RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(r, c))
            End If
        End Sub

        Private Sub _grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellEndEdit
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            If _pushedRow = e.RowIndex AndAlso _pushedColumn = e.ColumnIndex Then
                _pushedRow = -1
                RaiseEvent Change(Me, New ChangeEventArgs(e.RowIndex, e.ColumnIndex))
            End If
        End Sub

        Private Sub _grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles _grid.DataError
            e.ThrowException = False
        End Sub

        Private Sub _grid_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellLeave
            EndCheckEdit()
        End Sub

        Private Sub _grid_Leave(sender As Object, e As EventArgs) Handles _grid.Leave
            EndCheckEdit()
        End Sub

        Private Sub _grid_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellEnter
            If _syncing OrElse Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            If Valid(_lastRow, _lastColumn) AndAlso (_lastRow <> e.RowIndex OrElse _lastColumn <> e.ColumnIndex) Then
                RaiseEvent LeaveCell(Me, New LeaveCellEventArgs(_lastRow, _lastColumn, e.RowIndex, e.ColumnIndex))
            End If
            _lastRow = e.RowIndex : _lastColumn = e.ColumnIndex
            ActiveSheet.SetActiveFromGrid(e.RowIndex, e.ColumnIndex)
        End Sub

        Private Sub _grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellClick
            If Not Valid(e.RowIndex, e.ColumnIndex) Then Return
            Dim s = ActiveSheet
            s.SetActiveFromGrid(e.RowIndex, e.ColumnIndex)
            Dim ct = s.EffectiveCellType(e.RowIndex, e.ColumnIndex)
            If TypeOf ct Is CheckBoxCellType Then
                If _grid.ReadOnly OrElse (s.Protect AndAlso s.IsLocked(e.RowIndex, e.ColumnIndex)) Then Return
                ToggleCheck(e.RowIndex, e.ColumnIndex)
                RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(e.RowIndex, e.ColumnIndex))
            ElseIf TypeOf ct Is ButtonCellType Then
                RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(e.RowIndex, e.ColumnIndex))
            End If
        End Sub

        ''' <summary>A check-box cell goes into edit mode with a live FpCheckBox, then flips.</summary>
        Private Sub ToggleCheck(r As Integer, c As Integer)
            If _checkEditor IsNot Nothing AndAlso (_checkRow <> r OrElse _checkColumn <> c) Then EndCheckEdit()
            Dim cell = ActiveSheet.GetCell(r, c)
            Dim now = cell.Value IsNot Nothing AndAlso Not TypeOf cell.Value Is DBNull AndAlso CStr(cell.Value) <> String.Empty AndAlso CBool(cell.Value)
            If _checkEditor Is Nothing Then
                _checkEditor = New FpCheckBox With {.CheckState = If(now, CheckState.Checked, CheckState.Unchecked)}
                _checkRow = r : _checkColumn = c
                RaiseEvent EditModeOn(Me, EventArgs.Empty)
            End If
            cell.Value = Not now
            _checkEditor.CheckState = If(now, CheckState.Unchecked, CheckState.Checked)
        End Sub

        Private Sub EndCheckEdit()
            If _checkEditor Is Nothing Then Return
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            _checkEditor = Nothing
            _checkRow = -1 : _checkColumn = -1
        End Sub

        Private Sub _grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellDoubleClick
            If e.RowIndex >= 0 AndAlso Valid(e.RowIndex, Math.Max(0, e.ColumnIndex)) Then ActiveSheet.SetActiveFromGrid(e.RowIndex, Math.Max(0, e.ColumnIndex))
            RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(e.RowIndex, e.ColumnIndex, e.RowIndex < 0))
        End Sub

        Private Sub _grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _grid.ColumnHeaderMouseClick
            Dim s = ActiveSheet
            If s Is Nothing OrElse e.ColumnIndex < 0 OrElse Not s.Columns(e.ColumnIndex).AllowAutoSort Then Return
            _sortAscending = Not _sortAscending
            s.SortRows(0, s.RowCount, New SortInfo() {New SortInfo(e.ColumnIndex, _sortAscending)})
            s.Columns(e.ColumnIndex).SortIndicator = If(_sortAscending, Model.SortIndicator.Ascending, Model.SortIndicator.Descending)
        End Sub

        Private Sub _grid_KeyDown(sender As Object, e As KeyEventArgs) Handles _grid.KeyDown
            OnKeyDown(e)
        End Sub

        ' ---- scrolling ----

        Public Sub ShowCell(row As Integer, col As Integer, row2 As Integer, col2 As Integer, v As VerticalPosition, h As HorizontalPosition)
            ' Unlike FarPoint Spread, which places the cell in view by the vertical and horizontal
            ' positions given, this stub ignores v, h, row2 and col2, and only scrolls so that row
            ' and col become the first displayed row and column.
            Sync()
            If row >= 0 AndAlso row < _grid.RowCount Then _grid.FirstDisplayedScrollingRowIndex = row
            If col >= 0 AndAlso col < _grid.ColumnCount AndAlso _grid.Columns(col).Visible Then _grid.FirstDisplayedScrollingColumnIndex = col
        End Sub

        Public Sub ShowActiveCell(v As VerticalPosition, h As HorizontalPosition)
            Dim s = ActiveSheet
            If s IsNot Nothing Then ShowCell(s.ActiveRowIndex, s.ActiveColumnIndex, s.ActiveRowIndex, s.ActiveColumnIndex, v, h)
        End Sub

        ''' <summary>
        ''' The body is empty, so a call changes nothing in this stub, whereas FarPoint Spread
        ''' scrolls the given viewport so that the column becomes its leftmost one.
        ''' </summary>
        Public Sub SetViewportLeftColumn(rowPane As Integer, colPane As Integer, column As Integer)
        End Sub

        ' ---- printing and export (see Printing.vb) ----

        Friend Sub OnPrintMessageBox(beginPrinting As Boolean)
            RaiseEvent PrintMessageBox(Me, New PrintMessageBoxEventArgs(beginPrinting))
        End Sub

    End Class

End Namespace
