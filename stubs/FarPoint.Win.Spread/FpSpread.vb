' Stand-in for the grid control itself (FpSpread): a Windows Forms control that draws the active
' sheet as a grid with headers, scroll bars and a sheet tab strip, edits cells in place with typed
' results, raises the edit, click and sheet events the forms handle, and prints a sheet through
' System.Drawing.Printing.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Linq
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

#Region " Fields "

        Private ReadOnly _sheets As SheetViewCollection
        Private _activeSheetIndex As Integer
        Private ReadOnly _vBar As New VScrollBar
        Private ReadOnly _hBar As New HScrollBar
        Private ReadOnly _textEditor As New EditBox
        Private ReadOnly _comboEditor As New EditCombo
        Private ReadOnly _inputMaps As New Dictionary(Of InputMapMode, InputMap)
        Private _hScrollPolicy As ScrollBarPolicy
        Private _vScrollPolicy As ScrollBarPolicy
        Private _tabPolicy As TabStripPolicy

        ' The edit in progress: the editor shown, the cell it edits and the text it started with.
        Private _editor As Control
        Private _editing As Boolean
        Private _editSheet As SheetView
        Private _editRow, _editCol As Integer
        Private _editStartText As String
        Private _paintPending As Boolean

#End Region

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
            TabStop = True
            _sheets = New SheetViewCollection(Me)
            _textEditor.Owner = Me
            _textEditor.BorderStyle = BorderStyle.None
            _textEditor.Visible = False
            _comboEditor.Owner = Me
            _comboEditor.DropDownStyle = ComboBoxStyle.DropDownList
            _comboEditor.Visible = False
            _vBar.Visible = False
            _hBar.Visible = False
            Controls.Add(_textEditor)
            Controls.Add(_comboEditor)
            Controls.Add(_vBar)
            Controls.Add(_hBar)
            AddHandler _vBar.Scroll, AddressOf VScrolled
            AddHandler _hBar.Scroll, AddressOf HScrolled
            AddHandler _textEditor.Leave, AddressOf EditorLeave
            AddHandler _comboEditor.Leave, AddressOf EditorLeave
            AddHandler _comboEditor.DropDownClosed, AddressOf ComboClosed
        End Sub

#Region " Events "

        Public Event ActiveSheetChanged As EventHandler
        Public Event ActiveSheetChanging As EventHandler(Of ActiveSheetChangingEventArgs)
        ''' <summary>A check box or button cell was clicked; a toggled value is already stored.</summary>
        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        ''' <summary>A cell or header was clicked with any button (raised after MouseDown).</summary>
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        ''' <summary>Editing of the active cell ended; the cell already holds the new value.</summary>
        Public Event EditModeOff As EventHandler
        ''' <summary>Editing of the active cell begins; the cell still holds the old value.</summary>
        Public Event EditModeOn As EventHandler

#End Region

#Region " Properties "

        Public Property About As String
        ''' <summary>
        ''' Stored only. This control never evaluates formulas, so an entry starting with = is kept
        ''' like any other text, whereas Spread with this True lets users type formulas into cells.
        ''' </summary>
        Public Property AllowUserFormulas As Boolean
        ''' <summary>
        ''' Stored only. DrawCell draws every button cell in full whatever the mode, whereas in
        ''' Spread CurrentCell shows the button only in the active cell.
        ''' </summary>
        Public Property ButtonDrawMode As ButtonDrawModes
        ''' <summary>When True, moving to an editable cell starts editing it at once.</summary>
        Public Property EditModePermanent As Boolean
        ''' <summary>When True, an edit starts with the cell's text selected, so typing replaces it.</summary>
        Public Property EditModeReplace As Boolean
        ''' <summary>
        ''' Ignored. No insert-sheet tab is ever drawn, unlike Spread, which adds one to the tab
        ''' strip when this is True.
        ''' </summary>
        Public Property TabStripInsertTab As Boolean
        ''' <summary>
        ''' Ignored. ComputeLayout always puts the tab strip in its own band below the grid, across
        ''' the full width.
        ''' </summary>
        Public Property TabStripPlacement As TabStripPlacement
        ''' <summary>
        ''' Ignored. Spread uses it to share the bottom edge between the tab strip and the
        ''' horizontal scroll bar, while here the scroll bar sits above the tab strip's band.
        ''' </summary>
        Public Property TabStripRatio As Double = 0.5
        ''' <summary>
        ''' Stored only. No text tips are shown, whatever this holds.
        ''' </summary>
        Public Property TextTipAppearance As TipAppearance
        ''' <summary>
        ''' Stored only. Cells, headers and tabs are drawn with plain system colours and
        ''' ControlPaint whatever this holds.
        ''' </summary>
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _hScrollPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _hScrollPolicy = value
                Invalidate()
            End Set
        End Property

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _vScrollPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _vScrollPolicy = value
                Invalidate()
            End Set
        End Property

        ''' <summary>When the sheet tabs show: always, never, or when there is more than one sheet.</summary>
        Public Property TabStripPolicy As TabStripPolicy
            Get
                Return _tabPolicy
            End Get
            Set(ByVal value As TabStripPolicy)
                _tabPolicy = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If _activeSheetIndex >= 0 AndAlso _activeSheetIndex < _sheets.Count Then Return _sheets(_activeSheetIndex)
                Return Nothing
            End Get
        End Property

        ''' <summary>Index of the sheet shown. A change raises ActiveSheetChanging, ends any edit,
        ''' switches, and raises ActiveSheetChanged.</summary>
        Public Property ActiveSheetIndex As Integer
            Get
                Return _activeSheetIndex
            End Get
            Set(ByVal value As Integer)
                If value = _activeSheetIndex OrElse value < 0 OrElse value >= _sheets.Count Then Return
                ' The new args are not read after the event, so a handler cannot cancel the switch
                ' here, unlike Spread, whose args carry a Cancel flag.
                RaiseEvent ActiveSheetChanging(Me, New ActiveSheetChangingEventArgs)
                EndEdit(True)
                _activeSheetIndex = value
                Invalidate()
                RaiseEvent ActiveSheetChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>The control editing the active cell; when no edit is in progress, the idle text editor.</summary>
        Public ReadOnly Property EditingControl As Control
            Get
                Return If(_editor, CType(_textEditor, Control))
            End Get
        End Property

        ''' <summary>True while a cell is being edited; setting False ends the edit, keeping what was typed.</summary>
        Public Property EditMode As Boolean
            Get
                Return _editing
            End Get
            Set(ByVal value As Boolean)
                If value Then BeginEdit() Else EndEdit(True)
            End Set
        End Property

        Public ReadOnly Property HorizontalScrollBarHeight As Integer
            Get
                Return SystemInformation.HorizontalScrollBarHeight
            End Get
        End Property

        Public ReadOnly Property VerticalScrollBarWidth As Integer
            Get
                Return SystemInformation.VerticalScrollBarWidth
            End Get
        End Property

        ''' <summary>
        ''' Of all the maps, only the Enter entry of the WhenAncestorOfFocused map is ever read, in
        ''' LookUpKey. Other keys are fixed in OnKeyDown and EditorKey, whereas Spread routes its
        ''' keyboard actions through these maps.
        ''' </summary>
        Public Function GetInputMap(ByVal mode As InputMapMode) As InputMap
            Dim m As InputMap = Nothing
            If Not _inputMaps.TryGetValue(mode, m) Then
                m = New InputMap
                _inputMaps(mode) = m
            End If
            Return m
        End Function

        ''' <summary>Returns the control to one empty sheet and default settings.</summary>
        Public Sub Reset()
            ' Restores only the settings below. TabStrip settings, AllowUserFormulas, VisualStyles
            ' and the like keep their values, whereas Spread's Reset returns the control's
            ' properties to their defaults.
            DropEdit()
            For Each s As SheetView In _sheets._list
                s._owner = Nothing
            Next
            _sheets._list.Clear()
            _activeSheetIndex = 0
            _sheets.Count = 1
            _inputMaps.Clear()
            EditModePermanent = False
            EditModeReplace = False
            ButtonDrawMode = ButtonDrawModes.Always
            _hScrollPolicy = ScrollBarPolicy.AsNeeded
            _vScrollPolicy = ScrollBarPolicy.AsNeeded
            _tabPolicy = TabStripPolicy.AsNeeded
            Invalidate()
        End Sub

        ''' <summary>
        ''' Empty, as is EndInit. Nothing is deferred between the two calls, so each designer
        ''' setting takes effect as it is made.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#End Region

#Region " Model notifications "

        Friend Sub SheetChanged(ByVal sheet As SheetView)
            If sheet IsNot ActiveSheet OrElse _paintPending Then Return
            _paintPending = True
            Invalidate()
        End Sub

        Friend Sub SheetsChanged()
            If _activeSheetIndex >= _sheets.Count Then _activeSheetIndex = Math.Max(0, _sheets.Count - 1)
            If _editing AndAlso _editSheet IsNot ActiveSheet Then DropEdit()
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            Invalidate()
        End Sub

#End Region

#Region " Layout "

        ''' <summary>A row or column as placed on screen.</summary>
        Private Structure Band
            Public Index As Integer
            Public Pos As Integer
            Public Size As Integer
        End Structure

        ''' <summary>Where everything of the active sheet is drawn.</summary>
        Private Class GridLayout
            Public Sheet As SheetView
            Public Grid As Rectangle
            Public HeaderHeight, HeaderWidth As Integer
            Public HeaderRows As New List(Of Band)
            Public HeaderCols As New List(Of Band)
            Public Rows As New List(Of Band)
            Public Cols As New List(Of Band)
            Public ScrollRows As New List(Of Integer)
            Public ScrollCols As New List(Of Integer)
            Public TopPos, LeftPos, RowFit, ColFit As Integer
            Public ShowV, ShowH As Boolean
            Public TabArea As Rectangle
            Public Tabs As New List(Of Rectangle)
        End Class

        ''' <summary>How many of the sizes, taken from the end, fit into space (at least one).</summary>
        Private Shared Function FitFromEnd(ByVal sizes As List(Of Integer), ByVal space As Integer) As Integer
            Dim n As Integer = 0
            Dim used As Integer = 0
            For i As Integer = sizes.Count - 1 To 0 Step -1
                used += sizes(i)
                If used > space Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function

        Private Function ComputeLayout() As GridLayout
            Dim L As New GridLayout
            Dim s As SheetView = ActiveSheet
            L.Sheet = s
            Dim showTabs As Boolean = _tabPolicy = TabStripPolicy.Always OrElse (_tabPolicy = TabStripPolicy.AsNeeded AndAlso _sheets.Count > 1)
            Dim tabH As Integer = If(showTabs, Font.Height + 8, 0)
            Dim area As New Rectangle(0, 0, ClientSize.Width, Math.Max(0, ClientSize.Height - tabH))
            If showTabs Then
                L.TabArea = New Rectangle(0, area.Bottom, area.Width, tabH)
                Dim x As Integer = 2
                For i As Integer = 0 To _sheets.Count - 1
                    Dim w As Integer = TextMeasure.Width(_sheets(i).SheetName, Font) + 16
                    L.Tabs.Add(New Rectangle(x, area.Bottom, w, tabH - 2))
                    x += w
                Next
            End If
            L.Grid = area
            If s Is Nothing Then Return L

            If s.ColumnHeader.Visible Then
                For Each r As Row In s._colHeaderRows
                    If Not r.Visible Then Continue For
                    L.HeaderRows.Add(New Band With {.Index = r._index, .Pos = L.HeaderHeight, .Size = CInt(r.Height)})
                    L.HeaderHeight += CInt(r.Height)
                Next
            End If
            If s.RowHeader.Visible Then
                For Each c As Column In s._rowHeaderCols
                    If Not c.Visible Then Continue For
                    L.HeaderCols.Add(New Band With {.Index = c._index, .Pos = L.HeaderWidth, .Size = CInt(c.Width)})
                    L.HeaderWidth += CInt(c.Width)
                Next
            End If

            ' Frozen rows and columns stay in place; the others scroll.
            Dim frozenRows As New List(Of Integer), frozenCols As New List(Of Integer)
            Dim rowSizes As New List(Of Integer), colSizes As New List(Of Integer)
            Dim frozenH, frozenW, totalH, totalW As Integer
            For Each r As Row In s._rows
                If Not r.Visible Then Continue For
                If r._index < s.FrozenRowCount Then
                    frozenRows.Add(r._index) : frozenH += CInt(r.Height)
                Else
                    L.ScrollRows.Add(r._index) : rowSizes.Add(CInt(r.Height)) : totalH += CInt(r.Height)
                End If
            Next
            For Each c As Column In s._cols
                If Not c.Visible Then Continue For
                If c._index < s.FrozenColumnCount Then
                    frozenCols.Add(c._index) : frozenW += CInt(c.Width)
                Else
                    L.ScrollCols.Add(c._index) : colSizes.Add(CInt(c.Width)) : totalW += CInt(c.Width)
                End If
            Next

            Dim vW As Integer = SystemInformation.VerticalScrollBarWidth
            Dim hH As Integer = SystemInformation.HorizontalScrollBarHeight
            L.ShowV = _vScrollPolicy = ScrollBarPolicy.Always
            L.ShowH = _hScrollPolicy = ScrollBarPolicy.Always
            Dim availH, availW As Integer
            For pass As Integer = 1 To 2
                availH = area.Height - L.HeaderHeight - frozenH - If(L.ShowH, hH, 0)
                availW = area.Width - L.HeaderWidth - frozenW - If(L.ShowV, vW, 0)
                If _vScrollPolicy = ScrollBarPolicy.AsNeeded Then L.ShowV = totalH > availH
                If _hScrollPolicy = ScrollBarPolicy.AsNeeded Then L.ShowH = totalW > availW
            Next
            availH = area.Height - L.HeaderHeight - frozenH - If(L.ShowH, hH, 0)
            availW = area.Width - L.HeaderWidth - frozenW - If(L.ShowV, vW, 0)
            L.Grid = New Rectangle(0, 0, Math.Max(0, area.Width - If(L.ShowV, vW, 0)), Math.Max(0, area.Height - If(L.ShowH, hH, 0)))
            L.RowFit = FitFromEnd(rowSizes, availH)
            L.ColFit = FitFromEnd(colSizes, availW)

            ' Scroll position: the first scrolling row at or after the sheet's top row, kept in range.
            L.TopPos = L.ScrollRows.FindIndex(Function(i) i >= s._topRow)
            If L.TopPos < 0 Then L.TopPos = L.ScrollRows.Count
            L.TopPos = Math.Max(0, Math.Min(L.TopPos, L.ScrollRows.Count - L.RowFit))
            L.LeftPos = L.ScrollCols.FindIndex(Function(i) i >= s._leftCol)
            If L.LeftPos < 0 Then L.LeftPos = L.ScrollCols.Count
            L.LeftPos = Math.Max(0, Math.Min(L.LeftPos, L.ScrollCols.Count - L.ColFit))
            s._topRow = If(L.ScrollRows.Count > 0, L.ScrollRows(L.TopPos), 0)
            s._leftCol = If(L.ScrollCols.Count > 0, L.ScrollCols(L.LeftPos), 0)

            Dim y As Integer = L.HeaderHeight
            For Each i As Integer In frozenRows
                L.Rows.Add(New Band With {.Index = i, .Pos = y, .Size = CInt(s._rows(i).Height)})
                y += CInt(s._rows(i).Height)
            Next
            For k As Integer = L.TopPos To L.ScrollRows.Count - 1
                If y >= L.Grid.Height Then Exit For
                L.Rows.Add(New Band With {.Index = L.ScrollRows(k), .Pos = y, .Size = rowSizes(k)})
                y += rowSizes(k)
            Next
            Dim x2 As Integer = L.HeaderWidth
            For Each i As Integer In frozenCols
                L.Cols.Add(New Band With {.Index = i, .Pos = x2, .Size = CInt(s._cols(i).Width)})
                x2 += CInt(s._cols(i).Width)
            Next
            For k As Integer = L.LeftPos To L.ScrollCols.Count - 1
                If x2 >= L.Grid.Width Then Exit For
                L.Cols.Add(New Band With {.Index = L.ScrollCols(k), .Pos = x2, .Size = colSizes(k)})
                x2 += colSizes(k)
            Next
            Return L
        End Function

        ''' <summary>Places the scroll bars and the editor for a layout.</summary>
        Private Sub ApplyLayout(ByVal L As GridLayout)
            PlaceBar(_vBar, L.ShowV, New Rectangle(L.Grid.Right, 0, SystemInformation.VerticalScrollBarWidth, L.Grid.Height),
                     L.ScrollRows.Count, L.RowFit, L.TopPos)
            PlaceBar(_hBar, L.ShowH, New Rectangle(0, L.Grid.Bottom, L.Grid.Width, SystemInformation.HorizontalScrollBarHeight),
                     L.ScrollCols.Count, L.ColFit, L.LeftPos)
            If _editing Then
                Dim r As Rectangle = CellBounds(L, _editRow, _editCol)
                If r.IsEmpty Then
                    _editor.Location = New Point(-1000, -1000)
                ElseIf _editor Is _textEditor Then
                    Dim h As Integer = _textEditor.PreferredHeight
                    _textEditor.Bounds = New Rectangle(r.X + 2, r.Y + Math.Max(0, (r.Height - h) \ 2), Math.Max(1, r.Width - 4), h)
                Else
                    _comboEditor.Bounds = New Rectangle(r.X, r.Y, r.Width, r.Height)
                    Dim w As Integer = r.Width
                    For Each item As Object In _comboEditor.Items
                        w = Math.Max(w, TextMeasure.Width(CStr(item), _comboEditor.Font) + 24)
                    Next
                    _comboEditor.DropDownWidth = w
                End If
            End If
        End Sub

        Private Shared Sub PlaceBar(ByVal bar As ScrollBar, ByVal show As Boolean, ByVal bounds As Rectangle, ByVal count As Integer, ByVal fit As Integer, ByVal pos As Integer)
            If bar.Visible <> show Then bar.Visible = show
            If Not show Then Return
            If bar.Bounds <> bounds Then bar.Bounds = bounds
            Dim max As Integer = Math.Max(0, count - 1)
            If bar.Value > max Then bar.Value = 0
            If bar.Maximum <> max Then bar.Maximum = max
            If bar.LargeChange <> fit Then bar.LargeChange = fit
            pos = Math.Max(0, Math.Min(pos, max))
            If bar.Value <> pos Then bar.Value = pos
        End Sub

        ''' <summary>Screen rectangle of a data cell, or empty when it is not on screen.</summary>
        Private Function CellBounds(ByVal L As GridLayout, ByVal row As Integer, ByVal col As Integer) As Rectangle
            Dim rb As Integer = L.Rows.FindIndex(Function(b) b.Index = row)
            Dim cb As Integer = L.Cols.FindIndex(Function(b) b.Index = col)
            If rb < 0 OrElse cb < 0 Then Return Rectangle.Empty
            Return New Rectangle(L.Cols(cb).Pos, L.Rows(rb).Pos, L.Cols(cb).Size, L.Rows(rb).Size)
        End Function

        ''' <summary>What lies under a point: a cell, a header, the corner or a sheet tab.</summary>
        Private Enum HitKind
            None
            Cell
            ColumnHeader
            RowHeader
            Corner
            Tab
        End Enum

        Private Function HitTest(ByVal L As GridLayout, ByVal p As Point, ByRef row As Integer, ByRef col As Integer) As HitKind
            For i As Integer = 0 To L.Tabs.Count - 1
                If L.Tabs(i).Contains(p) Then row = i : Return HitKind.Tab
            Next
            If L.Sheet Is Nothing OrElse Not L.Grid.Contains(p) Then Return HitKind.None
            Dim inHeaderRow As Boolean = p.Y < L.HeaderHeight
            Dim inHeaderCol As Boolean = p.X < L.HeaderWidth
            row = -1 : col = -1
            For Each b As Band In If(inHeaderRow, L.HeaderRows, L.Rows)
                If p.Y >= b.Pos AndAlso p.Y < b.Pos + b.Size Then row = b.Index
            Next
            For Each b As Band In If(inHeaderCol, L.HeaderCols, L.Cols)
                If p.X >= b.Pos AndAlso p.X < b.Pos + b.Size Then col = b.Index
            Next
            If row < 0 OrElse col < 0 Then Return HitKind.None
            If inHeaderRow AndAlso inHeaderCol Then Return HitKind.Corner
            If inHeaderRow Then Return HitKind.ColumnHeader
            If inHeaderCol Then Return HitKind.RowHeader
            Return HitKind.Cell
        End Function

        ''' <summary>Scrolls so the cell is fully on screen.</summary>
        Private Sub EnsureVisible(ByVal row As Integer, ByVal col As Integer)
            Dim s As SheetView = ActiveSheet
            If s Is Nothing Then Return
            Dim L As GridLayout = ComputeLayout()
            Dim frozenH As Integer = L.Rows.Where(Function(b) b.Index < s.FrozenRowCount).Sum(Function(b) b.Size)
            Dim frozenW As Integer = L.Cols.Where(Function(b) b.Index < s.FrozenColumnCount).Sum(Function(b) b.Size)
            Dim p As Integer = ScrollTarget(L.ScrollRows, L.ScrollRows.IndexOf(row), L.TopPos, L.Grid.Height - L.HeaderHeight - frozenH, Function(i) CInt(s._rows(i).Height))
            If p >= 0 Then s._topRow = L.ScrollRows(p)
            p = ScrollTarget(L.ScrollCols, L.ScrollCols.IndexOf(col), L.LeftPos, L.Grid.Width - L.HeaderWidth - frozenW, Function(i) CInt(s._cols(i).Width))
            If p >= 0 Then s._leftCol = L.ScrollCols(p)
            Invalidate()
        End Sub

        ''' <summary>New first position that brings the item at pos fully into view, or -1 when
        ''' the current first position (top) already shows it.</summary>
        Private Shared Function ScrollTarget(ByVal items As List(Of Integer), ByVal pos As Integer, ByVal top As Integer, ByVal space As Integer, ByVal sizeOf As Func(Of Integer, Integer)) As Integer
            If pos < 0 Then Return -1
            If pos < top Then Return pos
            Dim first As Integer = pos
            Dim used As Integer = sizeOf(items(pos))
            Do While first > 0 AndAlso used + sizeOf(items(first - 1)) <= space
                first -= 1
                used += sizeOf(items(first))
            Loop
            Return If(first > top, first, -1)
        End Function

        Private Sub VScrolled(ByVal sender As Object, ByVal e As ScrollEventArgs)
            EndEdit(True)
            Dim L As GridLayout = ComputeLayout()
            If L.Sheet IsNot Nothing AndAlso e.NewValue >= 0 AndAlso e.NewValue < L.ScrollRows.Count Then L.Sheet._topRow = L.ScrollRows(e.NewValue)
            Invalidate()
        End Sub

        Private Sub HScrolled(ByVal sender As Object, ByVal e As ScrollEventArgs)
            EndEdit(True)
            Dim L As GridLayout = ComputeLayout()
            If L.Sheet IsNot Nothing AndAlso e.NewValue >= 0 AndAlso e.NewValue < L.ScrollCols.Count Then L.Sheet._leftCol = L.ScrollCols(e.NewValue)
            Invalidate()
        End Sub

#End Region

#Region " Drawing "

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            _paintPending = False
            Dim g As Graphics = e.Graphics
            Dim L As GridLayout = ComputeLayout()
            ApplyLayout(L)
            g.Clear(BackColor)
            Dim s As SheetView = L.Sheet
            If s IsNot Nothing Then
                Using b As New SolidBrush(If(s.GrayAreaBackColor.IsEmpty, SystemColors.AppWorkspace, s.GrayAreaBackColor))
                    g.FillRectangle(b, L.Grid)
                End Using
                g.SetClip(L.Grid)
                For Each rb As Band In L.Rows
                    DrawRow(g, s, s._rows(rb.Index), L.Cols, rb.Pos, rb.Size, True)
                Next
                DrawHeaders(g, L)
                Dim active As Rectangle = CellBounds(L, s._activeRow, s._activeCol)
                If Not active.IsEmpty Then
                    Using p As New Pen(SystemColors.Highlight, 2)
                        g.DrawRectangle(p, active.X + 1, active.Y + 1, active.Width - 2, active.Height - 2)
                    End Using
                End If
                g.ResetClip()
            End If
            DrawTabs(g, L)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Draws one row of cells across the given columns, joining spanned cells.</summary>
        Private Sub DrawRow(ByVal g As Graphics, ByVal s As SheetView, ByVal row As Row, ByVal cols As List(Of Band), ByVal y As Integer, ByVal h As Integer, ByVal grid As Boolean)
            Dim k As Integer = 0
            Do While k < cols.Count
                Dim cb As Band = cols(k)
                Dim col As Column = s._cols(cb.Index)
                Dim d As CellData = row.GetData(col, False)
                Dim w As Integer = cb.Size
                k += 1
                ' Only ColumnSpan is honoured when drawing. Spread also merges a cell down through
                ' its row span, which is never drawn here.
                If d IsNot Nothing AndAlso d.ColumnSpan > 1 Then
                    Do While k < cols.Count AndAlso cols(k).Index < cb.Index + d.ColumnSpan
                        w += cols(k).Size
                        k += 1
                    Loop
                End If
                DrawCell(g, s, row, col, New Rectangle(cb.Pos, y, w, h), grid)
            Loop
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal s As SheetView, ByVal row As Row, ByVal col As Column, ByVal rect As Rectangle, ByVal grid As Boolean)
            Using b As New SolidBrush(s.BackColorAt(row, col))
                g.FillRectangle(b, rect)
            End Using
            Dim d As CellData = row.GetData(col, False)
            Dim value As Object = If(d Is Nothing, Nothing, d.Value)
            Dim ct As ICellType = s.CellTypeAt(row, col)
            Dim font As Font = s.FontAt(row, col)
            Dim align As CellHorizontalAlignment = s.HAlignAt(row, col)
            If TypeOf ct Is CheckBoxCellType Then
                Dim x As Integer = rect.X + 3
                If align = CellHorizontalAlignment.Center Then x = rect.X + (rect.Width - 13) \ 2
                If align = CellHorizontalAlignment.Right Then x = rect.Right - 16
                ControlPaint.DrawCheckBox(g, New Rectangle(x, rect.Y + (rect.Height - 13) \ 2, 13, 13),
                                          If(CellFormat.IsChecked(value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf TypeOf ct Is ButtonCellType Then
                Dim btn As ButtonCellType = CType(ct, ButtonCellType)
                Dim r As Rectangle = Rectangle.Inflate(rect, -1, -1)
                ControlPaint.DrawButton(g, r, If(btn.TwoState AndAlso CellFormat.IsChecked(value), ButtonState.Pushed, ButtonState.Normal))
                DrawText(g, btn.Text, font, SystemColors.ControlText, r, StringAlignment.Center)
            Else
                Dim text As String = CellFormat.Format(ct, value)
                If text <> "" Then
                    Dim a As StringAlignment = StringAlignment.Near
                    If align = CellHorizontalAlignment.Center Then a = StringAlignment.Center
                    If align = CellHorizontalAlignment.Right OrElse (align = CellHorizontalAlignment.General AndAlso Not TypeOf value Is String AndAlso IsNumeric(value)) Then a = StringAlignment.Far
                    DrawText(g, text, font, s.ForeColorAt(row, col), Rectangle.Inflate(rect, -2, 0), a)
                End If
            End If
            If grid Then
                Dim hl As GridLine = s.HorizontalGridLine, vl As GridLine = s.VerticalGridLine
                If hl Is Nothing OrElse hl.Type <> GridLineType.None Then
                    Using p As New Pen(If(hl Is Nothing, Color.LightGray, hl.Color))
                        g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                    End Using
                End If
                If vl Is Nothing OrElse vl.Type <> GridLineType.None Then
                    Using p As New Pen(If(vl Is Nothing, Color.LightGray, vl.Color))
                        g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                    End Using
                End If
            End If
            If d IsNot Nothing AndAlso d.Border IsNot Nothing Then d.Border.Draw(g, rect)
        End Sub

        Private Shared Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal rect As RectangleF, ByVal align As StringAlignment)
            Using sf As New StringFormat(StringFormatFlags.NoWrap)
                sf.Alignment = align
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                Using b As New SolidBrush(color)
                    g.DrawString(text, font, b, rect, sf)
                End Using
            End Using
        End Sub

        Private Sub DrawHeaderCell(ByVal g As Graphics, ByVal style As StyleInfo, ByVal text As String, ByVal rect As Rectangle, ByVal align As StringAlignment)
            Using b As New SolidBrush(If(style Is Nothing OrElse style.BackColor.IsEmpty, SystemColors.Control, style.BackColor))
                g.FillRectangle(b, rect)
            End Using
            Using p As New Pen(SystemColors.ControlDark)
                g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
            End Using
            If Not String.IsNullOrEmpty(text) Then DrawText(g, text, Font, SystemColors.ControlText, Rectangle.Inflate(rect, -3, 0), align)
        End Sub

        Private Sub DrawHeaders(ByVal g As Graphics, ByVal L As GridLayout)
            Dim s As SheetView = L.Sheet
            For Each hb As Band In L.HeaderRows
                Dim hrow As Row = s._colHeaderRows(hb.Index)
                Dim k As Integer = 0
                Do While k < L.Cols.Count
                    Dim cb As Band = L.Cols(k)
                    Dim col As Column = s._cols(cb.Index)
                    Dim d As CellData = hrow.GetData(col, False)
                    Dim w As Integer = cb.Size
                    k += 1
                    If d IsNot Nothing AndAlso d.ColumnSpan > 1 Then
                        Do While k < L.Cols.Count AndAlso L.Cols(k).Index < cb.Index + d.ColumnSpan
                            w += L.Cols(k).Size
                            k += 1
                        Loop
                    End If
                    Dim text As String = If(d IsNot Nothing AndAlso d.Value IsNot Nothing, CStr(d.Value), col.Label)
                    If s._sortColumn = cb.Index AndAlso col.ShowSortIndicator Then text &= If(s._sortAscending, " ▲", " ▼")
                    DrawHeaderCell(g, s.ColumnHeader.DefaultStyle, text, New Rectangle(cb.Pos, hb.Pos, w, hb.Size), StringAlignment.Center)
                Loop
            Next
            For Each hc As Band In L.HeaderCols
                For Each rb As Band In L.Rows
                    DrawHeaderCell(g, s.RowHeader.DefaultStyle, s._rows(rb.Index).Label, New Rectangle(hc.Pos, rb.Pos, hc.Size, rb.Size), StringAlignment.Near)
                Next
            Next
            If L.HeaderWidth > 0 AndAlso L.HeaderHeight > 0 Then
                DrawHeaderCell(g, s.SheetCornerStyle, "", New Rectangle(0, 0, L.HeaderWidth, L.HeaderHeight), StringAlignment.Center)
            End If
        End Sub

        Private Sub DrawTabs(ByVal g As Graphics, ByVal L As GridLayout)
            If L.TabArea.IsEmpty Then Return
            Using b As New SolidBrush(SystemColors.Control)
                g.FillRectangle(b, L.TabArea)
            End Using
            For i As Integer = 0 To L.Tabs.Count - 1
                Dim r As Rectangle = L.Tabs(i)
                Using b As New SolidBrush(If(i = _activeSheetIndex, SystemColors.Window, SystemColors.ControlLight))
                    g.FillRectangle(b, r)
                End Using
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Using f As New Font(Font, If(i = _activeSheetIndex, FontStyle.Bold, FontStyle.Regular))
                    DrawText(g, _sheets(i).SheetName, f, SystemColors.ControlText, r, StringAlignment.Center)
                End Using
            Next
        End Sub

#End Region

#Region " Editing "

        ''' <summary>Text box editor; Enter, Tab, Escape and the up and down arrows end the edit.</summary>
        Private Class EditBox
            Inherits TextBox
            Friend Owner As FpSpread

            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Tab, Keys.Escape, Keys.Up, Keys.Down
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function

            Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
                If Owner.EditorKey(e.KeyData, True) Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Return
                End If
                MyBase.OnKeyDown(e)
            End Sub

            ''' <summary>The wheel scrolls the grid (ending the edit) rather than the text box.</summary>
            Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
                Owner.OnMouseWheel(e)
            End Sub
        End Class

        ''' <summary>Drop-down list editor for combo box cells.</summary>
        Private Class EditCombo
            Inherits ComboBox
            Friend Owner As FpSpread

            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Tab, Keys.Escape
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function

            Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
                If Not DroppedDown AndAlso Owner.EditorKey(e.KeyData, False) Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Return
                End If
                MyBase.OnKeyDown(e)
            End Sub
        End Class

        Private Function ActiveRow(ByVal s As SheetView) As Row
            If s Is Nothing OrElse s._activeRow < 0 OrElse s._activeRow >= s._rows.Count Then Return Nothing
            Return s._rows(s._activeRow)
        End Function

        Private Function ActiveCol(ByVal s As SheetView) As Column
            If s Is Nothing OrElse s._activeCol < 0 OrElse s._activeCol >= s._cols.Count Then Return Nothing
            Return s._cols(s._activeCol)
        End Function

        ''' <summary>Starts editing the active cell unless it is locked, a check box or a button.
        ''' EditModeOn is raised before the editor shows.</summary>
        Private Sub BeginEdit(Optional ByVal typed As String = Nothing, Optional ByVal dropDown As Boolean = False)
            If _editing Then Return
            Dim s As SheetView = ActiveSheet
            Dim row As Row = ActiveRow(s), col As Column = ActiveCol(s)
            If row Is Nothing OrElse col Is Nothing OrElse Not row.Visible OrElse Not col.Visible Then Return
            If s.LockedAt(row, col) Then Return
            Dim ct As ICellType = s.CellTypeAt(row, col)
            If TypeOf ct Is CheckBoxCellType OrElse TypeOf ct Is ButtonCellType Then Return
            EnsureVisible(row._index, col._index)
            Dim d As CellData = row.GetData(col, False)
            Dim value As Object = If(d Is Nothing, Nothing, d.Value)
            If TypeOf ct Is ComboBoxCellType Then
                Dim cbt As ComboBoxCellType = CType(ct, ComboBoxCellType)
                _comboEditor.Items.Clear()
                If cbt.Items IsNot Nothing Then _comboEditor.Items.AddRange(cbt.Items)
                _comboEditor.MaxDropDownItems = Math.Max(1, cbt.MaxDrop)
                _editStartText = CellFormat.Format(ct, value)
                _comboEditor.SelectedIndex = _comboEditor.FindStringExact(_editStartText)
                _editor = _comboEditor
            Else
                If (TypeOf ct Is NumberCellType OrElse TypeOf ct Is PercentCellType) AndAlso value IsNot Nothing AndAlso Not TypeOf value Is String AndAlso IsNumeric(value) Then
                    _editStartText = CStr(value)
                Else
                    _editStartText = CellFormat.Format(ct, value)
                End If
                _textEditor.Text = _editStartText
                _editor = _textEditor
            End If
            _editor.Font = s.FontAt(row, col)
            _editor.BackColor = s.BackColorAt(row, col)
            _editor.ForeColor = s.ForeColorAt(row, col)
            _editing = True
            _editSheet = s
            _editRow = row._index
            _editCol = col._index
            ApplyLayout(ComputeLayout())
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            If Not _editing Then Return
            _editor.Visible = True
            _editor.Focus()
            If _editor Is _textEditor Then
                If typed IsNot Nothing Then
                    _textEditor.Text = typed
                    _textEditor.SelectionStart = _textEditor.TextLength
                ElseIf EditModeReplace Then
                    _textEditor.SelectAll()
                Else
                    _textEditor.SelectionStart = _textEditor.TextLength
                End If
            ElseIf dropDown Then
                _comboEditor.DroppedDown = True
            End If
        End Sub

        ''' <summary>Ends the edit. With commit, a changed entry is turned into the cell type's
        ''' value and stored (an entry the type refuses leaves the old value); then EditModeOff
        ''' is raised.</summary>
        Friend Sub EndEdit(ByVal commit As Boolean)
            If Not _editing Then Return
            _editing = False
            Dim s As SheetView = _editSheet
            Dim changed As Boolean = False
            Dim newValue As Object = Nothing
            If commit AndAlso _editRow < s._rows.Count AndAlso _editCol < s._cols.Count Then
                Dim row As Row = s._rows(_editRow), col As Column = s._cols(_editCol)
                If _editor Is _comboEditor Then
                    If _comboEditor.SelectedIndex >= 0 AndAlso CStr(_comboEditor.SelectedItem) <> _editStartText Then
                        newValue = CStr(_comboEditor.SelectedItem)
                        changed = True
                    End If
                ElseIf _textEditor.Text <> _editStartText Then
                    changed = CellFormat.Parse(s.CellTypeAt(row, col), _textEditor.Text, newValue)
                End If
                If changed Then row.GetData(col, True).Value = newValue
            End If
            HideEditor()
            Invalidate()
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Ends editing a cell of this sheet (the active cell is about to move).</summary>
        Friend Sub EndEditOf(ByVal sheet As SheetView)
            If _editing AndAlso _editSheet Is sheet Then EndEdit(True)
        End Sub

        ''' <summary>Drops an edit without storing it or raising events.</summary>
        Private Sub DropEdit()
            If Not _editing Then Return
            _editing = False
            HideEditor()
        End Sub

        Private Sub HideEditor()
            If _editor Is Nothing Then Return
            Dim ed As Control = _editor
            _editor = Nothing
            If ed.ContainsFocus AndAlso CanFocus Then Focus()
            ed.Visible = False
        End Sub

        Private Sub EditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            If sender Is _editor Then EndEdit(True)
        End Sub

        Private Sub ComboClosed(ByVal sender As Object, ByVal e As EventArgs)
            If _editing AndAlso _editor Is _comboEditor AndAlso _comboEditor.SelectedIndex >= 0 AndAlso
               CStr(_comboEditor.SelectedItem) <> _editStartText Then EndEdit(True)
        End Sub

        Private Function LookUpKey(ByVal keyData As Keys, ByRef action As SpreadActions) As Boolean
            Dim m As InputMap = Nothing
            Return _inputMaps.TryGetValue(InputMapMode.WhenAncestorOfFocused, m) AndAlso m.TryGet(keyData, action)
        End Function

        ''' <summary>Keys pressed in an editor; returns True when the key was used here.</summary>
        Private Function EditorKey(ByVal keyData As Keys, ByVal isText As Boolean) As Boolean
            Dim action As SpreadActions
            Select Case keyData And Keys.KeyCode
                Case Keys.Enter
                    If LookUpKey(keyData, action) Then
                        If action = SpreadActions.MoveToNextRow Then
                            EndEdit(True)
                            MoveActive(1, 0)
                        End If
                    Else
                        EndEdit(True)
                    End If
                Case Keys.Tab
                    EndEdit(True)
                    MoveActive(0, If((keyData And Keys.Shift) = Keys.Shift, -1, 1))
                Case Keys.Escape
                    EndEdit(False)
                Case Keys.Up, Keys.Down
                    If Not isText Then Return False
                    EndEdit(True)
                    MoveActive(If((keyData And Keys.KeyCode) = Keys.Up, -1, 1), 0)
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>Moves the active cell to the next shown row or column, and with a permanent
        ''' edit mode starts editing there.</summary>
        Private Sub MoveActive(ByVal dRow As Integer, ByVal dCol As Integer)
            Dim s As SheetView = ActiveSheet
            If s Is Nothing Then Return
            Dim r As Integer = Math.Max(0, Math.Min(s._activeRow, s._rows.Count - 1))
            Dim c As Integer = Math.Max(0, Math.Min(s._activeCol, s._cols.Count - 1))
            For i As Integer = r + dRow To If(dRow > 0, s._rows.Count - 1, 0) Step If(dRow > 0, 1, -1)
                If dRow = 0 Then Exit For
                If s._rows(i).Visible Then r = i : Exit For
            Next
            For i As Integer = c + dCol To If(dCol > 0, s._cols.Count - 1, 0) Step If(dCol > 0, 1, -1)
                If dCol = 0 Then Exit For
                If s._cols(i).Visible Then c = i : Exit For
            Next
            If r < 0 OrElse c < 0 Then Return
            s.SetActiveCell(r, c)
            EnsureVisible(r, c)
            If EditModePermanent Then BeginEdit()
        End Sub

        ''' <summary>A click on a check box or button cell: toggles the value where the cell keeps
        ''' one, then raises ButtonClicked.</summary>
        Private Sub ClickButtonCell(ByVal s As SheetView, ByVal r As Integer, ByVal c As Integer)
            Dim row As Row = s._rows(r), col As Column = s._cols(c)
            If s.LockedAt(row, col) Then Return
            Dim ct As ICellType = s.CellTypeAt(row, col)
            If TypeOf ct Is CheckBoxCellType OrElse (TypeOf ct Is ButtonCellType AndAlso CType(ct, ButtonCellType).TwoState) Then
                Dim d As CellData = row.GetData(col, True)
                d.Value = Not CellFormat.IsChecked(d.Value)
                Invalidate()
            ElseIf Not TypeOf ct Is ButtonCellType Then
                Return
            End If
            RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
        End Sub

#End Region

#Region " Mouse and keyboard "

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not ContainsFocus AndAlso CanFocus Then Focus()
            Dim L As GridLayout = ComputeLayout()
            Dim r, c As Integer
            Dim hit As HitKind = HitTest(L, e.Location, r, c)
            Dim s As SheetView = L.Sheet
            Select Case hit
                Case HitKind.Tab
                    ActiveSheetIndex = r
                Case HitKind.Cell
                    EndEdit(True)
                    If e.Button = MouseButtons.Left Then s.SetActiveCell(r, c)
                    Invalidate()
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, False, False))
                    If e.Button <> MouseButtons.Left OrElse s IsNot ActiveSheet OrElse r >= s._rows.Count OrElse c >= s._cols.Count Then Return
                    Dim ct As ICellType = s.CellTypeAt(s._rows(r), s._cols(c))
                    If TypeOf ct Is CheckBoxCellType OrElse TypeOf ct Is ButtonCellType Then
                        ClickButtonCell(s, r, c)
                    ElseIf EditModePermanent OrElse e.Clicks > 1 Then
                        If s._activeRow = r AndAlso s._activeCol = c Then BeginEdit(dropDown:=True)
                    End If
                Case HitKind.ColumnHeader
                    EndEdit(True)
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, False, True))
                    If e.Button = MouseButtons.Left AndAlso s Is ActiveSheet AndAlso c < s._cols.Count AndAlso s._cols(c).AllowAutoSort Then
                        s.SortRows(c, Not (s._sortColumn = c AndAlso s._sortAscending), True)
                    End If
                Case HitKind.RowHeader
                    EndEdit(True)
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, True, False))
                Case HitKind.Corner
                    EndEdit(True)
                    RaiseEvent CellClick(Me, New CellClickEventArgs(r, c, True, True))
            End Select
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim L As GridLayout = ComputeLayout()
            If L.Sheet Is Nothing OrElse L.ScrollRows.Count = 0 Then Return
            EndEdit(True)
            Dim p As Integer = Math.Max(0, Math.Min(L.ScrollRows.Count - 1, L.TopPos - Math.Sign(e.Delta) * 3))
            L.Sheet._topRow = L.ScrollRows(p)
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Tab
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim s As SheetView = ActiveSheet
            If e.Handled OrElse s Is Nothing OrElse _editing Then Return
            Dim action As SpreadActions
            e.Handled = True
            ' Only these keys act on the grid. Spread also moves with Page Up, Page Down, Home,
            ' End and their Ctrl forms, none of which do anything here.
            Select Case e.KeyCode
                Case Keys.Up : MoveActive(-1, 0)
                Case Keys.Down : MoveActive(1, 0)
                Case Keys.Left : MoveActive(0, -1)
                Case Keys.Right : MoveActive(0, 1)
                Case Keys.Tab : MoveActive(0, If(e.Shift, -1, 1))
                Case Keys.Enter
                    If LookUpKey(e.KeyData, action) Then
                        If action = SpreadActions.MoveToNextRow Then MoveActive(1, 0)
                    Else
                        BeginEdit()
                    End If
                Case Keys.F2 : BeginEdit()
                Case Keys.Space
                    If ActiveRow(s) IsNot Nothing AndAlso ActiveCol(s) IsNot Nothing Then ClickButtonCell(s, s._activeRow, s._activeCol)
                Case Else
                    e.Handled = False
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editing OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c Then Return
            BeginEdit(e.KeyChar.ToString())
            e.Handled = True
        End Sub

#End Region

#Region " Printing "

        Public Sub PrintSheet(ByVal sheet As Integer)
            PrintSheet(_sheets(sheet))
        End Sub

        ''' <summary>Prints the sheet as laid out by its PrintInfo, showing the print dialog or a
        ''' preview when the PrintInfo asks for it, and the preview when no printer is installed.</summary>
        Public Sub PrintSheet(ByVal sheet As SheetView)
            EndEdit(True)
            Dim info As PrintInfo = If(sheet.PrintInfo, New PrintInfo)
            Using doc As New PrintDocument
                doc.DocumentName = sheet.SheetName
                Dim nextRow As Integer = 0
                AddHandler doc.BeginPrint, Sub(o, e) nextRow = 0
                AddHandler doc.PrintPage, Sub(o, e) nextRow = PrintPage(sheet, info, e, nextRow)
                If info.Preview OrElse PrinterSettings.InstalledPrinters.Count = 0 Then
                    ShowPreview(sheet, info, doc)
                    Return
                End If
                If info.ShowPrintDialog Then
                    Using dlg As New PrintDialog
                        dlg.Document = doc
                        dlg.UseEXDialog = True
                        If dlg.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub

        ''' <summary>Shows the pages drawn on letter-size images in a window with a Print button
        ''' (drawn here, so a preview needs no printer).</summary>
        Private Sub ShowPreview(ByVal sheet As SheetView, ByVal info As PrintInfo, ByVal doc As PrintDocument)
            Dim pages As New List(Of Bitmap)
            Dim nextRow As Integer = 0
            Do
                Dim bmp As New Bitmap(850, 1100)
                Dim more As Boolean
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    ' Preview pages are always letter size at 100 pixels per inch with fixed
                    ' one-inch-ish margins, whatever the printer's page settings or the PrintInfo
                    ' orientation.
                    Dim e As New PrintPageEventArgs(g, New Rectangle(75, 75, 700, 950), New Rectangle(0, 0, 850, 1100), New PageSettings)
                    nextRow = PrintPage(sheet, info, e, nextRow)
                    more = e.HasMorePages
                End Using
                pages.Add(bmp)
                ' The preview stops after 500 pages, so a longer sheet shows only its first 500
                ' pages in this window, though Print here still runs the whole document.
                If Not more OrElse pages.Count >= 500 Then Exit Do
            Loop
            Using dlg As New Form
                dlg.Text = "Print Preview - " & sheet.SheetName
                Dim screen As Rectangle = Windows.Forms.Screen.FromControl(Me).WorkingArea
                dlg.Size = New Size(Math.Min(920, screen.Width), Math.Min(1000, screen.Height))
                dlg.StartPosition = FormStartPosition.CenterScreen
                Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown,
                                                       .WrapContents = False, .BackColor = SystemColors.AppWorkspace}
                For Each p As Bitmap In pages
                    panel.Controls.Add(New PictureBox With {.Image = p, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(12)})
                Next
                Dim bar As New ToolStrip
                AddHandler bar.Items.Add("Print...").Click,
                    Sub()
                        Using pd As New PrintDialog
                            pd.Document = doc
                            pd.UseEXDialog = True
                            If pd.ShowDialog(dlg) = DialogResult.OK Then doc.Print()
                        End Using
                    End Sub
                AddHandler bar.Items.Add("Close").Click, Sub() dlg.Close()
                dlg.Controls.Add(panel)
                dlg.Controls.Add(bar)
                dlg.ShowDialog(FindForm())
            End Using
            For Each p As Bitmap In pages
                p.Dispose()
            Next
        End Sub

        ''' <summary>Prints the rows from firstRow that fit the page, scaled down to the page width;
        ''' returns the row to go on with on the next page.</summary>
        Private Function PrintPage(ByVal s As SheetView, ByVal info As PrintInfo, ByVal e As PrintPageEventArgs, ByVal firstRow As Integer) As Integer
            Dim g As Graphics = e.Graphics
            Dim m As Rectangle = e.MarginBounds
            ' The header is drawn as literal bold text. Spread's print header codes such as /c or
            ' /p are not interpreted, and no footer is printed.
            Dim y As Single = If(info.Margin.Top > 0, e.PageBounds.Top + info.Margin.Top, m.Top)
            If Not String.IsNullOrEmpty(info.Header) Then
                Using hf As New Font(Font.FontFamily, Font.Size + 2, FontStyle.Bold)
                    g.DrawString(info.Header, hf, Brushes.Black, m.Left, y)
                    y += hf.GetHeight(g) + 10
                End Using
            End If
            Dim rowHeaderW As Integer = 0
            If info.ShowRowHeaders AndAlso s.RowHeader.Visible Then rowHeaderW = CInt(s._rowHeaderCols.Where(Function(c) c.Visible).Sum(Function(c) c.Width))
            Dim cols As New List(Of Band)
            Dim x As Integer = rowHeaderW
            For Each c As Column In s._cols
                If Not c.Visible OrElse c.Width <= 0 Then Continue For
                cols.Add(New Band With {.Index = c._index, .Pos = x, .Size = CInt(c.Width)})
                x += CInt(c.Width)
            Next
            ' Every column is shrunk onto one page width. Spread instead carries columns that do
            ' not fit onto further pages unless told to scale them down.
            Dim scale As Single = Math.Min(1.0F, m.Width / CSng(Math.Max(1, x)))
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.TranslateTransform(m.Left, y)
            g.ScaleTransform(scale, scale)
            Dim avail As Single = (m.Bottom - y) / scale
            Dim yy As Integer = 0
            Dim showHeaders As Boolean = info.ShowColumnHeaders AndAlso s.ColumnHeader.Visible
            If showHeaders Then
                ' Only the first column-header row is printed, and it shows column labels rather
                ' than header cell text, whereas Spread prints every visible header row as shown.
                Dim hh As Integer = CInt(s._colHeaderRows(0).Height)
                For Each cb As Band In cols
                    DrawHeaderCell(g, s.ColumnHeader.DefaultStyle, s._cols(cb.Index).Label, New Rectangle(cb.Pos, 0, cb.Size, hh), StringAlignment.Center)
                Next
                yy = hh
            End If
            Dim r As Integer = firstRow
            Dim printed As Integer = 0
            Do While r < s._rows.Count
                Dim row As Row = s._rows(r)
                If row.Visible Then
                    Dim h As Integer = CInt(row.Height)
                    If yy + h > avail AndAlso printed > 0 Then Exit Do
                    If rowHeaderW > 0 Then DrawHeaderCell(g, s.RowHeader.DefaultStyle, row.Label, New Rectangle(0, yy, rowHeaderW, h), StringAlignment.Near)
                    DrawRow(g, s, row, cols, yy, h, info.ShowGrid)
                    yy += h
                    printed += 1
                End If
                r += 1
            Loop
            If info.ShowBorder Then g.DrawRectangle(Pens.Black, 0, 0, x, yy)
            g.Restore(state)
            e.HasMorePages = r < s._rows.Count
            Return If(e.HasMorePages, r, 0)
        End Function

#End Region

    End Class

End Namespace
