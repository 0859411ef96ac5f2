' Stand-in for the print-document table (namespace C1.C1Preview): RenderTable with cells that grow
' the table when addressed, rows and columns with heights, widths and styles, cell spans, and row
' groups repeated as headers on each page. Written from the program's calls only.

Namespace C1.C1Preview

    ''' <summary>One cell: its text, style and how many rows and columns it covers.</summary>
    Public Class TableCell
        Friend Sub New(ByVal parentStyle As Style)
            Style = New Style(parentStyle)
        End Sub

        Public Property Text As String = ""
        Public Property SpanRows As Integer = 1
        Public Property SpanCols As Integer = 1
        Public ReadOnly Property Style As Style
    End Class

    ''' <summary>A table row or column; both carry a style.</summary>
    Public MustInherit Class TableVector
        Friend Sub New(ByVal parentStyle As Style)
            Style = New Style(parentStyle)
        End Sub

        Public ReadOnly Property Style As Style
    End Class

    Public Class TableRow
        Inherits TableVector

        Friend Sub New(ByVal parentStyle As Style)
            MyBase.New(parentStyle)
        End Sub

        Public Property Height As Unit
    End Class

    Public Class TableCol
        Inherits TableVector

        Friend Sub New(ByVal parentStyle As Style)
            MyBase.New(parentStyle)
        End Sub

        Public Property Width As Unit
    End Class

    ''' <summary>The rows or the columns of a table. Addressing one past the end grows the table.</summary>
    Public MustInherit Class TableVectorCollection
        Friend ReadOnly _items As New List(Of TableVector)
        Private ReadOnly _style As Style

        Friend Sub New(ByVal tableStyle As Style)
            _style = tableStyle
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Friend Sub Grow(ByVal count As Integer)
            Do While _items.Count < count
                _items.Add(NewItem(_style))
            Loop
        End Sub

        Protected MustOverride Function NewItem(ByVal tableStyle As Style) As TableVector
    End Class

    Public Class TableRowCollection
        Inherits TableVectorCollection

        Friend Sub New(ByVal tableStyle As Style)
            MyBase.New(tableStyle)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TableRow
            Get
                Grow(index + 1)
                Return CType(_items(index), TableRow)
            End Get
        End Property

        Protected Overrides Function NewItem(ByVal tableStyle As Style) As TableVector
            Return New TableRow(tableStyle)
        End Function
    End Class

    Public Class TableColCollection
        Inherits TableVectorCollection

        Friend Sub New(ByVal tableStyle As Style)
            MyBase.New(tableStyle)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TableCol
            Get
                Grow(index + 1)
                Return CType(_items(index), TableCol)
            End Get
        End Property

        Protected Overrides Function NewItem(ByVal tableStyle As Style) As TableVector
            Return New TableCol(tableStyle)
        End Function
    End Class

    ''' <summary>A run of rows; with Header = Page it is repeated at the top of each page.</summary>
    Public Class TableVectorGroup
        Friend Sub New(ByVal start As Integer, ByVal count As Integer)
            Me.Start = start
            Me.Count = count
        End Sub

        Friend ReadOnly Property Start As Integer
        Friend ReadOnly Property Count As Integer
        Public Property Header As TableHeaderEnum
    End Class

    ''' <summary>A grid of text cells. Cells(r, c), Rows(r) and Cols(c) grow the table as needed.</summary>
    Public Class RenderTable
        Inherits RenderObject

        Private ReadOnly _cells As New Dictionary(Of Long, TableCell)
        Friend ReadOnly _rowGroups As New List(Of TableVectorGroup)

        Public Sub New()
            Rows = New TableRowCollection(Style)
            Cols = New TableColCollection(Style)
        End Sub

        ''' <summary>The document is not needed to build a table; the form is kept for the callers.</summary>
        Public Sub New(ByVal doc As C1PrintDocument)
            Me.New()
        End Sub

        Public ReadOnly Property Rows As TableRowCollection
        Public ReadOnly Property Cols As TableColCollection

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal col As Integer) As TableCell
            Get
                Rows.Grow(row + 1)
                Cols.Grow(col + 1)
                Dim key As Long = CLng(row) << 32 Or CLng(col)
                Dim cell As TableCell = Nothing
                If Not _cells.TryGetValue(key, cell) Then
                    cell = New TableCell(Style)
                    _cells.Add(key, cell)
                End If
                Return cell
            End Get
        End Property

        ''' <summary>The rows from start, count of them, as a group.</summary>
        Public ReadOnly Property RowGroups(ByVal start As Integer, ByVal count As Integer) As TableVectorGroup
            Get
                For Each g As TableVectorGroup In _rowGroups
                    If g.Start = start AndAlso g.Count = count Then Return g
                Next
                Dim grp As New TableVectorGroup(start, count)
                _rowGroups.Add(grp)
                Return grp
            End Get
        End Property

        ''' <summary>The cell at row, col if one was addressed, else Nothing (does not grow the table).</summary>
        Friend Function FindCell(ByVal row As Integer, ByVal col As Integer) As TableCell
            Dim cell As TableCell = Nothing
            _cells.TryGetValue(CLng(row) << 32 Or CLng(col), cell)
            Return cell
        End Function
    End Class

End Namespace
