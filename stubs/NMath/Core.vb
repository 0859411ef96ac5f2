' Stand-in for CenterSpace NMath, namespace CenterSpace.NMath.Core: the vector and matrix of doubles
' that the least-cost ration optimiser (clsOptimizer.RunSimplex) builds from text and hands to
' SimplexLPSolver. Only the members the program uses, plus Friend access for the solver.
Imports System.Globalization

Namespace CenterSpace.NMath.Core

    ''' <summary>
    ''' A vector of doubles. The text form is "[ v1 v2 ... ]", each number written in the current
    ''' culture (for example "1,5" on a comma-decimal locale, or "1E-05").
    ''' </summary>
    Public Class DoubleVector
#Region "Fields and Properties"
        Private _Values() As Double

        ''' <summary>The element at a zero-based position.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Double
            Get
                Return _Values(index)
            End Get
        End Property

        Friend ReadOnly Property Length() As Integer
            Get
                Return _Values.Length
            End Get
        End Property
#End Region

#Region "Constructors"
        ''' <summary>Reads a vector from "[ v1 v2 ... ]".</summary>
        Public Sub New(ByVal s As String)
            _Values = NumberText.ParseBracketed(s)
        End Sub

        Friend Sub New(ByVal values() As Double)
            _Values = values
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' A dense matrix of doubles. The text form is "RxC [ a11 a12 ... a1C a21 ... ]", row by row,
    ''' each number written in the current culture.
    ''' </summary>
    Public Class DoubleMatrix
#Region "Fields and Properties"
        Private _Values(,) As Double

        Friend ReadOnly Property Rows() As Integer
            Get
                Return _Values.GetLength(0)
            End Get
        End Property

        Friend ReadOnly Property Cols() As Integer
            Get
                Return _Values.GetLength(1)
            End Get
        End Property

        Friend ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As Double
            Get
                Return _Values(row, col)
            End Get
        End Property
#End Region

#Region "Constructors"
        ''' <summary>Reads a matrix from "RxC [ ... ]"; the count of numbers must be R times C.</summary>
        Public Sub New(ByVal s As String)
            Dim open As Integer = s.IndexOf("["c)
            If open < 0 Then Throw New FormatException("Matrix text has no '['.")
            Dim dims() As String = s.Substring(0, open).Trim().Split(New Char() {"x"c, "X"c})
            If dims.Length <> 2 Then Throw New FormatException("Matrix text must start with rows x columns.")
            Dim nRows As Integer = Integer.Parse(dims(0).Trim(), CultureInfo.InvariantCulture)
            Dim nCols As Integer = Integer.Parse(dims(1).Trim(), CultureInfo.InvariantCulture)

            Dim vals() As Double = NumberText.ParseBracketed(s.Substring(open))
            If vals.Length <> nRows * nCols Then
                Throw New FormatException("Matrix text holds " & vals.Length & " numbers, not " & nRows & "x" & nCols & ".")
            End If

            ReDim _Values(nRows - 1, nCols - 1)
            For r As Integer = 0 To nRows - 1
                For c As Integer = 0 To nCols - 1
                    _Values(r, c) = vals(r * nCols + c)
                Next
            Next
        End Sub
#End Region
    End Class

    ''' <summary>Reads the numbers between '[' and ']', separated by white space.</summary>
    Friend Module NumberText
        Friend Function ParseBracketed(ByVal s As String) As Double()
            If s Is Nothing Then Throw New ArgumentNullException("s")
            Dim open As Integer = s.IndexOf("["c)
            Dim close As Integer = s.LastIndexOf("]"c)
            If open < 0 OrElse close < open Then Throw New FormatException("Vector text must be enclosed in '[' and ']'.")

            Dim tokens() As String = s.Substring(open + 1, close - open - 1).Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries)
            Dim vals(tokens.Length - 1) As Double
            For i As Integer = 0 To tokens.Length - 1
                vals(i) = Double.Parse(tokens(i), NumberStyles.Float, CultureInfo.CurrentCulture)
            Next
            Return vals
        End Function
    End Module

End Namespace
