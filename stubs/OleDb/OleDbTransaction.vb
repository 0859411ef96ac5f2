' Stand-in for System.Data.OleDb.OleDbTransaction over the Jet 4.0 provider: a SQLite transaction
' on the connection's database.

Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The statements run on the connection between BeginTransaction and Commit are kept or undone
    ''' together; disposing a transaction that was not committed undoes it. As with OleDb, once
    ''' committed, rolled back or ended by closing the connection, the transaction is no longer
    ''' usable: Connection is Nothing and Commit or Rollback throws.
    ''' </summary>
    Public NotInheritable Class OleDbTransaction

        Private ReadOnly _Sqlite As SqliteTransaction
        Private _Connection As OleDbConnection

        Friend Sub New(ByVal connection As OleDbConnection, ByVal sqlite As SqliteTransaction)
            _Connection = connection
            _Sqlite = sqlite
        End Sub

        Friend ReadOnly Property Connection() As OleDbConnection
            Get
                Return _Connection
            End Get
        End Property

        Public Sub Commit()
            CheckPending()
            _Sqlite.Commit()
            Complete()
        End Sub

        Public Sub Rollback()
            CheckPending()
            _Sqlite.Rollback()
            Complete()
        End Sub

        Public Sub Dispose()
            If _Connection IsNot Nothing Then Rollback()
        End Sub

        ''' <summary>
        ''' Ends the transaction without touching the database (the connection closed, which
        ''' undid it).
        ''' </summary>
        Friend Sub Complete()
            If _Connection IsNot Nothing Then _Connection.Transaction = Nothing
            _Connection = Nothing
        End Sub

        Private Sub CheckPending()
            If _Connection Is Nothing Then
                Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            End If
        End Sub

    End Class

End Namespace
