' Stand-in for the grid control's cell types: each type decides how a cell's value is shown and
' what typed value an edit of the cell gives back.
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>Implemented by every cell type; Cell.CellType takes and returns it.</summary>
    Public Interface ICellType
    End Interface

    ''' <summary>A push button; with TwoState it toggles the cell's Boolean value.</summary>
    Public Class ButtonCellType
        Implements ICellType
        Public Property Text As String = ""
        Public Property TwoState As Boolean
    End Class

    ''' <summary>A check box holding a Boolean value.</summary>
    Public Class CheckBoxCellType
        Implements ICellType
        Public Property ThreeState As Boolean
    End Class

    ''' <summary>A drop-down list; an edit stores the chosen item's string.</summary>
    Public Class ComboBoxCellType
        Implements ICellType
        Public Property Items As String() = New String() {}
        ''' <summary>Number of items the list shows before it scrolls.</summary>
        Public Property MaxDrop As Integer = 8
    End Class

    ''' <summary>Numbers are kept as Double, anything else as String.</summary>
    Public Class GeneralCellType
        Implements ICellType
        Public Property WordWrap As Boolean = True
    End Class

    ''' <summary>A Double shown with DecimalPlaces and the separators given; edits outside
    ''' MinimumValue..MaximumValue are refused.</summary>
    Public Class NumberCellType
        Implements ICellType
        Public Property DecimalPlaces As Integer = 2
        Public Property DecimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Public Property Separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        Public Property MinimumValue As Double = Double.MinValue
        Public Property MaximumValue As Double = Double.MaxValue
        Public Property WordWrap As Boolean = True
    End Class

    ''' <summary>A number shown with a percent sign; the value is the number as entered.</summary>
    Public Class PercentCellType
        Implements ICellType
    End Class

    ''' <summary>Any entry is kept as a String.</summary>
    Public Class TextCellType
        Implements ICellType
    End Class

    ''' <summary>Turns values into the text a cell shows, and edited text into the typed value.</summary>
    Friend Module CellFormat

        Private Function NumberInfo(ByVal n As NumberCellType) As NumberFormatInfo
            Dim nfi As NumberFormatInfo = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
            If Not String.IsNullOrEmpty(n.DecimalSeparator) Then nfi.NumberDecimalSeparator = n.DecimalSeparator
            nfi.NumberGroupSeparator = If(n.Separator, "")
            Return nfi
        End Function

        Private Function IsNumber(ByVal value As Object) As Boolean
            Return TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Integer OrElse
                   TypeOf value Is Decimal OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Byte
        End Function

        ''' <summary>Text shown for a value in a cell of the given type.</summary>
        Public Function Format(ByVal ct As ICellType, ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf ct Is NumberCellType Then
                Dim n As NumberCellType = CType(ct, NumberCellType)
                Dim d As Double
                If IsNumber(value) Then
                    d = Convert.ToDouble(value)
                ElseIf Not (TypeOf value Is String AndAlso Double.TryParse(CStr(value), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d)) Then
                    Return CStr(value)
                End If
                Return d.ToString("N" & Math.Max(0, Math.Min(15, n.DecimalPlaces)), NumberInfo(n))
            ElseIf TypeOf ct Is PercentCellType Then
                If IsNumber(value) Then Return Convert.ToDouble(value).ToString("0.##", CultureInfo.CurrentCulture) & "%"
            End If
            Return CStr(value)
        End Function

        ''' <summary>
        ''' Typed value for text entered in a cell of the given type. Returns False when the type
        ''' refuses the text (a number cell given a non-number or a number out of its range). Empty
        ''' text gives Nothing.
        ''' </summary>
        Public Function Parse(ByVal ct As ICellType, ByVal text As String, ByRef result As Object) As Boolean
            result = Nothing
            If text Is Nothing OrElse text.Trim() = "" Then Return True
            Dim t As String = text.Trim()
            Dim d As Double
            If TypeOf ct Is TextCellType OrElse TypeOf ct Is ComboBoxCellType Then
                result = text
                Return True
            ElseIf TypeOf ct Is NumberCellType Then
                Dim n As NumberCellType = CType(ct, NumberCellType)
                If Not Double.TryParse(t, NumberStyles.Float Or NumberStyles.AllowThousands, NumberInfo(n), d) Then Return False
                If d < n.MinimumValue OrElse d > n.MaximumValue Then Return False
                result = d
                Return True
            ElseIf TypeOf ct Is PercentCellType Then
                If Not Double.TryParse(t.TrimEnd("%"c).Trim(), NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return False
                result = d
                Return True
            ElseIf TypeOf ct Is CheckBoxCellType Then
                Dim b As Boolean
                If Not Boolean.TryParse(t, b) Then Return False
                result = b
                Return True
            End If
            ' General (and button) cells: a number becomes a Double, other text stays a String.
            If Double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then
                result = d
            Else
                result = text
            End If
            Return True
        End Function

        ''' <summary>True when the value counts as a ticked box or a pressed two-state button.</summary>
        Public Function IsChecked(ByVal value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            If IsNumber(value) Then Return Convert.ToDouble(value) <> 0
            Dim b As Boolean
            Return Boolean.TryParse(CStr(value), b) AndAlso b
        End Function

    End Module

End Namespace
