Partial Module OpCenter

    ''' <summary>
    ''' Delete the specified feed from the farm's feed collection.
    ''' </summary>
    Public Sub DeleteFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String)
        ' Builds the farm feed key in the Name-Source-SourceID form. For example, Name "Hay",
        ' Source "Lib" and SourceID "5" give "Hay-Lib-5". The same key is used to look the feed up
        ' in Farm.Feeds and to test each recipe.
        Dim TmpStr As String = Name & "-" & Source & "-" & SourceID
        Dim errMsg As String = ""
        Dim Composite As Boolean = False
        Dim NumFeedsInComposite As Integer = 0

        ' The feed's kind, and for a composite its feed count, are read before anything is
        ' deleted. DeleteFeedCol receives them at the end, after the feed is already gone from
        ' Farm.Feeds. A key matching neither type leaves Composite False and the count 0.
        If TypeOf (Farm.Feeds(TmpStr)) Is clsFeed Then
            Composite = False
        ElseIf TypeOf (Farm.Feeds(TmpStr)) Is clsComposite Then
            Composite = True
            NumFeedsInComposite = CType(Farm.Feeds(TmpStr), clsComposite).NumFeeds
        End If

        MainForm.StartProgress("Deleting Feed")
        MainForm.IncrementProgress(10)

        MainForm.UpdateProgressMsg("Deleting Feed - Checking Feed Usage")
        'Check to see if feed is used in recipes.  If it is, give prompt that it can't be deleted, otherwise, delete it everywhere.
        If Not Farm.Recipes Is Nothing AndAlso Farm.Recipes.Count > 0 Then
            'Loop through all recipes and attempt to find the desired feed.
            'The string Name always has the Key format of Name-Source-ID
            For i As Integer = 0 To Farm.Recipes.Count - 1
                If Farm.Recipes(i).FeedPresent(TmpStr) Then
                    errMsg = "This feed is currently used by Recipe:  " & Farm.Recipes(i).Name & vbCrLf & _
                            "Please remove it from the recipe, then try again."
                    MsgBox(errMsg, MsgBoxStyle.Information, "Feed Used By Recipe")
                    ' Every early exit must end the progress display started above, or it stays
                    ' open.
                    MainForm.EndProgress()
                    Exit Sub
                End If
            Next i
        End If

        MainForm.IncrementProgress(20)
        MainForm.UpdateProgressMsg("Deleting Feed")

        'Delete from database, Farm.Feeds object, and Feed's form
        Try
            ' Deletion order is database, then the in-memory farm collection, then the Feeds form.
            ' The database call is passed the feed object itself, so it must run while Farm.Feeds
            ' still holds it. Each failure ends progress and is rethrown as ApplicationException
            ' carrying only the original message.
            FarmDB_Delete_FarmFeed(Farm.Feeds(TmpStr))
        Catch ex As Exception
            MainForm.EndProgress()
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(30)

        Try
            Farm.DeleteFeed(Source, SourceID, Name)
        Catch ex As Exception
            MainForm.EndProgress()
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(10)
        'Update FeedsForm
        If Not FeedsForm Is Nothing Then
            ' If removing the single column fails, the whole feeds spread is rebuilt instead, so
            ' the form still matches Farm.Feeds.
            Try
                FeedsForm.DeleteFeedCol(Source, SourceID, Name, Composite, NumFeedsInComposite)
            Catch ex As Exception
                'Feed-column not found.  Rebuild whole page.
                FeedsForm.SetUpFeedsSpread()
            End Try
        End If

        ' Reindexing runs only after the feed has left both the database and Farm.Feeds; an
        ' earlier exit or exception skips it.
        FarmDB_ReIndexFarmFeeds()

        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Deletes several feeds given as three parallel lists: item i of Sources, SourceIDs and Names
    ''' together identify one feed, so the lists must line up. Feeds used by any recipe are skipped
    ''' and their keys returned. For example, if feeds A and B are passed and only B is in a recipe,
    ''' A is deleted and the result holds B's key. A Nothing Sources list deletes nothing and
    ''' returns an empty list.
    ''' </summary>
    Public Function DeleteMultipleFeeds(ByVal Sources As ArrayList, ByVal SourceIDs As ArrayList, ByVal Names As ArrayList) As ArrayList
        Dim selSource As String = ""
        Dim selSourceID As String = ""
        Dim selNm As String = ""
        Dim feedID As String = ""
        Dim FeedsinRecipes As New ArrayList
        Dim Composite As Boolean = False
        Dim NumFeedsInComposite As Integer = 0
        Dim FeedUsedInRecipe As Boolean = False

        MainForm.StartProgress("Deleting Feeds")
        MainForm.IncrementProgress(10)
        MainForm.UpdateProgressMsg("Deleting Feeds - Checking Feed Usages")

        Dim i As Integer
        If Not (Sources Is Nothing) Then
            For i = 0 To Sources.Count - 1
                selSource = Sources(i)
                selSourceID = SourceIDs(i)
                selNm = Names(i)
                ' feedID is the Name-Source-SourceID key used both for the Farm.Feeds lookup and
                ' for the recipe check.
                feedID = GetFeedID(selNm, selSource, selSourceID)

                'Get number of feeds in Composite if necessary
                If TypeOf (Farm.Feeds(feedID)) Is clsFeed Then
                    Composite = False
                    NumFeedsInComposite = 0
                ElseIf TypeOf (Farm.Feeds(feedID)) Is clsComposite Then
                    Composite = True
                    NumFeedsInComposite = CType(Farm.Feeds(feedID), clsComposite).NumFeeds
                End If

                'Check to see if feed is used in recipes.  If it is, don't let user delete
                FeedUsedInRecipe = False

                If Not Farm.Recipes Is Nothing Then
                    If Farm.Recipes.Count > 0 Then
                        Dim k As Integer
                        For k = 0 To Farm.Recipes.Count - 1
                            ' A feed is recorded once, at the first recipe that uses it; Exit For
                            ' stops the scan so a feed in several recipes is not listed twice.
                            If Farm.Recipes(k).FeedPresent(feedID) Then
                                FeedsinRecipes.Add(feedID)
                                FeedUsedInRecipe = True
                                Exit For
                            End If
                        Next k

                        ' All three branches (recipes present but feed unused, recipe collection
                        ' empty, recipe collection Nothing) run the same database, memory and form
                        ' delete sequence; only a feed found in a recipe skips it.
                        If Not FeedUsedInRecipe Then
                            'Delete from database, all collections, and from farm feeds spread
                            MainForm.IncrementProgress(20)
                            MainForm.UpdateProgressMsg("Deleting Feed - " & feedID)

                            Try
                                ' A failure rethrows and ends the whole batch. Feeds deleted in
                                ' earlier iterations stay deleted, and the reindex after the loop
                                ' does not run.
                                FarmDB_Delete_FarmFeed(Farm.Feeds(feedID))
                            Catch ex As Exception
                                Throw New System.ApplicationException(ex.Message)
                            End Try

                            MainForm.IncrementProgress(10)

                            Try
                                Farm.DeleteFeed(selSource, selSourceID, selNm)
                            Catch ex As Exception
                                Throw New System.ApplicationException(ex.Message)
                            End Try

                            If Not FeedsForm Is Nothing Then
                                FeedsForm.DeleteFeedCol(selSource, selSourceID, selNm, Composite, NumFeedsInComposite)
                            End If

                            MainForm.IncrementProgress(10)
                        End If
                    Else
                        'Delete from database, all collections, and from farm feeds spread
                        MainForm.IncrementProgress(20)
                        ' This branch covers a non-Nothing but empty recipe collection, where no
                        ' feed can be in use, so each feed is deleted without a check.
                        MainForm.UpdateProgressMsg("Deleting Feed - " & feedID)

                        Try
                            FarmDB_Delete_FarmFeed(Farm.Feeds(feedID))
                        Catch ex As Exception
                            Throw New System.ApplicationException(ex.Message)
                        End Try

                        MainForm.IncrementProgress(10)
                        Try
                            Farm.DeleteFeed(selSource, selSourceID, selNm)
                        Catch ex As Exception
                            Throw New System.ApplicationException(ex.Message)
                        End Try

                        If Not FeedsForm Is Nothing Then
                            FeedsForm.DeleteFeedCol(selSource, selSourceID, selNm, Composite, NumFeedsInComposite)
                        End If

                        MainForm.IncrementProgress(10)
                    End If
                Else
                    'Delete from database, all collections, and from farm feeds spread
                    MainForm.IncrementProgress(20)
                    ' With Farm.Recipes Nothing there is nothing to check, so every listed feed is
                    ' deleted.
                    MainForm.UpdateProgressMsg("Deleting Feed - " & feedID)

                    Try
                        FarmDB_Delete_FarmFeed(Farm.Feeds(feedID))
                    Catch ex As Exception
                        Throw New System.ApplicationException(ex.Message)
                    End Try

                    MainForm.IncrementProgress(10)
                    Try
                        Farm.DeleteFeed(selSource, selSourceID, selNm)
                    Catch ex As Exception
                        Throw New System.ApplicationException(ex.Message)
                    End Try

                    If Not FeedsForm Is Nothing Then
                        FeedsForm.DeleteFeedCol(selSource, selSourceID, selNm, Composite, NumFeedsInComposite)
                    End If

                    MainForm.IncrementProgress(10)
                End If
            Next i

        End If

        ' Reindexing happens once for the whole batch rather than after each feed.
        FarmDB_ReIndexFarmFeeds()

        MainForm.EndProgress()

        Return FeedsinRecipes   'go to the calling subroutine and write a message identifying the feeds that were not deleted because 
        'they are present in a recipe (if feedsInRecipe has more than zero members)
    End Function
    ''' <summary>
    ''' Brings the Feeds form to the front and sets it up.
    ''' </summary>
    Public Sub ShowFeedsForm()
        ' The Feeds form is created as an MDI child of MainForm only when FeedsForm is Nothing;
        ' later calls reuse the stored instance and restore it if it is minimized. Other methods
        ' in this module test FeedsForm for Nothing to decide whether there is a form to update.
        MainForm.StartProgress("Setting Up Feeds")

        If IsNothing(FeedsForm) Then
            FeedsForm = New frmFeeds
            FeedsForm.MdiParent = MainForm
            FeedsForm.Show()
        ElseIf FeedsForm.WindowState = FormWindowState.Minimized Then
            FeedsForm.Show()
            FeedsForm.WindowState = FormWindowState.Normal
        End If
        FeedsForm.BringToFront()

        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Brings up the reorder farm feeds form.
    ''' </summary>
    Public Sub ShowReorderFarmFeedsForm()
        ' ShowDialog shows the form modally and blocks until it closes. The instance stays in
        ' ReorderFarmFeedsForm, so a later call shows it again only when its WindowState is
        ' Minimized.
        If IsNothing(ReorderFarmFeedsForm) Then
            ReorderFarmFeedsForm = New frmReorderFarmFeeds
            ReorderFarmFeedsForm.ShowDialog()
        ElseIf ReorderFarmFeedsForm.WindowState = FormWindowState.Minimized Then
            ReorderFarmFeedsForm.ShowDialog()
            ReorderFarmFeedsForm.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Accepts an arraylist of selected feeds from library.  Reads the feedinfo structure of each feed and calls
    ''' TransferFeedFromLibraryToFarm.
    ''' </summary>
    ''' <param name="selFeeds">ArrayList of FeedInfo structures selected for transfer from feed libraries to the farm.</param>
    ''' <param name="UnlockFeedOnTransfer">Boolean value determining whether or not the feed should be unlocked for editing once transferred to farm.</param>
    Public Sub TransferFeedsFromLibrariesToFarm(ByVal selFeeds As ArrayList, Optional ByVal UnlockFeedOnTransfer As Boolean = False)
        Dim TmpStr As String = ""
        MainForm.StartProgress("Transferring Feeds")

        ' Feeds whose Name-Source-SourceID key is already on the farm are skipped, so transferring
        ' the same selection twice adds nothing the second time. Each transferred feed advances
        ' progress by 10 here, and by another 10 inside TransferFeedFromLibraryToFarm when the
        ' Feeds form is open.
        If selFeeds.Count > 0 Then
            Dim Fd As FeedInfo
            Dim i As Integer
            For i = 0 To selFeeds.Count - 1
                ' Each item must be a FeedInfo. The library path and password travel with each
                ' feed, so one selection can mix feeds from several libraries.
                Fd = selFeeds.Item(i)
                TmpStr = Fd.Name & "-" & Fd.Source & "-" & Fd.SourceID
                If Not Farm.ContainsFeed(TmpStr) Then
                    MainForm.UpdateProgressMsg("Transferring Feed:  " & TmpStr)
                    MainForm.IncrementProgress(10)
                    TransferFeedFromLibraryToFarm(Fd.FeedLibraryPathName, Fd.FeedLibraryPassword, Fd.Source, Fd.SourceID, Fd.Name, UnlockFeedOnTransfer)
                End If
            Next i
        End If

        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Accepts a feed uniquely identified by LibraryPathName, Pwd, Source, SourceID, and Name.  Transfers the feed to the farm.
    ''' Add to farm (memory and DB), update feeds form.  Also, if UnlockFeedOnTransfer is true, changes Source to
    ''' Settings.UserID, clears LastEditedBy, and sets LastUpdateDate to now.
    ''' </summary>
    ''' <param name="LibraryPathName">String indicating the name of the database from which the feed will be transferred.</param>
    ''' <param name="Pwd">String indicating the password for the feed library from which the feed will be transferred.</param>
    ''' <param name="Source">String indicating the Source for the desired feed.  Uniquely identifies the feed.</param>
    ''' <param name="SourceID">String indicating the SourceID for the desired feed.  Uniquely identifies the feed.</param>
    ''' <param name="Name">String indicating the Name of the feed.  Uniquely identifies the feed.</param>
    ''' <param name="UnlockFeedOnTransfer">Boolean value determining whether or not the feed should be unlocked for editing once transferred to farm.</param>
    Public Sub TransferFeedFromLibraryToFarm(ByVal LibraryPathName As String, ByVal Pwd As String, ByVal Source As String, _
                                                ByVal SourceID As String, ByVal Name As String, Optional ByVal UnlockFeedOnTransfer As Boolean = False)
        Dim tmpFeed As Object

        Try
            ' A failure reading the library is rethrown as ApplicationException with the original
            ' message, the same shape used for every step below.
            tmpFeed = GetFeedFromFeedLibrary(LibraryPathName, Pwd, Source, SourceID, Name)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        ' Unlocking puts the feed under the current user's Source before it is stored. The
        ' caller's duplicate check built its key from the library Source. For example, a check on
        ' "Hay-Lib-5" is followed by storing a feed whose Source is Settings.UserID.
        If UnlockFeedOnTransfer Then
            ' Plain feeds and composites get the same three changes; an object of any other type
            ' is added unchanged.
            If TypeOf tmpFeed Is clsFeed Then
                CType(tmpFeed, clsFeed).Source = Settings.UserID
                CType(tmpFeed, clsFeed).LastEditedBy = ""
                CType(tmpFeed, clsFeed).LastUpdateDate = Now
            ElseIf TypeOf tmpFeed Is clsComposite Then
                CType(tmpFeed, clsComposite).Source = Settings.UserID
                CType(tmpFeed, clsComposite).LastEditedBy = ""
                CType(tmpFeed, clsComposite).LastUpdateDate = Now
            End If
        End If

        Try
            ' The feed is added to memory first, so Farm.Feeds.Count - 1 below is read after the
            ' add. With 7 feeds beforehand, the database call receives 7.
            Farm.AddFeed(tmpFeed)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Add_FarmFeed(tmpFeed, Farm.Feeds.Count - 1)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        'Update FeedsForm
        If Not FeedsForm Is Nothing Then
            ' The new column index is the current column count, one past the last column: with 12
            ' columns, the feed is set up at index 12.
            Dim tmpColAdd As Integer = FeedsForm.fpFeeds.Sheets(0).Columns.Count
            If TypeOf tmpFeed Is clsFeed Then
                Try
                    ' If setting up the single column fails, the whole form is rebuilt with SetUp.
                    FeedsForm.SetUpFeedCol(tmpColAdd, tmpFeed, False)
                Catch ex As Exception
                    'Feed-column not found.  Rebuild whole page.
                    FeedsForm.SetUp()
                End Try
            ElseIf TypeOf tmpFeed Is clsComposite Then
                Try
                    FeedsForm.SetUpCompositeColumn(tmpColAdd, CType(tmpFeed, clsComposite), True)
                Catch ex As Exception
                    'Composite-Feed-column not found.  Rebuild whole page.
                    FeedsForm.SetUp()
                End Try
            End If
            MainForm.IncrementProgress(10)
        End If
    End Sub

    ''' <summary>
    ''' Accepts an arraylist of selected feeds from library.  Reads the feedinfo structure of each feed and calls
    ''' TransferFeedFromLibraryToUFL.  Reset the UFL feedlibrary page.
    ''' </summary>
    ''' <param name="selFeeds">ArrayList of FeedInfo structures selected for transfer.</param>
    ''' <param name="UnlockFeedOnTransfer">Boolean value determining whether or not the feed should be unlocked for editing once transferred to farm.</param>
    Public Sub TransferFeedsFromLibrariesToUFL(ByVal selFeeds As ArrayList, Optional ByVal UnlockFeedOnTransfer As Boolean = False)
        Dim TmpStr As String = ""
        MainForm.StartProgress("Transferring Feeds")

        If selFeeds.Count > 0 Then
            Dim Fd As FeedInfo
            Dim i As Integer
            For i = 0 To selFeeds.Count - 1
                Fd = selFeeds.Item(i)
                ' Duplicates are checked against the user feed library in the database by the
                ' library Source, SourceID and Name; feeds already there are skipped.
                If Not FeedPresentInLibrary(UserFeedLibPathName, FeedLibrariesPwd, Fd.Source, Fd.SourceID, Fd.Name) Then
                    MainForm.UpdateProgressMsg("Transferring Feed:  " & GetFeedID(Fd.Name, Fd.Source, Fd.SourceID))
                    MainForm.IncrementProgress(10)
                    TransferFeedFromLibraryToUFL(Fd.FeedLibraryPathName, Fd.FeedLibraryPassword, Fd.Source, Fd.SourceID, Fd.Name, UnlockFeedOnTransfer)
                End If
            Next i
        End If
        MainForm.IncrementProgress(20)

        ' The UFL sheet on the Transfer Feeds form is rebuilt after the loop so it lists the new
        ' feeds; this runs even when nothing was transferred.
        If Not TransferFeedsForm Is Nothing Then TransferFeedsForm.SetUpFLSheet("UFL", TransferFeedsForm.fpFeedLibraries.Sheets(0))
        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Accepts a feed uniquely identified by LibraryPathName, Pwd, Source, SourceID, and Name.  Transfers the feed to the user's feed library.
    ''' Add to UFL (DB).  Also, if UnlockFeedOnTransfer is true, changes Source to Settings.UserID,
    ''' clears LastEditedBy, and sets LastUpdateDate to now.
    ''' </summary>
    ''' <param name="LibraryPathName">String indicating the name of the database from which the feed will be transferred.</param>
    ''' <param name="Pwd">String indicating the password for the feed library from which the feed will be transferred.</param>
    ''' <param name="Source">String indicating the Source for the selected feed.  Uniquely identifies the feed.</param>
    ''' <param name="SourceID">String indicating the SourceID for the selected feed.  Uniquely identifies the feed.</param>
    ''' <param name="Name">String indicating the Name of the selected feed.  Uniquely identifies the feed.</param>
    ''' <param name="UnlockFeedOnTransfer">Boolean value determining whether or not the feed should be unlocked for editing once transferred to farm.</param>
    Public Sub TransferFeedFromLibraryToUFL(ByVal LibraryPathName As String, ByVal Pwd As String, ByVal Source As String, _
                                                ByVal SourceID As String, ByVal Name As String, Optional ByVal UnlockFeedOnTransfer As Boolean = False)
        Dim tmpFeed As Object

        Try
            tmpFeed = GetFeedFromFeedLibrary(LibraryPathName, Pwd, Source, SourceID, Name)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        If UnlockFeedOnTransfer Then
            If TypeOf tmpFeed Is clsFeed Then
                CType(tmpFeed, clsFeed).Source = Settings.UserID
                CType(tmpFeed, clsFeed).LastEditedBy = ""
                CType(tmpFeed, clsFeed).LastUpdateDate = Now
            ElseIf TypeOf tmpFeed Is clsComposite Then
                CType(tmpFeed, clsComposite).Source = Settings.UserID
                CType(tmpFeed, clsComposite).LastEditedBy = ""
                CType(tmpFeed, clsComposite).LastUpdateDate = Now
            End If
        End If

        Try
            ' Only the user library database is written here; the farm and the Feeds form are not
            ' touched, and progress is counted by the caller.
            AddFeedtoFeedLibrary(UserFeedLibPathName, FeedLibrariesPwd, tmpFeed)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies a user-library feed under a new Source, SourceID and Name by reading it, changing
    ''' those three identifiers and adding it back. If a feed with the new identity already exists,
    ''' nothing is added, but the sheet is still refreshed and progress still completes.
    ''' </summary>
    Public Sub CopyUFLFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String, ByVal newSource As String, _
                            ByVal newSourceID As String, ByVal newName As String)
        Dim FeedtoCopy As clsFeed

        MainForm.StartProgress("Copying Feed")

        Try
            FeedtoCopy = GetFeedFromFeedLibrary(UserFeedLibPathName, FeedLibrariesPwd, Source, SourceID, Name)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(10)

        ' Only the identifiers of the object just read are changed; nothing in this method writes
        ' to the original entry.
        FeedtoCopy.Source = newSource
        FeedtoCopy.SourceID = newSourceID
        FeedtoCopy.Name = newName
        MainForm.IncrementProgress(10)

        If Not FeedPresentInLibrary(UserFeedLibPathName, FeedLibrariesPwd, newSource, newSourceID, newName) Then
            Try
                AddFeedtoFeedLibrary(UserFeedLibPathName, FeedLibrariesPwd, FeedtoCopy)
                MainForm.IncrementProgress(10)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End If
        MainForm.IncrementProgress(30)

        If Not TransferFeedsForm Is Nothing Then TransferFeedsForm.SetUpFLSheet("UFL", TransferFeedsForm.fpFeedLibraries.Sheets(0))
        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Removes the feed from the user library database only; farm feeds with the same identity are
    ''' not touched here. The UFL sheet is then rebuilt if the Transfer Feeds form exists.
    ''' </summary>
    Public Sub DeleteUFLFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String)
        MainForm.StartProgress("Deleting Feed")
        MainForm.IncrementProgress(10)

        Try
            DeleteFeedFromFeedLibrary(UserFeedLibPathName, FeedLibrariesPwd, Source, SourceID, Name)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(30)

        If Not TransferFeedsForm Is Nothing Then TransferFeedsForm.SetUpFLSheet("UFL", TransferFeedsForm.fpFeedLibraries.Sheets(0))
        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Same create-or-restore pattern as ShowFeedsForm, without a progress display; the form is
    ''' created once and reused afterwards.
    ''' </summary>
    Public Sub ShowTransferFeedsForm()

        If IsNothing(TransferFeedsForm) Then
            TransferFeedsForm = New frmTransferFeeds
            TransferFeedsForm.MdiParent = MainForm
            TransferFeedsForm.Show()
        ElseIf TransferFeedsForm.WindowState = FormWindowState.Minimized Then
            TransferFeedsForm.Show()
            TransferFeedsForm.WindowState = FormWindowState.Normal
        End If
        TransferFeedsForm.BringToFront()
    End Sub
    ''' <summary>
    ''' With existingRecipe, builds a copy named RecipeName through clsRecipe's copy constructor;
    ''' otherwise it builds a new recipe with RecipeName and "". The recipe goes into the farm
    ''' collection first, then the database, then the form list. A failure in Farm.AddRecipe
    ''' therefore stops before the database is written.
    ''' </summary>
    Public Sub CreateRecipe(ByVal RecipeName As String, Optional ByVal existingRecipe As clsRecipe = Nothing)
        'Create FarmRecipe
        MainForm.StartProgress("Creating Recipe")
        MainForm.IncrementProgress(10)

        Dim tmpRecipe As clsRecipe
        If Not existingRecipe Is Nothing Then
            tmpRecipe = New clsRecipe(existingRecipe, RecipeName)
        Else
            tmpRecipe = New clsRecipe(RecipeName, "")
        End If

        MainForm.IncrementProgress(20)
        'Add recipe to farm collection
        Try
            Farm.AddRecipe(tmpRecipe, False)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(20)
        'Add recipe to database
        Try
            FarmDB_Add_Replace_Recipe(tmpRecipe)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(30)
        'Add recipe to forms' lists of recipes
        If Not RecipesForm Is Nothing Then
            ' The new name is passed to SetUp when the Recipes form is rebuilt.
            RecipesForm.SetUp(RecipeName)
        End If
        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Assigns in memory first, then records the location and cattle as the current ones, then
    ''' writes the cattle record. Farm.AssignRecipeToCattle is not wrapped in Try, so its exceptions
    ''' pass through unchanged and the current values stay as they were.
    ''' </summary>
    Public Sub AssignRecipe(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String)
        MainForm.StartProgress("Assigning " & RecipeName & " to " & LocationName & "." & CattleName)
        MainForm.IncrementProgress(10)

        'Assign recipe to cattle in Farm collection
        Farm.AssignRecipeToCattle(LocationName, CattleName, RecipeName)

        ' update the "current" location and cattle values
        MainForm.IncrementProgress(20)
        ' These are the values AddFeedToRecipe and RemoveFeedFromRecipe use to pick which cattle
        ' group to re-evaluate.
        curLocation = LocationName
        curCattle = CattleName
        ' update the database
        MainForm.IncrementProgress(10)
        Try
            FarmDB_Edit_Cattle(CattleName, LocationName)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.EndProgress()
    End Sub
    ''' <summary>
    ''' Renames in memory first, then in the database. If the in-memory rename throws, the database
    ''' is not touched; if the database call throws, memory already holds the new name. The Recipes
    ''' form is rebuilt with the new name.
    ''' </summary>
    Public Sub RenameRecipe(ByVal OldName As String, ByVal NewName As String)
        MainForm.StartProgress("Renaming Recipe")
        'Rename recipe to FarmRecipe
        Try
            Farm.RenameRecipe(OldName, NewName)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        'Rename recipe to database
        Try
            FarmDB_Rename_Recipe(OldName, NewName)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        'Update lists of recipes in forms
        If Not RecipesForm Is Nothing Then
            RecipesForm.SetUp(NewName)
        End If
        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Accepts The Name of a recipe to be deleted.  Deletes it from memory and database.  Repopulates recipesform
    ''' if necessary.
    ''' </summary>
    ''' <param name="RecipeName">String indicating name of recipe to be deleted.</param>
    Public Sub DeleteRecipe(ByVal RecipeName As String)
        ' A failure in Farm.DeleteRecipe is shown to the user and the method returns normally,
        ' unlike the other failures here, which are rethrown. The database delete is reached only
        ' after the in-memory delete succeeds.
        MainForm.StartProgress("Deleting Recipe")

        Try 'to delete recipe
            Farm.DeleteRecipe(RecipeName)
        Catch ex As Exception
            ' The user sees the exception's own message, so its wording comes from
            ' Farm.DeleteRecipe.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Cannot Delete Recipe")
            MainForm.EndProgress()
            Exit Sub
        End Try

        MainForm.IncrementProgress(30)

        'Delete from database
        Try
            FarmDB_Delete_Recipe(RecipeName)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        MainForm.IncrementProgress(30)
        If Not RecipesForm Is Nothing Then
            ' SetUp is given an empty name because the deleted recipe can no longer be named.
            RecipesForm.SetUp("")
        End If
        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Accepts a string containing the name of a recipe and a feed to be added.
    ''' Adds the feed to the indicated recipe in memory, in database, and in Recipes Form
    ''' </summary>
    Public Sub AddFeedToRecipe(ByVal RecipeName As String, ByVal Fd As Object, Optional ByVal perDM As Single = 0, Optional ByVal Index As Integer = -1)
        ' perDM defaults to 0. After the in-memory add, the whole recipe is rewritten to the
        ' database through FarmDB_Add_Replace_Recipe rather than only the new feed.
        Try
            Farm.AddFeedToRecipe(RecipeName, Fd, perDM)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Add_Replace_Recipe(Farm.Recipes(RecipeName))
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        'Re-evaluate the diet
        If (curLocation <> "") And (curCattle <> "") Then
            ' Only the cattle group last given a recipe is re-evaluated, whichever recipe was
            ' edited.
            Farm.Locations.Item(OpCenter.curLocation).Cattle.Item(OpCenter.curCattle).Evaluate()
        End If

        If Not RecipesForm Is Nothing Then
            ' addingFeed is True only while the grid is refilled for this recipe.
            RecipesForm.addingFeed = True
            RecipesForm.FillRecipeGrid(RecipeName)
            RecipesForm.addingFeed = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes a feed from a Recipe in memory, database, and Recipes Form
    ''' </summary>
    ''' <param name="RecipeName">String containing the name of the recipe from which the feed needs to be deleted.</param>
    ''' <param name="FeedID">String containing the Key for identifying the feed to be deleted from the specified recipe.</param>
    Public Sub RemoveFeedFromRecipe(ByVal RecipeName As String, ByVal FeedID As String)
        ' FeedID is the Name-Source-SourceID key. The feed is removed in memory, the whole recipe
        ' is rewritten to the database, then the current cattle is re-evaluated and the grid
        ' refilled.
        Dim selSource, selSourceID, selNm As String

        selSource = GetSource(FeedID)
        selSourceID = GetSourceID(FeedID)
        selNm = GetFeedName(FeedID)

        Try
            ' A failure here stops before the database is written, so memory and database still
            ' agree.
            Farm.DeleteRecipeFeed(RecipeName, FeedID)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        Try
            ' The recipe is read back from Farm.Recipes after the removal, so the database
            ' receives it without the feed.
            FarmDB_Add_Replace_Recipe(Farm.Recipes(RecipeName))
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        'Re-evaluate the diet
        If (curLocation <> "") And (curCattle <> "") Then
            Farm.Locations.Item(OpCenter.curLocation).Cattle.Item(OpCenter.curCattle).Evaluate()
        End If

        If Not RecipesForm Is Nothing Then
            RecipesForm.FillRecipeGrid(RecipeName)
        End If

    End Sub
End Module
