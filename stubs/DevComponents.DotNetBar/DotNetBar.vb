' Stand-in for the DotNetBar panel controls used by frmRecipes: PanelEx (a panel painted with a
' gradient, border and caption) and ExpandableSplitter (a plain splitter keeping its colour settings;
' it does not collapse its ExpandableControl), with the style types the designer sets.
' Written from the program's calls only.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>Named parts of the colour scheme a colour can follow instead of a fixed value.</summary>
    Public Enum eColorSchemePart
        None
        BarBackground
        ItemPressedBackground
        ItemPressedBackground2
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    ''' <summary>Border drawn around a PanelEx.</summary>
    Public Enum eBorderType
        None
        SingleLine
    End Enum

    ''' <summary>A colour taken from a part of the colour scheme.</summary>
    Public Class ColorEx
        Public Property ColorSchemePart As eColorSchemePart = eColorSchemePart.None

        ''' <summary>The colour to paint with (Empty for None).</summary>
        Friend Function Resolve() As Color
            Select Case ColorSchemePart
                Case eColorSchemePart.PanelBackground : Return SystemColors.ControlLightLight
                Case eColorSchemePart.PanelBackground2 : Return SystemColors.Control
                Case eColorSchemePart.PanelBorder : Return SystemColors.ControlDark
                Case eColorSchemePart.PanelText : Return SystemColors.ControlText
            End Select
            Return Color.Empty
        End Function
    End Class

    ''' <summary>Look of a PanelEx: gradient background, border, text colour and alignment.</summary>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType = eBorderType.None
        Public Property GradientAngle As Integer = 90
    End Class

    ''' <summary>A container panel painted with its ItemStyle; its Text shows where no child covers it.</summary>
    Public Class PanelEx
        Inherits Panel

        Public Property CanvasColor As Color = SystemColors.Control
        Public ReadOnly Property Style As New ItemStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Dim c1 As Color = Style.BackColor1.Resolve(), c2 As Color = Style.BackColor2.Resolve()
            If c1.IsEmpty Then c1 = CanvasColor
            If c2.IsEmpty Then c2 = c1
            Using b As New LinearGradientBrush(r, c1, c2, Style.GradientAngle)
                e.Graphics.FillRectangle(b, r)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As Rectangle = ClientRectangle
            If Text <> "" Then
                Dim fc As Color = Style.ForeColor.Resolve()
                If fc.IsEmpty Then fc = ForeColor
                Using sf As New StringFormat With {.Alignment = Style.Alignment, .LineAlignment = StringAlignment.Center}, b As New SolidBrush(fc)
                    e.Graphics.DrawString(Text, Font, b, r, sf)
                End Using
            End If
            If Style.Border = eBorderType.SingleLine AndAlso r.Width > 0 AndAlso r.Height > 0 Then
                Dim bc As Color = Style.BorderColor.Resolve()
                If bc.IsEmpty Then bc = SystemColors.ControlDark
                Using p As New Pen(bc)
                    e.Graphics.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>A splitter beside ExpandableControl; the colours are kept, the look is the plain splitter's.</summary>
    Public Class ExpandableSplitter
        Inherits Splitter

        Public Property ExpandableControl As Control
        Public Property BackColor2 As Color
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property ExpandFillColor As Color
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColor As Color
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColor As Color
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColor As Color
        Public Property GripLightColorSchemePart As eColorSchemePart
        Public Property HotBackColor As Color
        Public Property HotBackColor2 As Color
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotExpandFillColor As Color
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColor As Color
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColor As Color
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColor As Color
        Public Property HotGripLightColorSchemePart As eColorSchemePart
    End Class

End Namespace
