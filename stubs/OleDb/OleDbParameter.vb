' Stand-in for System.Data.OleDb.OleDbParameter, OleDbParameterCollection and OleDbType over the
' Jet 4.0 provider: positional values for the "?" markers of an OleDbCommand.

Imports System.Collections.Generic

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The parameter types the program names.
    ''' </summary>
    Public Enum OleDbType
        [Date] = 7
    End Enum

    ''' <summary>
    ''' One positional value. Its name is kept only as a label; Jet binds by position.
    ''' </summary>
    Public NotInheritable Class OleDbParameter

#Region " Fields "

        Private _Value As Object

#End Region

        Friend Sub New(ByVal value As Object)
            _Value = value
        End Sub

        ''' <summary>
        ''' Nothing and DBNull.Value are stored as Null; dates as whole seconds.
        ''' </summary>
        Public Property Value() As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The parameters of one command, in the order of its "?" markers.
    ''' </summary>
    Public NotInheritable Class OleDbParameterCollection

        Private ReadOnly _Items As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Friend ReadOnly Property Items() As List(Of OleDbParameter)
            Get
                Return _Items
            End Get
        End Property

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(value)
            _Items.Add(p)
            Return p
        End Function

        ''' <summary>
        ''' Adds a parameter whose Value the caller sets afterwards; the type needs no handling
        ''' because SQLite stores each value with its own type.
        ''' </summary>
        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return AddWithValue(parameterName, Nothing)
        End Function

        Public Sub Clear()
            _Items.Clear()
        End Sub

    End Class

End Namespace
