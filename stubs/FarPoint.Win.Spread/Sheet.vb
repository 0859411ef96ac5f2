' Stand-in for the grid control's sheet (SheetView) and sheet collection. A sheet holds its rows
' and columns in display order; inserting, removing and sorting move whole rows or columns, so
' cells keep their values.
Imports System.ComponentModel
Imports System.Linq
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize

        ''' <summary>Size of a new sheet.</summary>
        Private Const DefaultRowCount As Integer = 500
        Private Const DefaultColumnCount As Integer = 500

        Friend _owner As FpSpread
        Friend ReadOnly _rows As New List(Of Row)
        Friend ReadOnly _cols As New List(Of Column)
        Friend ReadOnly _rowHeaderCols As New List(Of Column)
        Friend ReadOnly _colHeaderRows As New List(Of Row)
        Private _rowsColl As Rows
        Private _colsColl As Columns
        Private _cells As Cells
        Private _rowHeader As RowHeader
        Private _colHeader As ColumnHeader
        Private _footer As ColumnFooter
        Private _alternating As AlternatingRows
        Private _sheetName As String = "Sheet1"
        Friend _activeRow, _activeCol As Integer
        ''' <summary>First row and column shown below and right of the frozen ones.</summary>
        Friend _topRow, _leftCol As Integer
        Friend _sortColumn As Integer = -1
        Friend _sortAscending As Boolean

        Public Sub New()
            Init()
        End Sub

        Private Sub Init()
            _rows.Clear()
            _cols.Clear()
            _rowHeaderCols.Clear()
            _colHeaderRows.Clear()
            Resize(_rows, DefaultRowCount, False)
            Resize(_cols, DefaultColumnCount, False)
            Resize(_rowHeaderCols, 1, True)
            Resize(_colHeaderRows, 1, True)
            _rowsColl = New Rows(Me, _rows, False)
            _colsColl = New Columns(Me, _cols, False)
            _cells = New Cells(Me, _rows, _cols, False)
            _rowHeader = New RowHeader(Me)
            _colHeader = New ColumnHeader(Me)
            _footer = New ColumnFooter(Me)
            _alternating = New AlternatingRows(Me)
            SheetCornerStyle = New StyleInfo
            ColumnFooterSheetCornerStyle = New StyleInfo
            _activeRow = 0 : _activeCol = 0 : _topRow = 0 : _leftCol = 0 : _sortColumn = -1
            FrozenColumnCount = 0 : FrozenRowCount = 0 : FrozenTrailingRowCount = 0
            GrayAreaBackColor = Color.Empty
            LockForeColor = Color.Empty
            HorizontalGridLine = Nothing
            VerticalGridLine = Nothing
            ReferenceStyle = Model.ReferenceStyle.A1
        End Sub

        ''' <summary>Tells the control showing this sheet to redraw.</summary>
        Friend Sub Changed()
            If _owner IsNot Nothing Then _owner.SheetChanged(Me)
        End Sub

#Region " Structure "

        Friend Sub Resize(ByVal list As List(Of Row), ByVal count As Integer, ByVal isHeader As Boolean)
            count = Math.Max(0, count)
            Do While list.Count < count
                list.Add(New Row(Me, list.Count, isHeader))
            Loop
            If list.Count > count Then list.RemoveRange(count, list.Count - count)
            Changed()
        End Sub

        Friend Sub Resize(ByVal list As List(Of Column), ByVal count As Integer, ByVal isHeader As Boolean)
            count = Math.Max(0, count)
            Do While list.Count < count
                list.Add(New Column(Me, list.Count, isHeader))
            Loop
            If list.Count > count Then RemoveColumnsAt(list, count, list.Count - count)
            Changed()
        End Sub

        Friend Sub InsertRows(ByVal list As List(Of Row), ByVal index As Integer, ByVal count As Integer, ByVal isHeader As Boolean)
            If count <= 0 Then Return
            index = Math.Max(0, Math.Min(index, list.Count))
            For i As Integer = 0 To count - 1
                list.Insert(index, New Row(Me, index, isHeader))
            Next
            For i As Integer = 0 To list.Count - 1
                list(i)._index = i
            Next
            Changed()
        End Sub

        Friend Sub InsertColumns(ByVal list As List(Of Column), ByVal index As Integer, ByVal count As Integer, ByVal isHeader As Boolean)
            If count <= 0 Then Return
            index = Math.Max(0, Math.Min(index, list.Count))
            For i As Integer = 0 To count - 1
                list.Insert(index, New Column(Me, index, isHeader))
            Next
            For i As Integer = 0 To list.Count - 1
                list(i)._index = i
            Next
            Changed()
        End Sub

        ''' <summary>Removes columns and drops the cells they held from every row.</summary>
        Friend Sub RemoveColumnsAt(ByVal list As List(Of Column), ByVal index As Integer, ByVal count As Integer)
            index = Math.Max(0, index)
            count = Math.Min(count, list.Count - index)
            If count <= 0 Then Return
            Dim gone As List(Of Column) = list.GetRange(index, count)
            list.RemoveRange(index, count)
            For i As Integer = 0 To list.Count - 1
                list(i)._index = i
            Next
            For Each r As Row In _rows.Concat(_colHeaderRows)
                If r._cells IsNot Nothing Then
                    For Each c As Column In gone
                        r._cells.Remove(c)
                    Next
                End If
            Next
            Changed()
        End Sub

        ''' <summary>Inserts count empty columns before index.</summary>
        Public Sub AddColumns(ByVal index As Integer, ByVal count As Integer)
            InsertColumns(_cols, index, count, False)
        End Sub

        ''' <summary>Removes count columns from index; the columns to their right move left with their cells.</summary>
        Public Sub RemoveColumns(ByVal index As Integer, ByVal count As Integer)
            RemoveColumnsAt(_cols, index, count)
        End Sub

        ''' <summary>Empties the cells of a block; with dataOnly only their values, else also their formatting.</summary>
        Public Sub ClearRange(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            For r As Integer = Math.Max(0, row) To Math.Min(row + rowCount, _rows.Count) - 1
                Dim rw As Row = _rows(r)
                If rw._cells Is Nothing Then Continue For
                For c As Integer = Math.Max(0, column) To Math.Min(column + columnCount, _cols.Count) - 1
                    Dim d As CellData = rw.GetData(_cols(c), False)
                    If d Is Nothing Then Continue For
                    If dataOnly Then
                        d.Value = Nothing
                        d.Formula = Nothing
                    Else
                        rw._cells.Remove(_cols(c))
                    End If
                Next
            Next
            Changed()
        End Sub

        ''' <summary>Reorders the rows by the values in one column (empty cells last), moving
        ''' whole rows so every cell stays with its row.</summary>
        Public Sub SortRows(ByVal column As Integer, ByVal ascending As Boolean, ByVal showIndicator As Boolean)
            ' showIndicator is never read in this stub, so the call only reorders rows; in Spread
            ' that argument decides whether the sorted column's header shows a sort indicator.
            If column < 0 OrElse column >= _cols.Count Then Return
            Dim col As Column = _cols(column)
            Dim sorted As List(Of Row) = _rows.OrderBy(Function(r) r, New RowOrder(col, ascending)).ToList()
            _rows.Clear()
            _rows.AddRange(sorted)
            For i As Integer = 0 To _rows.Count - 1
                _rows(i)._index = i
            Next
            _sortColumn = column
            _sortAscending = ascending
            Changed()
        End Sub

        ''' <summary>Orders rows by one column's values: numbers by size, text without case, empty last.</summary>
        Private Class RowOrder
            Implements IComparer(Of Row)

            Private ReadOnly _col As Column
            Private ReadOnly _ascending As Boolean

            Public Sub New(ByVal col As Column, ByVal ascending As Boolean)
                _col = col
                _ascending = ascending
            End Sub

            Private Shared Function IsEmpty(ByVal v As Object) As Boolean
                Return v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "")
            End Function

            Public Function Compare(ByVal x As Row, ByVal y As Row) As Integer Implements IComparer(Of Row).Compare
                Dim dx As CellData = x.GetData(_col, False)
                Dim dy As CellData = y.GetData(_col, False)
                Dim a As Object = If(dx Is Nothing, Nothing, dx.Value)
                Dim b As Object = If(dy Is Nothing, Nothing, dy.Value)
                If IsEmpty(a) Then Return If(IsEmpty(b), 0, 1)
                If IsEmpty(b) Then Return -1
                Dim result As Integer
                Dim an As Boolean = Not TypeOf a Is String AndAlso IsNumeric(a)
                Dim bn As Boolean = Not TypeOf b Is String AndAlso IsNumeric(b)
                If an AndAlso bn Then
                    result = CDbl(a).CompareTo(CDbl(b))
                ElseIf an Then
                    result = -1
                ElseIf bn Then
                    result = 1
                Else
                    result = String.Compare(CStr(a), CStr(b), StringComparison.CurrentCultureIgnoreCase)
                End If
                Return If(_ascending, result, -result)
            End Function
        End Class

        Public Sub SetColumnAllowAutoSort(ByVal column As Integer, ByVal allow As Boolean)
            Columns(column).AllowAutoSort = allow
        End Sub

        ''' <summary>Returns the sheet to the state of a new sheet.</summary>
        Public Sub Reset()
            Init()
            Changed()
        End Sub

#End Region

#Region " Parts "

        Public ReadOnly Property AlternatingRows As AlternatingRows
            Get
                Return _alternating
            End Get
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return _cells
            End Get
        End Property

        Public ReadOnly Property ColumnFooter As ColumnFooter
            Get
                Return _footer
            End Get
        End Property

        Public ReadOnly Property ColumnHeader As ColumnHeader
            Get
                Return _colHeader
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return _colsColl
            End Get
        End Property

        Public ReadOnly Property RowHeader As RowHeader
            Get
                Return _rowHeader
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return _rowsColl
            End Get
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _cols.Count
            End Get
            Set(ByVal value As Integer)
                Resize(_cols, value, False)
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return _rows.Count
            End Get
            Set(ByVal value As Integer)
                Resize(_rows, value, False)
            End Set
        End Property

        Public Property RowHeaderVisible As Boolean
            Get
                Return _rowHeader.Visible
            End Get
            Set(ByVal value As Boolean)
                _rowHeader.Visible = value
            End Set
        End Property

        Public Property SheetName As String
            Get
                Return _sheetName
            End Get
            Set(ByVal value As String)
                _sheetName = value
                Changed()
            End Set
        End Property

#End Region

#Region " Active cell "

        ''' <summary>The cell the user works in.</summary>
        Public ReadOnly Property ActiveCell As Cell
            Get
                Return _cells(_activeRow, _activeCol)
            End Get
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return _activeCol
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(_activeRow, value)
            End Set
        End Property

        Public Property ActiveRowIndex As Integer
            Get
                Return _activeRow
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(value, _activeCol)
            End Set
        End Property

        ''' <summary>Makes (row, column) the active cell, first ending any edit of another cell.</summary>
        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            If row = _activeRow AndAlso column = _activeCol Then Return
            If _owner IsNot Nothing Then _owner.EndEditOf(Me)
            _activeRow = row
            _activeCol = column
            Changed()
        End Sub

#End Region

#Region " Appearance (kept, drawn simply) "

        Public Property ActiveSkin As SheetSkin
        Public Property AutoCalculation As Boolean = True
        Public Property AutoUpdateNotes As Boolean
        Public Property ColumnFooterSheetCornerStyle As StyleInfo
        Public Property FrozenColumnCount As Integer
        Public Property FrozenRowCount As Integer
        Public Property FrozenTrailingRowCount As Integer
        Public Property GrayAreaBackColor As Color
        Public Property HorizontalGridLine As GridLine
        ''' <summary>Text colour of locked cells, when set.</summary>
        Public Property LockForeColor As Color
        Public Property PrintInfo As PrintInfo
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property SelectionPolicy As Model.SelectionPolicy
        Public Property SelectionUnit As Model.SelectionUnit
        Public Property SheetCornerStyle As StyleInfo
        Public Property VerticalGridLine As GridLine

#End Region

#Region " Style in force and measuring "

        Friend ReadOnly Property DefaultRowHeight As Integer
            Get
                Return If(_owner Is Nothing, Control.DefaultFont, _owner.Font).Height + 7
            End Get
        End Property

        Friend Function CellTypeAt(ByVal row As Row, ByVal col As Column) As ICellType
            Dim d As CellData = row.GetData(col, False)
            If d IsNot Nothing AndAlso d.CellType IsNot Nothing Then Return d.CellType
            If row._cellType IsNot Nothing Then Return row._cellType
            Return col._cellType
        End Function

        Friend Function LockedAt(ByVal row As Row, ByVal col As Column) As Boolean
            Dim d As CellData = row.GetData(col, False)
            If d IsNot Nothing AndAlso d.Locked.HasValue Then Return d.Locked.Value
            If row._locked.HasValue Then Return row._locked.Value
            Return If(col._locked, False)
        End Function

        Friend Function FontAt(ByVal row As Row, ByVal col As Column) As Font
            Dim d As CellData = row.GetData(col, False)
            If d IsNot Nothing AndAlso d.Font IsNot Nothing Then Return d.Font
            If row._font IsNot Nothing Then Return row._font
            If col._font IsNot Nothing Then Return col._font
            Return If(_owner Is Nothing, Control.DefaultFont, _owner.Font)
        End Function

        Friend Function HAlignAt(ByVal row As Row, ByVal col As Column) As CellHorizontalAlignment
            Dim d As CellData = row.GetData(col, False)
            If d IsNot Nothing AndAlso d.HAlign.HasValue Then Return d.HAlign.Value
            If row._hAlign.HasValue Then Return row._hAlign.Value
            Return If(col._hAlign, CellHorizontalAlignment.General)
        End Function

        ''' <summary>Back colour: the column's, else the row's, else the alternating row colour, else white.</summary>
        Friend Function BackColorAt(ByVal row As Row, ByVal col As Column) As Color
            If Not col._backColor.IsEmpty Then Return col._backColor
            If Not row._backColor.IsEmpty Then Return row._backColor
            If _alternating._list.Count > 0 Then
                Dim a As Color = _alternating._list(row._index Mod _alternating._list.Count).BackColor
                If Not a.IsEmpty Then Return a
            End If
            Return SystemColors.Window
        End Function

        Friend Function ForeColorAt(ByVal row As Row, ByVal col As Column) As Color
            Dim d As CellData = row.GetData(col, False)
            If d IsNot Nothing AndAlso Not d.ForeColor.IsEmpty Then Return d.ForeColor
            If Not LockForeColor.IsEmpty AndAlso LockedAt(row, col) Then Return LockForeColor
            If Not col._foreColor.IsEmpty Then Return col._foreColor
            Return SystemColors.WindowText
        End Function

        Friend Function PreferredWidth(ByVal col As Column) As Single
            Dim headerFont As Font = If(_owner Is Nothing, Control.DefaultFont, _owner.Font)
            Dim w As Integer = 0
            If col._isHeader Then
                For Each r As Row In _rows
                    w = Math.Max(w, TextMeasure.Width(r.Label, headerFont))
                Next
                Return w + 10
            End If
            If _colHeader.Visible Then w = TextMeasure.Width(col.Label, headerFont)
            For Each r As Row In _rows
                Dim d As CellData = r.GetData(col, False)
                If d Is Nothing OrElse d.ColumnSpan > 1 Then Continue For
                Dim ct As ICellType = CellTypeAt(r, col)
                If TypeOf ct Is CheckBoxCellType Then
                    w = Math.Max(w, 16)
                ElseIf TypeOf ct Is ButtonCellType Then
                    w = Math.Max(w, TextMeasure.Width(CType(ct, ButtonCellType).Text, FontAt(r, col)) + 10)
                ElseIf d.Value IsNot Nothing Then
                    w = Math.Max(w, TextMeasure.Width(CellFormat.Format(ct, d.Value), FontAt(r, col)))
                End If
            Next
            Return w + 10
        End Function

        Public Function GetPreferredColumnWidth(ByVal column As Integer) As Single
            Return Columns(column).GetPreferredWidth()
        End Function

#End Region

        ''' <summary>
        ''' BeginInit and EndInit have empty bodies in this stub, so nothing is batched between them
        ''' and each property set in between takes effect, and calls Changed where its setter does,
        ''' at once. A component implementing ISupportInitialize is given the pair so it can put off
        ''' that work until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>The sheets of a control, in tab order.</summary>
    Public Class SheetViewCollection
        Private ReadOnly _owner As FpSpread
        Friend ReadOnly _list As New List(Of SheetView)

        Friend Sub New(ByVal owner As FpSpread)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
            Get
                Return _list(index)
            End Get
        End Property

        ''' <summary>Setting it adds new sheets ("SheetN") or drops sheets from the end.</summary>
        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                Do While _list.Count < value
                    Dim s As New SheetView
                    s.SheetName = "Sheet" & (_list.Count + 1)
                    s._owner = _owner
                    _list.Add(s)
                Loop
                Do While _list.Count > Math.Max(0, value)
                    _list(_list.Count - 1)._owner = Nothing
                    _list.RemoveAt(_list.Count - 1)
                Loop
                _owner.SheetsChanged()
            End Set
        End Property

        Public Sub Add(ByVal sheet As SheetView)
            sheet._owner = _owner
            _list.Add(sheet)
            _owner.SheetsChanged()
        End Sub

        Public Sub AddRange(ByVal sheets As SheetView())
            For Each s As SheetView In sheets
                Add(s)
            Next
        End Sub
    End Class

    ''' <summary>Measures single-line text, remembering results because columns are measured often.</summary>
    Friend Module TextMeasure
        Private ReadOnly _cache As New Dictionary(Of Font, Dictionary(Of String, Integer))

        Public Function Width(ByVal text As String, ByVal font As Font) As Integer
            If String.IsNullOrEmpty(text) Then Return 0
            Dim m As Dictionary(Of String, Integer) = Nothing
            If Not _cache.TryGetValue(font, m) Then
                m = New Dictionary(Of String, Integer)
                _cache(font) = m
            End If
            Dim w As Integer
            If Not m.TryGetValue(text, w) Then
                w = TextRenderer.MeasureText(text, font, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine).Width
                m(text) = w
            End If
            Return w
        End Function
    End Module

End Namespace
