Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb

Partial Module DatabaseOperations

#Region " Settings Rows "

    ''' <summary>
    ''' Inserts one row into a settings table (User_Settings or Advanced_Inputs): the variable name
    ''' and its value in the column that fits the value's type, boolVal for a Boolean, dateVal for
    ''' a Date, strVal for text and numVal for any number. A value of Nothing is a text setting not
    ''' yet given and is stored as an empty string, so the loaders never meet a null.
    ''' </summary>
    Public Sub AddVarValRow(ByVal Conn As OleDbConnection, ByVal Table As String, ByVal Variable As String, ByVal Value As Object)
        Dim ValueColumn As String
        If TypeOf Value Is Boolean Then
            ValueColumn = "boolVal"
        ElseIf TypeOf Value Is Date Then
            ValueColumn = "dateVal"
        ElseIf Value Is Nothing OrElse TypeOf Value Is String Then
            ValueColumn = "strVal"
        Else
            ValueColumn = "numVal"
        End If

        ' Table and column names come from the program, never from the user; the two values go
        ' through the ? placeholders in this order.
        Dim cmd As New OleDbCommand("INSERT INTO " & Table & " (Variable, " & ValueColumn & ") VALUES (?, ?)", Conn)
        cmd.Parameters.AddWithValue("@Variable", Variable)
        AddSqlParameter(cmd, Value)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

#End Region

#Region " Reader Values "

    ''' <summary>
    ''' The value of a column in the reader's current row, or DefaultValue when the value is null or
    ''' the column does not exist (a file from an older layout). With IsNumber True a missing value
    ''' is 0 instead, so a numeric property is never handed the text default.
    ''' </summary>
    Public Function ApplyValue(ByVal Reader As OleDbDataReader, ByVal Column As String, ByVal DefaultValue As Object, Optional ByVal IsNumber As Boolean = False) As Object
        Dim Value As Object
        Try
            Value = Reader(Column)
        Catch ex As IndexOutOfRangeException
            Value = DBNull.Value
        End Try

        If IsDBNull(Value) Then
            If IsNumber Then Return 0
            Return DefaultValue
        End If
        Return Value
    End Function

    ''' <summary>
    ''' A reader value with a database null turned into Nothing, which typed properties take as
    ''' their empty value ("" for text, 0 for numbers, False for flags).
    ''' </summary>
    Public Function DBItem(ByVal Value As Object) As Object
        If IsDBNull(Value) Then Return Nothing
        Return Value
    End Function

#End Region

#Region " Feed Indexes "

    ''' <summary>
    ''' After feeds have been deleted, renumbers FarmFeeds.FdIndex 0, 1, 2, ... in the order the
    ''' farm now holds its feeds, so the stored indexes have no gaps.
    ''' </summary>
    Public Sub FarmDB_ReIndexFarmFeeds()
        Dim Ranks As New ArrayList
        For indx As Integer = 0 To Farm.FeedIDs.Count - 1
            Ranks.Add(indx)
        Next
        FarmDB_ChangeFeedIndices(Farm.FeedIDs, Ranks)
    End Sub

#End Region

#Region " Feed Library Look-ups "

    ''' <summary>
    ''' True when the feed library at FeedLibPathName holds a feed with this Source, SourceID and
    ''' name (compared without regard to case).
    ''' </summary>
    Public Function FeedPresentInLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal Name As String) As Boolean
        Return LibraryHasRows(FeedLibPathName, Pwd, "SELECT * FROM Feeds WHERE Source = ? AND SourceID = ? AND FeedName = ?", Source, SourceID, Name)
    End Function

    ''' <summary>
    ''' True when the feed library at FeedLibPathName holds any feed or composite with this Source
    ''' and SourceID, whatever its name.
    ''' </summary>
    Public Function FeedSourceAndIDPresentInLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String) As Boolean
        Return LibraryHasRows(FeedLibPathName, Pwd, "SELECT * FROM Feeds WHERE Source = ? AND SourceID = ?", Source, SourceID)
    End Function

    ''' <summary>
    ''' Runs a query on its own connection to the library (the password clause left out when Pwd
    ''' is empty, as in GetFeedFromFeedLibrary) and tells whether it returned a row. The keys
    ''' fill the ? placeholders in order; a key of Nothing is sent as "".
    ''' </summary>
    Private Function LibraryHasRows(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal SQL As String, ByVal ParamArray Keys() As String) As Boolean
        Dim ConnectionString As String = DB_Provider & "Data Source=" & FeedLibPathName
        If Pwd <> "" Then ConnectionString &= ";Jet OLEDB:Database Password=" & Pwd

        Dim LibConnection As New OleDbConnection(ConnectionString)
        Dim cmd As New OleDbCommand(SQL, LibConnection)
        For Each Key As String In Keys
            cmd.Parameters.AddWithValue("?", If(Key, ""))
        Next

        LibConnection.Open()
        Try
            Dim Reader As OleDbDataReader = cmd.ExecuteReader()
            Dim Found As Boolean = Reader.HasRows
            Reader.Close()
            Return Found
        Finally
            cmd.Dispose()
            LibConnection.Close()
        End Try
    End Function

#End Region

#Region " Database Files "

    ''' <summary>
    ''' Compacts a farm file in place. The file is opened with the farm password first, so a file
    ''' made with another password fails here with the engine's "Not a valid password.", which
    ''' LoadFarm takes as "not a farm file".
    ''' </summary>
    Public Sub CompactAccessDB(ByVal FilePathName As String)
        Dim Conn As New OleDbConnection(DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & CNCPS_Main.FarmFilePwd)
        Conn.Open()
        Try
            Dim cmd As New OleDbCommand("VACUUM", Conn)
            cmd.ExecuteNonQuery()
            cmd.Dispose()
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every file ending in "." &amp; Extension in FolderPath and its sub-folders (the farm
    ''' backups sit in one sub-folder per farm). Runs at exit, so nothing may escape: a missing
    ''' folder is skipped and a file still in use is left in place.
    ''' </summary>
    Public Sub DeleteFilesByExtension(ByVal FolderPath As String, ByVal Extension As String)
        Try
            If Not Directory.Exists(FolderPath) Then Exit Sub
            For Each FileName As String In Directory.GetFiles(FolderPath, "*." & Extension, SearchOption.AllDirectories)
                Try
                    File.Delete(FileName)
                Catch ex As Exception
                    'Still locked; it goes next time.
                End Try
            Next
        Catch ex As Exception
            'The folder could not be listed; nothing to clean.
        End Try
    End Sub

#End Region

End Module
