' Stand-in for the ADOX Catalog (COM, Microsoft ADO Ext. for DDL and Security): Create makes a new,
' empty database file. The file is a SQLite database, as the program's OleDb stand-in reads it:
' the Jet OLEDB:Database Password of the connection string is kept in the table
' MSysDatabasePassword (one row, column Pwd), where the OleDb stand-in checks it.

Imports Mono.Data.Sqlite

Namespace ADOX

    ''' <summary>
    ''' The catalog of a Jet database; only the creation of a new file is provided.
    ''' </summary>
    Public Class Catalog

        ''' <summary>
        ''' Creates the file named by Data Source with the password of Jet OLEDB:Database Password.
        ''' Other keys (Provider, Jet OLEDB:Engine Type) are accepted and ignored. An existing file
        ''' is not overwritten: Jet refuses with "Database already exists.".
        ''' </summary>
        Public Sub Create(ByVal ConnectString As String)
            Dim path As String = ""
            Dim pwd As String = ""
            For Each part As String In ConnectString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq <= 0 Then Continue For
                Dim value As String = part.Substring(eq + 1).Trim()
                If value.Length >= 2 AndAlso (value(0) = "'"c OrElse value(0) = """"c) AndAlso value(value.Length - 1) = value(0) Then
                    value = value.Substring(1, value.Length - 2)
                End If
                Select Case part.Substring(0, eq).Trim().ToLowerInvariant()
                    Case "data source" : path = value
                    Case "jet oledb:database password" : pwd = value
                End Select
            Next
            If IO.Path.DirectorySeparatorChar <> "\"c Then path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)

            If IO.File.Exists(path) Then
                Throw New InvalidOperationException("Database already exists.")
            End If

            Using cn As New SqliteConnection(New SqliteConnectionStringBuilder() With {.DataSource = path}.ConnectionString)
                cn.Open()
                Using cmd As New SqliteCommand("CREATE TABLE MSysDatabasePassword (Pwd TEXT)", cn)
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New SqliteCommand("INSERT INTO MSysDatabasePassword (Pwd) VALUES (?)", cn)
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = pwd})
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
