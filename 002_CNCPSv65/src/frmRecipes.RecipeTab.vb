Imports FarPoint.Win.Spread
Imports CNCPS_Class_Library

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

    'The following object are to keep track of the locations/cattle that are being fed the current recipe...
#End Region

#Region "Recipes Tab 'Setup'"

    ''' <summary>
    ''' Widens panRecipe to the grid width plus 2%, for example a 500-pixel grid gives 510. The
    ''' product is converted to Integer on assignment.
    ''' </summary>
    Public Sub SetFormSize()
        Dim intHeight, intWidth As Integer

        intWidth = 1.02 * fpRecipe.Width
        intHeight = 1.01 * (panTopLeft.Height + fpRecipe.Height)

        If intHeight > 0.8 * (MainForm.ClientSize.Height - MainForm.MenuStrip.Height - MainForm.ToolStrip.Height) Then
            intHeight = 0.8 * (MainForm.ClientSize.Height - MainForm.MenuStrip.Height - MainForm.ToolStrip.Height)
        End If

        panRecipe.Width = intWidth
    End Sub

    ''' <summary>
    ''' Rebuilds cboFedTo and the two parallel lists by scanning every cattle group at every farm
    ''' location for one whose recipe is named RecipeName. It then selects the group given by
    ''' LocationName and CattleName, or the first match, or fills the grid with a zero total when
    ''' nothing matches.
    ''' </summary>
    Public Sub SetUpFedToList(ByVal RecipeName As String, Optional ByVal LocationName As String = "", Optional ByVal CattleName As String = "", Optional ByVal newRecipe As Boolean = False)
        Dim strCattle As String
        Dim strLocation As String
        Dim i As Integer
        Dim j As Integer

        cboFedTo.Items.Clear()
        FedToLocation = New ArrayList()
        FedToCattle = New ArrayList()

        FedToLocation.Clear()
        FedToCattle.Clear()

        ' A new recipe is not yet fed to any group, so the lists stay empty and no selection or
        ' grid fill happens here.
        If newRecipe Then
            Exit Sub
        End If

        ' i counts the matches added so far and j keeps the index of the requested group; for
        ' example, with three matches where the requested group is second, j ends at 1, and -1
        ' means it was not found.
        i = -1
        j = -1
        If RecipeName <> "" Then
            'Determine what locations/cattle on the farm has this recipe...
            If Farm.LocationNames.Count > 0 Then
                For ii As Integer = 0 To Farm.LocationNames.Count - 1
                    strLocation = Farm.LocationNames(ii)
                    If Farm.Locations(strLocation).CattleNames.Count > 0 Then
                        For jj As Integer = 0 To Farm.Locations(strLocation).CattleNames.Count - 1
                            strCattle = Farm.Locations(strLocation).CattleNames(jj)
                            ' Groups with no recipe are skipped so that .Name is never read from
                            ' Nothing.
                            If Not IsNothing(Farm.Locations(strLocation).Cattle(strCattle).Recipe) Then
                                If (Farm.Locations(strLocation).Cattle(strCattle).Recipe.Name = RecipeName) Then
                                    FedToLocation.Add(strLocation)
                                    FedToCattle.Add(strCattle)
                                    ' The combo entry and the two lists are added together, so
                                    ' their indexes always stay aligned.
                                    cboFedTo.Items.Add(strLocation & "." & strCattle)

                                    i = i + 1
                                    If (strLocation = LocationName) And (strCattle = CattleName) Then
                                        j = i
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            ' Items.Clear left the selection at -1, so the SelectedIndex assignment below raises
            ' cboFedTo_SelectedIndexChanged right away. That handler sets the current group and
            ' fills the grid, while SettingUp makes it skip SetUpResults.
            SettingUp = True
            'set location selector
            If j >= 0 Then
                cboFedTo.SelectedIndex = j
            Else
                ' With no matching groups no selection event fires, so the grid is filled directly
                ' with a zero total below.
                If (cboFedTo.Items.Count > 0) Then
                    cboFedTo.SelectedIndex = 0
                Else
                    'This code is needed to get the spread grid to fill correctly...
                    FillRecipeGrid(curRecipe, 0.0)
                End If
            End If
            SettingUp = False
        End If
    End Sub

    ''' <summary>
    ''' Returns "" without evaluating when either name is blank, "OK" on success, or the exception
    ''' message on failure, which is also shown; the callers in this class ignore the result.
    ''' </summary>
    Public Function EvaluateCattle(ByVal LocationName As String, ByVal CattleName As String) As String
        'We need to evaluate the current animal 1st...
        If (LocationName = "") Or (CattleName = "") Then Return ""

        ' Any exception from the lookups or from Evaluate becomes the returned message instead of
        ' reaching the UI event that called this.
        Try
            Farm.Locations(LocationName).Cattle(CattleName).Evaluate()
            Return "OK"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Evaluation Error")
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Prompts for a name until it is unique and contains a letter; Cancel creates nothing. An
    ''' empty curRecipeName creates an empty recipe with the default name "&lt;CattleName&gt;
    ''' Recipe". Otherwise the recipe named curRecipeName is copied under the default "Copy of
    ''' &lt;name&gt;". The new recipe becomes current and is assigned to the group, then the
    ''' add-feeds dialog is optionally opened and the form is set up again.
    ''' </summary>
    Public Sub CreateNewRecipe(ByVal LocationName As String, ByVal CattleName As String, Optional ByVal curRecipeName As String = "", Optional ByVal ShowAddFeeds As Boolean = False)
        Dim strDefault As String
        Dim OldName As String
        Dim blnOK As Boolean

        OldName = ""

        blnOK = False

        If curRecipeName = "" Then
            strDefault = CattleName & " Recipe"
        Else
            strDefault = "Copy of " & curRecipeName
        End If

        ' Each pass sets blnOK to True first, and any failed check sets it back to False, so the
        ' prompt reappears with the same default text.
        Do While Not (blnOK)
            ' InputBox returns "" both for Cancel and for an empty entry, so both end the method
            ' below with nothing created.
            OldName = InputBox("Enter new recipe name", "Create Recipe", strDefault)
            blnOK = True

            'Check for blank name, this happens when the user hits the cancel button...
            If OldName = "" Then Exit Sub

            'Check to make sure a recipe with this name doesn't already exist...
            For i As Integer = 0 To Farm.Recipes.Count - 1
                ' RecipeNames is indexed up to Recipes.Count - 1, so the two collections must have
                ' the same length. The comparison is an exact string match.
                If OldName = Farm.RecipeNames(i) Then
                    MsgBox("A recipe with this name already exists on the farm.  Please select another.", MsgBoxStyle.Information, "Invalid Recipe Name")
                    blnOK = False
                    Exit For
                End If
            Next

            'Check to make sure the name has at least 1 alphabetic character...
            If Not checkAlphaNumeric(OldName, True) Then
                ' This check runs even after a duplicate-name failure, so one bad name can show
                ' two messages before the prompt returns.
                MsgBox("Recipe names must contain at least one alphabetic character.", MsgBoxStyle.Information, "Invalid Recipe Name")
                blnOK = False
            End If
        Loop

        If curRecipeName = "" Then
            CreateRecipe(OldName, Nothing)
        Else
            ' The copy source is looked up by the name the method was given, before curRecipe is
            ' switched to the new name.
            CreateRecipe(OldName, Farm.Recipes(curRecipeName))
        End If

        ' curRecipe is switched before AssignRecipe, the add-feeds dialog and SetUp run, so all of
        ' them work on the new recipe.
        curRecipe = OldName

        AssignRecipe(LocationName, CattleName, curRecipe)
        ' Called directly with Nothing as the event arguments, so the click handler must not rely
        ' on them.
        If ShowAddFeeds Then tsmAddFeeds_Click(Me, Nothing)

        SetUp(curRecipe)
    End Sub

    ''' <summary>
    ''' Uses the same validation loop as CreateNewRecipe, but with an empty default. Entering the
    ''' unchanged OldName is rejected as a duplicate because OldName is still in RecipeNames.
    ''' </summary>
    Public Sub Recipe_Rename(ByVal OldName As String)
        Dim strNewName As String
        Dim blnOK As Boolean

        strNewName = ""

        blnOK = False

        Do While Not (blnOK)
            strNewName = InputBox("Enter new recipe name.", "Rename Recipe", "")
            blnOK = True

            'Check for blank name, this happens when the user hits the cancel button...
            If strNewName = "" Then Exit Sub

            'Check to make sure a recipe with this name doesn't already exist...
            For i As Integer = 0 To Farm.Recipes.Count - 1
                If strNewName = Farm.RecipeNames(i) Then
                    MsgBox("A recipe with this name already exists on the farm.  Please select another.", MsgBoxStyle.Information, "Invalid Recipe Name")
                    blnOK = False
                    Exit For
                End If
            Next

            'Check to make sure the name has at least 1 alphabetic character...
            If Not checkAlphaNumeric(strNewName, True) Then
                MsgBox("Recipe names must contain at least one alphabetic character.", MsgBoxStyle.Information, "Invalid Recipe Name")
                blnOK = False
            End If
        Loop

        RenameRecipe(OldName, strNewName)
    End Sub

    Public Sub Recipe_Delete(ByVal RecipeName As Object)
        ' Passes the name through unchanged; no confirmation or validation happens here.
        DeleteRecipe(RecipeName)
    End Sub

#End Region

#Region "Recipes Tab functions/subroutines"

    Public Sub AddRecipeFeed(ByVal FeedID As String, Optional ByVal Index As Integer = -1)
        ' Adds the feed with an amount of 0 at position Index, where the default -1 is passed on
        ' as given. The grid is then resized to fit the extra row.
        AddFeedToRecipe(curRecipe, Farm.Feeds(FeedID), 0, Index)

        ResizeRecipesSpread()
    End Sub

    ''' <summary>
    ''' Runs when a feed is picked in dlgRF. It looks up a default dry-matter amount for the current
    ''' group's animal type and reads the existing amounts before adding the feed. If the default is
    ''' positive, it reapplies the amounts with the default appended and stores the resulting recipe
    ''' size as the group's TotalDMFed.
    ''' </summary>
    Public Sub dlgRF_FeedSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgRF.FeedSelected
        'Add the selected feed to the recipe...

        addingFeed = True


        ' This local hides the selFeedID field, so the field keeps the value recorded by the last
        ' grid click.
        Dim selFeedID As String
        Dim TotalDMFed As Single
        Dim defDMamount As Single
        Dim strAnimalType As String
        Dim recipeSize As Single
        Dim newDMamounts As New ArrayList
        Dim newRecipeSize As Single
        Dim holdRM As Single

        selFeedID = dlgRF.selectedFeedID
        defDMamount = 0.0
        recipeSize = 0.0
        TotalDMFed = 0.0
        newRecipeSize = 0.0
        strAnimalType = ""
        newDMamounts = New ArrayList

        'get animal type if an animal has been selected...
        If (curLocation <> "") AndAlso (curCattle <> "") Then
            ' With no current group, strAnimalType stays "" and TotalDMFed stays 0, so the default
            ' falls to 0 and the recipe keeps the amount AddFeedToRecipe gave the feed.
            strAnimalType = Farm.Locations(curLocation).Cattle(curCattle).AnimalType
            TotalDMFed = Farm.Locations(curLocation).Cattle(curCattle).TotalDMFed
        End If

        'Get the default dmamount to use...
        If (TypeOf Farm.Feeds(selFeedID) Is clsFeed) Then
            ' Only these exact animal-type strings pick a default; any other text gives 0.
            ' Composites skip this Select, so they always get 0.
            Select Case strAnimalType
                Case "Lactating Dairy Cow"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).LDC_DefaultAmt
                Case "Lactating Beef Cow"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).LBC_DefaultAmt
                Case "Dry Cow"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).DC_DefaultAmt
                Case "Growing/Finishing"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).GF_DefaultAmt
                Case "Replacement Heifer"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).RH_DefaultAmt
                Case "Dual Purpose"
                    defDMamount = CType(Farm.Feeds(selFeedID), clsFeed).DP_DefaultAmt
                Case Else
                    defDMamount = 0.0
            End Select
        Else
            'composites don't have default amounts...
        End If

        'Get the currrent recipe dmamounts and total recipe size from the DB...
        newDMamounts = Farm.Recipes(curRecipe).Get_DMamts(TotalDMFed)
        If newDMamounts Is Nothing Then newDMamounts = New ArrayList

        ' The amounts were read before this add, so the list holds one entry per existing feed and
        ' the default appended below becomes the last entry.
        AddFeedToRecipe(curRecipe, Farm.Feeds(selFeedID))

        'reset its default amount
        If defDMamount > 0.0 Then
            ' For example, existing amounts 10 and 5 with a default of 2 give the list 10, 5, 2;
            ' EditRecipe applies it, and the size it returns is kept in holdRM.
            newDMamounts.Add(defDMamount)
            holdRM = EditRecipe(curRecipe, newDMamounts)
            'This setting normal weight animals DM fed value to the new recipe size seems wrong but there
            'isn't a better way to do it at this time...
            If (Not curLocation = "") And (Not curCattle = "") Then
                ' The group's TotalDMFed is set to the new recipe size, so the grid totals follow
                ' the added feed.
                EditCattle(curLocation, curCattle, "TotalDMFed", holdRM)
            End If
        End If

        addingFeed = False
    End Sub

    Public Sub dlgRF_FeedDeSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgRF.FeedDeSelected
        'Remove the selected feed to the recipe...

        With dlgRF
            ' The feed is identified by the key "name-source-sourceID", for example "Hay-A-3",
            ' which must match the key the recipe stores the feed under.
            RemoveFeedFromRecipe(curRecipe, .selectedFeedName & "-" & .selectedSource & "-" & .selectedSourceID)
        End With
    End Sub

#End Region

#Region "Recipes Tab Form Control Events"

    ''' <summary>
    ''' Switches the form to the recipe picked in cboRecipe and rebuilds the list of groups fed that
    ''' recipe. It keeps the current group when it is in that list, otherwise uses the first one,
    ''' and evaluates and shows results for that group. The handler is ignored while SettingUp, so
    ''' setting up the combo does not re-enter here.
    ''' </summary>
    Private Sub cboRecipe_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecipe.SelectedIndexChanged
        'Change recipe on the form to match what is selected...
        Dim i As Integer

        If SettingUp Then Exit Sub

        curRecipe = CType(cboRecipe.SelectedItem, String)

        SetUpFedToList(curRecipe, curLocation, curCattle)

        If FedToLocation.Count > 0 Then
            i = -1
            'Try to keep on the current location/cattle...
            For j As Integer = 0 To FedToLocation.Count - 1
                ' Both lists are searched at the same index, so a match means this exact location
                ' and cattle pair is fed the new recipe.
                If (FedToLocation(j) = curLocation) And (FedToCattle(j) = curCattle) Then
                    i = j
                    Exit For
                End If
            Next

            If i >= 0 Then
                curLocation = FedToLocation(i)
                curCattle = FedToCattle(i)
            Else
                curLocation = FedToLocation(0)
                curCattle = FedToCattle(0)
            End If

            'Fill the recipe grid with the current cattle...
            EvaluateCattle(curLocation, curCattle)
            SetUpResults(curLocation, curCattle)
        Else
            ' With no group fed this recipe, both names are blanked, so EvaluateCattle returns
            ' without evaluating.
            curLocation = ""
            curCattle = ""
            EvaluateCattle(curLocation, curCattle)
            SetUpResults(curLocation, curCattle)
        End If

    End Sub

    ''' <summary>
    ''' Makes the picked group current by taking its names from the parallel lists at the selected
    ''' index; an index of -1 leaves the current names unchanged. The grid is filled using that
    ''' group's TotalDMFed, or 0 when there is no group, and the group is then evaluated.
    ''' </summary>
    Private Sub cboFedTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFedTo.SelectedIndexChanged
        Dim intIndex As Integer
        Dim TotalFC As Single

        'Handle cattle/location choosen on recipe page...
        intIndex = cboFedTo.SelectedIndex

        TotalFC = 0.0
        If intIndex >= 0 Then
            curLocation = FedToLocation(intIndex)
            curCattle = FedToCattle(intIndex)
        End If

        If (curLocation <> "") And (curCattle <> "") Then
            ' A lookup that yields Nothing is treated as having a total of 0 instead of reading
            ' TotalDMFed.
            If (Not Farm.Locations(curLocation).Cattle(curCattle) Is Nothing) Then
                TotalFC = Farm.Locations(curLocation).Cattle(curCattle).TotalDMFed
            Else
                TotalFC = 0.0
            End If
        Else
            TotalFC = 0.0
        End If

        'Fill the recipe grid with the current cattle...
        FillRecipeGrid(curRecipe, TotalFC)
        EvaluateCattle(curLocation, curCattle)

        ' the loading seems to cause this to crash/hang
        If (Not SettingUp) Then
            ' Skipped while SetUpFedToList is selecting an entry; the caller shows the results
            ' itself afterwards.
            SetUpResults(curLocation, curCattle)
        End If

    End Sub

    Private Sub fpRecipe_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOn
        'Cache type event

        If fpRecipe.ActiveSheet.ActiveCell.Column.Index = 0 Then Exit Sub

        ' Column 0 holds feed names and is not cached, so after editing it holdVal keeps the value
        ' from the previous numeric edit.
        holdVal = fpRecipe.ActiveSheet.ActiveCell.Value

    End Sub

    ''' <summary>
    ''' Checks a numeric edit and applies it to the recipe. Non-numeric or unchanged values are
    ''' ignored. "NO GROUP" silently restores the old value, and any result other than "OK" or
    ''' "EXIT" is an error message shown after restoring. Otherwise the grid is refilled from the
    ''' updated group.
    ''' </summary>
    Private Sub fpRecipe_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOff
        'handles code for checking for soi
        Dim strOK As String
        strOK = "OK"

        If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then Exit Sub
        If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = holdVal Then Exit Sub
        strOK = Input_Check(fpRecipe.ActiveSheet.ActiveCell)

        'These can occur when clicking on the recipe spread but farm doesn't have any feeds/cattle...
        If strOK = "NO GROUP" Then
            fpRecipe.ActiveSheet.ActiveCell.Value = holdVal
            Exit Sub
        End If

        ' "EXIT" marks input that was ignored, such as a negative amount; it is not reported, and
        ' the grid refill below still runs.
        If Not (strOK = "OK" Or strOK = "EXIT") Then
            fpRecipe.ActiveSheet.ActiveCell.Value = holdVal

            MsgBox(strOK, MsgBoxStyle.Information, "Invalid Entry")
            Exit Sub
        End If

        ' Reads TotalDMFed after Input_Check, so the refill reflects any size change Input_Check
        ' made.
        FillRecipeGrid(curRecipe, Farm.Locations(curLocation).Cattle(curCattle).TotalDMFed)

    End Sub

    ''' <summary>
    ''' Applies the edited grid cell to the recipe or to the group's TotalDMFed and returns "OK",
    ''' "EXIT", "NO GROUP" or an error message. Before changing anything it takes a snapshot of the
    ''' current amounts, which is restored if an edit throws. Feed-row edits rebuild the full amount
    ''' list from the grid. Total-row edits rescale the group's TotalDMFed.
    ''' </summary>
    Private Function Input_Check(ByVal FarmCell As Cell) As String
        Dim r As Integer
        Dim c As Integer
        Dim strMsg As String
        Dim fname As String
        Dim intSelectedAmt As Single
        Dim newRecipeSize As Single = 0.0
        Dim newDMamounts As New ArrayList
        Dim holdRM As Single
        Dim blnIsWeight, blnIsPercent As Boolean

        r = fpRecipe.ActiveSheet.ActiveCell.Row.Index
        c = fpRecipe.ActiveSheet.ActiveCell.Column.Index
        ' The column 0 text of the edited row tells feed rows apart from the "Total" row.
        fname = fpRecipe.ActiveSheet.Cells(r, 0).Value
        strMsg = ""
        Input_Check = "OK"
        holdRM = 0.0
        newDMamounts = New ArrayList
        intSelectedAmt = 0.0
        newRecipeSize = 0.0

        'Need current TotalFC value to keep all values right...
        If (curLocation <> "") And (curCattle <> "") Then
            ' holdRM and newDMamounts hold the group's size and one amount per recipe feed at that
            ' size, so a failed edit can put both back.
            With Farm.Locations(curLocation).Cattle(curCattle)
                holdRM = .TotalDMFed
                If (Not IsNothing(.Recipe)) Then
                    If (.Recipe.Feeds.Count > 0) Then
                        For ii As Integer = 0 To .Recipe.Feeds.Count - 1
                            newDMamounts.Add(.Recipe.Get_DMamt(ii, holdRM))
                        Next
                    End If
                End If
            End With
        Else
            Return "NO GROUP"
        End If

        fpRecipe.SuspendLayout()
        Try

        ' Column 1 sets weight only, column 2 sets neither flag, column 3 sets both and column 4
        ' sets percent only; any other column leaves both False and is handled like column 2.
        Select Case fpRecipe.ActiveSheet.ActiveCell.Column.Index
            Case 1 'amount fed
                blnIsWeight = True
                blnIsPercent = False
            Case 2 'dry matter content
                blnIsWeight = False
                blnIsPercent = False
            Case 3 'percentages
                blnIsWeight = True
                blnIsPercent = True
            Case 4 'dry matter based feed conc.
                blnIsWeight = False
                blnIsPercent = True
        End Select

        If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = holdVal Then
            Input_Check = "EXIT"
            Exit Function
        End If

        If (fname <> "Total") Then
            If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                Input_Check = "EXIT"
                Exit Function
            End If

            'get the actual value of the edited cell...
            intSelectedAmt = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)

            'we don't want an amount less than 0
            If intSelectedAmt < 0.0 Then
                ' Negative amounts are ignored. Zero is accepted for a feed row, but the Total row
                ' below requires a positive value.
                Input_Check = "EXIT"
                Exit Function
            End If

            ' Edits in column 1 or column 3 both rebuild the list from column 1, so the amounts
            ' applied come from the amount-fed column as the grid now shows it.
            If blnIsWeight Then
                'If the user changes the weight fed we want to calculate
                'how much the cattles's TotalDMFed will be...
                Dim tempList As New ArrayList
                newRecipeSize = 0.0
                'get the new DMamounts...
                For ii As Integer = 0 To CType(Farm.Recipes(curRecipe), clsRecipe).Feeds.Count - 1
                    ' Every feed row is read in recipe order, so row ii of the grid must match
                    ' feed ii of the recipe.
                    tempList.Add(RetrieveWeight(CType(fpRecipe.Sheets(0).Cells(ii, 1).Value, Single)))
                    'Sum the new recipe's amount
                    newRecipeSize = newRecipeSize + RetrieveWeight(CType(fpRecipe.Sheets(0).Cells(ii, 1).Value, Single))
                Next

                Try
                    ' The sum built above is replaced by EditRecipe's return value, which then
                    ' becomes the group's TotalDMFed.
                    newRecipeSize = EditRecipe(curRecipe, tempList)
                    EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                Catch ex As Exception
                    strMsg = "The change you just made to the recipe caused the following exception: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Most likely, you just need to edit another recipe feed value first.  Try editing a different part of the recipe before trying this change again."
                    ' On failure the snapshot amounts are reapplied and the group's size is reset
                    ' from them before the message is returned.
                    newRecipeSize = EditRecipe(curRecipe, newDMamounts)
                    EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                    Return strMsg
                End Try
            Else
                Dim tempList As New ArrayList
                For ii As Integer = 0 To CType(Farm.Recipes(curRecipe), clsRecipe).Feeds.Count - 1
                    ' Edits in column 2 or column 4 both rebuild the list from column 2.
                    tempList.Add(RetrieveWeight(CType(fpRecipe.Sheets(0).Cells(ii, 2).Value, Single)))
                Next

                'This doesn't change the recipe size and shouldn't change the cattle's normal weight value so
                'we pass EditRecipe a constant recipeSize value...
                Try
                    newRecipeSize = EditRecipe(curRecipe, tempList, False)
                    EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                Catch ex As Exception
                    strMsg = "The change you just made to the recipe caused the following exception: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Most likely, you just need to edit another recipe feed value first.  Try editing a different part of the recipe before trying this change again."
                    newRecipeSize = EditRecipe(curRecipe, newDMamounts)
                    EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                    Return strMsg
                End Try
            End If
        Else 'the total row was choosen...
            If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                Input_Check = "EXIT"
                Exit Function
            End If

            'get the actual value of the edited cell...
            intSelectedAmt = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)

            'we don't want an amount less than 0
            If intSelectedAmt <= 0.0 Then
                ' Zero is rejected here, so the total can safely be used as a divisor or scale
                ' below.
                Input_Check = "EXIT"
                Exit Function
            End If

            If Not blnIsPercent Then
                If blnIsWeight Then
                    'resize cattle's weight but keep percentages the same since their
                    'calculated based on the entire recipe...
                    Try
                        ' An amount-fed total becomes the group's TotalDMFed directly, and the
                        ' recipe amounts are left unchanged.
                        EditCattle(curLocation, curCattle, "TotalDMFed", intSelectedAmt)
                    Catch ex As Exception
                        strMsg = "The change you just made to the recipe caused the following exception: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Most likely, you just need to edit another recipe feed value first.  Try editing a different part of the recipe before trying this change again."
                        EditCattle(curLocation, curCattle, "TotalDMFed", holdRM)
                        Return strMsg
                    End Try
                Else 'Tdmf on cattle record have to be adjusted by ratio(new DM total)/(old DM total)
                    Dim oldDMtotal, newDMtotal, curTDMF As Single
                    Dim percentage As Single

                    ' Both the old and new totals go through RetrieveWeight so their ratio is
                    ' unitless; for example, an old total of 20 edited to 25 gives 1.25, and a
                    ' TotalDMFed of 16 becomes 20.
                    oldDMtotal = RetrieveWeight(holdVal)
                    If oldDMtotal = 0.0 Then Return "EXIT"
                    newDMtotal = intSelectedAmt
                    percentage = newDMtotal / oldDMtotal
                    curTDMF = Farm.Locations(curLocation).Cattle(curCattle).TotalDMFed

                    newRecipeSize = percentage * curTDMF

                    Try
                        EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                    Catch ex As Exception
                        strMsg = "The change you just made to the recipe caused the following exception: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Most likely, you just need to edit another recipe feed value first.  Try editing a different part of the recipe before trying this change again."
                        EditCattle(curLocation, curCattle, "TotalDMFed", holdRM)
                        Return strMsg
                    End Try
                End If
            Else
                'This code doesn't change the regular weight fed but does change the cattle's TotalDMFed value..
                '-------------------------------------------------------------------
                Dim percentage As Single
                Dim curTDMF As Single

                ' The entry is read as a percent of the current size; for example, 90 with a
                ' TotalDMFed of 20 gives 18.
                percentage = intSelectedAmt / 100
                curTDMF = Farm.Locations(curLocation).Cattle(curCattle).TotalDMFed

                newRecipeSize = percentage * curTDMF

                Try
                    EditCattle(curLocation, curCattle, "TotalDMFed", newRecipeSize)
                Catch ex As Exception
                    strMsg = "The change you just made to the recipe caused the following exception: " & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Most likely, you just need to edit another recipe feed value first.  Try editing a different part of the recipe before trying this change again."
                    EditCattle(curLocation, curCattle, "TotalDMFed", holdRM)
                    Return strMsg
                End Try
            End If
        End If

        ' Reached only when the edit was applied without an exception.
        Return "OK"
        Finally
            fpRecipe.ResumeLayout()
        End Try
    End Function

    ''' <summary>
    ''' Records the clicked cell and feed, and works out whether the row is the first or last feed.
    ''' For right-clicks outside the header, it sets up the context-menu items: their text and
    ''' enabled state, and whether the decompose item is shown for composite feeds.
    ''' </summary>
    Private Sub fpRecipe_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpRecipe.CellClick
        'Select one of the current animal's recipe feeds for changing the currect animal being worked with
        'or just display the form.
        Dim strRecipe As String
        Dim blnIsComposite As Boolean
        Dim isFirstRecipeFeed As Boolean
        Dim isLastRecipeFeed As Boolean

        strRecipe = CType(Me.cboRecipe.SelectedItem, String)
        blnIsComposite = False
        selRow = e.Row
        selCol = e.Column
        selFeedID = fpRecipe.Sheets(0).Cells(selRow, 0).Value
        ' The Total row is treated as no feed, so the feed-specific menu items are disabled below.
        If selFeedID = "Total" Then selFeedID = ""

        isFirstRecipeFeed = False
        isLastRecipeFeed = False
        ' Row 0 is always the first feed. Any other feed row is the last one when the next row's
        ' column 0 is empty.
        If selRow = 0 Then
            isFirstRecipeFeed = True
            isLastRecipeFeed = False
        ElseIf selFeedID <> "" AndAlso fpRecipe.Sheets(0).Cells(selRow + 1, 0).Value = "" Then
            isFirstRecipeFeed = False
            isLastRecipeFeed = True
        End If

        If selFeedID <> "" And strRecipe <> "" Then
            ' The composite check looks the feed up in the recipe by its column 0 text.
            If (TypeOf (Farm.Recipes(strRecipe).Feeds(selFeedID)) Is clsComposite) Then blnIsComposite = True
        End If

        If rtMouseBtn Then
            If Not e.ColumnHeader Then
                If selFeedID <> "" Then
                    fpRecipe.ContextMenuStrip = RecipeFeedsContextMenuStrip
                    Me.tsmMoveRecipeFeedUp.Text = "Move " & selFeedID & " Up"
                    Me.tsmMoveRecipeFeedDown.Text = "Move " & selFeedID & " Down"
                    Me.tsmRemoveRecipeFeed.Text = "Remove " & selFeedID & " From Recipe"

                    ' Up is disabled on the first feed and Down on the last one, so a move can
                    ' never go past either end.
                    If isFirstRecipeFeed = True Then
                        tsmMoveRecipeFeedUp.Enabled = False
                        tsmMoveRecipeFeedDown.Enabled = True
                    ElseIf isLastRecipeFeed Then
                        tsmMoveRecipeFeedDown.Enabled = False
                        tsmMoveRecipeFeedUp.Enabled = True
                    Else
                        tsmMoveRecipeFeedUp.Enabled = True
                        tsmMoveRecipeFeedDown.Enabled = True
                    End If
                    Me.tsmRemoveRecipeFeed.Enabled = True
                Else
                    Me.tsmMoveRecipeFeedUp.Text = "Move Feed Up"
                    Me.tsmMoveRecipeFeedDown.Text = "Move Feed Down"
                    Me.tsmRemoveRecipeFeed.Text = "Remove Feed From Recipe"
                    Me.tsmMoveRecipeFeedUp.Enabled = False
                    Me.tsmMoveRecipeFeedDown.Enabled = False
                    Me.tsmRemoveRecipeFeed.Enabled = False
                    fpRecipe.ContextMenuStrip = RecipesContextMenuStrip
                End If

                ' The decompose item and its separator are shown only for composite feeds.
                If Not blnIsComposite Then
                    Me.tsmDCsep.Visible = False
                    Me.tsmDecomposeComposite.Visible = False
                Else
                    Me.tsmDCsep.Visible = True
                    Me.tsmDecomposeComposite.Text = "Decompose " & selFeedID
                    Me.tsmDecomposeComposite.Visible = True
                End If
            End If
            ' Reset so that the next left-click does not rebuild the menus.
            rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Records which button was pressed for CellClick and picks a context menu by whether the
    ''' pointer lies inside the sum of all column widths and row heights. For example, five columns
    ''' 80 wide give a width of 400, so a click at X = 450 gets the recipes menu.
    ''' </summary>
    Private Sub fpRecipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpRecipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If

        'check to see if user right-clicks on the feed list and display the corresponding
        'context menu strip
        Dim i As Integer
        Dim totalWidth As Integer = 0
        Dim totalHeight As Integer = 0

        For i = 0 To fpRecipe.Sheets(0).Columns.Count - 1
            totalWidth = totalWidth + fpRecipe.Sheets(0).Columns(i).Width
        Next
        For i = 0 To fpRecipe.Sheets(0).Rows.Count - 1
            totalHeight = totalHeight + fpRecipe.Sheets(0).Rows(i).Height
        Next


        ' This runs before CellClick, which can still replace the menu chosen here for a
        ' right-click on a cell.
        If (e.X <= totalWidth) And (e.Y <= totalHeight) Then
            fpRecipe.ContextMenuStrip = RecipeFeedsContextMenuStrip
        Else
            fpRecipe.ContextMenuStrip = RecipesContextMenuStrip
        End If
    End Sub

#End Region

End Class
