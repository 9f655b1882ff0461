' Stands in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid.C1FlexGrid): a WinForms grid that
' draws its cells and edits the current cell with a child TextBox (ComboBox for ComboList
' columns). Only the members, events and behaviour that KokuA3System's grid forms use.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Friend _rows As New List(Of Global.C1.Win.C1FlexGrid.Row)
        Friend _cols As New List(Of Column)
        Friend _fixedRows As Integer = 1
        Friend _fixedCols As Integer = 1
        Private ReadOnly _rowColl As RowCollection
        Private ReadOnly _colColl As ColumnCollection
        Private ReadOnly _styles As New CellStyleCollection()
        Private _row As Integer = -1, _col As Integer = -1, _rowSel As Integer = -1
        Private _moveVer As Integer
        Private _pending As New Point(-2, -2)   ' target (col, row) while BeforeRowColChange runs
        Private _allowAddNew As Boolean
        Private _redraw As Boolean = True
        Private _sortCol As Integer = -1, _sortOrder As SortFlags
        Private _vOff As Integer, _scrollX As Integer, _cap As Integer = 1
        Private _vOn As Boolean, _hOn As Boolean, _sync As Boolean
        Private ReadOnly _vsb As New VScrollBar()
        Private ReadOnly _hsb As New HScrollBar()
        Private ReadOnly _tb As New TextBox()
        Private ReadOnly _cb As New ComboBox()
        Private _editing As Boolean, _editor As Control, _editRow As Integer, _editCol As Integer
        Private _colInfo As String = "", _styleInfo As String = ""
        Private Const BtnW As Integer = 16

        ''' <summary>
        ''' Only these five events exist in this stub. There is no BeforeEdit, StartEdit or
        ''' ValidateEdit, so a committed edit goes straight from the editor to AfterEdit, whereas
        ''' C1FlexGrid raises those events around an edit.
        ''' </summary>
        Public Event AfterEdit(sender As Object, e As RowColEventArgs)
        Public Event BeforeRowColChange(sender As Object, e As RangeEventArgs)
        Public Event RowColChange(sender As Object, e As EventArgs)
        Public Event BeforeSort(sender As Object, e As SortColEventArgs)
        Public Event CellButtonClick(sender As Object, e As RowColEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _rowColl = New RowCollection(Me)
            _colColl = New ColumnCollection(Me)
            BackColor = SystemColors.Window
            _tb.Visible = False
            _tb.AutoSize = False
            _tb.BorderStyle = BorderStyle.None
            _cb.Visible = False
            _cb.DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler _tb.KeyDown, AddressOf Editor_KeyDown
            AddHandler _cb.KeyDown, AddressOf Editor_KeyDown
            AddHandler _tb.Leave, AddressOf Editor_Leave
            AddHandler _cb.Leave, AddressOf Editor_Leave
            AddHandler _cb.SelectionChangeCommitted, AddressOf Editor_Leave
            AddHandler _vsb.ValueChanged, AddressOf Scrolled
            AddHandler _hsb.ValueChanged, AddressOf Scrolled
            _vsb.Visible = False
            _hsb.Visible = False
            Controls.AddRange(New Control() {_vsb, _hsb, _tb, _cb})
            SetColCount(10)
            SetRowCount(50)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Properties"
        ' Designer text "count,fixed,...": only the column count and fixed columns are used.
        Public Property ColumnInfo As String
            Get
                Return _colInfo
            End Get
            Set(value As String)
                _colInfo = value
                Dim p() As String = If(value, "").Split(","c)
                If p.Length >= 2 AndAlso IsNumeric(p(0)) AndAlso IsNumeric(p(1)) Then
                    _fixedCols = CInt(p(1))
                    SetColCount(CInt(p(0)))
                End If
            End Set
        End Property

        ' Designer style text; the grid draws with its Font and system colours instead.
        Public Property StyleInfo As String
            Get
                Return _styleInfo
            End Get
            Set(value As String)
                _styleInfo = value
            End Set
        End Property

        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rowColl
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _colColl
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return _rows(row).Vals(col)
            End Get
            Set(value As Object)
                _rows(row).Vals(col) = Coerce(value, row, col)
                If _redraw Then Invalidate()
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                SetCursor(value, If(_pending.X > -2, _pending.X, _col))
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                SetCursor(If(_pending.Y > -2, _pending.Y, _row), value)
            End Set
        End Property

        Public ReadOnly Property RowSel As Integer
            Get
                Return _rowSel
            End Get
        End Property

        ' True adds the new-row template as the last row; False removes it.
        Public Property AllowAddNew As Boolean
            Get
                Return _allowAddNew
            End Get
            Set(value As Boolean)
                If value = _allowAddNew Then Return
                If _editing Then FinishEdit(False)
                _allowAddNew = value
                If value Then
                    _rows.Add(New Global.C1.Win.C1FlexGrid.Row(_cols.Count))
                ElseIf _rows.Count > 0 Then
                    _rows.RemoveAt(_rows.Count - 1)
                End If
                Changed()
            End Set
        End Property

        Public Property Redraw As Boolean
            Get
                Return _redraw
            End Get
            Set(value As Boolean)
                _redraw = value
                If value Then Relayout()
            End Set
        End Property

        Public Property AllowEditing As Boolean = True
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        ''' <summary>
        ''' AllowResizing, AllowMerging, AutoResize, AutoSearch and ScrollOptions are only stored.
        ''' Nothing in this stub reads them, so there is no mouse resizing, no cell merging and no
        ''' search as the user types, unlike C1FlexGrid, which acts on these settings.
        ''' </summary>
        Public Property AllowResizing As AllowResizingEnum
        Public Property AllowMerging As AllowMergingEnum
        Public Property AutoResize As Boolean
        Public Property AutoSearch As AutoSearchEnum
        Public Property FocusRect As FocusRectEnum
        Public Property ScrollOptions As ScrollFlags
        Public Property ShowButtons As ShowButtonsEnum
        ' Enter never moves the cursor here (the forms set None and move it in KeyPress).
        Public Property KeyActionEnter As KeyActionEnum

        Public Property ExtendLastCol As Boolean
            Get
                Return _extend
            End Get
            Set(value As Boolean)
                _extend = value
                Relayout()
            End Set
        End Property
        Private _extend As Boolean
#End Region

#Region "Rows, columns and cells"
        Friend Sub SetRowCount(n As Integer)
            If _editing Then FinishEdit(False)
            n = Math.Max(0, n)
            If _allowAddNew AndAlso _rows.Count > 0 Then _rows.RemoveAt(_rows.Count - 1)
            If _rows.Count > n Then _rows.RemoveRange(n, _rows.Count - n)
            While _rows.Count < n
                _rows.Add(New Global.C1.Win.C1FlexGrid.Row(_cols.Count))
            End While
            If _allowAddNew Then _rows.Add(New Global.C1.Win.C1FlexGrid.Row(_cols.Count))
            Changed()
        End Sub

        Friend Sub SetColCount(n As Integer)
            If _editing Then FinishEdit(False)
            n = Math.Max(0, n)
            If _cols.Count > n Then _cols.RemoveRange(n, _cols.Count - n)
            While _cols.Count < n
                _cols.Add(New Column(Me))
            End While
            For Each r As Global.C1.Win.C1FlexGrid.Row In _rows
                r.Fit(n)
            Next
            Changed()
        End Sub

        ' Index after the last data row (the template row, when AllowAddNew is on).
        Private ReadOnly Property DataEnd As Integer
            Get
                Return _rows.Count - If(_allowAddNew AndAlso _rows.Count > 0, 1, 0)
            End Get
        End Property

        ' Typed columns convert what is stored; "" and DBNull become Nothing; fixed rows keep the
        ' value as given; a value that does not convert is kept as it is and sets failed.
        Private Function Coerce(v As Object, row As Integer, col As Integer, Optional ByRef failed As Boolean = False) As Object
            If TypeOf v Is DBNull Then Return Nothing
            Dim t As Type = _cols(col).DataType
            If v Is Nothing OrElse t Is Nothing OrElse row < _fixedRows Then Return v
            If TypeOf v Is String AndAlso CStr(v).Trim() = "" Then Return Nothing
            If t.IsInstanceOfType(v) Then Return v
            Try
                Return Convert.ChangeType(v, t, CultureInfo.CurrentCulture)
            Catch ex As Exception
                failed = True
                Return v
            End Try
        End Function

        ' Appends a row, filling columns 0, 1, ... from the tab-separated pieces (extra ones ignored).
        Public Sub AddItem(item As String)
            AddItem(item, DataEnd)
        End Sub

        ' Inserts a row at index (kept above the template row).
        Public Sub AddItem(item As String, index As Integer)
            If _editing Then FinishEdit(False)
            index = Math.Max(0, Math.Min(index, DataEnd))
            Dim r As New Global.C1.Win.C1FlexGrid.Row(_cols.Count)
            _rows.Insert(index, r)
            Dim parts() As String = If(item, "").Split(ControlChars.Tab)
            For c As Integer = 0 To Math.Min(parts.Length, _cols.Count) - 1
                If parts(c) <> "" Then r.Vals(c) = Coerce(parts(c), index, c)
            Next
            Changed()
        End Sub

        Public Sub RemoveItem(index As Integer)
            If index < 0 OrElse index >= DataEnd Then Return
            If _editing Then FinishEdit(False)
            _rows.RemoveAt(index)
            Changed()
        End Sub

        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col)
        End Function

        ' Sets the column width to fit its widest text.
        Public Sub AutoSizeCol(col As Integer)
            Dim w As Integer = 0
            For r As Integer = 0 To _rows.Count - 1
                Dim t As String = CellText(r, col)
                If t <> "" Then w = Math.Max(w, TextRenderer.MeasureText(t, Font).Width)
            Next
            _cols(col).Width = Math.Max(w, 12) + 8
        End Sub

        Private Function CellText(r As Integer, c As Integer) As String
            Dim v As Object = _rows(r).Vals(c)
            If v Is Nothing Then Return ""
            Dim f As String = _cols(c).Format
            If r >= _fixedRows AndAlso f <> "" AndAlso TypeOf v Is IFormattable Then
                Return DirectCast(v, IFormattable).ToString(f, CultureInfo.CurrentCulture)
            End If
            Return CStr(v)
        End Function

        Friend Sub Changed()
            UpdateScroll()
            Dim n As Integer = _rows.Count, m As Integer = _cols.Count
            Dim r As Integer = If(n <= _fixedRows, -1, Math.Min(Math.Max(_row, _fixedRows), n - 1))
            Dim c As Integer = If(m <= _fixedCols, Math.Min(_col, m - 1), Math.Min(Math.Max(_col, _fixedCols), m - 1))
            If r <> _row OrElse c <> _col Then SetCursor(r, c)
            _rowSel = Math.Min(_rowSel, n - 1)
            If _redraw Then Invalidate()
        End Sub

        Friend Sub Relayout()
            UpdateScroll()
            If _redraw Then Invalidate()
        End Sub
#End Region

#Region "Cursor, sorting, editing"
        ' Moves the current cell: BeforeRowColChange (a move made inside it wins), then
        ' RowColChange. Out-of-range values are clamped.
        Private Sub SetCursor(r As Integer, c As Integer)
            _moveVer += 1
            If _editing Then
                FinishEdit(False)
                If _editing Then Return
            End If
            r = Math.Max(-1, Math.Min(r, _rows.Count - 1))
            c = Math.Max(-1, Math.Min(c, _cols.Count - 1))
            If r = _row AndAlso c = _col Then
                _rowSel = r
                Return
            End If
            _moveVer += 1
            Dim ver As Integer = _moveVer, pend As Point = _pending
            _pending = New Point(c, r)
            RaiseEvent BeforeRowColChange(Me, New RangeEventArgs(New CellRange(Me, r, c)))
            _pending = pend
            If ver <> _moveVer Then Return
            _row = r
            _col = c
            _rowSel = r
            EnsureVisible(r, c)
            If _redraw Then Invalidate()
            RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        Public Overloads Sub [Select](row As Integer, col As Integer)
            SetCursor(row, col)
        End Sub

        ' Sorts the data rows (the template row stays last) with a stable merge sort that
        ' tolerates inconsistent comparers. Raises no BeforeSort.
        Public Sub Sort(comparer As IComparer)
            If _editing Then FinishEdit(False)
            Dim lo As Integer = Math.Min(_fixedRows, _rows.Count)
            Dim part() As Global.C1.Win.C1FlexGrid.Row = _rows.GetRange(lo, Math.Max(0, DataEnd - lo)).ToArray()
            MergeSort(part, comparer)
            For i As Integer = 0 To part.Length - 1
                _rows(lo + i) = part(i)
            Next
            If _redraw Then Invalidate()
        End Sub

        Private Shared Sub MergeSort(a() As Global.C1.Win.C1FlexGrid.Row, cmp As IComparer)
            If a.Length < 2 Then Return
            Dim m As Integer = a.Length \ 2
            Dim l(m - 1) As Global.C1.Win.C1FlexGrid.Row, h(a.Length - m - 1) As Global.C1.Win.C1FlexGrid.Row
            Array.Copy(a, 0, l, 0, m)
            Array.Copy(a, m, h, 0, h.Length)
            MergeSort(l, cmp)
            MergeSort(h, cmp)
            Dim i As Integer = 0, j As Integer = 0
            For k As Integer = 0 To a.Length - 1
                If j >= h.Length OrElse (i < l.Length AndAlso cmp.Compare(l(i), h(j)) <= 0) Then
                    a(k) = l(i) : i += 1
                Else
                    a(k) = h(j) : j += 1
                End If
            Next
        End Sub

        ' Sort glyph on a header cell.
        Public Sub ShowSortAt(order As SortFlags, col As Integer)
            _sortOrder = order
            _sortCol = col
            If _redraw Then Invalidate()
        End Sub

        ' A header click: BeforeSort, then the grid's own sort unless a handler cancels it.
        Private Sub HeaderSort(c As Integer)
            Dim order As SortFlags = If(c = _sortCol AndAlso _sortOrder = SortFlags.Ascending, SortFlags.Descending, SortFlags.Ascending)
            Dim e As New SortColEventArgs(c, order)
            RaiseEvent BeforeSort(Me, e)
            If e.Cancel Then Return
            Sort(New ColComparer With {.Col = c, .Desc = (order = SortFlags.Descending)})
            ShowSortAt(order, c)
        End Sub

        Private Class ColComparer
            Implements IComparer
            Public Col As Integer, Desc As Boolean

            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
                Dim a As Object = DirectCast(x, Global.C1.Win.C1FlexGrid.Row).Vals(Col)
                Dim b As Object = DirectCast(y, Global.C1.Win.C1FlexGrid.Row).Vals(Col)
                Dim res As Integer
                If a Is Nothing OrElse b Is Nothing Then
                    res = If(a Is Nothing, If(b Is Nothing, 0, -1), 1)
                ElseIf IsNumeric(a) AndAlso IsNumeric(b) Then
                    res = CDbl(a).CompareTo(CDbl(b))
                Else
                    res = String.Compare(CStr(a), CStr(b), StringComparison.CurrentCulture)
                End If
                Return If(Desc, -res, res)
            End Function
        End Class

        ' Opens the editor on the current cell when AllowEditing allows it.
        Public Sub StartEditing()
            BeginEdit(Nothing)
        End Sub

        Private Function ComboItems(c As Integer) As Object()
            Dim s As String = _cols(c).ComboList
            ' Only a trailing "|" is stripped. A list that starts with "|" still opens as a
            ' DropDownList whose first item is empty, whereas in C1FlexGrid a leading pipe makes
            ' the list editable.
            If s = "" OrElse s = "..." Then Return Nothing
            If s.EndsWith("|") Then s = s.Substring(0, s.Length - 1)
            Return s.Split("|"c)
        End Function

        Private Sub BeginEdit(initial As String, Optional drop As Boolean = False)
            Dim r As Integer = _row, c As Integer = _col
            If _editing OrElse Not AllowEditing OrElse r < _fixedRows OrElse r >= _rows.Count OrElse
               c < _fixedCols OrElse c >= _cols.Count OrElse Not _cols(c).Visible Then Return
            EnsureVisible(r, c)
            Dim cur As String = If(_rows(r).Vals(c) Is Nothing, "", CStr(_rows(r).Vals(c)))
            Dim items() As Object = ComboItems(c)
            _editing = True
            _editRow = r
            _editCol = c
            If items IsNot Nothing Then
                _cb.Items.Clear()
                _cb.Items.AddRange(items)
                _cb.SelectedIndex = _cb.FindStringExact(cur)
                If initial IsNot Nothing AndAlso _cb.FindString(initial) >= 0 Then _cb.SelectedIndex = _cb.FindString(initial)
                _editor = _cb
            Else
                _tb.Text = If(initial, cur)
                If initial Is Nothing Then _tb.SelectAll() Else _tb.SelectionStart = _tb.Text.Length
                _editor = _tb
            End If
            _editor.Bounds = CellRect(r, c)
            _editor.Visible = True
            _editor.BringToFront()
            _editor.Focus()
            If drop Then _cb.DroppedDown = True
        End Sub

        ' Commits (value converted to the column type, template row becomes a data row, then
        ' AfterEdit) or cancels the edit.
        Private Sub FinishEdit(cancel As Boolean)
            If Not _editing Then Return
            _editing = False
            Dim ed As Control = _editor, txt As String = ed.Text, r As Integer = _editRow, c As Integer = _editCol
            Dim hadFocus As Boolean = ed.Focused
            ed.Visible = False
            If hadFocus AndAlso CanFocus Then Focus()
            If _redraw Then Invalidate()
            If cancel OrElse r >= _rows.Count OrElse c >= _cols.Count Then Return
            ' A text that does not convert to the column's type is not stored: the cell keeps its value.
            Dim failed As Boolean, v As Object = Coerce(txt, r, c, failed)
            If failed Then Return
            If _allowAddNew AndAlso r = _rows.Count - 1 Then
                If txt = "" Then Return
                _rows.Add(New Global.C1.Win.C1FlexGrid.Row(_cols.Count))
                UpdateScroll()
            End If
            Item(r, c) = v
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                e.Handled = True
                e.SuppressKeyPress = True
                FinishEdit(e.KeyCode = Keys.Escape)
            End If
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If Not Disposing AndAlso Not IsDisposed Then FinishEdit(False)
        End Sub
#End Region

#Region "Layout and drawing"
        Private ReadOnly Property RH As Integer
            Get
                Return _rowColl.DefaultSize
            End Get
        End Property

        Private ReadOnly Property DataW As Integer
            Get
                Return ClientSize.Width - If(_vOn, _vsb.Width, 0)
            End Get
        End Property

        ' Visible columns as {index, x, width}; fixed ones are not scrolled.
        Private Function VisCols() As List(Of Integer())
            Dim L As New List(Of Integer()), x As Integer = 0, scrolled As Boolean = False
            For c As Integer = 0 To _cols.Count - 1
                If Not _cols(c).Visible Then Continue For
                If c >= _fixedCols AndAlso Not scrolled Then
                    x -= _scrollX
                    scrolled = True
                End If
                L.Add(New Integer() {c, x, _cols(c).Width})
                x += _cols(c).Width
            Next
            If _extend AndAlso L.Count > 0 AndAlso x < DataW Then L(L.Count - 1)(2) += DataW - x
            Return L
        End Function

        ' Rows in view as {index, y}: the fixed rows, then from the first scrolled row.
        Private Function VisRows() As List(Of Integer())
            Dim L As New List(Of Integer()), y As Integer = 0
            Dim fr As Integer = Math.Min(_fixedRows, _rows.Count)
            For r As Integer = 0 To fr - 1
                L.Add(New Integer() {r, y})
                y += RH
            Next
            For r As Integer = fr + _vOff To _rows.Count - 1
                If y >= ClientSize.Height Then Exit For
                L.Add(New Integer() {r, y})
                y += RH
            Next
            Return L
        End Function

        Private Function CellRect(r As Integer, c As Integer) As Rectangle
            For Each rr As Integer() In VisRows()
                If rr(0) <> r Then Continue For
                For Each cc As Integer() In VisCols()
                    If cc(0) = c Then Return New Rectangle(cc(1), rr(1), cc(2), RH)
                Next
            Next
            Return Rectangle.Empty
        End Function

        Private Function HitTest(x As Integer, y As Integer, ByRef r As Integer, ByRef c As Integer) As Boolean
            r = -1
            c = -1
            If x >= DataW OrElse (_hOn AndAlso y >= ClientSize.Height - _hsb.Height) Then Return False
            For Each rr As Integer() In VisRows()
                If y >= rr(1) AndAlso y < rr(1) + RH Then r = rr(0)
            Next
            For Each cc As Integer() In VisCols()
                If x >= cc(1) AndAlso x < cc(1) + cc(2) AndAlso (c < 0 OrElse cc(0) < _fixedCols) Then c = cc(0)
            Next
            Return r >= 0 AndAlso c >= 0
        End Function

        Private Function HasButton(r As Integer, c As Integer) As Boolean
            Return r >= _fixedRows AndAlso _cols(c).ComboList <> "" AndAlso
                   (ShowButtons = ShowButtonsEnum.Always OrElse (r = _row AndAlso c = _col))
        End Function

        Private Shared Function BtnRect(rc As Rectangle) As Rectangle
            Dim w As Integer = Math.Min(BtnW, rc.Width)
            Return New Rectangle(rc.Right - w, rc.Y, w, rc.Height)
        End Function

        Private Sub UpdateScroll()
            Dim fr As Integer = Math.Min(_fixedRows, _rows.Count), totalW As Integer = 0, fixedW As Integer = 0
            For c As Integer = 0 To _cols.Count - 1
                If Not _cols(c).Visible Then Continue For
                totalW += _cols(c).Width
                If c < _fixedCols Then fixedW += _cols(c).Width
            Next
            Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height, n As Integer = _rows.Count - fr
            _hOn = totalW > w AndAlso totalW > fixedW
            _cap = Math.Max(1, (h - If(_hOn, _hsb.Height, 0)) \ RH - fr)
            _vOn = n > _cap
            If _vOn AndAlso Not _hOn AndAlso totalW > w - _vsb.Width AndAlso totalW > fixedW Then
                _hOn = True
                _cap = Math.Max(1, (h - _hsb.Height) \ RH - fr)
            End If
            _vOff = If(_vOn, Math.Max(0, Math.Min(_vOff, n - _cap)), 0)
            _scrollX = If(_hOn, Math.Max(0, Math.Min(_scrollX, totalW - DataW)), 0)
            _sync = True
            _vsb.SetBounds(w - _vsb.Width, 0, _vsb.Width, h - If(_hOn, _hsb.Height, 0))
            _hsb.SetBounds(0, h - _hsb.Height, DataW, _hsb.Height)
            If _vOn Then
                _vsb.Maximum = n - 1
                _vsb.LargeChange = _cap
                _vsb.Value = Math.Min(_vOff, _vsb.Maximum)
            End If
            If _hOn Then
                _hsb.Maximum = totalW - fixedW - 1
                _hsb.LargeChange = Math.Max(1, DataW - fixedW)
                _hsb.Value = Math.Min(_scrollX, _hsb.Maximum)
            End If
            _vsb.Visible = _vOn
            _hsb.Visible = _hOn
            _sync = False
        End Sub

        Private Sub EnsureVisible(r As Integer, c As Integer)
            Dim fr As Integer = Math.Min(_fixedRows, _rows.Count)
            If r >= fr Then
                If r - fr < _vOff Then
                    _vOff = r - fr
                ElseIf r - fr >= _vOff + _cap Then
                    _vOff = r - fr - _cap + 1
                End If
            End If
            If c >= _fixedCols AndAlso c < _cols.Count Then
                Dim x As Integer = 0, fw As Integer = 0
                For i As Integer = 0 To c - 1
                    If Not _cols(i).Visible Then Continue For
                    x += _cols(i).Width
                    If i < _fixedCols Then fw += _cols(i).Width
                Next
                If x - fw < _scrollX Then
                    _scrollX = x - fw
                ElseIf x + _cols(c).Width - _scrollX > DataW Then
                    _scrollX = x + _cols(c).Width - DataW
                End If
            End If
            UpdateScroll()
        End Sub

        Private Sub Scrolled(sender As Object, e As EventArgs)
            If _sync Then Return
            If _editing Then FinishEdit(False)
            _vOff = If(_vOn, _vsb.Value, 0)
            _scrollX = If(_hOn, _hsb.Value, 0)
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            UpdateScroll()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not _redraw Then Return
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.AppWorkspace)
            Dim cols As List(Of Integer()) = VisCols(), rows As List(Of Integer()) = VisRows()
            For pass As Integer = 0 To 1
                For Each rr As Integer() In rows
                    For Each cc As Integer() In cols
                        Dim fx As Boolean = rr(0) < _fixedRows OrElse cc(0) < _fixedCols
                        If fx = (pass = 1) Then DrawCell(g, rr(0), cc(0), New Rectangle(cc(1), rr(1), cc(2), RH), fx)
                    Next
                Next
            Next
        End Sub

        Private Sub DrawCell(g As Graphics, r As Integer, c As Integer, rc As Rectangle, fx As Boolean)
            Dim cur As Boolean = r = _row AndAlso c = _col
            Dim sel As Boolean = Not fx AndAlso Not cur AndAlso c = _col AndAlso _rowSel <> _row AndAlso
                                 r >= Math.Min(_row, _rowSel) AndAlso r <= Math.Max(_row, _rowSel)
            Dim back As Color = If(fx, SystemColors.Control, If(sel, SystemColors.Highlight, SystemColors.Window))
            Dim st As CellStyle = _rows(r).Sty(c)
            Dim fore As Color = If(sel, SystemColors.HighlightText, If(st IsNot Nothing AndAlso Not st.ForeColor.IsEmpty, st.ForeColor, ForeColor))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            Using p As New Pen(If(fx, SystemColors.ControlDark, Color.Silver))
                g.DrawLine(p, rc.Right - 1, rc.Y, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.X, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            Dim trc As New Rectangle(rc.X + 2, rc.Y, rc.Width - 4, rc.Height)
            If Not fx AndAlso HasButton(r, c) Then
                Dim br As Rectangle = BtnRect(rc)
                ControlPaint.DrawButton(g, br, ButtonState.Normal)
                If _cols(c).ComboList = "..." Then
                    For i As Integer = -1 To 1
                        g.FillRectangle(SystemBrushes.ControlText, br.X + br.Width \ 2 + i * 4 - 1, br.Bottom - 6, 2, 2)
                    Next
                Else
                    Arrow(g, br.X + br.Width \ 2 - 3, br.Y + br.Height \ 2, True)
                End If
                trc.Width -= br.Width
            End If
            If fx AndAlso c = _sortCol AndAlso r = _fixedRows - 1 Then
                Arrow(g, rc.Right - 10, rc.Y + rc.Height \ 2, _sortOrder = SortFlags.Descending)
                trc.Width -= 10
            End If
            Dim v As Object = _rows(r).Vals(c)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix
            If fx AndAlso _cols(c).TextAlignFixed = TextAlignEnum.CenterCenter Then
                flags = flags Or TextFormatFlags.HorizontalCenter
            ElseIf Not fx AndAlso v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then
                flags = flags Or TextFormatFlags.Right
            End If
            TextRenderer.DrawText(g, CellText(r, c), Font, trc, fore, flags)
            If cur AndAlso Not fx Then
                ' Any FocusRect other than Heavy draws a one-pixel frame here, including None,
                ' whereas C1FlexGrid draws no focus rectangle when FocusRect is None.
                Using p As New Pen(ForeColor, If(FocusRect = FocusRectEnum.Heavy, 2, 1))
                    g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3)
                End Using
            End If
        End Sub
        Private Shared Sub Arrow(g As Graphics, x As Integer, y As Integer, down As Boolean)
            Dim d As Integer = If(down, 2, -2)
            g.FillPolygon(SystemBrushes.ControlText, New Point() {New Point(x, y - d), New Point(x + 6, y - d), New Point(x + 3, y + d)})
        End Sub
#End Region

#Region "Mouse and keyboard"
        ' A click selects a cell; on a header cell it sorts; on a cell button it raises
        ' CellButtonClick ("..." lists) or drops the list down.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If _editing Then
                FinishEdit(False)
                If _editing Then Return
            End If
            If CanFocus Then Focus()
            Dim r, c As Integer
            If e.Button <> MouseButtons.Left OrElse Not HitTest(e.X, e.Y, r, c) Then Return
            ' AllowSorting is never checked, so a left click on any header row sorts even when it
            ' is None, whereas C1FlexGrid does not sort on a header click in that case.
            If r < _fixedRows Then
                HeaderSort(c)
                Return
            End If
            If c < _fixedCols Then c = Math.Max(_col, _fixedCols)
            ' RowSel is extended only by a Shift-click. Dragging with the button held selects
            ' nothing here, whereas C1FlexGrid extends the selection as the mouse is dragged.
            If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= _fixedRows Then
                _rowSel = r
                Invalidate()
                Return
            End If
            SetCursor(r, c)
            If _row = r AndAlso _col = c AndAlso HasButton(r, c) AndAlso BtnRect(CellRect(r, c)).Contains(e.Location) Then
                If _cols(c).ComboList = "..." Then
                    RaiseEvent CellButtonClick(Me, New RowColEventArgs(r, c))
                Else
                    BeginEdit(Nothing, True)
                End If
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If Not IsDisposed Then BeginEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not _vOn Then Return
            _vOff = Math.Max(0, _vOff - Math.Sign(e.Delta) * 3)
            UpdateScroll()
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If _editing AndAlso (keyData = Keys.Enter OrElse keyData = Keys.Escape) Then
                FinishEdit(keyData = Keys.Escape)
                Return True
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim c As Integer = _col
            ' Only the arrow keys and F2 are acted on, and any other key returns unhandled.
            ' PageUp, PageDown, Home and End leave the cursor where it is, whereas C1FlexGrid
            ' moves the cursor with them.
            Select Case e.KeyCode
                Case Keys.Up
                    SetCursor(Math.Max(_row - 1, _fixedRows), _col)
                Case Keys.Down
                    SetCursor(_row + 1, _col)
                Case Keys.Left, Keys.Right
                    Do
                        c += If(e.KeyCode = Keys.Left, -1, 1)
                    Loop While c >= _fixedCols AndAlso c < _cols.Count AndAlso Not _cols(c).Visible
                    If c >= _fixedCols AndAlso c < _cols.Count Then SetCursor(_row, c)
                Case Keys.F2
                    BeginEdit(Nothing)
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        ' KeyPress handlers run first; a printable key then starts editing with that character.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            e.Handled = True
            BeginEdit(e.KeyChar.ToString())
        End Sub
#End Region

    End Class

End Namespace
