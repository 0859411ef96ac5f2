' Stand-in for the print document's page layout engine (namespace C1.C1Preview, internal): lays a
' C1PrintDocument's body out into pages of text, lines and images measured in inches, and draws a
' page onto any Graphics for the preview and for printing.
Imports System.Drawing

Namespace C1.C1Preview

    ''' <summary>One thing drawn on a page; bounds and line ends are in inches from the page's corner.</summary>
    Friend Class PageItem
        Friend Bounds As RectangleF
        ''' <summary>Text: its paragraphs and the height each takes in Bounds' width.</summary>
        Friend Lines As List(Of String)
        Friend LineHeights As List(Of Single)
        Friend Font As Font
        Friend AlignHorz As AlignHorzEnum
        Friend AlignVert As AlignVertEnum
        ''' <summary>Line: from Bounds.Location to (Bounds.Right, Bounds.Bottom).</summary>
        Friend Line As LineDef
        Friend Image As Image
    End Class

    Friend Class DocPage
        Friend Size As SizeF
        Friend ReadOnly Items As New List(Of PageItem)
    End Class

    ''' <summary>Lays out a document and draws its pages.</summary>
    Friend Class DocLayout
        Private Const PadX As Single = 0.03F, PadY As Single = 0.015F, MeasureDpi As Single = 100.0F
        Private Shared ReadOnly _measure As Graphics = Graphics.FromImage(New Bitmap(1, 1))

        Private ReadOnly _doc As C1PrintDocument
        Private ReadOnly _pages As New List(Of DocPage)
        Private _pageSize As SizeF
        Private _left, _contentW, _bodyTop, _bodyBottom, _flowY As Single
        Private _page As DocPage
        Private _pageUsed As Boolean
        ''' <summary>Number of the last page begun by a page break (not by running over), where Y counts afresh.</summary>
        Private _yPage As Integer

        Private Sub New(ByVal doc As C1PrintDocument)
            _doc = doc
        End Sub

        Friend Shared Function Generate(ByVal doc As C1PrintDocument) As List(Of DocPage)
            Dim l As New DocLayout(doc)
            l.Run()
            Return l._pages
        End Function

#Region "Layout"
        Private Sub Run()
            Dim pl As PageLayout = _doc.PageLayout
            Dim ps As C1PageSettings = If(pl.PageSettings, New C1PageSettings)
            _pageSize = ps.PageSize
            _left = ps.LeftMargin.Inches
            _contentW = Math.Max(_pageSize.Width - _left - ps.RightMargin.Inches, 1)
            Dim top As Single = ps.TopMargin.Inches
            Dim bottom As Single = _pageSize.Height - ps.BottomMargin.Inches
            Dim hdrH As Single = 0, ftrH As Single = 0
            If pl.PageHeader IsNot Nothing Then hdrH = BlockHeight(pl.PageHeader, BlockWidth(pl.PageHeader))
            If pl.PageFooter IsNot Nothing Then ftrH = BlockHeight(pl.PageFooter, BlockWidth(pl.PageFooter))
            _bodyTop = top + hdrH
            _bodyBottom = Math.Max(bottom - ftrH, _bodyTop + 1)

            NewPage(True)
            Dim pendingBreak As Boolean = False
            For Each obj As RenderObject In _doc.Body.Children
                If (pendingBreak OrElse obj.BreakBefore = BreakEnum.Page) AndAlso _pageUsed Then NewPage(True)
                pendingBreak = (obj.BreakAfter = BreakEnum.Page)
                Place(obj)
            Next

            For Each p As DocPage In _pages
                If pl.PageHeader IsNot Nothing Then Emit(pl.PageHeader, p, BlockX(pl.PageHeader), top, BlockWidth(pl.PageHeader), hdrH)
                If pl.PageFooter IsNot Nothing Then Emit(pl.PageFooter, p, BlockX(pl.PageFooter), bottom - ftrH, BlockWidth(pl.PageFooter), ftrH)
            Next
        End Sub

        Private Sub NewPage(Optional ByVal isBreak As Boolean = False)
            _page = New DocPage With {.Size = _pageSize}
            _pages.Add(_page)
            If isBreak Then _yPage = _pages.Count
            _flowY = _bodyTop
            _pageUsed = False
        End Sub

        Private Function BlockX(ByVal obj As RenderObject) As Single
            Return _left + obj.X.Inches
        End Function

        ''' <summary>The object's Width, at most what is left of the page right of its X.</summary>
        Private Function BlockWidth(ByVal obj As RenderObject) As Single
            Dim room As Single = Math.Max(_contentW - (BlockX(obj) - _left), 0.5F)
            Return If(obj.Width.IsAuto, room, Math.Min(obj.Width.Inches, room))
        End Function

        ''' <summary>
        ''' Places one body object, breaking pages as needed. X counts from the left margin; Y from the
        ''' top of the body (below the page header) of the page begun by the last page break; without Y
        ''' the object goes below the one before.
        ''' </summary>
        Private Sub Place(ByVal obj As RenderObject)
            Dim x As Single = BlockX(obj), w As Single = BlockWidth(obj)
            Dim y As Single = If(obj.Y.IsAuto, _flowY, _bodyTop + obj.Y.Inches)
            ' On a page reached by running over, Y values meant for the page before would overlap.
            If _pages.Count > _yPage Then y = Math.Max(y, _flowY)
            If TypeOf obj Is RenderTable Then
                PlaceTable(CType(obj, RenderTable), x, y, w)
                Return
            End If
            Dim h As Single = BlockHeight(obj, w)
            If y + h > _bodyBottom AndAlso _pageUsed Then
                NewPage()
                y = _bodyTop
            End If
            Emit(obj, _page, x, y, w, h)
            _flowY = y + h
            _pageUsed = True
        End Sub

        ''' <summary>Height of an object laid out w inches wide.</summary>
        Private Function BlockHeight(ByVal obj As RenderObject, ByVal w As Single) As Single
            If TypeOf obj Is RenderTable Then
                Dim t As RenderTable = CType(obj, RenderTable)
                Dim h As Single = 0
                For Each rh As Single In RowHeights(t, ColWidths(t, w))
                    h += rh
                Next
                Return h
            End If
            If Not obj.Height.IsAuto Then Return obj.Height.Inches
            If TypeOf obj Is RenderText Then Return TextHeight(CType(obj, RenderText).Text, obj.Style.Font, w, Nothing)
            If TypeOf obj Is RenderImage Then
                Dim img As Image = CType(obj, RenderImage).Image
                If img Is Nothing Then Return 0
                If Not obj.Width.IsAuto Then Return w * img.Height / img.Width
                Return img.Height / img.VerticalResolution
            End If
            Return 0
        End Function

        ''' <summary>Puts an object (a table whole) on page p in the given box.</summary>
        Private Sub Emit(ByVal obj As RenderObject, ByVal p As DocPage, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            If TypeOf obj Is RenderText Then
                p.Items.Add(TextItem(CType(obj, RenderText).Text, obj.Style.Font, obj.Style.TextAlignHorz, obj.Style.TextAlignVert, New RectangleF(x, y, w, h)))
            ElseIf TypeOf obj Is RenderImage Then
                Dim img As Image = CType(obj, RenderImage).Image
                If img Is Nothing Then Return
                If obj.Width.IsAuto Then w = img.Width / img.HorizontalResolution
                p.Items.Add(New PageItem With {.Image = img, .Bounds = New RectangleF(x, y, w, h)})
            ElseIf TypeOf obj Is RenderTable Then
                Dim t As RenderTable = CType(obj, RenderTable)
                Dim colW() As Single = ColWidths(t, w), rowH() As Single = RowHeights(t, colW)
                Dim rows As New List(Of Integer), tops As New List(Of Single)
                For r As Integer = 0 To rowH.Length - 1
                    rows.Add(r)
                    tops.Add(y)
                    y += rowH(r)
                Next
                EmitRows(t, p, x, colW, rowH, rows, tops)
            End If
        End Sub
#End Region

#Region "Tables"
        ''' <summary>Column widths: set ones as set, the rest share what is left of the table's width.</summary>
        Private Shared Function ColWidths(ByVal t As RenderTable, ByVal w As Single) As Single()
            Dim n As Integer = t.Cols.Count
            Dim colW(n - 1) As Single
            Dim used As Single = 0, unset As Integer = 0
            For c As Integer = 0 To n - 1
                If t.Cols(c).Width.IsAuto Then unset += 1 Else used += t.Cols(c).Width.Inches
            Next
            Dim share As Single = If(unset > 0, Math.Max((w - used) / unset, 0.3F), 0)
            For c As Integer = 0 To n - 1
                colW(c) = If(t.Cols(c).Width.IsAuto, share, t.Cols(c).Width.Inches)
            Next
            Return colW
        End Function

        ''' <summary>Row heights: set ones as set, the rest fit their text; a set table Height is shared out.</summary>
        Private Shared Function RowHeights(ByVal t As RenderTable, ByVal colW() As Single) As Single()
            Dim n As Integer = t.Rows.Count
            Dim rowH(n - 1) As Single
            Dim total As Single = 0, unset As Integer = 0
            For r As Integer = 0 To n - 1
                If Not t.Rows(r).Height.IsAuto Then
                    rowH(r) = t.Rows(r).Height.Inches
                Else
                    unset += 1
                    rowH(r) = LineHeight(CellFont(t, r, 0)) + 2 * PadY
                    For c As Integer = 0 To colW.Length - 1
                        Dim cell As TableCell = t.FindCell(r, c)
                        If cell Is Nothing OrElse cell.Text = "" OrElse cell.SpanRows > 1 Then Continue For
                        Dim cw As Single = SpanWidth(colW, c, cell.SpanCols) - 2 * PadX
                        rowH(r) = Math.Max(rowH(r), TextHeight(cell.Text, CellFont(t, r, c), cw, Nothing) + 2 * PadY)
                    Next
                End If
                total += rowH(r)
            Next
            If Not t.Height.IsAuto AndAlso unset > 0 AndAlso total < t.Height.Inches Then
                Dim extra As Single = (t.Height.Inches - total) / unset
                For r As Integer = 0 To n - 1
                    If t.Rows(r).Height.IsAuto Then rowH(r) += extra
                Next
            End If
            Return rowH
        End Function

        Private Shared Function SpanWidth(ByVal colW() As Single, ByVal c As Integer, ByVal span As Integer) As Single
            Dim w As Single = 0
            For k As Integer = c To Math.Min(c + Math.Max(span, 1), colW.Length) - 1
                w += colW(k)
            Next
            Return w
        End Function

        ''' <summary>Places a table's rows, going on to new pages and repeating its header rows there.</summary>
        Private Sub PlaceTable(ByVal t As RenderTable, ByVal x As Single, ByVal y As Single, ByVal w As Single)
            Dim colW() As Single = ColWidths(t, w), rowH() As Single = RowHeights(t, colW)
            Dim hdrStart As Integer = 0, hdrCount As Integer = 0
            For Each g As TableVectorGroup In t._rowGroups
                If g.Header = TableHeaderEnum.Page Then
                    hdrStart = g.Start
                    hdrCount = Math.Max(Math.Min(g.Count, rowH.Length - g.Start), 0)
                    Exit For
                End If
            Next
            Dim rows As New List(Of Integer), tops As New List(Of Single)
            Dim curY As Single = y
            For r As Integer = 0 To rowH.Length - 1
                If curY + rowH(r) > _bodyBottom AndAlso (rows.Count > 0 OrElse _pageUsed) Then
                    EmitRows(t, _page, x, colW, rowH, rows, tops)
                    NewPage()
                    curY = _bodyTop
                    rows.Clear()
                    tops.Clear()
                    If hdrCount > 0 AndAlso r >= hdrStart + hdrCount Then
                        For hr As Integer = hdrStart To hdrStart + hdrCount - 1
                            rows.Add(hr)
                            tops.Add(curY)
                            curY += rowH(hr)
                        Next
                    End If
                End If
                rows.Add(r)
                tops.Add(curY)
                curY += rowH(r)
            Next
            EmitRows(t, _page, x, colW, rowH, rows, tops)
            _flowY = If(rowH.Length = 0 AndAlso Not t.Height.IsAuto, y + t.Height.Inches, curY)
            _pageUsed = True
        End Sub

        ''' <summary>Draws the given rows of a table on page p, at the given tops: cell text and grid lines.</summary>
        Private Shared Sub EmitRows(ByVal t As RenderTable, ByVal p As DocPage, ByVal x As Single, ByVal colW() As Single, ByVal rowH() As Single, ByVal rows As List(Of Integer), ByVal tops As List(Of Single))
            Dim nR As Integer = rowH.Length, nC As Integer = colW.Length
            ' Cells covered by another cell's span are not drawn.
            Dim covered(nR - 1, nC - 1) As Boolean
            For r As Integer = 0 To nR - 1
                For c As Integer = 0 To nC - 1
                    Dim cell As TableCell = t.FindCell(r, c)
                    If cell Is Nothing OrElse covered(r, c) Then Continue For
                    For rr As Integer = r To Math.Min(r + Math.Max(cell.SpanRows, 1), nR) - 1
                        For cc As Integer = c To Math.Min(c + Math.Max(cell.SpanCols, 1), nC) - 1
                            If rr <> r OrElse cc <> c Then covered(rr, cc) = True
                        Next
                    Next
                Next
            Next
            Dim grid As LineDef = t.Style.GridLines.All
            For i As Integer = 0 To rows.Count - 1
                Dim r As Integer = rows(i), cx As Single = x
                For c As Integer = 0 To nC - 1
                    Dim cellX As Single = cx
                    cx += colW(c)
                    If covered(r, c) Then Continue For
                    Dim cell As TableCell = t.FindCell(r, c)
                    Dim spanR As Integer = If(cell Is Nothing, 1, Math.Max(cell.SpanRows, 1))
                    Dim cw As Single = SpanWidth(colW, c, If(cell Is Nothing, 1, cell.SpanCols))
                    ' A row span reaches only as far as its rows follow on this page.
                    Dim ch As Single = rowH(r)
                    For k As Integer = 1 To spanR - 1
                        If i + k >= rows.Count OrElse rows(i + k) <> r + k Then Exit For
                        ch += rowH(r + k)
                    Next
                    Dim box As New RectangleF(cellX, tops(i), cw, ch)
                    If grid IsNot Nothing Then
                        p.Items.Add(LineItem(grid, box.Left, box.Top, box.Right, box.Top))
                        p.Items.Add(LineItem(grid, box.Left, box.Bottom, box.Right, box.Bottom))
                        p.Items.Add(LineItem(grid, box.Left, box.Top, box.Left, box.Bottom))
                        p.Items.Add(LineItem(grid, box.Right, box.Top, box.Right, box.Bottom))
                    End If
                    If cell IsNot Nothing AndAlso cell.Text <> "" Then
                        box.Inflate(-PadX, -PadY)
                        p.Items.Add(TextItem(cell.Text, CellFont(t, r, c), CellAlignHorz(t, cell, r, c), CellAlignVert(t, cell, r, c), box))
                    End If
                Next
            Next
        End Sub

        ' A cell's look comes from the cell, else its row, else its column, else the table.
        Private Shared Function CellFont(ByVal t As RenderTable, ByVal r As Integer, ByVal c As Integer) As Font
            Dim cell As TableCell = t.FindCell(r, c)
            If cell IsNot Nothing AndAlso cell.Style._font IsNot Nothing Then Return cell.Style._font
            If t.Rows(r).Style._font IsNot Nothing Then Return t.Rows(r).Style._font
            If c < t.Cols.Count AndAlso t.Cols(c).Style._font IsNot Nothing Then Return t.Cols(c).Style._font
            Return t.Style.Font
        End Function

        Private Shared Function CellAlignHorz(ByVal t As RenderTable, ByVal cell As TableCell, ByVal r As Integer, ByVal c As Integer) As AlignHorzEnum
            If cell.Style._alignHorz.HasValue Then Return cell.Style._alignHorz.Value
            If t.Rows(r).Style._alignHorz.HasValue Then Return t.Rows(r).Style._alignHorz.Value
            If t.Cols(c).Style._alignHorz.HasValue Then Return t.Cols(c).Style._alignHorz.Value
            Return t.Style.TextAlignHorz
        End Function

        Private Shared Function CellAlignVert(ByVal t As RenderTable, ByVal cell As TableCell, ByVal r As Integer, ByVal c As Integer) As AlignVertEnum
            If cell.Style._alignVert.HasValue Then Return cell.Style._alignVert.Value
            If t.Rows(r).Style._alignVert.HasValue Then Return t.Rows(r).Style._alignVert.Value
            If t.Cols(c).Style._alignVert.HasValue Then Return t.Cols(c).Style._alignVert.Value
            Return t.Style.TextAlignVert
        End Function
#End Region

#Region "Text"
        Private Shared Function LineItem(ByVal line As LineDef, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As PageItem
            Return New PageItem With {.Line = line, .Bounds = New RectangleF(x1, y1, x2 - x1, y2 - y1)}
        End Function

        Private Shared Function TextItem(ByVal text As String, ByVal font As Font, ByVal alignH As AlignHorzEnum, ByVal alignV As AlignVertEnum, ByVal box As RectangleF) As PageItem
            Dim item As New PageItem With {.Font = font, .AlignHorz = alignH, .AlignVert = alignV, .Bounds = box,
                                           .Lines = New List(Of String), .LineHeights = New List(Of Single)}
            TextHeight(text, font, box.Width, item)
            Return item
        End Function

        Private Shared Function ScaledFont(ByVal font As Font, ByVal pxPerInch As Single) As Font
            Return New Font(font.FontFamily, Math.Max(font.SizeInPoints * pxPerInch / 72.0F, 0.5F), font.Style, GraphicsUnit.Pixel)
        End Function

        Private Shared Function LineHeight(ByVal font As Font) As Single
            Using f As Font = ScaledFont(font, MeasureDpi)
                Return f.GetHeight(_measure) / MeasureDpi
            End Using
        End Function

        ''' <summary>Height in inches of text wrapped to w inches; each paragraph's height goes into item if given.</summary>
        Private Shared Function TextHeight(ByVal text As String, ByVal font As Font, ByVal w As Single, ByVal item As PageItem) As Single
            Dim total As Single = 0
            Using f As Font = ScaledFont(font, MeasureDpi)
                Dim lineH As Single = f.GetHeight(_measure) / MeasureDpi
                For Each par As String In If(text, "").Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
                    Dim h As Single = lineH
                    ' Measured a little narrower than drawn, so a line that fits here also fits when drawn.
                    If par <> "" Then h = Math.Max(lineH, _measure.MeasureString(par, f, CInt(Math.Max(w * 0.97F, 0.05F) * MeasureDpi)).Height / MeasureDpi)
                    total += h
                    If item IsNot Nothing Then
                        item.Lines.Add(par)
                        item.LineHeights.Add(h)
                    End If
                Next
            End Using
            Return total
        End Function
#End Region

#Region "Drawing"
        ''' <summary>Draws a page on g (in pixels), its top-left corner at origin, scale pixels to the inch.</summary>
        Friend Shared Sub DrawPage(ByVal g As Graphics, ByVal page As DocPage, ByVal origin As PointF, ByVal scale As Single)
            Dim fonts As New Dictionary(Of Font, Font)
            Dim toPx = Function(r As RectangleF) New RectangleF(origin.X + r.X * scale, origin.Y + r.Y * scale, r.Width * scale, r.Height * scale)
            Try
                For Each item As PageItem In page.Items
                    Dim box As RectangleF = toPx(item.Bounds)
                    If item.Line IsNot Nothing Then
                        Using pen As New Pen(item.Line.Color, Math.Max(item.Line.Width * scale / 72.0F, 1.0F))
                            g.DrawLine(pen, box.Left, box.Top, box.Right, box.Bottom)
                        End Using
                    ElseIf item.Image IsNot Nothing Then
                        g.DrawImage(item.Image, box)
                    ElseIf item.Lines IsNot Nothing Then
                        Dim f As Font = Nothing
                        If Not fonts.TryGetValue(item.Font, f) Then
                            f = ScaledFont(item.Font, scale)
                            fonts.Add(item.Font, f)
                        End If
                        Dim textH As Single = 0
                        For Each h As Single In item.LineHeights
                            textH += h * scale
                        Next
                        Dim y As Single = box.Top
                        If item.AlignVert = AlignVertEnum.Center Then y += (box.Height - textH) / 2
                        If item.AlignVert = AlignVertEnum.Bottom Then y += box.Height - textH
                        Using sf As New StringFormat, clip As New Region(box)
                            sf.Alignment = If(item.AlignHorz = AlignHorzEnum.Center, StringAlignment.Center, If(item.AlignHorz = AlignHorzEnum.Left, StringAlignment.Near, StringAlignment.Far))
                            Dim oldClip As Region = g.Clip
                            g.Clip = clip
                            For k As Integer = 0 To item.Lines.Count - 1
                                Dim lh As Single = item.LineHeights(k) * scale
                                ' Every text is drawn in black in this stub, whatever its style
                                ' says, whereas C1PrintDocument draws text in the TextColor of its
                                ' style.
                                If item.Lines(k) <> "" Then g.DrawString(item.Lines(k), f, Brushes.Black, New RectangleF(box.Left, y, box.Width, lh + 1), sf)
                                y += lh
                            Next
                            g.Clip = oldClip
                        End Using
                    End If
                Next
            Finally
                For Each f As Font In fonts.Values
                    f.Dispose()
                Next
            End Try
        End Sub
#End Region

    End Class

End Namespace
