Option Strict Off
Option Explicit On


Imports System.Data.OleDb
Imports CNCPS_Class_Library.clsMath


Partial Module OpCenter
#Region "Functions"
#Region "Recipes"

    ''' <summary>
    ''' Edit the recipe by removign and readding ingredients
    ''' </summary>
    ''' <param name="RecipeName">Name of the recipe to edit</param>
    ''' <param name="Amts">Amounts with indices corresponding to the feeds in the recipe feed indices</param>
    ''' <param name="DM_basis">True if the amounts (in Amts) are DM amounts, False if as fed amounts</param>
    ''' <returns>Single - the sum of the recipe amounts = recipe DM amount</returns>
    ''' <remarks>Edit the recipe and adjust the database accordingly</remarks>
    Public Function EditRecipe(ByVal RecipeName As String, ByVal Amts As ArrayList, Optional ByVal DM_basis As Boolean = True) As Single
        ' Farm.EditRecipe produces the returned amount, and the same in-memory recipe is then
        ' written to the database. If the farm edit throws, the database step never runs. Both
        ' failures are rethrown as ApplicationException carrying only the original message.
        Dim Amt As Single = 0
        Try
            Amt = Farm.EditRecipe(RecipeName, Amts, DM_basis)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Update DB
        Try
            ' The whole recipe is saved here with an add-or-replace write rather than a change to
            ' single feed rows, so the stored feed list always matches Farm.Recipes after a
            ' successful edit.
            FarmDB_Add_Replace_Recipe(Farm.Recipes(RecipeName))
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        Return Amt
    End Function
    ''' <summary>
    ''' Moves one feed a place up in a recipe in memory and rewrites every feed's stored position.
    ''' It then rebuilds the stored optimizer constraints of each cattle group fed this recipe
    ''' against the new feed order, and refreshes the recipe grid and optimizer feed sheet if those
    ''' windows are open.
    ''' </summary>
    Public Sub MoveRecipeFeedUp(ByVal RecipeName As String, ByVal FeedID As String)
        Dim C As CNCPS_Class_Library.clsCattle
        Dim CatName As String
        Dim Fi As Integer
        ' The index is read before the move, so it is the feed's old position.
        Fi = Farm.Recipes(RecipeName).GetFeedIndex(FeedID)
        Dim LocName As String
        Dim NewInd As Integer = -1
        ' A feed already at the top (Fi = 0) leaves NewInd at -1 and the database is left alone.
        ' For example, Fi = 3 gives NewInd = 2.
        If Fi >= 1 Then
            NewInd = Fi - 1
        End If
        Try
            'Try to move it up
            Farm.MoveRecipeFeedUp(RecipeName, FeedID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        'Move the feeds in the database
        If NewInd >= 0 Then
            If Farm.Recipes(RecipeName).Feeds.Count > 0 Then
                ' Every feed is re-indexed 0 to Count-1 from the new in-memory order, not just the
                ' two feeds that swapped. This keeps the stored indices dense and in step with
                ' Farm.Recipes.
                For i As Integer = 0 To Farm.Recipes(RecipeName).Feeds.Count - 1
                    ' The feed ID is split into source, source ID and feed name because the
                    ' database row is keyed by those three parts plus the recipe name.
                    Dim f As String = Farm.Recipes(RecipeName).FeedID(i)
                    Dim src As String = GetSource(f)
                    Dim sID As String = GetSourceID(f)
                    Dim fd As String = GetFeedName(f)

                    Try
                        FarmDB_ChangeRecipeFeedIndex(RecipeName, src, sID, fd, i)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                Next
            End If
        End If

        ' A copy of the recipe supplies the feed list, in its new order, that is handed to each
        ' rebuilt optimizer.
        Dim R As New CNCPS_Class_Library.clsRecipe(Farm.Recipes(RecipeName))
        Dim Feeds As New ArrayList
        For i As Integer = 0 To R.Feeds.Count - 1
            Feeds.Add(R.Feeds(i))
        Next
        If (Farm.LocationNames.Count > 0) Then
            For Li As Integer = 0 To Farm.LocationNames.Count - 1
                LocName = Farm.LocationNames(Li)
                If Farm.Locations(LocName).CattleNames.Count > 0 Then
                    ' Only cattle groups that have a recipe and whose recipe name equals
                    ' RecipeName are visited. A group with no recipe is skipped.
                    For Ci As Integer = 0 To Farm.Locations(LocName).CattleNames.Count - 1
                        CatName = Farm.Locations(LocName).CattleNames(Ci)
                        If Not IsNothing(Farm.Locations(LocName).Cattle(CatName).Recipe) Then
                            If Farm.Locations(LocName).Cattle(CatName).Recipe.Name = RecipeName Then
                                'check to see if this cattle has set optimizer constraints if so then get the correct constraints and adjust the farms copy of the constraints as well as building the database copy
                                C = Farm.Locations(LocName).Cattle(CatName)
                                Dim OptIndex As Integer = -1
                                ' The CattleOpts entry is matched on both location and cattle
                                ' name. The first match wins, and -1 means this group has no
                                ' stored constraints, so nothing is rebuilt for it.
                                If (Not IsNothing(CattleOpts) AndAlso CattleOpts.Count > 0) Then
                                    Dim i As Integer
                                    For i = 0 To CattleOpts.Count - 1
                                        If (CType(CattleOpts(i), CattleOpt).Location = C.Location) Then
                                            If (CType(CattleOpts(i), CattleOpt).Name = C.Name) Then
                                                OptIndex = i
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If

                                If (OptIndex >= 0) Then
                                    Dim CO As New CattleOpt
                                    Dim O As clsOptimizer
                                    ' The new optimizer is built from the group, the reordered
                                    ' feeds and the old constraints. It is then placed in the same
                                    ' list slot, so CattleOpts keeps its order, and saved to the
                                    ' database for this location and group.
                                    O = New clsOptimizer(C, Feeds, CType(CattleOpts(OptIndex), CattleOpt).Opt)
                                    CO.Name = C.Name
                                    CO.Location = C.Location
                                    CO.Opt = O
                                    CattleOpts(OptIndex) = CO
                                    FarmDB_Set_OptimizerConstraints(LocName, CatName, O)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' The grid is redrawn with 0 as its second argument after the data and constraints are
        ' updated, so it shows the new order.
        If (Not IsNothing(RecipesForm)) Then
            RecipesForm.FillRecipeGrid(RecipeName, 0)
        End If

        If (Not IsNothing(OptimizerForm)) Then
            OptimizerForm.SetUpFeedsSheet()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveRecipeFeedUp for one step down. It does the same database re-indexing,
    ''' optimizer rebuild and form refresh.
    ''' </summary>
    Public Sub MoveRecipeFeedDown(ByVal RecipeName As String, ByVal FeedID As String)
        Dim C As CNCPS_Class_Library.clsCattle
        Dim CatName As String
        Dim Fi As Integer
        Fi = Farm.Recipes(RecipeName).GetFeedIndex(FeedID)
        Dim LocName As String
        Dim NewInd As Integer = -1
        ' NewInd is set only when the feed is not already last. With 5 feeds, Fi = 3 gives NewInd
        ' = 4, while Fi = 4 fails the test (4 <= 3 is false), so the database is not touched.
        If Fi <= Farm.Recipes(RecipeName).Feeds.Count - 2 Then
            NewInd = Fi + 1
        End If
        Try
            'Try to move it down
            Farm.MoveRecipeFeedDown(RecipeName, FeedID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Move the feeds in the database
        If NewInd >= 0 Then
            If Farm.Recipes(RecipeName).Feeds.Count > 0 Then
                ' All positions are rewritten from the in-memory order after the move, as in
                ' MoveRecipeFeedUp.
                For i As Integer = 0 To Farm.Recipes(RecipeName).Feeds.Count - 1
                    Dim f As String = Farm.Recipes(RecipeName).FeedID(i)
                    Dim src As String = GetSource(f)
                    Dim sID As String = GetSourceID(f)
                    Dim fd As String = GetFeedName(f)

                    Try
                        FarmDB_ChangeRecipeFeedIndex(RecipeName, src, sID, fd, i)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                Next
            End If
        End If

        ' This copied feed order is what each matching group's optimizer is rebuilt against.
        Dim R As New CNCPS_Class_Library.clsRecipe(Farm.Recipes(RecipeName))
        Dim Feeds As New ArrayList
        For i As Integer = 0 To R.Feeds.Count - 1
            Feeds.Add(R.Feeds(i))
        Next
        If (Farm.LocationNames.Count > 0) Then
            For Li As Integer = 0 To Farm.LocationNames.Count - 1
                LocName = Farm.LocationNames(Li)
                If Farm.Locations(LocName).CattleNames.Count > 0 Then
                    For Ci As Integer = 0 To Farm.Locations(LocName).CattleNames.Count - 1
                        CatName = Farm.Locations(LocName).CattleNames(Ci)
                        If Not IsNothing(Farm.Locations(LocName).Cattle(CatName).Recipe) Then
                            If Farm.Locations(LocName).Cattle(CatName).Recipe.Name = RecipeName Then
                                'check to see if this cattle has set optimizer constraints if so then get the correct constraints and adjust the farms copy of the constraints as well as building the database copy
                                C = Farm.Locations(LocName).Cattle(CatName)
                                ' A group gets new constraints only if an entry with its location
                                ' and name already exists in CattleOpts.
                                Dim OptIndex As Integer = -1
                                If (Not IsNothing(CattleOpts) AndAlso CattleOpts.Count > 0) Then
                                    Dim i As Integer
                                    For i = 0 To CattleOpts.Count - 1
                                        If (CType(CattleOpts(i), CattleOpt).Location = C.Location) Then
                                            If (CType(CattleOpts(i), CattleOpt).Name = C.Name) Then
                                                OptIndex = i
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If

                                If (OptIndex >= 0) Then
                                    Dim CO As New CattleOpt
                                    Dim O As clsOptimizer
                                    ' The old constraints are carried into the optimizer built for
                                    ' the new feed order. The list slot is replaced in place and
                                    ' the result is persisted.
                                    O = New clsOptimizer(C, Feeds, CType(CattleOpts(OptIndex), CattleOpt).Opt)
                                    CO.Name = C.Name
                                    CO.Location = C.Location
                                    CO.Opt = O
                                    CattleOpts(OptIndex) = CO
                                    FarmDB_Set_OptimizerConstraints(LocName, CatName, O)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
        If (Not IsNothing(RecipesForm)) Then
            RecipesForm.FillRecipeGrid(RecipeName, 0)
        End If
        If (Not IsNothing(OptimizerForm)) Then
            OptimizerForm.SetUpFeedsSheet()
        End If
    End Sub

    ''' <summary>
    ''' order the feeds of a recipe by changing the indexing of the feeds associated with a recipe
    ''' </summary>
    ''' <param name="RecipeName">string representing the key of the recipe</param>
    ''' <param name="FeedIDs">FeedIDs to reorder</param>
    ''' <param name="Ranks">New index order to reorder the feeds contained within the recipes</param>
    Public Sub ReorderRecipeFeeds(ByVal RecipeName As String, ByVal FeedIDs As ArrayList, ByVal Ranks As ArrayList)
        ' Nothing is moved unless CheckIndexes accepts Ranks. Memory is reordered first, then the
        ' database, and any database error is rethrown as ApplicationException.
        If CheckIndexes(Ranks) = True Then
            'Try to move the feeds around in the recipe
            Farm.ReOrderRecipeFeeds(RecipeName, FeedIDs, Ranks)

            Try
                'Try to update the database
                FarmDB_ChangeRecipeFeedIndices(RecipeName, FeedIDs, Ranks)
            Catch ex As Exception
                MainForm.EndProgress()
                Throw New ApplicationException(ex.Message)
            End Try
        End If
        ' The progress display is ended on every path, including when the ranks are rejected.
        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Used to decompose a composite feed that has been added to a recipe
    ''' </summary>
    ''' <param name="RecipeName">The name of the recipe that contains the feed to be decomposed</param>
    ''' <param name="CompID">The ID of the composite to decompose</param>
    ''' <remarks>Composite recipe decomposition (throws out the composite feed's name and replaces it with the feeds that it contains)</remarks>
    Public Sub DecomposeCompositeInRecipe(ByVal RecipeName As String, ByVal CompID As String)
        ' An empty recipe name or composite ID returns at once, before any progress display is
        ' started.
        If RecipeName = "" Then Exit Sub
        If CompID = "" Then Exit Sub
        'Decompose a composite feed into its feeds in a recipe
        Dim C As CNCPS_Class_Library.clsComposite
        Dim PerDM As Single
        Dim Res As String
        Dim R As String
        Dim NewFeeds As ArrayList
        Dim NewDMs As ArrayList

        MainForm.StartProgress("Decomposing Recipe Composite Feed")
        ' Only a feed that is a clsComposite can be decomposed. A copy is taken so that
        ' decomposing does not work on the farm's own object.
        If TypeOf Farm.Feeds(CompID) Is CNCPS_Class_Library.clsComposite Then
            C = New CNCPS_Class_Library.clsComposite(CType(Farm.Feeds(CompID), CNCPS_Class_Library.clsComposite))
        Else
            MainForm.EndProgress()
            Exit Sub
        End If

        MainForm.IncrementProgress()
        ' A locked composite is not broken up. The user is told that its password is missing from
        ' their list.
        If C.Locked = True Then
            Dim st As String = "This composite if locked with a Password that is not in your Feed Passwords list.  Please add this password, or unlock this composite, and try again."
            MsgBox(st, MsgBoxStyle.Information, "Composite Password Protected")
            MainForm.EndProgress()
            Exit Sub
        End If
        MainForm.IncrementProgress()
        NewFeeds = New ArrayList
        NewDMs = New ArrayList()

        ' The composite's share of the recipe's dry matter is passed to Decompose. Decompose fills
        ' NewFeeds with the ingredient feeds and NewDMs with their matching amounts.
        PerDM = Farm.Recipes(RecipeName).perDM(CompID)
        Res = ""
        R = ""
        Try
            C.Decompose(PerDM, NewFeeds, NewDMs)
        Catch ex As Exception
            R = "Error in Decompose Function."
            MainForm.EndProgress()
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(20)
        ' The ingredients are added before the composite is removed, so the recipe never loses the
        ' composite's dry matter between the two steps.
        Farm.AddMultipleRecipeFeeds(RecipeName, NewFeeds, NewDMs)

        MainForm.IncrementProgress(20)
        RemoveFeedFromRecipe(RecipeName, CompID)

        MainForm.IncrementProgress(20)
        Try
            ' The whole recipe, now holding the ingredients instead of the composite, is written
            ' to the database in one add-or-replace.
            FarmDB_Add_Replace_Recipe(Farm.Recipes(RecipeName))
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(20)
        ' Each ingredient feed is also added to the farm's feed list so the recipe can refer to
        ' it. This step is skipped when Decompose returned no feeds.
        If NewFeeds.Count > 0 Then
            For i As Integer = 0 To NewFeeds.Count - 1
                AddFeedToFarm(NewFeeds.Item(i))
            Next
        End If
        If Not IsNothing(RecipesForm) Then
            ' The recipes form is set up again for this recipe so it shows the new feed list.
            RecipesForm.SetUp(RecipeName)
        End If

        MainForm.EndProgress()
    End Sub

    ''' <summary>
    ''' Show or bring to front the recipes form
    ''' </summary>
    ''' <remarks>Allows user to edit recipes</remarks>
    Public Sub ShowRecipesForm()
        MainForm.StartProgress("Setting Up Recipes")
        ' The form is created only once and kept as an MDI child of MainForm. Later calls only
        ' restore it if it is minimized.
        If IsNothing(RecipesForm) Then
            RecipesForm = New frmRecipes()
            MainForm.IncrementProgress()
            RecipesForm.MdiParent = MainForm
            MainForm.IncrementProgress(5)
            RecipesForm.Show()
        Else
            If RecipesForm.WindowState = FormWindowState.Minimized Then
                RecipesForm.Show()
                RecipesForm.WindowState = FormWindowState.Normal
            End If
        End If
        ' On every call the form is brought to the front and placed at (10, 10) inside the parent.
        RecipesForm.BringToFront()
        RecipesForm.Location = New Point(10, 10)
        MainForm.EndProgress()
    End Sub

#End Region

#Region "Composite Functions"
    ''' <summary>
    ''' The farm's composite is updated first, then a copy is found by ID, even when nested in
    ''' another composite, and saved to the database. Any open feeds and recipes windows are
    ''' refreshed afterwards.
    ''' </summary>
    Public Sub EditComposite(ByVal Source As String, ByVal SourceID As String, ByVal CompName As String, ByVal Fds As ArrayList, ByVal DMamts As ArrayList)
        Farm.EditComposite(Source, SourceID, CompName, Fds, DMamts)
        Dim FeedID As String
        Dim C As CNCPS_Class_Library.clsComposite
        ' The feed ID is built from the composite name, source and source ID, and is used to look
        ' up the edited composite.
        FeedID = GetFeedID(CompName, Source, SourceID)
        C = Nothing
        C = New CNCPS_Class_Library.clsComposite(FindComposite(FeedID))
        If Not C Is Nothing Then
            Try
                FarmDB_Add_CompositeFeed(C)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End If
        'If the feedform is open then update it if necessary
        If Not IsNothing(FeedsForm) Then
            Dim FeedA As New ArrayList
            Dim Compid As String
            FeedA = FeedsForm.GetFeedCol(Source, SourceID, CompName)
            ' This ID takes the form name-source-sourceID. For example, "Mix-Farm-7" is the key
            ' for a composite named Mix from source Farm with ID 7.
            Compid = CompName & "-" & Source & "-" & SourceID
            If FeedA.Count > 0 Then
                ' Every feeds-form column showing this composite is set up again from the updated
                ' farm feed, with False as the third argument.
                For i As Integer = 0 To FeedA.Count - 1
                    FeedsForm.SetUpFeedCol(FeedA.Item(i), Farm.Feeds(Compid), False)
                Next
            End If
        End If
        'If the recipes form is open update it if necessary
        If Not IsNothing(RecipesForm) Then
            RecipesForm.SetUp()
        End If
    End Sub

    ''' <summary>
    ''' Finds the composite of the given ID starting first by the highest level
    ''' </summary>
    ''' <param name="CompID">the ID of the composite feed we are looking for</param>
    ''' <returns>The clsComposite with the specified CompID</returns>
    ''' <remarks>Find the composite feed with a specific ID</remarks>
    Public Function FindComposite(ByVal CompID As String, Optional ByVal BaseComp As CNCPS_Class_Library.clsComposite = Nothing) As CNCPS_Class_Library.clsComposite
        Dim f As Integer
        Dim c As Integer
        ' The function name is used as the result variable. It stays Nothing when no composite
        ' anywhere has CompID.
        FindComposite = Nothing
        If IsNothing(BaseComp) Then
            If Farm.Feeds.Count > 0 Then
                For f = 0 To Farm.Feeds.Count - 1
                    If TypeOf Farm.Feeds(f) Is CNCPS_Class_Library.clsComposite Then
                        If CType(Farm.Feeds(f), CNCPS_Class_Library.clsComposite).ID = CompID Then
                            ' A match returns a new clsComposite built from the stored one, so
                            ' callers get a copy and not the farm's instance.
                            Return New CNCPS_Class_Library.clsComposite(CType(Farm.Feeds(f), CNCPS_Class_Library.clsComposite))
                        End If
                        ' This searches inside the current composite. A non-Nothing result ends
                        ' the search at once, so later top-level feeds are never searched.
                        FindComposite = FindComposite(CompID, CType(Farm.Feeds(f), CNCPS_Class_Library.clsComposite))
                        If Not IsNothing(FindComposite) Then
                            Exit Function
                        End If
                    End If
                Next
            End If
        Else
            If BaseComp.Feeds.Count > 0 Then
                For c = 0 To BaseComp.Feeds.Count - 1
                    If TypeOf BaseComp.Feeds(c) Is CNCPS_Class_Library.clsComposite Then
                        If CType(BaseComp.Feeds(c), CNCPS_Class_Library.clsComposite).ID = CompID Then
                            Return New CNCPS_Class_Library.clsComposite(CType(BaseComp.Feeds(c), CNCPS_Class_Library.clsComposite))
                        End If
                        ' Nested composites are searched the same way, which allows any depth of
                        ' nesting.
                        FindComposite = FindComposite(CompID, CType(BaseComp.Feeds(c), CNCPS_Class_Library.clsComposite))
                        If Not IsNothing(FindComposite) Then
                            Exit Function
                        End If
                    End If
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Closes all open forms and then opens the compositefeedsform
    ''' </summary>
    ''' <remarks>Allows user to work with composite feeds</remarks>
    Public Sub ShowCompositeFeedsForm()
        'Close every form except MDIParent and compositeFeedsForm
        Dim ChildForm As Form
        ' Every MDI child is closed before the composites dialog opens, and errors from a form's
        ' Close are ignored. A recipes or feeds form that is closed this way no longer reflects
        ' later edits until it is reopened.
        For Each ChildForm In MainForm.MDIChildren
            Try
                ChildForm.Close()
            Catch ex As Exception

            End Try
        Next

        ' The dialog is modal. If an instance already exists, it is shown again only when it is
        ' minimized.
        If IsNothing(CompositesForm) Then
            CompositesForm = New frmCompositeFeeds()
            CompositesForm.ShowDialog()
        Else
            If CompositesForm.WindowState = FormWindowState.Minimized Then
                CompositesForm.ShowDialog()
                CompositesForm.WindowState = FormWindowState.Normal
            End If
        End If
    End Sub

#End Region

#Region "Optimizer"
    ''' <summary>
    ''' Stores a copy of the optimizer constraints for a cattle group and saves them to the database
    ''' </summary>
    ''' <param name="Location">The location of the cattle</param>
    ''' <param name="Cattle">The name of the cattle</param>
    ''' <param name="Opt">The clsOptimizer to set</param>
    ''' <remarks>Replaces any constraints already stored for the same location and cattle</remarks>
    Public Sub SetOptimizerConstraints(ByVal Location As String, ByVal Cattle As String, ByVal Opt As clsOptimizer)
        Dim i As Integer = -1
        Dim CO As CattleOpt
        Dim k As Integer
        ' A matching entry is searched for by location and cattle name, and i keeps its index or
        ' -1.
        If (Not IsNothing(CattleOpts) AndAlso CattleOpts.Count > 0) Then
            For k = 0 To CattleOpts.Count - 1
                Dim copt As CattleOpt = CType(CattleOpts(k), CattleOpt)
                If (copt.Location = Location) Then
                    If (CType(CattleOpts(k), CattleOpt).Name = Cattle) Then
                        i = k
                        Exit For
                    End If
                End If
            Next
        End If
        CO = New CattleOpt
        CO.Location = Location
        CO.Name = Cattle
        ' The list keeps its own copy of the optimizer, while the database write below receives
        ' the caller's Opt.
        CO.Opt = New clsOptimizer(Opt)
        If i < 0 Then
            CattleOpts.Add(CO)
        Else
            ' A replaced entry is removed and added again, so it moves to the end of CattleOpts
            ' rather than keeping its slot. Each location and cattle pair still has at most one
            ' entry.
            CattleOpts.RemoveAt(i)
            CattleOpts.Add(CO)
        End If

        Try
            FarmDB_Set_OptimizerConstraints(Location, Cattle, Opt)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
    End Sub

#End Region

#Region "Optimizer Form"
    ''' <summary>
    ''' creates a new optimizer form if one does not exist, or shows the existing form
    ''' </summary>
    ''' <remarks>Allows a user to set up and run optimizations</remarks>
    Public Sub ShowOptimizerForm()
        ' One optimizer form instance is reused and always shown modally, so its state stays
        ' between openings.
        If OptimizerForm Is Nothing Then
            OptimizerForm = New frmOptimizer
            OptimizerForm.ShowDialog()
        Else
            OptimizerForm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' creates a new form for the selected cattle 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowOptimizerResultsForm(ByVal C As CNCPS_Class_Library.clsCattle, ByVal Opt As clsOptimizer)
        ' One results form is reused. SetUp is called with the new group and optimizer before each
        ' modal show, with OptimizerForm as its owner.
        If IsNothing(OptRes) Then
            OptRes = New frmOptResults()
            OptRes.SetUp(C, Opt)
            OptRes.ShowDialog(OptimizerForm)
        Else
            OptRes.SetUp(C, Opt)
            OptRes.ShowDialog(OptimizerForm)
        End If
    End Sub
#End Region

#End Region

End Module
