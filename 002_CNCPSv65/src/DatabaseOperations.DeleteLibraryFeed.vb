Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DatabaseOperations
	
    ''' <summary>
    ''' Failures from Open are not caught here and go to the caller. Failures of individual deletes
    ''' are caught and shown, so the method returns normally even when nothing was deleted. A key
    ''' with no matching rows simply deletes nothing.
    ''' </summary>
    Public Sub DeleteFeedFromFeedLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String)
        Dim sql As String
        Dim db_connect_string As String = DB_Provider & "Data Source=" & FeedLibPathName
        Dim selectCmd As New OleDbCommand
        ' DB_Provider is joined directly to Data Source=, so it must end with its own semicolon.
        ' With Pwd "x" the string becomes provider, Data Source=lib.mdb, then ;Jet OLEDB:Database
        ' Password=x. An empty Pwd adds no password clause.
        If Pwd <> "" Then
            db_connect_string = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            db_connect_string = DB_Provider & "Data Source=" & FeedLibPathName
        End If
        Dim db_connect As New OleDbConnection(db_connect_string)
        ' OLE DB ignores parameter names and binds ? placeholders by position, so every statement
        ' must keep its key columns in the order Source, SourceID, name, which is the order
        ' SetFeedKeyParameters adds them.
        sql = "DELETE FROM Feeds WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                ' If binding throws, the error is shown but ExecuteNonQuery below still runs with
                ' whatever parameters the command then holds.
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        ' The connection is closed after each statement and reopened for the next, and the same
        ' connection and command objects are reused throughout.
        db_connect.Close()
        sql = "DELETE FROM Feeds_Chemical WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM Feeds_Chemical_II WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM Feeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM Feeds_Rounding WHERE Source = ? AND SourceID = ? AND FeedName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        ' Composite tables name their key column CompositeName. The third bound value, FeedName,
        ' still lands there because binding is positional, so a composite sharing the feed's name
        ' is removed as well.
        sql = "DELETE FROM CompositeFeeds WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM CompositeFeeds_Chemical WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM CompositeFeeds_Chemical_II WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM CompositeFeeds_DefaultAmts WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        db_connect.Close()
        sql = "DELETE FROM CompositeFeeds_Rounding WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
        db_connect.Open()
        With selectCmd
            .Connection = db_connect
            Try
                .CommandText = sql
                SetFeedKeyParameters(selectCmd, Source, SourceID, FeedName)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Error: " & ex.Message)
            End Try
        End With
        ' On the normal path this leaves no connection open.
        db_connect.Close()
    End Sub

    ''' <summary>
    ''' The list is cleared first because the caller reuses one command for every statement. Without
    ''' Clear, each call would append three more parameters, giving six or more for three
    ''' placeholders.
    ''' </summary>
    Private Sub SetFeedKeyParameters(ByVal cmd As OleDbCommand, ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String)
        cmd.Parameters.Clear()
        ' If(x, "") turns Nothing into an empty string, so each parameter carries a string. Such a
        ' key then matches only rows holding an empty string, never Null fields.
        cmd.Parameters.AddWithValue("@Source", If(Source, ""))
        cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
    End Sub

End Module
