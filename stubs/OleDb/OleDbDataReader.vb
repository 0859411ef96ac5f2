' Stand-in for System.Data.OleDb.OleDbDataReader over the Jet 4.0 provider: a forward-only
' reader over the rows OleDbCommand.ExecuteReader has already fetched.

Imports System.Collections.Generic

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Columns are found by name without regard to case, as Jet does ("numval" finds numVal).
    ''' </summary>
    Public NotInheritable Class OleDbDataReader

#Region " Fields "

        Private ReadOnly _Ordinals As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _Rows As List(Of Object())
        Private _Position As Integer = -1
        Private _Closed As Boolean

#End Region

#Region " Constructor "

        Friend Sub New(ByVal names() As String, ByVal rows As List(Of Object()))
            For i As Integer = 0 To names.Length - 1
                ' With a repeated name the first column wins.
                If Not _Ordinals.ContainsKey(names(i)) Then _Ordinals.Add(names(i), i)
            Next
            _Rows = rows
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Whether the result has any row; it does not move the reader.
        ''' </summary>
        Public ReadOnly Property HasRows() As Boolean
            Get
                Return _Rows.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' The value of the named column in the current row, DBNull.Value for Null. As with OleDb,
        ''' an unknown name throws IndexOutOfRangeException, and a read before the first or after
        ''' the last row throws InvalidOperationException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                If _Closed OrElse _Position < 0 OrElse _Position >= _Rows.Count Then
                    Throw New InvalidOperationException("No data exists for the row/column.")
                End If
                Dim ordinal As Integer
                If Not _Ordinals.TryGetValue(name, ordinal) Then
                    Throw New IndexOutOfRangeException(name)
                End If
                Return _Rows(_Position)(ordinal)
            End Get
        End Property

#End Region

#Region " Methods "

        Public Function Read() As Boolean
            If _Closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If _Position < _Rows.Count Then _Position += 1
            Return _Position < _Rows.Count
        End Function

        Public Sub Close()
            _Closed = True
        End Sub

#End Region

    End Class

End Namespace
