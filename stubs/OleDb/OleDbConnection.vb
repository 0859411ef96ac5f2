' Stand-in for System.Data.OleDb.OleDbConnection over the Jet 4.0 provider: opens the named
' database file as a SQLite database through Mono.Data.Sqlite and checks the Jet database password.

Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' A connection to one database file. It may be opened and closed any number of times; Close
    ''' leaves readers already returned usable, since they hold their rows.
    ''' </summary>
    Public NotInheritable Class OleDbConnection

#Region " Fields "

        Private ReadOnly _ConnectionString As String
        Private _Sqlite As SqliteConnection
        Private _Transaction As OleDbTransaction

#End Region

#Region " Constructor "

        Public Sub New(ByVal connectionString As String)
            _ConnectionString = connectionString
        End Sub

#End Region

#Region " Properties "

        Public ReadOnly Property State() As ConnectionState
            Get
                Return If(_Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>
        ''' The open SQLite connection the commands run on; Nothing while closed.
        ''' </summary>
        Friend ReadOnly Property Sqlite() As SqliteConnection
            Get
                Return _Sqlite
            End Get
        End Property

        ''' <summary>
        ''' The transaction begun on the connection and not yet ended; Nothing when there is none.
        ''' </summary>
        Friend Property Transaction() As OleDbTransaction
            Get
                Return _Transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                _Transaction = value
            End Set
        End Property

#End Region

#Region " Open / Close "

        ''' <summary>
        ''' Opens the file named by Data Source. A missing file, a file that is not a database and
        ''' a password other than the one the file was created with fail as they do under Jet.
        ''' </summary>
        Public Sub Open()
            If _Sqlite IsNot Nothing Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If

            Dim keys = JetSql.ParseConnectionString(_ConnectionString)
            Dim path As String = JetSql.DataSourcePath(keys)
            If Not IO.File.Exists(path) Then
                Throw New OleDbException("Could not find file '" & path & "'.")
            End If

            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = path
            builder.FailIfMissing = True
            Dim cn As New SqliteConnection(builder.ConnectionString)
            Dim stored As String
            Try
                cn.Open()
                stored = StoredPassword(cn)
            Catch ex As SqliteException
                cn.Dispose()
                Throw New OleDbException("Unrecognized database format '" & path & "'.")
            End Try

            If stored <> "" AndAlso stored <> JetSql.DatabasePassword(keys) Then
                cn.Dispose()
                Throw New OleDbException(JetSql.InvalidPasswordMessage)
            End If

            _Sqlite = cn
        End Sub

        ''' <summary>
        ''' Starts a transaction on the open connection; until Commit or Rollback every command
        ''' run on the connection must be given it, as with OleDb, and a second one can't be begun.
        ''' </summary>
        Public Function BeginTransaction() As OleDbTransaction
            If _Sqlite Is Nothing Then
                Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            End If
            If _Transaction IsNot Nothing Then
                Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            End If
            _Transaction = New OleDbTransaction(Me, _Sqlite.BeginTransaction())
            Return _Transaction
        End Function

        ''' <summary>
        ''' Closing a closed connection does nothing, as with OleDb. Closing undoes a transaction
        ''' still open on the connection.
        ''' </summary>
        Public Sub Close()
            If _Sqlite Is Nothing Then Exit Sub
            If _Transaction IsNot Nothing Then _Transaction.Complete()
            _Sqlite.Dispose()
            _Sqlite = Nothing
        End Sub

        ''' <summary>
        ''' The password stored in the file, or "" for a file that has none (no password table).
        ''' A file that is not a SQLite database fails here with a SqliteException.
        ''' </summary>
        Private Shared Function StoredPassword(ByVal cn As SqliteConnection) As String
            Using cmd As New SqliteCommand("SELECT count(*) FROM sqlite_master WHERE type = 'table' AND name = '" & JetSql.PasswordTable & "'", cn)
                If Convert.ToInt64(cmd.ExecuteScalar()) = 0 Then Return ""
            End Using
            Using cmd As New SqliteCommand("SELECT Pwd FROM " & JetSql.PasswordTable, cn)
                Dim pwd As Object = cmd.ExecuteScalar()
                Return If(pwd Is Nothing OrElse TypeOf pwd Is DBNull, "", CStr(pwd))
            End Using
        End Function

#End Region

    End Class

End Namespace
