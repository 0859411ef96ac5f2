' Stand-in for CenterSpace NMath, namespace CenterSpace.NMath.Analysis: the linear-programming solver
' behind the least-cost ration optimiser (clsOptimizer.RunSimplex). A dense two-phase simplex with
' general variable bounds (largest-gain pivoting, Bland's rule when it stalls). Only the members the
' program uses.
Imports CenterSpace.NMath.Core

Namespace CenterSpace.NMath.Analysis

    ''' <summary>
    ''' Maximises obj·x subject to the constraint rows (first numLT rows "≤ rhs", then numGT rows
    ''' "≥ rhs", then numEQ rows "= rhs") and lowerBounds ≤ x ≤ upperBounds. The optimiser passes the
    ''' negated feed costs, so the maximum is the least-cost ration. An infeasible or unbounded problem
    ''' is reported through Status, not by an exception.
    ''' </summary>
    Public Class SimplexLPSolver

#Region "Events and Properties"
        ''' <summary>Outcome of the last Solve.</summary>
        Public Enum SolutionStatus
            Finite
            Infeasible
            Unbounded
        End Enum

        ' Pivot elements and reduced costs smaller than this count as zero.
        Private Const Eps As Double = 0.000000001
        ' Upper bounds at or above this are taken as no bound.
        Private Const NoBound As Double = 1.0E+30
        ' Pivots in a row without gain before Bland's rule takes over.
        Private Const BlandAfter As Integer = 10
        ' Bland's rule cannot cycle; the cap only guards against numerical trouble.
        Private Const MaxPivots As Integer = 50000

        Private _Status As SolutionStatus = SolutionStatus.Infeasible

        ' Tableau: rows 0.._m-1 are constraints, row _m is the objective (reduced costs);
        ' column _rhsCol holds the right-hand sides and, in row _m, minus the current objective.
        Private _T()() As Double
        Private _basis() As Integer
        Private _m As Integer
        Private _rhsCol As Integer
        Private _firstArtificial As Integer

        ''' <summary>Finite when the last Solve found an optimum.</summary>
        Public ReadOnly Property Status() As SolutionStatus
            Get
                Return _Status
            End Get
        End Property
#End Region

#Region "Solve"
        ''' <summary>
        ''' Solves the problem and returns the optimal x (one value per objective coefficient), or
        ''' Nothing when Status is not Finite. Inputs whose sizes do not fit together throw.
        ''' </summary>
        Public Function Solve(ByVal obj As DoubleVector, ByVal constraints As DoubleMatrix, ByVal rhs As DoubleVector, _
                              ByVal numLT As Integer, ByVal numGT As Integer, ByVal numEQ As Integer, _
                              ByVal lowerBounds As DoubleVector, ByVal upperBounds As DoubleVector) As DoubleVector
            Dim n As Integer = obj.Length
            Dim m0 As Integer = rhs.Length
            If constraints.Rows <> m0 OrElse (m0 > 0 AndAlso constraints.Cols <> n) Then
                Throw New ArgumentException("The constraint matrix does not fit the objective and right-hand side.")
            End If
            If numLT < 0 OrElse numGT < 0 OrElse numEQ < 0 OrElse numLT + numGT + numEQ <> m0 Then
                Throw New ArgumentException("numLT + numGT + numEQ must equal the number of constraint rows.")
            End If
            If lowerBounds.Length <> n OrElse upperBounds.Length <> n Then
                Throw New ArgumentException("There must be one lower and one upper bound per variable.")
            End If

            ' x = lower + y with 0 <= y <= upper - lower; finite upper bounds become extra "<=" rows.
            Dim lo(n - 1), span(n - 1) As Double
            Dim nBoundRows As Integer = 0
            For j As Integer = 0 To n - 1
                lo(j) = lowerBounds(j)
                If Double.IsNaN(lo(j)) OrElse Double.IsInfinity(lo(j)) Then Throw New ArgumentException("Lower bounds must be finite.")
                If upperBounds(j) >= NoBound OrElse Double.IsNaN(upperBounds(j)) Then
                    span(j) = Double.PositiveInfinity
                Else
                    span(j) = upperBounds(j) - lo(j)
                    If span(j) < -Eps * Math.Max(1.0, Math.Abs(lo(j))) Then
                        _Status = SolutionStatus.Infeasible
                        Return Nothing
                    End If
                    span(j) = Math.Max(span(j), 0.0)
                    nBoundRows += 1
                End If
            Next

            ' Rows with their kind (-1 "<=", 1 ">=", 0 "="), shifted by the lower bounds and turned so
            ' that every right-hand side is >= 0.
            _m = m0 + nBoundRows
            Dim a(_m - 1, Math.Max(n, 1) - 1) As Double
            Dim b(_m - 1) As Double
            Dim kind(_m - 1) As Integer
            Dim r As Integer = 0
            For i As Integer = 0 To m0 - 1
                Dim shifted As Double = rhs(i)
                For j As Integer = 0 To n - 1
                    a(r, j) = constraints.Item(i, j)
                    shifted -= a(r, j) * lo(j)
                Next
                b(r) = shifted
                If i < numLT Then
                    kind(r) = -1
                ElseIf i < numLT + numGT Then
                    kind(r) = 1
                Else
                    kind(r) = 0
                End If
                r += 1
            Next
            For j As Integer = 0 To n - 1
                If Not Double.IsPositiveInfinity(span(j)) Then
                    a(r, j) = 1.0
                    b(r) = span(j)
                    kind(r) = -1
                    r += 1
                End If
            Next
            Dim scale As Double = 1.0
            For i As Integer = 0 To _m - 1
                If b(i) < 0 Then
                    For j As Integer = 0 To n - 1
                        a(i, j) = -a(i, j)
                    Next
                    b(i) = -b(i)
                    kind(i) = -kind(i)
                End If
                scale = Math.Max(scale, b(i))
            Next

            ' Columns: n structural, one slack or surplus per inequality, one artificial per ">=" or "=" row.
            Dim nSlack As Integer = 0, nArt As Integer = 0
            For i As Integer = 0 To _m - 1
                If kind(i) <> 0 Then nSlack += 1
                If kind(i) >= 0 Then nArt += 1
            Next
            _firstArtificial = n + nSlack
            _rhsCol = _firstArtificial + nArt
            ReDim _T(_m)
            For i As Integer = 0 To _m
                ReDim _T(i)(_rhsCol)
            Next
            ReDim _basis(_m - 1)
            Dim nextSlack As Integer = n, nextArt As Integer = _firstArtificial
            For i As Integer = 0 To _m - 1
                For j As Integer = 0 To n - 1
                    _T(i)(j) = a(i, j)
                Next
                _T(i)(_rhsCol) = b(i)
                If kind(i) = -1 Then
                    _T(i)(nextSlack) = 1.0
                    _basis(i) = nextSlack
                    nextSlack += 1
                Else
                    If kind(i) = 1 Then
                        _T(i)(nextSlack) = -1.0
                        nextSlack += 1
                    End If
                    _T(i)(nextArt) = 1.0
                    _basis(i) = nextArt
                    nextArt += 1
                End If
            Next

            ' Phase 1: maximise minus the sum of the artificials.
            If nArt > 0 Then
                For j As Integer = 0 To _rhsCol
                    _T(_m)(j) = 0.0
                    If j >= _firstArtificial AndAlso j < _rhsCol Then Continue For
                    For i As Integer = 0 To _m - 1
                        If _basis(i) >= _firstArtificial Then _T(_m)(j) += _T(i)(j)
                    Next
                Next
                If Not Iterate(_rhsCol) Then
                    ' Phase 1 is bounded above by zero; not reaching an optimum is numerical failure.
                    Throw New InvalidOperationException("The simplex did not converge.")
                End If
                If _T(_m)(_rhsCol) > 0.000001 * scale Then
                    _Status = SolutionStatus.Infeasible
                    Return Nothing
                End If
                ' Move artificials left in the basis (at zero) out where the row allows it.
                For i As Integer = 0 To _m - 1
                    If _basis(i) >= _firstArtificial Then
                        Dim col As Integer = -1
                        For j As Integer = 0 To _firstArtificial - 1
                            If Math.Abs(_T(i)(j)) > Eps AndAlso (col < 0 OrElse Math.Abs(_T(i)(j)) > Math.Abs(_T(i)(col))) Then col = j
                        Next
                        If col >= 0 Then Pivot(i, col)
                    End If
                Next
            End If

            ' Phase 2: reduced costs of obj over the current basis; artificials may no longer enter.
            For j As Integer = 0 To _rhsCol
                Dim d As Double = 0.0
                If j < n Then d = obj(j)
                For i As Integer = 0 To _m - 1
                    If _basis(i) < n Then d -= obj(_basis(i)) * _T(i)(j)
                Next
                _T(_m)(j) = d
            Next
            If Not Iterate(_firstArtificial) Then
                _Status = SolutionStatus.Unbounded
                Return Nothing
            End If

            Dim x(n - 1) As Double
            For j As Integer = 0 To n - 1
                x(j) = lo(j)
            Next
            For i As Integer = 0 To _m - 1
                If _basis(i) < n Then x(_basis(i)) += _T(i)(_rhsCol)
            Next
            _Status = SolutionStatus.Finite
            Return New DoubleVector(x)
        End Function
#End Region

#Region "Simplex steps"
        ''' <summary>
        ''' Pivots until no column below enterLimit has a positive reduced cost (True), or a column
        ''' can grow without bound (False). The column with the largest reduced cost enters; after
        ''' BlandAfter pivots in a row that gain nothing, Bland's rule (lowest column, and among tied
        ''' ratios the row whose basic column is lowest) takes over until the objective moves again,
        ''' so the method cannot cycle.
        ''' </summary>
        Private Function Iterate(ByVal enterLimit As Integer) As Boolean
            Dim zRow() As Double = _T(_m)
            Dim stalled As Integer = 0
            For count As Integer = 1 To MaxPivots
                Dim bland As Boolean = stalled >= BlandAfter
                Dim col As Integer = -1
                For j As Integer = 0 To enterLimit - 1
                    If zRow(j) > Eps AndAlso (col < 0 OrElse zRow(j) > zRow(col)) Then
                        col = j
                        If bland Then Exit For
                    End If
                Next
                If col < 0 Then Return True

                Dim row As Integer = -1
                Dim best As Double = 0.0
                For i As Integer = 0 To _m - 1
                    Dim aic As Double = _T(i)(col)
                    If aic > Eps Then
                        Dim ratio As Double = Math.Max(_T(i)(_rhsCol), 0.0) / aic
                        If row < 0 OrElse ratio < best - Eps OrElse _
                           (ratio <= best + Eps AndAlso If(bland, _basis(i) < _basis(row), aic > _T(row)(col))) Then
                            row = i
                            best = ratio
                        End If
                    End If
                Next
                If row < 0 Then Return False
                If best * zRow(col) > Eps Then stalled = 0 Else stalled += 1
                Pivot(row, col)
            Next
            Throw New InvalidOperationException("The simplex did not converge.")
        End Function

        ''' <summary>Makes column col basic in row row.</summary>
        Private Sub Pivot(ByVal row As Integer, ByVal col As Integer)
            Dim pr() As Double = _T(row)
            Dim p As Double = pr(col)
            For j As Integer = 0 To _rhsCol
                pr(j) /= p
            Next
            For i As Integer = 0 To _m
                If i <> row Then
                    Dim ri() As Double = _T(i)
                    Dim f As Double = ri(col)
                    If f <> 0.0 Then
                        For j As Integer = 0 To _rhsCol
                            ri(j) -= f * pr(j)
                        Next
                    End If
                End If
            Next
            _basis(row) = col
        End Sub
#End Region

    End Class

End Namespace
