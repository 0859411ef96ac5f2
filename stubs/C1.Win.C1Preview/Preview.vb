' Stand-in for the print preview controls (namespace C1.Win.C1Preview): C1PreviewPane draws a
' C1PrintDocument's pages with zoom and scrolling and prints them through System.Drawing.Printing;
' C1PrintPreviewControl puts a tool bar (page through, zoom, print) above the pane;
' C1PrintPreviewDialog is a form holding that control. Designer-only settings (export options,
' outline, thumbnails, text search, rulers, action flags) are kept and have no effect.
' Written from the program's calls only.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports C1.C1Preview

Namespace C1.Win.C1Preview

#Region "Designer settings"
    <Flags>
    Public Enum C1PreviewActionFlags
        None = 0
    End Enum

    <Flags>
    Public Enum ShowRulersFlags
        None = 0
    End Enum

    ''' <summary>
    ''' Only Custom and WholePage exist in this stub, while the library's zoom mode enum also offers
    ''' other fit modes, such as fitting the page width.
    ''' </summary>
    Public Enum ZoomModeEnum
        ''' <summary>ZoomFactor as set.</summary>
        Custom
        ''' <summary>The zoom that fits a whole page in the pane.</summary>
        WholePage
    End Enum

    ''' <summary>One export format the designer offers; there is no export here, so nothing is kept.</summary>
    Public Class ExporterOptions
        Public Sub New(ByVal providerName As String, ByVal optionsFormTypeName As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean)
        End Sub
    End Class

    Public Class ExportOptions
        Public Property Content As ExporterOptions()
    End Class

    ''' <summary>Page thumbnails list (kept hidden).</summary>
    Public Class PreviewThumbnailView
        Inherits ListView

        Public Property ThumbnailSize As Size
        Public Property UseImageAsThumbnail As Boolean
    End Class
#End Region

#Region "Preview pane"
    ''' <summary>Shows the document's pages one below the other, zoomed, and prints them.</summary>
    Public Class C1PreviewPane
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private Const Gap As Integer = 12
        Private _doc As C1PrintDocument
        Private _zoom As Double = 1.0
        Private _zoomMode As ZoomModeEnum = ZoomModeEnum.Custom
        Private _dpi As Single = 96
        Private _updatePending As Boolean

        ''' <summary>Raised when the page shown, the page count or the zoom changes.</summary>
        Friend Event ViewChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = SystemColors.AppWorkspace
            AutoScroll = True
        End Sub

        Public ReadOnly Property ExportOptions As New ExportOptions
        Public Property IntegrateExternalTools As Boolean
        Public Property ShowPageOutline As Boolean
        Public Property ShowRulers As ShowRulersFlags

        ''' <summary>The C1PrintDocument shown, or Nothing.</summary>
        Public Property Document As Object
            Get
                Return _doc
            End Get
            Set(ByVal value As Object)
                If _doc IsNot Nothing Then RemoveHandler _doc.PagesChanged, AddressOf PagesChanged
                _doc = TryCast(value, C1PrintDocument)
                If _doc IsNot Nothing Then AddHandler _doc.PagesChanged, AddressOf PagesChanged
                PagesChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ZoomFactor As Double
            Get
                Return _zoom
            End Get
            Set(ByVal value As Double)
                Dim page As Integer = CurrentPage
                _zoom = Math.Max(0.1, Math.Min(value, 8.0))
                _zoomMode = ZoomModeEnum.Custom
                UpdateView(page)
            End Set
        End Property

        Public Property ZoomMode As ZoomModeEnum
            Get
                Return _zoomMode
            End Get
            Set(ByVal value As ZoomModeEnum)
                Dim page As Integer = CurrentPage
                _zoomMode = value
                UpdateView(page)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend ReadOnly Property Pages As List(Of DocPage)
            Get
                If _doc Is Nothing Then Return New List(Of DocPage)
                Return _doc.Pages
            End Get
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        ''' <summary>1-based number of the page at the top of the view.</summary>
        Friend ReadOnly Property CurrentPage As Integer
            Get
                If Not IsHandleCreated Then Return 1
                Dim tops As List(Of Integer) = PageTops()
                Dim n As Integer = 1
                For i As Integer = 0 To tops.Count - 1
                    If tops(i) <= -AutoScrollPosition.Y + Gap Then n = i + 1
                Next
                Return n
            End Get
        End Property

        Friend Sub GoToPage(ByVal number As Integer)
            Dim tops As List(Of Integer) = PageTops()
            If tops.Count = 0 Then Return
            number = Math.Max(1, Math.Min(number, tops.Count))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, tops(number - 1) - Gap)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Private ReadOnly Property PixelsPerInch As Single
            Get
                Return CSng(_zoom * _dpi)
            End Get
        End Property

        ''' <summary>Top of each page in the scrolled area, in pixels.</summary>
        Private Function PageTops() As List(Of Integer)
            Dim tops As New List(Of Integer)
            Dim y As Integer = Gap
            For Each p As DocPage In Pages
                tops.Add(y)
                y += CInt(p.Size.Height * PixelsPerInch) + Gap
            Next
            Return tops
        End Function

        ''' <summary>
        ''' The document changed: the view is brought up to date once the program is done with it,
        ''' so a report being built is not laid out again after each object added.
        ''' </summary>
        Private Sub PagesChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not IsHandleCreated OrElse _updatePending Then Return
            _updatePending = True
            BeginInvoke(New MethodInvoker(Sub()
                                              _updatePending = False
                                              UpdateView(1)
                                          End Sub))
        End Sub

        ''' <summary>Works out the whole-page zoom and the scroll area, then shows the given page.</summary>
        Private Sub UpdateView(ByVal page As Integer)
            If Not IsHandleCreated Then Return
            Dim pages As List(Of DocPage) = Me.Pages
            If _zoomMode = ZoomModeEnum.WholePage AndAlso pages.Count > 0 AndAlso ClientSize.Height > 2 * Gap Then
                Dim s As SizeF = pages(0).Size
                _zoom = Math.Max(0.1, Math.Min((ClientSize.Width - 2 * Gap) / (s.Width * _dpi), (ClientSize.Height - 2 * Gap) / (s.Height * _dpi)))
            End If
            Dim w As Integer = 0, h As Integer = Gap
            For Each p As DocPage In pages
                w = Math.Max(w, CInt(p.Size.Width * PixelsPerInch) + 2 * Gap)
                h += CInt(p.Size.Height * PixelsPerInch) + Gap
            Next
            AutoScrollMinSize = New Size(w, h)
            GoToPage(page)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Using g As Graphics = CreateGraphics()
                _dpi = g.DpiY
            End Using
            UpdateView(1)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If _zoomMode = ZoomModeEnum.WholePage Then UpdateView(CurrentPage)
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim scale As Single = PixelsPerInch
            Dim y As Integer = Gap + AutoScrollPosition.Y
            For Each p As DocPage In Pages
                Dim w As Integer = CInt(p.Size.Width * scale), h As Integer = CInt(p.Size.Height * scale)
                Dim x As Integer = Math.Max(Gap, (ClientSize.Width - w) \ 2) + AutoScrollPosition.X
                Dim r As New Rectangle(x, y, w, h)
                If r.IntersectsWith(e.ClipRectangle) Then
                    e.Graphics.FillRectangle(Brushes.DimGray, New Rectangle(x + 3, y + 3, w, h))
                    e.Graphics.FillRectangle(Brushes.White, r)
                    DocLayout.DrawPage(e.Graphics, p, New PointF(x, y), scale)
                End If
                y += h + Gap
            Next
        End Sub

        ''' <summary>Asks for a printer and prints every page.</summary>
        Friend Sub Print()
            Dim pages As List(Of DocPage) = Me.Pages
            If pages.Count = 0 Then Return
            Using pd As New PrintDocument, dlg As New PrintDialog
                Dim nextPage As Integer = 0
                pd.DocumentName = If(FindForm()?.Text, "Report")
                pd.DefaultPageSettings.Landscape = pages(0).Size.Width > pages(0).Size.Height
                AddHandler pd.PrintPage,
                    Sub(s As Object, e As PrintPageEventArgs)
                        e.Graphics.PageUnit = GraphicsUnit.Pixel
                        Dim dpi As Single = e.Graphics.DpiX
                        ' The graphics start at the printable area; shift back to the paper's corner.
                        Dim origin As New PointF(-e.PageSettings.HardMarginX * dpi / 100.0F, -e.PageSettings.HardMarginY * dpi / 100.0F)
                        DocLayout.DrawPage(e.Graphics, pages(nextPage), origin, dpi)
                        nextPage += 1
                        e.HasMorePages = nextPage < pages.Count
                    End Sub
                dlg.Document = pd
                dlg.UseEXDialog = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then pd.Print()
            End Using
        End Sub
    End Class
#End Region

#Region "Tool bars"
    Public Class FileToolBar
        Public ReadOnly Property Open As New ToolStripButton("Open") With {.Visible = False}
        Public ReadOnly Property PageSetup As New ToolStripButton("Page Setup") With {.Visible = False}
        Public ReadOnly Property Print As New ToolStripButton("Print") With {.ToolTipText = "Print"}
        Public ReadOnly Property Reflow As New ToolStripButton("Reflow") With {.Visible = False}
        Public ReadOnly Property Save As New ToolStripButton("Save") With {.Visible = False}
    End Class

    Public Class NavigationToolBar
        Public ReadOnly Property GoFirst As New ToolStripButton("|<") With {.ToolTipText = "First Page"}
        Public ReadOnly Property GoPrev As New ToolStripButton("<") With {.ToolTipText = "Previous Page"}
        Public ReadOnly Property LblPage As New ToolStripLabel("Page")
        Public ReadOnly Property PageNo As New ToolStripTextBox With {.Text = "1", .Size = New Size(34, 25)}
        Public ReadOnly Property LblOfPages As New ToolStripLabel("of 0")
        Public ReadOnly Property GoNext As New ToolStripButton(">") With {.ToolTipText = "Next Page"}
        Public ReadOnly Property GoLast As New ToolStripButton(">|") With {.ToolTipText = "Last Page"}
        Public ReadOnly Property HistoryPrev As New ToolStripButton("Back") With {.Visible = False}
        Public ReadOnly Property HistoryNext As New ToolStripButton("Forward") With {.Visible = False}
        Public Property ToolTipPageNo As ToolTip
    End Class

    ''' <summary>
    ''' These layout buttons are added to the strip hidden and get no Click handler, so this stub's
    ''' pane always shows its pages in one continuous column, whereas the library's buttons switch
    ''' between single, continuous and facing layouts.
    ''' </summary>
    Public Class PageToolBar
        Public ReadOnly Property [Single] As New ToolStripButton("Single") With {.Visible = False}
        Public ReadOnly Property Continuous As New ToolStripButton("Continuous") With {.Visible = False}
        Public ReadOnly Property Facing As New ToolStripButton("Facing") With {.Visible = False}
        Public ReadOnly Property FacingContinuous As New ToolStripButton("Facing Continuous") With {.Visible = False}
    End Class

    ''' <summary>
    ''' The hand, text selection and find buttons are added hidden and get no handler, so this stub
    ''' offers no text selection or search, unlike the library's preview, which can select and find
    ''' text on the pages.
    ''' </summary>
    Public Class TextToolBar
        Public ReadOnly Property Hand As New ToolStripButton("Hand") With {.Visible = False}
        Public ReadOnly Property SelectText As New ToolStripButton("Select") With {.Visible = False}
        Public ReadOnly Property Find As New ToolStripButton("Find") With {.Visible = False}
    End Class

    Public Class ZoomToolBar
        Public ReadOnly Property ZoomOut As New ToolStripButton("-") With {.ToolTipText = "Zoom Out"}
        Public ReadOnly Property ZoomFactor As New ToolStripTextBox With {.Text = "100%", .Size = New Size(50, 25)}
        Public ReadOnly Property DropZoomFactor As New ToolStripDropDownButton
        Public ReadOnly Property ZoomIn As New ToolStripButton("+") With {.ToolTipText = "Zoom In"}
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom Tool") With {.Visible = False}
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom In Tool")
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom Out Tool")
        Public Property ToolTipZoomFactor As ToolTip
    End Class

    ''' <summary>The preview's tool bar items, by group.</summary>
    Public Class PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
    End Class
#End Region

#Region "Preview control and dialog"
    ''' <summary>A tool bar over a preview pane: print, page through and zoom.</summary>
    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}

        Public Sub New()
            Dim tb As PreviewToolBars = ToolBars
            For Each b As ToolStripItem In New ToolStripItem() {tb.File.Print, tb.Navigation.GoFirst, tb.Navigation.GoPrev, tb.Navigation.GoNext, tb.Navigation.GoLast,
                                                                 tb.Zoom.ZoomOut, tb.Zoom.ZoomIn}
                b.DisplayStyle = ToolStripItemDisplayStyle.Text
            Next
            With tb.Zoom.DropZoomFactor
                .DisplayStyle = ToolStripItemDisplayStyle.None
                For Each pct As Integer In New Integer() {50, 75, 100, 150, 200}
                    Dim f As Double = pct / 100.0
                    .DropDownItems.Add(pct & "%", Nothing, Sub() PreviewPane.ZoomFactor = f)
                Next
                .DropDownItems.Add("Whole Page", Nothing, Sub() PreviewPane.ZoomMode = ZoomModeEnum.WholePage)
            End With
            _strip.Items.AddRange(New ToolStripItem() {tb.File.Open, tb.File.Save, tb.File.PageSetup, tb.File.Print, tb.File.Reflow, New ToolStripSeparator,
                                                       tb.Navigation.GoFirst, tb.Navigation.GoPrev, tb.Navigation.LblPage, tb.Navigation.PageNo, tb.Navigation.LblOfPages,
                                                       tb.Navigation.GoNext, tb.Navigation.GoLast, tb.Navigation.HistoryPrev, tb.Navigation.HistoryNext, New ToolStripSeparator,
                                                       tb.Page.Single, tb.Page.Continuous, tb.Page.Facing, tb.Page.FacingContinuous,
                                                       tb.Text.Hand, tb.Text.SelectText, tb.Text.Find,
                                                       tb.Zoom.ZoomOut, tb.Zoom.ZoomFactor, tb.Zoom.DropZoomFactor, tb.Zoom.ZoomIn, tb.Zoom.ZoomTool})
            AddHandler tb.File.Print.Click, Sub() PreviewPane.Print()
            AddHandler tb.Navigation.GoFirst.Click, Sub() PreviewPane.GoToPage(1)
            AddHandler tb.Navigation.GoPrev.Click, Sub() PreviewPane.GoToPage(PreviewPane.CurrentPage - 1)
            AddHandler tb.Navigation.GoNext.Click, Sub() PreviewPane.GoToPage(PreviewPane.CurrentPage + 1)
            AddHandler tb.Navigation.GoLast.Click, Sub() PreviewPane.GoToPage(PreviewPane.PageCount)
            AddHandler tb.Navigation.PageNo.KeyDown, AddressOf PageNo_KeyDown
            AddHandler tb.Zoom.ZoomIn.Click, Sub() PreviewPane.ZoomFactor *= 1.25
            AddHandler tb.Zoom.ZoomOut.Click, Sub() PreviewPane.ZoomFactor /= 1.25
            AddHandler tb.Zoom.ZoomFactor.KeyDown, AddressOf ZoomFactor_KeyDown
            AddHandler PreviewPane.ViewChanged, AddressOf ShowView
            PreviewPane.Dock = DockStyle.Fill
            _strip.Dock = DockStyle.Top
            Controls.Add(PreviewPane)
            Controls.Add(_strip)
            ShowView(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property PreviewPane As New C1PreviewPane
        Public ReadOnly Property ToolBars As New PreviewToolBars
        Public ReadOnly Property PreviewOutlineView As New TreeView
        Public ReadOnly Property PreviewThumbnailView As New PreviewThumbnailView
        Public ReadOnly Property PreviewTextSearchPanel As New Panel With {.Visible = False}
        Public Property AvailablePreviewActions As C1PreviewActionFlags
        Public Property NavigationPanelVisible As Boolean

        ''' <summary>The C1PrintDocument shown, or Nothing.</summary>
        Public Property Document As Object
            Get
                Return PreviewPane.Document
            End Get
            Set(ByVal value As Object)
                PreviewPane.Document = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Shows the page number, page count and zoom in the tool bar.</summary>
        Private Sub ShowView(ByVal sender As Object, ByVal e As EventArgs)
            ToolBars.Navigation.PageNo.Text = CStr(PreviewPane.CurrentPage)
            ToolBars.Navigation.LblOfPages.Text = "of " & PreviewPane.PageCount
            ToolBars.Zoom.ZoomFactor.Text = Math.Round(PreviewPane.ZoomFactor * 100) & "%"
        End Sub

        Private Sub PageNo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Return
            Dim n As Integer
            If Integer.TryParse(ToolBars.Navigation.PageNo.Text, n) Then PreviewPane.GoToPage(n) Else ShowView(Me, EventArgs.Empty)
            e.SuppressKeyPress = True
        End Sub

        Private Sub ZoomFactor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Return
            Dim pct As Double
            If Double.TryParse(ToolBars.Zoom.ZoomFactor.Text.Replace("%", ""), pct) AndAlso pct > 0 Then PreviewPane.ZoomFactor = pct / 100 Else ShowView(Me, EventArgs.Empty)
            e.SuppressKeyPress = True
        End Sub
    End Class

    ''' <summary>A window holding a preview control.</summary>
    Public Class C1PrintPreviewDialog
        Inherits Form

        Public Sub New()
            PrintPreviewControl.Dock = DockStyle.Fill
            Controls.Add(PrintPreviewControl)
            Text = "Print Preview"
            Size = New Size(800, 600)
        End Sub

        Public ReadOnly Property PrintPreviewControl As New C1PrintPreviewControl

        Public ReadOnly Property PreviewPane As C1PreviewPane
            Get
                Return PrintPreviewControl.PreviewPane
            End Get
        End Property

        Public ReadOnly Property PreviewOutlineView As TreeView
            Get
                Return PrintPreviewControl.PreviewOutlineView
            End Get
        End Property

        Public Property NavigationPanelVisible As Boolean
            Get
                Return PrintPreviewControl.NavigationPanelVisible
            End Get
            Set(ByVal value As Boolean)
                PrintPreviewControl.NavigationPanelVisible = value
            End Set
        End Property

        ''' <summary>The C1PrintDocument shown, or Nothing.</summary>
        Public Property Document As Object
            Get
                Return PrintPreviewControl.Document
            End Get
            Set(ByVal value As Object)
                PrintPreviewControl.Document = value
            End Set
        End Property
    End Class
#End Region

End Namespace
