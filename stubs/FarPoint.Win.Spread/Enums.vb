' Stand-in for the grid control's enumerations, holding only the values the program names.
Namespace FarPoint.Win.Spread

    Public Enum ButtonDrawModes
        Always
        CurrentCell
    End Enum

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Center
    End Enum

    ''' <summary>Kind of a grid line; None hides the lines.</summary>
    Public Enum GridLineType
        ''' <summary>
        ''' The library's GridLineType also has Flat, Raised and Lowered; this stub names only None.
        ''' </summary>
        None
    End Enum

    Public Enum GridLines
        Both
    End Enum

    Public Enum InputMapMode
        WhenAncestorOfFocused
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum SpreadActions
        None
        MoveToNextRow
    End Enum

    Public Enum TabStripPlacement
        Bottom
    End Enum

    Public Enum TabStripPolicy
        AsNeeded
        Always
        Never
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

    Public Enum SelectionPolicy
        [Single]
    End Enum

    Public Enum SelectionUnit
        Cell
    End Enum

End Namespace
