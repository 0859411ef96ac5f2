Partial Module DatabaseOperations


#Region "Feed Data"

    ''' <summary>
    ''' Builds an OLE DB command on Sim_CN and binds each value to the next "?" marker. OLE DB
    ''' matches parameters by position, not by name, so the order of the values must follow the
    ''' order of the markers in cmd_Str. All values are bound as strings.
    ''' </summary>
    Private Function FarmDB_FeedCommand(ByVal cmd_Str As String, ByVal ParamArray values() As String) As OleDb.OleDbCommand
        Dim cmd As New OleDb.OleDbCommand(cmd_Str, Sim_CN)
        ' One parameter is added per value, in order. A statement with four "?" markers therefore
        ' needs exactly four values, or it fails when executed.
        For Each value As String In values
            ' A Nothing value is replaced with an empty string, so a parameter always carries a
            ' string value. As a result, a key that is Nothing matches rows holding an empty
            ' string, not rows holding NULL.
            cmd.Parameters.AddWithValue("?", If(value, String.Empty))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Removes a single feed or composite from the farm database. A feed is identified everywhere
    ''' by the triple Source, SourceID and FeedName. Fd is untyped: a clsFeed takes the first
    ''' branch, a clsComposite the second, and any other object leaves the database unchanged. None
    ''' of the commands fail when no row matches; they simply delete nothing.
    ''' </summary>
    Public Sub FarmDB_Delete_FarmFeed(ByVal Fd)
        ' Opens the shared connection only if it is closed, so a connection left open by an
        ' earlier call is reused as is.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim feed_cmd As OleDb.OleDbCommand
        Dim feed_Str As String
        Dim compfeed_cmd As OleDb.OleDbCommand
        Dim compfeed_Str As String

        Dim data1_cmd As OleDb.OleDbCommand
        Dim data1_str As String
        Dim data2_cmd As OleDb.OleDbCommand
        Dim data2_str As String
        Dim data3_cmd As OleDb.OleDbCommand
        Dim data3_str As String
        Dim data4_cmd As OleDb.OleDbCommand
        Dim data4_str As String
        Dim compdata1_cmd As OleDb.OleDbCommand
        Dim compdata1_Str As String
        Dim compdata2_cmd As OleDb.OleDbCommand
        Dim compdata2_Str As String
        Dim compdata3_cmd As OleDb.OleDbCommand
        Dim compdata3_Str As String
        Dim compdata4_cmd As OleDb.OleDbCommand
        Dim compdata4_Str As String

        ' A plain feed is deleted from FarmFeeds first and then from the four FeedData tables.
        ' Each statement uses the same three key values.
        If TypeOf (Fd) Is CNCPS_Class_Library.clsFeed Then
            '----------------------------------------
            '-- Delete a NON-COMPOSITE Feed
            '----------------------------------------
            With CType(Fd, CNCPS_Class_Library.clsFeed)


                '----------------------------------------
                '-- Remove from the FarmFeeds table.
                '----------------------------------------
                feed_Str = "DELETE FROM FarmFeeds WHERE Source = ?" & _
                " AND SourceID = ?" & _
                " AND FeedName = ?"
                ' The parameter order Source, SourceID, Name matches the three markers in the
                ' WHERE clause. Every delete in this branch follows the same order.
                feed_cmd = FarmDB_FeedCommand(feed_Str, .Source, .SourceID, .Name)
                feed_cmd.ExecuteNonQuery()

                ' FeedData1 to FeedData4 split one feed's data across four tables that share the
                ' same key. A feed is fully removed only when all four deletes have run.
                data1_str = "DELETE FROM FeedData1 WHERE Source = ?" & _
                                    " AND SourceID = ?" & _
                                    " AND FeedName = ?"
                data1_cmd = FarmDB_FeedCommand(data1_str, .Source, .SourceID, .Name)
                data1_cmd.ExecuteNonQuery()

                data2_str = "DELETE FROM FeedData2 WHERE Source = ?" & _
                                   " AND SourceID = ?" & _
                                   " AND FeedName = ?"
                data2_cmd = FarmDB_FeedCommand(data2_str, .Source, .SourceID, .Name)
                data2_cmd.ExecuteNonQuery()

                data3_str = "DELETE FROM FeedData3 WHERE Source = ?" & _
                                   " AND SourceID = ?" & _
                                   " AND FeedName = ?"
                data3_cmd = FarmDB_FeedCommand(data3_str, .Source, .SourceID, .Name)
                data3_cmd.ExecuteNonQuery()

                data4_str = "DELETE FROM FeedData4 WHERE Source = ?" & _
                                   " AND SourceID = ?" & _
                                   " AND FeedName = ?"
                data4_cmd = FarmDB_FeedCommand(data4_str, .Source, .SourceID, .Name)
                data4_cmd.ExecuteNonQuery()

            End With

        ElseIf TypeOf (Fd) Is CNCPS_Class_Library.clsComposite Then
            '----------------------------------------
            '-- Delete a COMPOSITE Feed
            '----------------------------------------
            With CType(Fd, CNCPS_Class_Library.clsComposite)


                '----------------------------------------
                '-- Remove from the FarmFeeds table.
                '----------------------------------------
                feed_Str = "DELETE FROM FarmFeeds WHERE Source = ?" & _
                " AND SourceID = ?" & _
                " AND FeedName = ?"
                ' A composite's FarmFeeds row is deleted unconditionally, before the membership
                ' check below. So the composite leaves the feed list even when its composition
                ' rows are kept.
                feed_cmd = FarmDB_FeedCommand(feed_Str, .Source, .SourceID, .Name)
                feed_cmd.ExecuteNonQuery()

                '----------------------------------------
                '-- Don't delete the composite if it is the first feed 
                '-- in the composition. Due to FeedEdit delete method.
                '----------------------------------------
                Dim data_rdr As OleDb.OleDbDataReader
                Dim comp_str As String
                Dim comp_cmd As OleDb.OleDbCommand
                Dim ex As Exception

                ' Set by the lookup below. When True, the composite's composition rows in
                ' CompositeFeeds and CompositeFeedData1-4 are all left in place.
                Dim inCompositeTable As Boolean = False


                ' The composite's key is matched against the member columns (FeedSource,
                ' FeedSourceID, FeedName), not the owner columns. A hit therefore means this
                ' composite is listed as an ingredient in some CompositeFeeds row.
                comp_str = "SELECT * FROM CompositeFeeds WHERE FeedSource = ?" _
                                      & " AND FeedSourceID = ?" _
                                      & " AND FeedName = ?"
                comp_cmd = FarmDB_FeedCommand(comp_str, .Source, .SourceID, .Name)
                ' A failure while opening the reader is rethrown as an ApplicationException that
                ' carries only the original message. Callers therefore see that exception type
                ' rather than the OLE DB one.
                Try
                    data_rdr = comp_cmd.ExecuteReader()
                Catch ex
                    Throw New System.ApplicationException(ex.Message)
                End Try
                ' Only whether a row exists matters here, so no row is read. One matching row is
                ' enough to keep all composition rows.
                If data_rdr.HasRows Then
                    inCompositeTable = True
                Else
                    inCompositeTable = False
                End If
                ' The reader is closed before the delete commands below run on the same
                ' connection. Those commands run only after it has been released.
                data_rdr.Close()
                comp_cmd.Dispose()
                data_rdr = Nothing
                comp_cmd = Nothing

                '----------------------------------------
                '-- Remove from the CompositeFeeds table.
                '----------------------------------------

                If inCompositeTable = False Then
                    ' A composite with no members skips the loop and has only its FarmFeeds row
                    ' removed.
                    If .Feeds.Count > 0 Then
                        For indx As Integer = 0 To .Feeds.Count - 1
                            ' Members are handled by their runtime type. A clsFeed member has its
                            ' CompositeFeeds row and all four CompositeFeedData rows deleted. A
                            ' nested clsComposite member has only its CompositeFeeds row deleted.
                            ' Members of any other type are skipped.
                            If TypeOf (.Feeds(indx)) Is CNCPS_Class_Library.clsFeed Then

                                compfeed_Str = "DELETE FROM CompositeFeeds WHERE Source = ?" & _
                                " AND SourceID = ?" & _
                                " AND CompositeName = ?" & _
                                " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                " AND FeedName = ?"
                                ' Six markers: the first three take the composite's own Source,
                                ' SourceID and Name, and the last three take the member's. For
                                ' example, composite (S, 1, Mix) with member feed (T, 2, Hay)
                                ' binds S, 1, Mix, T, 2, Hay in that order.
                                compfeed_cmd = FarmDB_FeedCommand(compfeed_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Name)
                                compfeed_cmd.ExecuteNonQuery()


                                ' The per-member data rows use the same six-part key as the
                                ' CompositeFeeds row. Each delete removes only this one member's
                                ' data within this one composite.
                                compdata1_Str = "DELETE FROM CompositeFeedData1 WHERE Source = ?" & _
                                " AND SourceID = ? AND CompositeName = ?" & _
                                                   " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                                   " AND FeedName = ?"
                                compdata1_cmd = FarmDB_FeedCommand(compdata1_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Name)
                                compdata1_cmd.ExecuteNonQuery()


                                compdata2_Str = "DELETE FROM CompositeFeedData2 WHERE Source = ?" & _
                                " AND SourceID = ? AND CompositeName = ?" & _
                                                   " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                                   " AND FeedName = ?"
                                compdata2_cmd = FarmDB_FeedCommand(compdata2_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Name)
                                compdata2_cmd.ExecuteNonQuery()


                                compdata3_Str = "DELETE FROM CompositeFeedData3 WHERE Source = ?" & _
                                " AND SourceID = ? AND CompositeName = ?" & _
                                                   " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                                   " AND FeedName = ?"
                                compdata3_cmd = FarmDB_FeedCommand(compdata3_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Name)
                                compdata3_cmd.ExecuteNonQuery()


                                compdata4_Str = "DELETE FROM CompositeFeedData4 WHERE Source = ?" & _
                                " AND SourceID = ? AND CompositeName = ?" & _
                                                   " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                                   " AND FeedName = ?"
                                compdata4_cmd = FarmDB_FeedCommand(compdata4_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsFeed).Name)
                                compdata4_cmd.ExecuteNonQuery()
                            ElseIf TypeOf (.Feeds(indx)) Is CNCPS_Class_Library.clsComposite Then
                                ' For a nested composite, only the link row that ties it to the
                                ' parent is removed. Its own FarmFeeds, CompositeFeeds and data
                                ' rows are not touched by this statement.
                                compfeed_Str = "DELETE FROM CompositeFeeds WHERE Source = ?" & _
                                " AND SourceID = ?" & _
                                " AND CompositeName = ?" & _
                                " AND FeedSource = ?" & _
                                " AND FeedSourceID = ?" & _
                                " AND FeedName = ?"
                                compfeed_cmd = FarmDB_FeedCommand(compfeed_Str, .Source, .SourceID, .Name, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsComposite).Source, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsComposite).SourceID, _
                                    CType(.Feeds(indx), CNCPS_Class_Library.clsComposite).Name)
                                compfeed_cmd.ExecuteNonQuery()
                            End If
                        Next

                    End If
                End If

            End With

        End If
    End Sub

    ''' <summary>
    ''' Copies a feed or composite under a new Source, SourceID and name, then saves the copy
    ''' through FarmDB_Add_FarmFeed. newFd is the object being copied. Objects of any other type are
    ''' ignored and nothing is written.
    ''' </summary>
    Public Sub FarmDB_Copy_Feed(ByVal newFd As Object, ByVal newSource As String, ByVal newSourceID As String, ByVal newFeedName As String)
        If TypeOf (newFd) Is CNCPS_Class_Library.clsFeed Then
            ' The clsFeed constructor receives the original object together with the new key
            ' values. Whatever it carries over forms the copy that gets stored.
            Dim copy_feed As New CNCPS_Class_Library.clsFeed(CType(newFd, CNCPS_Class_Library.clsFeed), newSource, newSourceID, newFeedName)
            ' The copy is passed to FarmDB_Add_FarmFeed with the second argument -1. Both branches
            ' use the same value.
            FarmDB_Add_FarmFeed(copy_feed, -1)
        ElseIf TypeOf (newFd) Is CNCPS_Class_Library.clsComposite Then
            ' Composites are copied through the matching clsComposite constructor. After that, the
            ' save path is the same as for a plain feed.
            Dim copy_composite As New CNCPS_Class_Library.clsComposite(CType(newFd, CNCPS_Class_Library.clsComposite), newSource, newSourceID, newFeedName)
            FarmDB_Add_FarmFeed(copy_composite, -1)
        End If
    End Sub

    ''' <summary>
    ''' Renames a feed's key across FarmFeeds, CompositeFeeds, FeedData1-4, CompositeFeedData1-4 and
    ''' RecipeFeeds. Each table gets three single-column UPDATEs, and each UPDATE finds its rows by
    ''' the key values left by the one before it. Moving any of the nine blocks does not matter, but
    ''' reordering the three statements inside a block breaks the chain.
    ''' </summary>
    Public Sub FarmDB_Rename_Feed(ByVal curSource As String, ByVal curSourceID As String, ByVal curName As String, _
                                  ByVal newSource As String, ByVal newSourceID As String, ByVal newName As String)
        Dim src_cmd As OleDb.OleDbCommand
        Dim src_str As String

        Dim src_2_cmd As OleDb.OleDbCommand
        Dim src_2_str As String

        Dim ID_cmd As OleDb.OleDbCommand
        Dim ID_str As String

        Dim name_cmd As OleDb.OleDbCommand
        Dim name_str As String

        ' OldName and NewFullName join name, source and source ID with hyphens. Neither string is
        ' used by the statements below.
        Dim OldName As String = curName & "-" & curSource & "-" & curSourceID
        Dim NewFullName As String = newName & "-" & newSource & "-" & newSourceID

        '-------------------------------------------
        '-- Update the FarmFeeds table
        '-------------------------------------------
        src_str = "UPDATE FarmFeeds SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ' Step one changes only Source. It finds rows by the full current key: curSource,
        ' curSourceID, curName.
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE FarmFeeds SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ' Step two finds the rows by newSource, because step one has already rewritten that
        ' column. For example, renaming (A, 1, Hay) to (B, 2, Hay2): step one gives (B, 1, Hay),
        ' and this step matches B, 1, Hay and sets SourceID to 2.
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE FarmFeeds SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ' Step three matches newSource, newSourceID and curName, which are the values left by the
        ' two earlier steps. Continuing the example, it matches (B, 2, Hay) and sets the name to
        ' Hay2.
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()

        '-------------------------------------------
        '-- Update the CompositeFeeds table
        '-------------------------------------------
        src_str = "UPDATE CompositeFeeds SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ' In CompositeFeeds the rename key is the owning composite's Source, SourceID and
        ' CompositeName. This affects the rows that describe this composite's own members.
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE CompositeFeeds SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        ' The member columns FeedSource, FeedSourceID and FeedName are not part of any statement
        ' here. Their values stay the same after a rename.
        name_str = "UPDATE CompositeFeeds SET CompositeName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the FeedData1 table
        '-------------------------------------------
        src_str = "UPDATE FeedData1 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ' The four FeedData tables repeat the same three-step pattern on the FeedName column.
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE FeedData1 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE FeedData1 SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the FeedData2 table
        '-------------------------------------------
        src_str = "UPDATE FeedData2 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE FeedData2 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE FeedData2 SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the FeedData3 table
        '-------------------------------------------
        src_str = "UPDATE FeedData3 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE FeedData3 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE FeedData3 SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the FeedData4 table
        '-------------------------------------------
        src_str = "UPDATE FeedData4 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE FeedData4 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE FeedData4 SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()

        '-------------------------------------------
        '-- Update the CompositeFeedData1 table
        '-------------------------------------------
        src_str = "UPDATE CompositeFeedData1 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ' The four CompositeFeedData tables key on CompositeName, like CompositeFeeds, and follow
        ' the same three-step order.
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE CompositeFeedData1 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE CompositeFeedData1 SET CompositeName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the CompositeFeedData2 table
        '-------------------------------------------
        src_str = "UPDATE CompositeFeedData2 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE CompositeFeedData2 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE CompositeFeedData2 SET CompositeName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the CompositeFeedData3 table
        '-------------------------------------------
        src_str = "UPDATE CompositeFeedData3 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE CompositeFeedData3 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE CompositeFeedData3 SET CompositeName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()
        '-------------------------------------------
        '-- Update the CompositeFeedData4 table
        '-------------------------------------------
        src_str = "UPDATE CompositeFeedData4 SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        src_cmd = FarmDB_FeedCommand(src_str, newSource, curSource, curSourceID, curName)
        src_cmd.ExecuteNonQuery()
        src_cmd.Dispose()
        ID_str = "UPDATE CompositeFeedData4 SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        ID_cmd = FarmDB_FeedCommand(ID_str, newSourceID, newSource, curSourceID, curName)
        ID_cmd.ExecuteNonQuery()
        ID_cmd.Dispose()
        name_str = "UPDATE CompositeFeedData4 SET CompositeName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND CompositeName = ?"
        name_cmd = FarmDB_FeedCommand(name_str, newName, newSource, newSourceID, curName)
        name_cmd.ExecuteNonQuery()
        name_cmd.Dispose()

        '-------------------------------------------
        '-- Update the RecipeFeeds table
        '-------------------------------------------
        src_2_str = "UPDATE RecipeFeeds SET Source = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        ' RecipeFeeds reuses one command variable for all three steps. Each command is disposed
        ' before the variable is assigned the next one, and the order of the three steps still
        ' holds.
        src_2_cmd = FarmDB_FeedCommand(src_2_str, newSource, curSource, curSourceID, curName)
        src_2_cmd.ExecuteNonQuery()
        src_2_cmd.Dispose()
        src_2_str = "UPDATE RecipeFeeds SET SourceID = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        src_2_cmd = FarmDB_FeedCommand(src_2_str, newSourceID, newSource, curSourceID, curName)
        src_2_cmd.ExecuteNonQuery()
        src_2_cmd.Dispose()
        src_2_str = "UPDATE RecipeFeeds SET FeedName = ?" & _
                               " WHERE Source = ?" & _
                               " AND SourceID = ?" & _
                               " AND FeedName = ?"
        src_2_cmd = FarmDB_FeedCommand(src_2_str, newName, newSource, newSourceID, curName)
        src_2_cmd.ExecuteNonQuery()
        src_2_cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Saves a display rank for each feed in FarmFeeds.FdIndex. FeedIDs and Ranks are parallel
    ''' lists: the rank at a given index belongs to the feed ID at the same index.
    ''' </summary>
    Public Sub FarmDB_ChangeFeedIndices(ByVal FeedIDs As ArrayList, ByVal Ranks As ArrayList)
        ' If the two lists differ in length, the method returns before anything is written. For
        ' example, three IDs with two ranks means no feed is updated.
        If Not (FeedIDs.Count = Ranks.Count) Then Exit Sub
        ' The shared connection is opened once here and stays open for every update in the loop.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        For indx As Integer = 0 To FeedIDs.Count - 1

            Dim feedID As String = CType(FeedIDs(indx), String)
            ' Each combined feed ID is split into Source, SourceID and feed name by the OpCenter
            ' helpers. These three values then form the key for the WHERE clause.
            Dim Source As String = OpCenter.GetSource(feedID)
            Dim SourceID As String = OpCenter.GetSourceID(feedID)
            Dim feed As String = OpCenter.GetFeedName(feedID)
            ' Each rank is converted to an Integer. A value that cannot be converted throws at
            ' this point, and any rows already updated in earlier iterations stay changed.
            Dim rank As Integer = CType(Ranks(indx), Integer)

            ' The rank is written straight into the SQL text rather than bound as a parameter,
            ' formatted with the invariant culture. For example, rank 5 produces "SET FdIndex =
            ' 5". As a result, the command carries only the three key parameters.
            Dim fd_Str As String = "UPDATE FarmFeeds SET FdIndex = " & rank.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                                   " WHERE Source = ?" & _
                                   " AND SourceID = ?" & _
                                   " AND FeedName = ?"
            Dim FD_cmd As OleDb.OleDbCommand = FarmDB_FeedCommand(fd_Str, Source, SourceID, feed)
            ' If no row matches the feed ID, that ID is skipped silently and the loop goes on to
            ' the next one.
            FD_cmd.ExecuteNonQuery()
            FD_cmd.Dispose()
        Next
    End Sub

#End Region

End Module
