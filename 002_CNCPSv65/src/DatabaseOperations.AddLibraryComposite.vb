Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO.Path
Imports System.Data.OleDb
Imports CNCPS_Class_Library.clsCNCPS_Constants

Partial Module DatabaseOperations

#Region " Global Variables "

#End Region

#Region " Composite Operations "

    ''' <summary>
    ''' For each ingredient of Comp, the matching CompositeFeeds row is deleted and a fresh one
    ''' inserted. Single feeds are then handed to AddCompositeSingletonFeedToFeedLibrary. Nested
    ''' composites are handed back to this method, so each level writes its own ingredient rows
    ''' under its own name. Every recursive call opens its own connection to the same file while the
    ''' caller's connection stays open.
    ''' </summary>
    Public Sub AddCompositeFeedToFeedLibrary(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Comp As CNCPS_Class_Library.clsComposite)
        Dim cmd As OleDbCommand
        Dim FeedName As String, cmdText As String = "", strCon As String
        Dim cnLocal As OleDbConnection
        Dim CNLstr As String
        Dim clsComposite As CNCPS_Class_Library.clsComposite
        Dim UpdDate As Date
        Dim i As Integer
        Dim j As Integer
        Dim Source As String
        Dim SourceID As String
        Dim CompositeName As String

        Source = Comp.Source
        SourceID = Comp.SourceID
        CompositeName = Comp.Name

        CNLstr = ""

        ' The Jet password setting is added only when Pwd is non-empty; otherwise the file is
        ' opened without one.
        If Pwd <> "" Then
            CNLstr = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            CNLstr = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        cnLocal = New OleDbConnection(CNLstr)
        cnLocal.Open()

        clsComposite = Comp

        Try
        ' An empty composite writes and deletes nothing; the connection is just opened and closed.
        If clsComposite.Feeds.Count > 0 Then
            For j = 0 To clsComposite.Feeds.Count - 1
                ' Ingredients that are neither clsFeed nor clsComposite fall through both branches
                ' and are skipped without any row being written.
                If TypeOf clsComposite.Feeds(j) Is CNCPS_Class_Library.clsFeed Then

                    ' The delete followed by the insert acts as an upsert on a six-part key. For
                    ' example, composite (S1, 7, "Mix") holding feed (S2, 3, "Corn") first removes
                    ' any earlier row for that pair, so saving again replaces the row instead of
                    ' duplicating it.
                    cmdText = "DELETE FROM CompositeFeeds WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"

                    cmd = New OleDbCommand(cmdText, cnLocal)
                    ' OLE DB parameters bind by position, not by name, so the order of these calls
                    ' must follow the order of the ? marks. Nothing becomes an empty string,
                    ' because a comparison with NULL would never match a stored row.
                    cmd.Parameters.AddWithValue("@Source", If(clsComposite.Source, ""))
                    cmd.Parameters.AddWithValue("@SourceID", If(clsComposite.SourceID, ""))
                    cmd.Parameters.AddWithValue("@CompositeName", If(clsComposite.Name, ""))
                    cmd.Parameters.AddWithValue("@FeedSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).Source, ""))
                    cmd.Parameters.AddWithValue("@FeedSourceID", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).SourceID, ""))
                    cmd.Parameters.AddWithValue("@FeedName", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).Name, ""))
                    ' Any error from the delete is discarded, and the insert still runs.
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    ' The fourteen placeholders are filled in the exact column order listed here
                    ' by the calls that follow.
                    cmdText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, DMper, IsComposite, FeedDataSource, PWD) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

                    cmd = New OleDbCommand(cmdText, cnLocal)
                    cmd.Parameters.AddWithValue("@Source", If(clsComposite.Source, ""))
                    cmd.Parameters.AddWithValue("@SourceID", If(clsComposite.SourceID, ""))
                    cmd.Parameters.AddWithValue("@CompositeName", If(clsComposite.Name, ""))
                    cmd.Parameters.AddWithValue("@FeedSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).Source, ""))
                    cmd.Parameters.AddWithValue("@FeedSourceID", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).SourceID, ""))
                    cmd.Parameters.AddWithValue("@FeedName", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).Name, ""))
                    cmd.Parameters.AddWithValue("@FeedType", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).FeedType, ""))
                    ' The date is added with an explicit OleDbType.Date rather than AddWithValue,
                    ' and unlike the text fields it is passed as is, with no substitute for an
                    ' empty value.
                    cmd.Parameters.Add("@LastUpdateDate", OleDbType.Date).Value = CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).LastUpdateDate
                    cmd.Parameters.AddWithValue("@EditedBy", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).LastEditedBy, ""))
                    cmd.Parameters.AddWithValue("@BasePrice", CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).BasePrice)
                    ' DMper is indexed by the same position j as Feeds, so the two lists must stay
                    ' aligned; this is the share recorded for this ingredient within this
                    ' composite.
                    cmd.Parameters.AddWithValue("@DMper", clsComposite.DMper(j))
                    ' False here and True in the composite branch let a reader of the table tell
                    ' single feeds from nested blends.
                    cmd.Parameters.AddWithValue("@IsComposite", False)
                    cmd.Parameters.AddWithValue("@FeedDataSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).FeedDataSource, ""))
                    cmd.Parameters.AddWithValue("@PWD", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed).Password, ""))
                    ' An insert failure is rethrown as an ApplicationException that carries only
                    ' the message, which stops this loop and leaves the remaining ingredients
                    ' unsaved.
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Dim err As New System.ApplicationException(ex.Message)
                        Throw err
                    End Try

                    ' The feed's own details are saved under the parent composite's key only after
                    ' its CompositeFeeds row exists.
                    AddCompositeSingletonFeedToFeedLibrary(FeedLibPathName, Pwd, clsComposite.Source, clsComposite.SourceID, clsComposite.Name, _
                                                 CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsFeed))
                ElseIf TypeOf clsComposite.Feeds(j) Is CNCPS_Class_Library.clsComposite Then
                    ' The key is built the same way as for a single feed, using the nested
                    ' composite's Source, SourceID and Name as the ingredient part.
                    cmdText = "DELETE FROM CompositeFeeds WHERE Source = ? AND SourceID = ? AND CompositeName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedName = ?"

                    cmd = New OleDbCommand(cmdText, cnLocal)
                    cmd.Parameters.AddWithValue("@Source", If(clsComposite.Source, ""))
                    cmd.Parameters.AddWithValue("@SourceID", If(clsComposite.SourceID, ""))
                    cmd.Parameters.AddWithValue("@CompositeName", If(clsComposite.Name, ""))
                    cmd.Parameters.AddWithValue("@FeedSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).Source, ""))
                    cmd.Parameters.AddWithValue("@FeedSourceID", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).SourceID, ""))
                    cmd.Parameters.AddWithValue("@FeedName", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).Name, ""))
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    cmdText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, FeedType, LastUpdateDate, EditedBy, BasePrice, DMper, IsComposite, FeedDataSource, PWD) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

                    cmd = New OleDbCommand(cmdText, cnLocal)
                    cmd.Parameters.AddWithValue("@Source", If(clsComposite.Source, ""))
                    cmd.Parameters.AddWithValue("@SourceID", If(clsComposite.SourceID, ""))
                    cmd.Parameters.AddWithValue("@CompositeName", If(clsComposite.Name, ""))
                    cmd.Parameters.AddWithValue("@FeedSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).Source, ""))
                    cmd.Parameters.AddWithValue("@FeedSourceID", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).SourceID, ""))
                    cmd.Parameters.AddWithValue("@FeedName", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).Name, ""))
                    ' A nested composite has no FeedType of its own to copy, so the fixed text
                    ' "Composite" is stored.
                    cmd.Parameters.AddWithValue("@FeedType", "Composite")
                    cmd.Parameters.Add("@LastUpdateDate", OleDbType.Date).Value = CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).LastUpdateDate
                    cmd.Parameters.AddWithValue("@EditedBy", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).LastEditedBy, ""))
                    cmd.Parameters.AddWithValue("@BasePrice", CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).BasePrice)
                    cmd.Parameters.AddWithValue("@DMper", clsComposite.DMper(j))
                    cmd.Parameters.AddWithValue("@IsComposite", True)
                    cmd.Parameters.AddWithValue("@FeedDataSource", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).FeedDataSource, ""))
                    cmd.Parameters.AddWithValue("@PWD", If(CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite).Password, ""))
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Dim err As New System.ApplicationException(ex.Message)
                        Throw err
                    End Try

                    ' The nested composite becomes the parent in the next call, so its ingredients
                    ' are deleted and reinserted under its own name, and the recursion follows the
                    ' full depth of nesting.
                    AddCompositeFeedToFeedLibrary(FeedLibPathName, Pwd, CType(clsComposite.Feeds(j), CNCPS_Class_Library.clsComposite))
                End If
            Next j
        End If

        clsComposite = Nothing
        Finally
        ' The connection is closed after all ingredients, including those handled by nested
        ' calls, have been processed, or when an error leaves this call.
        cnLocal.Close()
        End Try

    End Sub

#End Region

End Module
