Imports System.Data.OleDb
Partial Module DatabaseOperations


#Region " Change feedstuff index in recipe routine"

    Sub FarmDB_ChangeRecipeFeedIndex(ByVal RecipeName As String, ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal NewFdIndex As Integer)
        'Sub to reset the index of the diet feedstuffs

        Dim SQLstr As String
        Dim FdIndexChangeCMD As OleDbCommand

        ' OleDb ? placeholders are positional, so parameters must be added in WHERE order. If no
        ' row matches, nothing changes and no error is raised.
        SQLstr = "UPDATE RecipeFeeds SET FdIndex = " & NewFdIndex.ToString(Globalization.CultureInfo.InvariantCulture) _
          & " WHERE RecipeName = ? AND Source = ? AND SourceID = ? AND FeedName = ?"

        FdIndexChangeCMD = New OleDbCommand(SQLstr, Sim_CN)
        ' Null arguments become empty strings, which match only rows stored with empty text.
        FdIndexChangeCMD.Parameters.AddWithValue("RecipeName", If(RecipeName, String.Empty))
        FdIndexChangeCMD.Parameters.AddWithValue("Source", If(Source, String.Empty))
        FdIndexChangeCMD.Parameters.AddWithValue("SourceID", If(SourceID, String.Empty))
        FdIndexChangeCMD.Parameters.AddWithValue("FeedName", If(FeedName, String.Empty))
        FdIndexChangeCMD.ExecuteNonQuery()
        FdIndexChangeCMD.Dispose()

    End Sub
    Sub FarmDB_ChangeRecipeFeedIndices(ByVal RecipeName As String, ByVal FeedIDs As ArrayList, ByVal Ranks As ArrayList)
        'Sub to reset the index of the diet feedstuffs

        If FeedIDs.Count <> Ranks.Count Then Return
        Dim SQLstr As String
        Dim FeedID As String
        Dim FdIndexChangeCMD As OleDbCommand
        ' The connection is left open afterwards for later calls.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim I As Integer
        Dim Rank As Integer
        Dim FdName As String
        Dim SourceID, Source As String

        ' FeedIDs(I) pairs with Ranks(I): IDs {"A","B"} with ranks {2,1} give A index 2 and B
        ' index 1. Each UPDATE runs alone, so a failure midway leaves earlier rows changed.
        For I = 0 To FeedIDs.Count - 1
            FeedID = CStr(FeedIDs(I))
            Source = OpCenter.GetSource(FeedID)
            SourceID = OpCenter.GetSourceID(FeedID)
            FdName = OpCenter.GetFeedName(FeedID)
            ' CInt throws if a rank can't convert to an integer.
            Rank = CInt(Ranks(I))

            SQLstr = "UPDATE RecipeFeeds SET FdIndex = " & Rank.ToString(Globalization.CultureInfo.InvariantCulture) _
               & " WHERE RecipeName = ? AND Source = ? AND SourceID = ? AND FeedName = ?"

            FdIndexChangeCMD = New OleDbCommand(SQLstr, Sim_CN)
            FdIndexChangeCMD.Parameters.AddWithValue("RecipeName", If(RecipeName, String.Empty))
            FdIndexChangeCMD.Parameters.AddWithValue("Source", If(Source, String.Empty))
            FdIndexChangeCMD.Parameters.AddWithValue("SourceID", If(SourceID, String.Empty))
            FdIndexChangeCMD.Parameters.AddWithValue("FeedName", If(FdName, String.Empty))
            FdIndexChangeCMD.ExecuteNonQuery()
            FdIndexChangeCMD.Dispose()
        Next
    End Sub
#End Region


End Module
