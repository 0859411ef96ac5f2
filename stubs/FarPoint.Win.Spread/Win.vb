' Stand-in for the grid control's shared drawing types: the cell borders (bevel, compound, line)
' and the visual-style switch.
Namespace FarPoint.Win

    Public Enum BevelBorderType
        Lowered
        Raised
    End Enum

    ''' <summary>Visual-style switch of headers and rows; stored only.</summary>
    Public Enum VisualStyles
        Auto
        [On]
        Off
    End Enum

    ''' <summary>Common base of the borders a cell can take; each border draws itself round a cell.</summary>
    Public MustInherit Class Border
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal r As Rectangle)
    End Class

    Public Class BevelBorder
        Inherits Border

        Private ReadOnly _type As BevelBorderType

        Public Sub New(ByVal type As BevelBorderType)
            _type = type
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal r As Rectangle)
            ControlPaint.DrawBorder3D(g, r, If(_type = BevelBorderType.Lowered, Border3DStyle.SunkenOuter, Border3DStyle.RaisedInner))
        End Sub
    End Class

    ''' <summary>Two borders drawn one inside the other.</summary>
    Public Class CompoundBorder
        Inherits Border

        Private ReadOnly _outer As Border
        Private ReadOnly _inner As Border

        Public Sub New(ByVal outer As Border, ByVal inner As Border)
            _outer = outer
            _inner = inner
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal r As Rectangle)
            If _outer IsNot Nothing Then _outer.Draw(g, r)
            r.Inflate(-1, -1)
            If _inner IsNot Nothing Then _inner.Draw(g, r)
        End Sub
    End Class

    Public Class LineBorder
        Inherits Border

        Private ReadOnly _color As Color

        Public Sub New(ByVal color As Color)
            _color = color
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal r As Rectangle)
            Using p As New Pen(_color)
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
            End Using
        End Sub
    End Class

End Namespace
