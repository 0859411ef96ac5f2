' Stand-in for System.Data.OleDb.OleDbTransaction over the Jet 4.0 provider: a SQLite transaction
' on the connection's database.

Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The statements run on the connection between BeginTransaction and Commit are kept or undone
    ''' together; disposing a transaction that was not committed undoes it.
    ''' </summary>
    Public NotInheritable Class OleDbTransaction

        Private ReadOnly _Sqlite As SqliteTransaction

        Friend Sub New(ByVal sqlite As SqliteTransaction)
            _Sqlite = sqlite
        End Sub

        Public Sub Commit()
            _Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            _Sqlite.Rollback()
        End Sub

        Public Sub Dispose()
            _Sqlite.Dispose()
        End Sub

    End Class

End Namespace
