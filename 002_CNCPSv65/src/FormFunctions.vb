Imports FarPoint.Win.Spread

''' <summary>
''' Layout helpers for the Spread grids on the forms. The Extend routines widen one column of a
''' sheet so that the row header and the visible columns fill the grid's client width, allowing
''' for the vertical scroll bar when the rows overflow; SizeSpreadToRows gives the height that
''' shows the column header and every visible row.
''' </summary>
Module FormFunctions

#Region "Column Widths"
    ''' <summary>
    ''' Widens the last visible column of the sheet to fill the grid.
    ''' </summary>
    Public Sub ExtendLastColumn(ByVal fp As FpSpread, ByVal SheetIndex As Integer)
        With fp.Sheets(SheetIndex)
            For c As Integer = .Columns.Count - 1 To 0 Step -1
                If .Columns(c).Visible Then
                    ExtendColumn(fp, SheetIndex, c)
                    Exit Sub
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Widens the first visible column of the sheet to fill the grid.
    ''' </summary>
    Public Sub ExtendFirstColumn(ByVal fp As FpSpread, ByVal SheetIndex As Integer)
        With fp.Sheets(SheetIndex)
            For c As Integer = 0 To .Columns.Count - 1
                If .Columns(c).Visible Then
                    ExtendColumn(fp, SheetIndex, c)
                    Exit Sub
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Gives column ColIndex the width the other visible columns and the row header leave free in
    ''' the grid's client area, but never less than the column's preferred width, so a narrow grid
    ''' scrolls instead of hiding the column's text.
    ''' </summary>
    Public Sub ExtendColumn(ByVal fp As FpSpread, ByVal SheetIndex As Integer, ByVal ColIndex As Integer)
        If SheetIndex < 0 OrElse SheetIndex >= fp.Sheets.Count Then Exit Sub
        With fp.Sheets(SheetIndex)
            If ColIndex < 0 OrElse ColIndex >= .Columns.Count Then Exit Sub

            Dim UsedWidth As Single = 0
            If .RowHeader.Visible Then
                For c As Integer = 0 To .RowHeader.Columns.Count - 1
                    UsedWidth += .RowHeader.Columns(c).Width
                Next
            End If
            For c As Integer = 0 To .Columns.Count - 1
                If c <> ColIndex AndAlso .Columns(c).Visible Then UsedWidth += .Columns(c).Width
            Next

            Dim FreeWidth As Single = fp.ClientSize.Width - UsedWidth - 4
            If RowsHeight(fp, SheetIndex) > fp.ClientSize.Height Then FreeWidth -= fp.VerticalScrollBarWidth

            .Columns(ColIndex).Width = Math.Max(FreeWidth, .Columns(ColIndex).GetPreferredWidth())
        End With
    End Sub
#End Region

#Region "Grid Height"
    ''' <summary>
    ''' Returns the height that shows the column header and all visible rows of the active sheet,
    ''' plus the horizontal scroll bar when WithScrollBar is True, capped at MaxHeight.
    ''' </summary>
    Public Function SizeSpreadToRows(ByVal fp As FpSpread, ByVal MaxHeight As Integer, ByVal WithScrollBar As Boolean) As Integer
        Dim h As Single = RowsHeight(fp, fp.ActiveSheetIndex) + 4
        If WithScrollBar Then h += fp.HorizontalScrollBarHeight
        Return CInt(Math.Min(Math.Ceiling(h), MaxHeight))
    End Function

    ''' <summary>
    ''' The height of the column header rows (when the header is shown) and the visible rows.
    ''' </summary>
    Private Function RowsHeight(ByVal fp As FpSpread, ByVal SheetIndex As Integer) As Single
        Dim h As Single = 0
        With fp.Sheets(SheetIndex)
            If .ColumnHeader.Visible Then
                For r As Integer = 0 To .ColumnHeader.Rows.Count - 1
                    h += .ColumnHeader.Rows(r).Height
                Next
            End If
            For r As Integer = 0 To .Rows.Count - 1
                If .Rows(r).Visible Then h += .Rows(r).Height
            Next
        End With
        Return h
    End Function
#End Region

End Module
