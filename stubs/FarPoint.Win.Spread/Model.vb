' Stand-in for the grid control's sheet model: rows, columns, cells and their headers, styles,
' print settings and event data. Cells keep the value object they are given; rows and columns
' carry their cells with them when rows or columns are inserted, removed or sorted.
Imports System.ComponentModel
Imports System.Linq
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

#Region " Cell storage "

    ''' <summary>What one cell holds: its value and the style set on the cell itself.</summary>
    Friend Class CellData
        Public Value As Object
        Public CellType As ICellType
        Public Locked As Boolean?
        Public Font As Font
        Public ForeColor As Color = Color.Empty
        Public HAlign As CellHorizontalAlignment?
        Public VAlign As CellVerticalAlignment?
        Public Border As Border
        Public ColumnSpan As Integer = 1
        Public Formula As String
        Public ParseFormatString As String
    End Class

#End Region

#Region " Rows and columns "

    ''' <summary>A row of a sheet or of its column header. A row owns the cells it holds, keyed by
    ''' column, so moving the row moves its cells.</summary>
    Public Class Row
        Friend ReadOnly _sheet As SheetView
        Friend _index As Integer
        Friend ReadOnly _isHeader As Boolean
        Friend _cells As Dictionary(Of Column, CellData)
        Private _label As String
        Private _height As Single = -1
        Private _visible As Boolean = True
        Friend _locked As Boolean?
        Friend _hAlign As CellHorizontalAlignment?
        Friend _cellType As ICellType
        Friend _font As Font
        Friend _backColor As Color = Color.Empty

        Friend Sub New(ByVal sheet As SheetView, ByVal index As Integer, ByVal isHeader As Boolean)
            _sheet = sheet
            _index = index
            _isHeader = isHeader
        End Sub

        Friend Function GetData(ByVal col As Column, ByVal create As Boolean) As CellData
            Dim d As CellData = Nothing
            If _cells IsNot Nothing AndAlso _cells.TryGetValue(col, d) Then Return d
            If Not create Then Return Nothing
            If _cells Is Nothing Then _cells = New Dictionary(Of Column, CellData)
            d = New CellData
            _cells(col) = d
            Return d
        End Function

        Private Sub Changed()
            If _sheet IsNot Nothing Then _sheet.Changed()
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property CellType As ICellType
            Get
                Return _cellType
            End Get
            Set(ByVal value As ICellType)
                _cellType = value
                Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
                Changed()
            End Set
        End Property

        Public Property Height As Single
            Get
                If _height >= 0 Then Return _height
                Return If(_sheet Is Nothing, 20, _sheet.DefaultRowHeight)
            End Get
            Set(ByVal value As Single)
                _height = Math.Max(0, value)
                Changed()
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return If(_hAlign, CellHorizontalAlignment.General)
            End Get
            Set(ByVal value As CellHorizontalAlignment)
                _hAlign = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        ''' <summary>Row header text; a data row shows its number until a label is set.</summary>
        Public Property Label As String
            Get
                If _label IsNot Nothing Then Return _label
                Return If(_isHeader, "", (_index + 1).ToString())
            End Get
            Set(ByVal value As String)
                _label = value
                Changed()
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return If(_locked, False)
            End Get
            Set(ByVal value As Boolean)
                _locked = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles = FarPoint.Win.VisualStyles.Auto

        ''' <summary>Height that fits the tallest font used in the row.</summary>
        Public Function GetPreferredHeight() As Single
            If _sheet Is Nothing Then Return 20
            Dim h As Integer = _sheet.DefaultRowHeight
            If _cells IsNot Nothing Then
                For Each kv As KeyValuePair(Of Column, CellData) In _cells
                    If kv.Value.Font IsNot Nothing Then h = Math.Max(h, kv.Value.Font.Height + 7)
                Next
            End If
            If _font IsNot Nothing Then h = Math.Max(h, _font.Height + 7)
            Return h
        End Function
    End Class

    ''' <summary>A column of a sheet or of its row header.</summary>
    Public Class Column
        Friend ReadOnly _sheet As SheetView
        Friend _index As Integer
        Friend ReadOnly _isHeader As Boolean
        Private _label As String
        Private _width As Single = -1
        Private _visible As Boolean = True
        Friend _locked As Boolean?
        Friend _hAlign As CellHorizontalAlignment?
        Friend _vAlign As CellVerticalAlignment?
        Friend _cellType As ICellType
        Friend _font As Font
        Friend _backColor As Color = Color.Empty
        Friend _foreColor As Color = Color.Empty

        Friend Sub New(ByVal sheet As SheetView, ByVal index As Integer, ByVal isHeader As Boolean)
            _sheet = sheet
            _index = index
            _isHeader = isHeader
        End Sub

        Private Sub Changed()
            If _sheet IsNot Nothing Then _sheet.Changed()
        End Sub

        Public Property AllowAutoSort As Boolean

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property CellType As ICellType
            Get
                Return _cellType
            End Get
            Set(ByVal value As ICellType)
                _cellType = value
                Changed()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
                Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value
                Changed()
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return If(_hAlign, CellHorizontalAlignment.General)
            End Get
            Set(ByVal value As CellHorizontalAlignment)
                _hAlign = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        ''' <summary>Column header text; until set, the column's letter (A1 style) or number.</summary>
        Public Property Label As String
            Get
                If _label IsNot Nothing Then Return _label
                If _isHeader Then Return ""
                If _sheet IsNot Nothing AndAlso _sheet.ReferenceStyle = Model.ReferenceStyle.R1C1 Then Return (_index + 1).ToString()
                Dim s As String = ""
                Dim n As Integer = _index + 1
                Do While n > 0
                    s = Chr(65 + (n - 1) Mod 26) & s
                    n = (n - 1) \ 26
                Loop
                Return s
            End Get
            Set(ByVal value As String)
                _label = value
                Changed()
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return If(_locked, False)
            End Get
            Set(ByVal value As Boolean)
                _locked = value
                Changed()
            End Set
        End Property

        Public Property Resizable As Boolean = True

        Public Property ShowSortIndicator As Boolean = True

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return If(_vAlign, CellVerticalAlignment.General)
            End Get
            Set(ByVal value As CellVerticalAlignment)
                _vAlign = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles = FarPoint.Win.VisualStyles.Auto

        Public Property Width As Single
            Get
                If _width >= 0 Then Return _width
                Return If(_isHeader, 40, 60)
            End Get
            Set(ByVal value As Single)
                _width = Math.Max(0, value)
                Changed()
            End Set
        End Property

        ''' <summary>Width that shows the widest text of the column, its header label included
        ''' (for a row-header column: the widest row label).</summary>
        Public Function GetPreferredWidth() As Single
            If _sheet Is Nothing Then Return Width
            Return _sheet.PreferredWidth(Me)
        End Function
    End Class

    ''' <summary>The rows of a sheet, of its column header or of its footer.</summary>
    Public Class Rows
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _list As List(Of Row)
        Private ReadOnly _isHeader As Boolean
        Private _default As Row

        Friend Sub New(ByVal sheet As SheetView, ByVal list As List(Of Row), ByVal isHeader As Boolean)
            _sheet = sheet
            _list = list
            _isHeader = isHeader
        End Sub

        ''' <summary>The row at index; outside the sheet a loose row that keeps nothing.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                If index >= 0 AndAlso index < _list.Count Then Return _list(index)
                Return New Row(_sheet, index, _isHeader)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Row
            Return Item(index)
        End Function

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                _sheet.Resize(_list, value, _isHeader)
            End Set
        End Property

        ''' <summary>Inserts count empty rows before index.</summary>
        Public Sub Add(ByVal index As Integer, ByVal count As Integer)
            _sheet.InsertRows(_list, index, count, _isHeader)
        End Sub

        Public ReadOnly Property [Default] As Row
            Get
                If _default Is Nothing Then _default = New Row(Nothing, -1, _isHeader)
                Return _default
            End Get
        End Property
    End Class

    ''' <summary>The columns of a sheet or of its row header.</summary>
    Public Class Columns
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _list As List(Of Column)
        Private ReadOnly _isHeader As Boolean
        Private _default As Column

        Friend Sub New(ByVal sheet As SheetView, ByVal list As List(Of Column), ByVal isHeader As Boolean)
            _sheet = sheet
            _list = list
            _isHeader = isHeader
        End Sub

        ''' <summary>The column at index; outside the sheet a loose column that keeps nothing.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                If index >= 0 AndAlso index < _list.Count Then Return _list(index)
                Return New Column(_sheet, index, _isHeader)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Column
            Return Item(index)
        End Function

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                _sheet.Resize(_list, value, _isHeader)
            End Set
        End Property

        ''' <summary>Inserts count empty columns before index.</summary>
        Public Sub Add(ByVal index As Integer, ByVal count As Integer)
            _sheet.InsertColumns(_list, index, count, _isHeader)
        End Sub

        Public ReadOnly Property [Default] As Column
            Get
                If _default Is Nothing Then _default = New Column(Nothing, -1, _isHeader)
                Return _default
            End Get
        End Property
    End Class

#End Region

#Region " Cells "

    ''' <summary>One cell, or a block of cells when made with two corners (setting a property
    ''' then sets it on every cell of the block).</summary>
    Public Class Cell
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _rows As List(Of Row)
        Private ReadOnly _cols As List(Of Column)
        Private ReadOnly _row As Row
        Private ReadOnly _col As Column
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private ReadOnly _isRange As Boolean

        Friend Sub New(ByVal sheet As SheetView, ByVal rows As List(Of Row), ByVal cols As List(Of Column), ByVal isHeaderRows As Boolean,
                       ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal isRange As Boolean)
            _sheet = sheet
            _rows = rows
            _cols = cols
            _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2
            _isRange = isRange
            _row = If(r1 >= 0 AndAlso r1 < rows.Count, rows(r1), New Row(sheet, r1, isHeaderRows))
            _col = If(c1 >= 0 AndAlso c1 < cols.Count, cols(c1), New Column(sheet, c1, False))
        End Sub

        ''' <summary>Runs setter on the data of every cell covered, creating it as needed.</summary>
        Private Sub Apply(ByVal setter As Action(Of CellData))
            If _isRange Then
                For r As Integer = Math.Max(0, _r1) To Math.Min(_r2, _rows.Count - 1)
                    For c As Integer = Math.Max(0, _c1) To Math.Min(_c2, _cols.Count - 1)
                        setter(_rows(r).GetData(_cols(c), True))
                    Next
                Next
            Else
                setter(_row.GetData(_col, True))
            End If
            _sheet.Changed()
        End Sub

        Private ReadOnly Property Data As CellData
            Get
                Return _row.GetData(_col, False)
            End Get
        End Property

        Public Property Border As Border
            Get
                Return If(Data Is Nothing, Nothing, Data.Border)
            End Get
            Set(ByVal value As Border)
                Apply(Sub(d) d.Border = value)
            End Set
        End Property

        ''' <summary>The cell type in force: the cell's own, else its row's, else its column's.</summary>
        Public Property CellType As ICellType
            Get
                Return _sheet.CellTypeAt(_row, _col)
            End Get
            Set(ByVal value As ICellType)
                Apply(Sub(d) d.CellType = value)
            End Set
        End Property

        Public ReadOnly Property Column As Column
            Get
                Return _col
            End Get
        End Property

        Public Property ColumnSpan As Integer
            Get
                Return If(Data Is Nothing, 1, Data.ColumnSpan)
            End Get
            Set(ByVal value As Integer)
                Apply(Sub(d) d.ColumnSpan = Math.Max(1, value))
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _sheet.FontAt(_row, _col)
            End Get
            Set(ByVal value As Font)
                Apply(Sub(d) d.Font = value)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return If(Data Is Nothing, Color.Empty, Data.ForeColor)
            End Get
            Set(ByVal value As Color)
                Apply(Sub(d) d.ForeColor = value)
            End Set
        End Property

        ''' <summary>Kept only; the program writes the results into such cells itself.</summary>
        Public Property Formula As String
            Get
                ' Unlike Spread, which works out the cell's value from its formula, this stub
                ' never evaluates the formula and leaves Value as last set.
                Return If(Data Is Nothing, Nothing, Data.Formula)
            End Get
            Set(ByVal value As String)
                Apply(Sub(d) d.Formula = value)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return _sheet.HAlignAt(_row, _col)
            End Get
            Set(ByVal value As CellHorizontalAlignment)
                Apply(Sub(d) d.HAlign = value)
            End Set
        End Property

        ''' <summary>A locked cell cannot be edited; locking is the cell's own, else its row's,
        ''' else its column's.</summary>
        Public Property Locked As Boolean
            Get
                Return _sheet.LockedAt(_row, _col)
            End Get
            Set(ByVal value As Boolean)
                Apply(Sub(d) d.Locked = value)
            End Set
        End Property

        Public Property ParseFormatString As String
            Get
                Return If(Data Is Nothing, Nothing, Data.ParseFormatString)
            End Get
            Set(ByVal value As String)
                Apply(Sub(d) d.ParseFormatString = value)
            End Set
        End Property

        Public ReadOnly Property Row As Row
            Get
                Return _row
            End Get
        End Property

        ''' <summary>The value as the cell shows it; setting it stores the value the text gives
        ''' under the cell's type (empty text empties the cell).</summary>
        Public Property Text As String
            Get
                Return CellFormat.Format(CellType, Value)
            End Get
            Set(ByVal value As String)
                Dim v As Object = Nothing
                If Not CellFormat.Parse(CellType, value, v) Then v = value
                Me.Value = v
            End Set
        End Property

        ''' <summary>The object stored in the cell, exactly as given; Nothing for an empty cell.</summary>
        Public Property Value As Object
            Get
                Return If(Data Is Nothing, Nothing, Data.Value)
            End Get
            Set(ByVal value As Object)
                Apply(Sub(d) d.Value = value)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                If Data IsNot Nothing AndAlso Data.VAlign.HasValue Then Return Data.VAlign.Value
                Return _col.VerticalAlignment
            End Get
            Set(ByVal value As CellVerticalAlignment)
                Apply(Sub(d) d.VAlign = value)
            End Set
        End Property
    End Class

    ''' <summary>Cell access of a sheet or of its column header.</summary>
    Public Class Cells
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _rows As List(Of Row)
        Private ReadOnly _cols As List(Of Column)
        Private ReadOnly _isHeader As Boolean

        Friend Sub New(ByVal sheet As SheetView, ByVal rows As List(Of Row), ByVal cols As List(Of Column), ByVal isHeader As Boolean)
            _sheet = sheet
            _rows = rows
            _cols = cols
            _isHeader = isHeader
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return New Cell(_sheet, _rows, _cols, _isHeader, row, column, row, column, False)
            End Get
        End Property

        ''' <summary>The block from (row, column) to (row2, column2), both included.</summary>
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Cell
            Get
                Return New Cell(_sheet, _rows, _cols, _isHeader, Math.Min(row, row2), Math.Min(column, column2),
                                Math.Max(row, row2), Math.Max(column, column2), True)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

#End Region

#Region " Headers and styles "

    ''' <summary>Style of a header area or of the sheet corner.</summary>
    Public Class StyleInfo
        Public Property BackColor As Color = Color.Empty
        Public Property CellType As ICellType
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property Locked As Boolean
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property VisualStyles As FarPoint.Win.VisualStyles = FarPoint.Win.VisualStyles.Auto
    End Class

    ''' <summary>The row header: one header column beside the sheet's own rows.</summary>
    Public Class RowHeader
        Private ReadOnly _sheet As SheetView
        Private _visible As Boolean = True

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(_sheet, _sheet._rowHeaderCols, True)
            End Get
        End Property

        Public ReadOnly Property DefaultStyle As New StyleInfo

        Public ReadOnly Property Rows As Rows
            Get
                Return _sheet.Rows
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _sheet.Changed()
            End Set
        End Property
    End Class

    ''' <summary>The column header: one header row above the sheet's own columns.</summary>
    Public Class ColumnHeader
        Private ReadOnly _sheet As SheetView
        Private _visible As Boolean = True

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(_sheet, _sheet._colHeaderRows, _sheet._cols, True)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return _sheet.Columns
            End Get
        End Property

        Public ReadOnly Property DefaultStyle As New StyleInfo

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(_sheet, _sheet._colHeaderRows, True)
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _sheet.Changed()
            End Set
        End Property
    End Class

    ''' <summary>The column footer; it has no rows and is not drawn.</summary>
    Public Class ColumnFooter
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _rows As New List(Of Row)

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Columns As Columns
            Get
                Return _sheet.Columns
            End Get
        End Property

        Public ReadOnly Property DefaultStyle As New StyleInfo

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(_sheet, _rows, True)
            End Get
        End Property
    End Class

    ''' <summary>Back colour given to every other row (style 0 to rows 0, 2, 4…, style 1 to 1, 3, 5…).</summary>
    Public Class AlternatingRow
        Private ReadOnly _sheet As SheetView
        Private _backColor As Color = Color.Empty

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                _sheet.Changed()
            End Set
        End Property
    End Class

    Public Class AlternatingRows
        Private ReadOnly _sheet As SheetView
        Friend ReadOnly _list As New List(Of AlternatingRow)

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As AlternatingRow
            Get
                Do While _list.Count <= index
                    _list.Add(New AlternatingRow(_sheet))
                Loop
                Return _list(index)
            End Get
        End Property
    End Class

    ''' <summary>Grid line look; a line of type None is not drawn.</summary>
    Public Class GridLine
        Friend ReadOnly Type As GridLineType
        Friend ReadOnly Color As Color

        Public Sub New(ByVal type As GridLineType)
            Me.New(type, Color.LightGray)
        End Sub

        Public Sub New(ByVal type As GridLineType, ByVal color As Color)
            Me.Type = type
            Me.Color = color
        End Sub
    End Class

    ''' <summary>A named set of sheet colours; kept, not applied.</summary>
    Public Class SheetSkin
        Friend ReadOnly Name As String

        ''' <summary>
        ''' Only the name is kept here; the colours, grid lines, flags and style names given to
        ''' either constructor are dropped, whereas Spread's SheetSkin keeps them as properties and
        ''' can apply them to a sheet.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal backColor As Color, ByVal cellBackColor As Color, ByVal cellForeColor As Color,
                       ByVal gridLineColor As Color, ByVal gridLines As GridLines, ByVal headerBackColor As Color,
                       ByVal headerForeColor As Color, ByVal selectionBackColor As Color, ByVal selectionForeColor As Color,
                       ByVal sheetCornerBackColor As Color, ByVal sheetCornerForeColor As Color, ByVal flag1 As Boolean,
                       ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal flag5 As Boolean)
            Me.Name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal backColor As Color, ByVal cellBackColor As Color, ByVal cellForeColor As Color,
                       ByVal gridLineColor As Color, ByVal gridLines As GridLines, ByVal headerBackColor As Color,
                       ByVal headerForeColor As Color, ByVal selectionBackColor As Color, ByVal selectionForeColor As Color,
                       ByVal sheetCornerBackColor As Color, ByVal sheetCornerForeColor As Color, ByVal color7 As Color,
                       ByVal color8 As Color, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean,
                       ByVal flag4 As Boolean, ByVal flag5 As Boolean, ByVal flag6 As Boolean, ByVal flag7 As Boolean,
                       ByVal flag8 As Boolean, ByVal style1 As String, ByVal style2 As String, ByVal style3 As String,
                       ByVal style4 As String, ByVal style5 As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>Look of the text tips; kept only.</summary>
    Public Class TipAppearance
        Public Property BackColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
    End Class

#End Region

#Region " Printing, keys and event data "

    ''' <summary>Page margins for printing, in hundredths of an inch.</summary>
    Public Class PrintMargin
        ''' <summary>
        ''' Only the top margin exists here, whereas Spread's PrintMargin also has left, right and
        ''' bottom margins.
        ''' </summary>
        Public Property Top As Integer
    End Class

    ''' <summary>How PrintSheet prints a sheet.</summary>
    Public Class PrintInfo
        Public Property Header As String = ""
        Public ReadOnly Property Margin As New PrintMargin
        Public Property Preview As Boolean
        Public Property ShowBorder As Boolean = True
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowPrintDialog As Boolean
        Public Property ShowRowHeaders As Boolean = True
    End Class

    Public Class Keystroke
        Friend ReadOnly KeyData As Keys

        Public Sub New(ByVal keyCode As Keys, ByVal modifiers As Keys)
            KeyData = keyCode Or modifiers
        End Sub
    End Class

    ''' <summary>Actions bound to keystrokes; the control looks keys up here before its own handling.</summary>
    Public Class InputMap
        Private ReadOnly _map As New Dictionary(Of Keys, SpreadActions)

        Public Sub Put(ByVal keystroke As Keystroke, ByVal action As SpreadActions)
            _map(keystroke.KeyData) = action
        End Sub

        Friend Function TryGet(ByVal keyData As Keys, ByRef action As SpreadActions) As Boolean
            Return _map.TryGetValue(keyData, action)
        End Function
    End Class

    ''' <summary>
    ''' Carries only the cell position and the two header flags, whereas Spread's CellClickEventArgs
    ''' also gives the mouse button, the click coordinates, the sheet view and a Cancel flag.
    ''' </summary>
    Public Class CellClickEventArgs
        Inherits EventArgs

        Private ReadOnly _row, _column As Integer
        Private ReadOnly _rowHeader, _columnHeader As Boolean

        Friend Sub New(ByVal row As Integer, ByVal column As Integer, ByVal rowHeader As Boolean, ByVal columnHeader As Boolean)
            _row = row
            _column = column
            _rowHeader = rowHeader
            _columnHeader = columnHeader
        End Sub

        Public ReadOnly Property Column As Integer
            Get
                Return _column
            End Get
        End Property

        ''' <summary>True when the click was on the column header (Row is then the header row).</summary>
        Public ReadOnly Property ColumnHeader As Boolean
            Get
                Return _columnHeader
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        ''' <summary>True when the click was on the row header (Column is then the header column).</summary>
        Public ReadOnly Property RowHeader As Boolean
            Get
                Return _rowHeader
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries only the cell position, whereas Spread's EditorNotifyEventArgs also gives the sheet
    ''' view and the editing control.
    ''' </summary>
    Public Class EditorNotifyEventArgs
        Inherits EventArgs

        Private ReadOnly _row, _column As Integer

        Friend Sub New(ByVal row As Integer, ByVal column As Integer)
            _row = row
            _column = column
        End Sub

        Public ReadOnly Property Column As Integer
            Get
                Return _column
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Has no members, whereas Spread's ActiveSheetChangingEventArgs lets a handler cancel the
    ''' change of active sheet.
    ''' </summary>
    Public Class ActiveSheetChangingEventArgs
        Inherits EventArgs
    End Class

#End Region

End Namespace
