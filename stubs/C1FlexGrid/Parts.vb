' Stands in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid): the row, column, style, range,
' event-argument and enum types that KokuA3System's grid forms use.
Namespace C1.Win.C1FlexGrid

    Public Class Row
        Friend Vals() As Object
        Friend Sty() As CellStyle

        Friend Sub New(cols As Integer)
            Fit(cols)
        End Sub

        Friend Sub Fit(cols As Integer)
            ReDim Preserve Vals(cols - 1)
            ReDim Preserve Sty(cols - 1)
        End Sub

        ''' <summary>
        ''' Only reads here; C1FlexGrid's Row indexer also sets the cell value.
        ''' </summary>
        Default Public ReadOnly Property Item(col As Integer) As Object
            Get
                Return Vals(col)
            End Get
        End Property
    End Class

    Public Class Column
        Private ReadOnly _g As C1FlexGrid
        Private _width As Integer = 80
        Private _visible As Boolean = True
        Private _combo As String = ""

        Friend Sub New(g As C1FlexGrid)
            _g = g
        End Sub

        ' Pixel width; AutoSizeCol sets it from the text.
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = Math.Max(0, value)
                _g.Relayout()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                _g.Relayout()
            End Set
        End Property

        ' "a|b|c|" gives a drop-down list; "..." gives a cell button (CellButtonClick).
        Public Property ComboList As String
            Get
                Return _combo
            End Get
            Set(value As String)
                _combo = If(value, "")
                _g.Invalidate()
            End Set
        End Property

        Public Property DataType As Type
        Public Property Format As String = ""
        Public Property TextAlignFixed As TextAlignEnum
        Public Property AllowMerging As Boolean
    End Class

    Public Class RowCollection
        Private ReadOnly _g As C1FlexGrid
        Private _size As Integer = 16

        Friend Sub New(g As C1FlexGrid)
            _g = g
        End Sub

        ' Includes the fixed rows and the AllowAddNew template row.
        Public Property Count As Integer
            Get
                Return _g._rows.Count
            End Get
            Set(value As Integer)
                _g.SetRowCount(value)
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return _g._fixedRows
            End Get
            Set(value As Integer)
                _g._fixedRows = Math.Max(0, value)
                _g.Changed()
            End Set
        End Property

        ' Row height in pixels.
        Public Property DefaultSize As Integer
            Get
                Return _size
            End Get
            Set(value As Integer)
                _size = Math.Max(4, value)
                _g.Relayout()
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly _g As C1FlexGrid

        Friend Sub New(g As C1FlexGrid)
            _g = g
        End Sub

        Public Property Count As Integer
            Get
                Return _g._cols.Count
            End Get
            Set(value As Integer)
                _g.SetColCount(value)
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return _g._fixedCols
            End Get
            Set(value As Integer)
                _g._fixedCols = Math.Max(0, value)
                _g.Changed()
            End Set
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return _g._cols(index)
            End Get
        End Property
    End Class

    Public Class CellStyle
        Public Property ForeColor As Color
    End Class

    Public Class CellStyleCollection
        Private ReadOnly _map As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        ' Nothing when no style of that name was added.
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                _map.TryGetValue(name, s)
                Return s
            End Get
        End Property

        ' Returns the existing style when the name is already there.
        Public Function Add(name As String) As CellStyle
            Dim s As CellStyle = Item(name)
            If s Is Nothing Then
                s = New CellStyle()
                _map(name) = s
            End If
            Return s
        End Function
    End Class

    Public Structure CellRange
        Friend g As C1FlexGrid
        Friend r1 As Integer
        Public c1 As Integer

        Friend Sub New(grid As C1FlexGrid, row As Integer, col As Integer)
            g = grid
            r1 = row
            c1 = col
        End Sub

        Public Property Style As CellStyle
            Get
                Return g._rows(r1).Sty(c1)
            End Get
            Set(value As CellStyle)
                g._rows(r1).Sty(c1) = value
                g.Invalidate()
            End Set
        End Property
    End Structure

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer

        Friend Sub New(r As Integer, c As Integer)
            Row = r
            Col = c
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewRange As CellRange

        Friend Sub New(range As CellRange)
            NewRange = range
        End Sub
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Order As SortFlags
        Public Property Cancel As Boolean

        Friend Sub New(c As Integer, o As SortFlags)
            Col = c
            Order = o
        End Sub
    End Class

    <Flags>
    Public Enum SortFlags
        Ascending = 1
        Descending = 2
    End Enum

    <Flags>
    Public Enum ScrollFlags
        ScrollByRowColumn = 1
        AlwaysVisible = 2
        DelayedScroll = 4
        ShowScrollTips = 8
    End Enum

    Public Enum AllowResizingEnum
        Columns = 1
    End Enum

    Public Enum AutoSearchEnum
        None = 0
    End Enum

    Public Enum AllowSortingEnum
        SingleColumn = 1
    End Enum

    Public Enum AllowMergingEnum
        None = 0
    End Enum

    Public Enum TextAlignEnum
        CenterCenter = 4
    End Enum

    Public Enum FocusRectEnum
        Heavy = 3
    End Enum

    Public Enum KeyActionEnum
        None = 0
    End Enum

    Public Enum ShowButtonsEnum
        Always = 2
    End Enum

End Namespace
