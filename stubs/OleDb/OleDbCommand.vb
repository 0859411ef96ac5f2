' Stand-in for System.Data.OleDb.OleDbCommand over the Jet 4.0 provider: runs the program's Jet
' SQL on the connection's SQLite database after JetSql.Translate, binding "?" markers by position.

Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' One SQL statement with its positional parameters. The same object may be given new
    ''' CommandText and parameters and run again, also after Dispose.
    ''' </summary>
    Public NotInheritable Class OleDbCommand

#Region " Fields "

        Private _CommandText As String = ""
        Private _Connection As OleDbConnection
        Private _Transaction As OleDbTransaction
        Private ReadOnly _Parameters As New OleDbParameterCollection

#End Region

#Region " Constructors "

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            _CommandText = cmdText
            _Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            _Transaction = transaction
        End Sub

#End Region

#Region " Properties "

        Public Property CommandText() As String
            Get
                Return _CommandText
            End Get
            Set(ByVal value As String)
                _CommandText = value
            End Set
        End Property

        Public Property Connection() As OleDbConnection
            Get
                Return _Connection
            End Get
            Set(ByVal value As OleDbConnection)
                _Connection = value
            End Set
        End Property

        ''' <summary>
        ''' A transaction that has ended reads as Nothing, as with OleDb.
        ''' </summary>
        Public Property Transaction() As OleDbTransaction
            Get
                If _Transaction IsNot Nothing AndAlso _Transaction.Connection Is Nothing Then _Transaction = Nothing
                Return _Transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                _Transaction = value
            End Set
        End Property

        ''' <summary>
        ''' Bound to the "?" markers in the order they were added; their names are not used.
        ''' </summary>
        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

#End Region

#Region " Execute "

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Prepare("ExecuteNonQuery")
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Runs the query and reads all its rows at once, so the statement is finished before this
        ''' returns: several readers may be open on one connection, a reader outlives the closing
        ''' of its connection, and no open reader keeps the file locked.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using cmd As SqliteCommand = Prepare("ExecuteReader")
                Using rdr As SqliteDataReader = cmd.ExecuteReader()
                    Dim names(rdr.FieldCount - 1) As String
                    Dim types(rdr.FieldCount - 1) As String
                    For i As Integer = 0 To rdr.FieldCount - 1
                        names(i) = rdr.GetName(i)
                        types(i) = If(rdr.GetDataTypeName(i), "").ToUpperInvariant()
                    Next

                    Dim rows As New List(Of Object())
                    While rdr.Read()
                        Dim row(rdr.FieldCount - 1) As Object
                        For i As Integer = 0 To rdr.FieldCount - 1
                            row(i) = JetValue(rdr, i, types(i))
                        Next
                        rows.Add(row)
                    End While
                    Return New OleDbDataReader(names, rows)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Does not free anything the command needs: the program reuses commands after Dispose.
        ''' </summary>
        Public Sub Dispose()
        End Sub

        Private Function Prepare(ByVal method As String) As SqliteCommand
            If _Connection Is Nothing OrElse _Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            End If
            ' SQLite would run the command inside the connection's transaction anyway; OleDb
            ' refuses a command that is not given the connection's transaction, and so does this.
            If Transaction IsNot _Connection.Transaction Then
                If Transaction Is Nothing Then
                    Throw New InvalidOperationException(method & " requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized.")
                End If
                Throw New InvalidOperationException("The transaction is either not associated with the current connection or has been completed.")
            End If
            Dim cmd As New SqliteCommand(JetSql.Translate(_CommandText), _Connection.Sqlite)
            For Each p As OleDbParameter In _Parameters.Items
                cmd.Parameters.Add(New SqliteParameter() With {.Value = JetSql.ToSqliteValue(p.Value)})
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' The value of one column in the .NET type Jet returns for the column's declared type:
        ''' String for text, Single for REAL, Boolean for BIT (any non-zero is True, Null is False),
        ''' Date for DATE and Integer for INTEGER; Null as DBNull.Value.
        ''' </summary>
        Private Shared Function JetValue(ByVal rdr As SqliteDataReader, ByVal i As Integer, ByVal declaredType As String) As Object
            If rdr.IsDBNull(i) Then
                Return If(declaredType = "BIT", CObj(False), DBNull.Value)
            End If
            Select Case declaredType
                Case "DATE"
                    Try
                        Return rdr.GetValue(i)
                    Catch ex As FormatException
                        ' A date stored as text in another form, such as a short date string
                        ' bound to a DATE column; Jet would have turned it into a date on writing.
                        Dim s As String = rdr.GetString(i)
                        Dim d As Date
                        If Date.TryParse(s, d) OrElse Date.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
                        Return s
                    End Try
                Case "INTEGER"
                    Dim v As Object = rdr.GetValue(i)
                    If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(CLng(v))
                    Return v
                Case Else
                    Return rdr.GetValue(i)
            End Select
        End Function

#End Region

    End Class

End Namespace
