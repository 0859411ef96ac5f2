' Stand-in for the print-document object model the reports build (namespace C1.C1Preview):
' C1PrintDocument with its body of render objects (text, images, empty spacers), page layouts with
' header, footer, margins and orientation, and the styles, units and enums they use. Tables are in
' Table.vb, the page layout engine in Layout.vb. Written from the program's calls only.
Imports System.Drawing
Imports System.Drawing.Printing

Namespace C1.C1Preview

#Region "Enums"
    Public Enum UnitTypeEnum
        ''' <summary>Not set: the size is worked out when the document is generated.</summary>
        Auto
        ''' <summary>The document's own unit, which is the inch here.</summary>
        Document
        Inch
        Cm
        Centimeter
    End Enum

    Public Enum AlignHorzEnum
        Left
        Center
        Right
        Far
    End Enum

    Public Enum AlignVertEnum
        Top
        Center
        Bottom
    End Enum

    Public Enum BreakEnum
        None
        Page
    End Enum

    Public Enum StackingRulesEnum
        BlockTopToBottom
    End Enum

    Public Enum TableHeaderEnum
        None
        Page
    End Enum
#End Region

#Region "Unit, LineDef, Style"
    ''' <summary>A length with its unit. The default value is Auto (not set).</summary>
    Public Structure Unit
        Private ReadOnly _value As Double
        Private ReadOnly _units As UnitTypeEnum

        Public Sub New(ByVal value As Double, ByVal units As UnitTypeEnum)
            _value = value
            _units = units
        End Sub

        ''' <summary>Parses a length such as "1in" or "2.5cm".</summary>
        Friend Sub New(ByVal text As String)
            Dim t As String = text.Trim().ToLowerInvariant()
            If t.EndsWith("cm") Then
                _units = UnitTypeEnum.Cm
                t = t.Substring(0, t.Length - 2)
            Else
                _units = UnitTypeEnum.Inch
                If t.EndsWith("in") Then t = t.Substring(0, t.Length - 2)
            End If
            _value = Double.Parse(t, Globalization.CultureInfo.InvariantCulture)
        End Sub

        Public ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property

        Friend ReadOnly Property IsAuto As Boolean
            Get
                Return _units = UnitTypeEnum.Auto
            End Get
        End Property

        ''' <summary>The length in inches (0 when Auto).</summary>
        Friend ReadOnly Property Inches As Single
            Get
                Select Case _units
                    Case UnitTypeEnum.Cm, UnitTypeEnum.Centimeter : Return CSng(_value / 2.54)
                    Case UnitTypeEnum.Auto : Return 0
                    Case Else : Return CSng(_value)
                End Select
            End Get
        End Property
    End Structure

    ''' <summary>A line colour.</summary>
    Public Class LineDef
        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub

        Public Property Color As Color
        ''' <summary>Line width in points.</summary>
        Friend ReadOnly Width As Single = 0.5F
    End Class

    ''' <summary>The grid lines drawn around and between a table's cells.</summary>
    Public Class TableBorders
        Public Property All As LineDef
    End Class

    ''' <summary>
    ''' Look of a render object, table cell, row or column. A value not set here is taken from the
    ''' parent style; at the top the defaults apply (10 pt sans serif, left, top).
    ''' </summary>
    Public Class Style
        Private Shared ReadOnly _defaultFont As New Font(FontFamily.GenericSansSerif, 10.0F)
        Private ReadOnly _parent As Style
        Friend _font As Font
        Friend _alignHorz As AlignHorzEnum?
        Friend _alignVert As AlignVertEnum?

        Friend Sub New(Optional ByVal parent As Style = Nothing)
            _parent = parent
        End Sub

        Public Property Font As Font
            Get
                If _font IsNot Nothing Then Return _font
                If _parent IsNot Nothing Then Return _parent.Font
                Return _defaultFont
            End Get
            Set(ByVal value As Font)
                _font = value
            End Set
        End Property

        Public Property TextAlignHorz As AlignHorzEnum
            Get
                If _alignHorz.HasValue Then Return _alignHorz.Value
                If _parent IsNot Nothing Then Return _parent.TextAlignHorz
                Return AlignHorzEnum.Left
            End Get
            Set(ByVal value As AlignHorzEnum)
                _alignHorz = value
            End Set
        End Property

        Public Property TextAlignVert As AlignVertEnum
            Get
                If _alignVert.HasValue Then Return _alignVert.Value
                If _parent IsNot Nothing Then Return _parent.TextAlignVert
                Return AlignVertEnum.Top
            End Get
            Set(ByVal value As AlignVertEnum)
                _alignVert = value
            End Set
        End Property

        Public ReadOnly Property GridLines As New TableBorders
    End Class
#End Region

#Region "Render objects"
    ''' <summary>Base of everything placed in the body, page header or page footer.</summary>
    Public MustInherit Class RenderObject
        Public ReadOnly Property Style As New Style
        ''' <summary>Left edge from the left margin.</summary>
        Public Property X As Unit
        ''' <summary>Top edge from the top of the page body; Auto places it below what came before.</summary>
        Public Property Y As Unit
        Public Property Width As Unit
        Public Property Height As Unit
        Public Property BreakBefore As BreakEnum
        Public Property BreakAfter As BreakEnum
    End Class

    ''' <summary>An empty block: takes up its Height and draws nothing.</summary>
    Public Class RenderEmpty
        Inherits RenderObject

        Public Sub New()
        End Sub

        Public Sub New(ByVal height As Unit)
            Me.Height = height
        End Sub
    End Class

    ''' <summary>A block of text; its lines wrap to its width.</summary>
    Public Class RenderText
        Inherits RenderObject

        Public Property Text As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Public Sub New(ByVal text As String, ByVal font As Font)
            Me.Text = text
            Style.Font = font
        End Sub
    End Class

    ''' <summary>A picture; without Width and Height it keeps the image's own size.</summary>
    Public Class RenderImage
        Inherits RenderObject

        Public Property Image As Image
    End Class

    ''' <summary>The ordered list of objects in the document body.</summary>
    Public Class RenderObjectCollection
        Inherits Collections.ObjectModel.Collection(Of RenderObject)

        Friend Event Changed As EventHandler

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RenderObject)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RenderBody
        Public ReadOnly Property Children As New RenderObjectCollection
    End Class
#End Region

#Region "Page layout"
    ''' <summary>Paper, orientation and margins of a page.</summary>
    Public Class C1PageSettings
        Friend PaperKind As PaperKind = PaperKind.Letter
        Public Property Landscape As Boolean
        Public Property LeftMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property TopMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property RightMargin As New Unit(1, UnitTypeEnum.Inch)
        Public Property BottomMargin As New Unit(1, UnitTypeEnum.Inch)

        Public Sub New()
        End Sub

        Public Sub New(ByVal paperKind As PaperKind, ByVal landscape As Boolean, ByVal leftMargin As String, ByVal topMargin As String, ByVal rightMargin As String, ByVal bottomMargin As String)
            Me.PaperKind = paperKind
            Me.Landscape = landscape
            Me.LeftMargin = New Unit(leftMargin)
            Me.TopMargin = New Unit(topMargin)
            Me.RightMargin = New Unit(rightMargin)
            Me.BottomMargin = New Unit(bottomMargin)
        End Sub

        ''' <summary>The designer's full form; the printer-only arguments are not kept.</summary>
        Public Sub New(ByVal color As Boolean, ByVal paperKind As PaperKind, ByVal landscape As Boolean, ByVal leftMargin As String, ByVal topMargin As String, ByVal rightMargin As String, ByVal bottomMargin As String,
                       ByVal paperSource As PaperSourceKind, ByVal paperSourceRawKind As Integer, ByVal printerName As String,
                       ByVal resolution As PrinterResolutionKind, ByVal resolutionX As Integer, ByVal resolutionY As Integer)
            Me.New(paperKind, landscape, leftMargin, topMargin, rightMargin, bottomMargin)
        End Sub

        ''' <summary>Page size in inches, turned for landscape.</summary>
        Friend ReadOnly Property PageSize As SizeF
            Get
                Dim s As SizeF
                Select Case PaperKind
                    Case PaperKind.Legal : s = New SizeF(8.5F, 14.0F)
                    Case PaperKind.A4 : s = New SizeF(8.27F, 11.69F)
                    Case Else : s = New SizeF(8.5F, 11.0F)
                End Select
                If Landscape Then s = New SizeF(s.Height, s.Width)
                Return s
            End Get
        End Property
    End Class

    ''' <summary>Page settings with the header and footer repeated on every page.</summary>
    Public Class PageLayout
        Public Property PageSettings As New C1PageSettings
        Public Property PageHeader As RenderObject
        Public Property PageFooter As RenderObject
    End Class

    Public Class PageLayouts
        Public ReadOnly Property [Default] As New PageLayout
    End Class

    Public Class DocumentInfo
        Public Property Author As String
        Public Property Comment As String
        Public Property Company As String
        Public Property Creator As String
    End Class
#End Region

    ''' <summary>
    ''' A document the program fills with render objects. Generate lays the body out into pages;
    ''' a preview that needs the pages before Generate was called generates them itself.
    ''' </summary>
    Public Class C1PrintDocument
        Private _pageLayout As PageLayout
        Private _pages As List(Of DocPage)

        ''' <summary>Raised when the pages were laid out anew or dropped.</summary>
        Friend Event PagesChanged As EventHandler

        Public Sub New()
            AddHandler Body.Children.Changed, AddressOf BodyChanged
        End Sub

        Public ReadOnly Property Body As New RenderBody
        Public ReadOnly Property PageLayouts As New PageLayouts
        Public ReadOnly Property DocumentInfo As New DocumentInfo
        Public Property Stacking As StackingRulesEnum
        Public Property TagsInputDialogClass As Type

        ''' <summary>The layout in use; until one is set, the default layout.</summary>
        Public Property PageLayout As PageLayout
            Get
                If _pageLayout Is Nothing Then Return PageLayouts.Default
                Return _pageLayout
            End Get
            Set(ByVal value As PageLayout)
                _pageLayout = value
                BodyChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Empties the body; the page layout stays.</summary>
        Public Sub Clear()
            Body.Children.Clear()
        End Sub

        ''' <summary>Lays the body out into pages.</summary>
        Public Sub Generate()
            _pages = DocLayout.Generate(Me)
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The laid-out pages, generated now if the body changed since.</summary>
        Friend ReadOnly Property Pages As List(Of DocPage)
            Get
                If _pages Is Nothing Then Generate()
                Return _pages
            End Get
        End Property

        Private Sub BodyChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _pages Is Nothing Then Return
            _pages = Nothing
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
