Option Strict Off
Option Explicit On
Imports CNCPS_Class_Library
Imports System.Data.OleDb
Partial Module DatabaseOperations
   
    ''' <summary>
    ''' Builds the composite keyed by Source, SourceID and CompositeName from its CompositeFeeds
    ''' rows. Any ingredient row flagged IsComposite is loaded by calling this function again with
    ''' the same library path and password, so nested composites resolve depth first.
    ''' </summary>
    Public Function GetCompositeFromLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Source As String, ByVal SourceID As String, ByVal CompositeName As String, ByVal CompDataSource As String, ByVal CompPWD As String) As clsComposite

        Dim NewComposite As New clsComposite(Source, SourceID, CompositeName)
        NewComposite.Password = CompPWD
        Dim SelectCmd As OleDbCommand
        Dim TheSql As String
        Dim FeedLibConn As OleDbConnection
        Dim DBConString As String
        Dim ReadData As OleDbDataReader

        ' In VB a Nothing string compares equal to "", so both Nothing and an empty Pwd open the
        ' library without the Jet password clause.
        If Pwd <> "" Then
            DBConString = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            DBConString = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        FeedLibConn = New OleDbConnection(DBConString)
        ' OLE DB binds ? placeholders by position, not by name, so the three AddWithValue calls
        ' below must stay in this order.
        TheSql = "SELECT * FROM CompositeFeeds WHERE Source = ? AND SourceID = ? AND CompositeName = ?"

        SelectCmd = New OleDbCommand(TheSql, FeedLibConn)
        ' If(x, "") turns a Nothing key into an empty string, so every placeholder always gets a
        ' value.
        SelectCmd.Parameters.AddWithValue("@Source", If(Source, ""))
        SelectCmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        SelectCmd.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        FeedLibConn.Open()

        ' Only the query execution is wrapped; a failure there is rethrown as an
        ' ApplicationException carrying the table name and the original message.
        Try
            ReadData = SelectCmd.ExecuteReader()
        Catch E As Exception
            SelectCmd.Dispose()
            FeedLibConn.Close()
            Throw New System.ApplicationException("Load Feed Library Error (CompositeFeeds):  " & E.Message)
        End Try

        ' These lists are parallel: index i in each describes the same ingredient row, so they
        ' must always be added to together.
        Dim AL_FeedSource As New ArrayList
        Dim AL_FeedSourceID As New ArrayList
        Dim AL_FeedName As New ArrayList
        Dim AL_FeedType As New ArrayList

        Dim AL_LastUpdateDate As New ArrayList
        Dim AL_EditedBy As New ArrayList
        Dim AL_BasePrice As New ArrayList
        Dim AL_D_M_per As New ArrayList
        Dim AL_IsComposite As New ArrayList
        Dim AL_FdDataSource As New ArrayList
        Dim AL_PWD As New ArrayList
        Dim AL_FdIndex As New ArrayList

        While ReadData.Read

            ' CStr and CSng throw on DBNull, so these columns must be non-null in every row; only
            ' FeedDataSource and PWD are null-checked below.
            Dim FeedSource As String = CStr(ReadData.Item("FeedSource"))
            Dim FeedSourceID As String = CStr(ReadData.Item("FeedSourceID"))
            Dim FeedName As String = CStr(ReadData.Item("FeedName"))
            Dim FeedType As String = CStr(ReadData.Item("FeedType"))

            Dim LastUpdateDate As String = CStr(ReadData.Item("LastUpdateDate"))
            Dim EditedBy As String = CStr(ReadData.Item("EditedBy"))
            Dim BasePrice As Single = CSng(ReadData.Item("BasePrice"))

            Dim D_M_per As Single = CSng(ReadData.Item("DMper"))
            Dim IsComposite As Boolean = CBool(ReadData.Item("IsComposite"))

            Dim FdDataSource As String
            ' A null data source or password becomes "", which the nested calls treat as "no
            ' value".
            If IsDBNull(ReadData.Item("FeedDataSource")) = False Then
                FdDataSource = CStr(ReadData.Item("FeedDataSource"))
            Else
                FdDataSource = ""
            End If

            Dim FdPWD As String
            If IsDBNull(ReadData.Item("PWD")) = False Then
                FdPWD = CStr(ReadData.Item("PWD"))
            Else
                FdPWD = ""
            End If

            AL_FeedSource.Add(FeedSource)
            AL_FeedSourceID.Add(FeedSourceID)
            AL_FeedName.Add(FeedName)
            AL_FeedType.Add(FeedType)

            AL_LastUpdateDate.Add(LastUpdateDate)
            AL_EditedBy.Add(EditedBy)
            AL_BasePrice.Add(BasePrice)
            AL_D_M_per.Add(D_M_per)
            AL_IsComposite.Add(IsComposite)
            AL_FdDataSource.Add(FdDataSource)
            AL_PWD.Add(FdPWD)
            AL_FdIndex.Add(CInt(ReadData.Item("FdIndex")))

        End While

        ' The reader is closed before any ingredient is loaded, so the nested lookups run only
        ' after this query has been fully read.
        ReadData.Close()
        SelectCmd.Dispose()
        FeedLibConn.Close()
        ReadData = Nothing
        SelectCmd = Nothing

        Dim AL_Feeds As ArrayList = New ArrayList
        ' If the composite has no rows, AL_Feeds stays empty and SetFeeds_DM receives two empty
        ' lists.
        If AL_FeedSource.Count > 0 Then
            For i As Integer = 0 To AL_FeedSource.Count - 1
                Dim NewFeed As clsFeed
                Dim NewComp As clsComposite
                ' A single feed is fetched with the parent composite's keys plus its own row
                ' values. A nested composite is fetched using its FeedSource, FeedSourceID and
                ' FeedName as the new composite key.
                If CBool(AL_IsComposite.Item(i)) = False Then
                    NewFeed = New clsFeed(GetCompositeSingletonFeedFromLibrary(FeedLibPathName, Pwd, Source, SourceID, CompositeName, CStr(AL_FeedSource.Item(i)), CStr(AL_FeedSourceID.Item(i)), CStr(AL_FeedName.Item(i)), CStr(AL_FeedType.Item(i)), CStr(AL_LastUpdateDate.Item(i)), CStr(AL_EditedBy.Item(i)), CSng(AL_BasePrice.Item(i)), CStr(AL_FdDataSource.Item(i)), CStr(AL_PWD.Item(i))))
                    AL_Feeds.Add(NewFeed)
                Else

                    NewComp = New clsComposite(GetCompositeFromLibrary(FeedLibPathName, Pwd, CStr(AL_FeedSource.Item(i)), CStr(AL_FeedSourceID.Item(i)), CStr(AL_FeedName.Item(i)), CStr(AL_FdDataSource.Item(i)), CStr(AL_PWD.Item(i))))
                    AL_Feeds.Add(NewComp)
                End If
            Next
        End If

        ' Feeds and dry-matter shares pair by index because both were filled in row order. For
        ' example, rows A with DMper 60 and B with DMper 40 give feeds [A, B] with shares [60,
        ' 40].
        NewComposite.SetFeeds_DM(AL_Feeds, AL_D_M_per)

        Return NewComposite


    End Function

End Module
