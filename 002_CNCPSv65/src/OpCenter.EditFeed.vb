Imports CNCPS_Class_Library
Partial Module OpCenter
#Region "  Feeds  "
#Region "  Editing a Feed  "
    '** This sub handles calling routines to actually edit the feed data and then refreshes the data on the screen. 
    Public Sub EditFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String, ByVal Variable As String, ByVal Value As Object)
        ' NewEditBy stays empty throughout, so the reset further down always writes an empty
        ' LastEditedBy.
        Dim NewEditBy As String = ""
        Dim SetEditBy As Boolean = False
        ' Both start as the caller's label and value, so any label not listed in the Select below,
        ' such as "ADIP (%DM)", reaches Farm.EditFeed unchanged.
        Dim Variable2 As String = Variable
        Dim Value2 As Object = Value
        ' The ID is looked up once from the name, source and source ID passed in, before any edit,
        ' and is used later by the edited-by check.
        Dim FeedID As String = GetFeedID(Name, Source, SourceID)

        '** First convert Variable to DB name and Value to correct units. 
        Select Case Variable
            ' Each branch maps a grid label to its database column name; labels that only need a
            ' type change, such as "Purchased", keep the label itself as the column name.
            Case "Feed Name"
                Variable2 = "FeedName"
            Case "Source ID"
                Variable2 = "SourceID"
            Case "Last Update"
                Variable2 = "LastUpdate"
            Case "Edited By"
                Variable2 = "EditedBy"
            ' These labels are built from Settings.CurrencyUnits when the Select runs, so a price
            ' edit matches only if its label uses the currency currently set.
            Case "Base Price (" & Settings.CurrencyUnits & "/MT)", "Base Price (" & Settings.CurrencyUnits & "/Ton)"
                Value2 = RetrievePerTon(Value) '** Convert Value to KG
                Variable2 = "BasePrice"
            Case "Feed Type"
                Variable2 = "FeedType"
            Case "Purchased"
                ' CBool turns the grid's check value into a Boolean; a value that cannot be
                ' converted throws here, before anything is edited.
                Value2 = CBool(Value)
            Case "On Farm"
                Variable2 = "OnFarm"
                Value2 = CBool(Value)
            Case "Availalbe"
                Value2 = CBool(Value)
            Case "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                Variable2 = "Density"
                Value2 = RetrieveKGPerCubicMeter(Value)
            ' The column is picked by substring after the value is converted, so the kg and lb
            ' labels of each vitamin land in the same column.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "Vit-E (IU/kg)", "Vit-E (IU/lb)" 'Convert Value to KIU/KG
                Value2 = RetrievePerWeight(Value)
                If Variable.Contains("Vit-A") Then
                    Variable2 = "VitA"
                ElseIf Variable.Contains("Vit-D") Then
                    Variable2 = "VitD"
                Else
                    Variable2 = "VitE"
                End If
            ' Every amount and bound exists as a kg and a lbs label; both map to one column, and
            ' the value is converted once by RetrieveWeight after the column is chosen.
            Case "LDC Default Amount (kg)", "LDC Default Amount (lbs)", "LBC Default Amount (kg)", "LBC Default Amount (lbs)", _
            "DC Default Amount (kg)", "DC Default Amount (lbs)", "RH Default Amount (kg)", "RH Default Amount (lbs)", "GF Default Amount (kg)", "GF Default Amount (lbs)", "DP Default Amount (kg)", "DP Default Amount (lbs)", _
            "LDC Opt. Min (kg)", "LDC Opt. Min (lbs)", "LDC Opt. Max (kg)", "LDC Opt. Max (lbs)", "LBC Opt. Min (kg)", "LBC Opt. Min (lbs)", "LBC Opt. Max (kg)", "LBC Opt. Max (lbs)", _
            "DC Opt. Min (kg)", "DC Opt. Min (lbs)", "DC Opt. Max (kg)", "DC Opt. Max (lbs)", "RH Opt. Min (kg)", "RH Opt. Min (lbs)", "RH Opt. Max (kg)", "RH Opt. Max (lbs)", _
            "GF Opt. Min (kg)", "GF Opt. Min (lbs)", "GF Opt. Max (kg)", "GF Opt. Max (lbs)", "DP Opt. Min (kg)", "DP Opt. Min (lbs)", "DP Opt. Max (kg)", "DP Opt. Max (lbs)", _
            "LDC Opt. Safe Min (kg)", "LDC Opt. Safe Min (lbs)", "LDC Opt. Safe Max (kg)", "LDC Opt. Safe Max (lbs)", "LBC Opt. Safe Min (kg)", "LBC Opt. Safe Min (lbs)", "LBC Opt. Safe Max (kg)", "LBC Opt. Safe Max (lbs)", _
            "DC Opt. Safe Min (kg)", "DC Opt. Safe Min (lbs)", "DC Opt. Safe Max (kg)", "DC Opt. Safe Max (lbs)", "RH Opt. Safe Min (kg)", "RH Opt. Safe Min (lbs)", "RH Opt. Safe Max (kg)", "RH Opt. Safe Max (lbs)", _
            "GF Opt. Safe Min (kg)", "GF Opt. Safe Min (lbs)", "GF Opt. Safe Max (kg)", "GF Opt. Safe Max (lbs)", "DP Opt. Safe Min (kg)", "DP Opt. Safe Min (lbs)", "DP Opt. Safe Max (kg)", "DP Opt. Safe Max (lbs)"
                ' Only the column name depends on this inner Select; the conversion below runs for
                ' every label of the outer case. For example "RH Opt. Safe Max (lbs)" becomes
                ' "RH_Opt_SafeMax" with its value passed through RetrieveWeight.
                Select Case Variable
                    Case "LDC Default Amount (kg)", "LDC Default Amount (lbs)"
                        Variable2 = "LDC_DefaultAmt"
                    Case "LBC Default Amount (kg)", "LBC Default Amount (lbs)"
                        Variable2 = "LBC_DefaultAmt"
                    Case "DC Default Amount (kg)", "DC Default Amount (lbs)"
                        Variable2 = "DC_DefaultAmt"
                    Case "RH Default Amount (kg)", "RH Default Amount (lbs)"
                        Variable2 = "RH_DefaultAmt"
                    Case "GF Default Amount (kg)", "GF Default Amount (lbs)"
                        Variable2 = "GF_DefaultAmt"
                    Case "DP Default Amount (kg)", "DP Default Amount (lbs)"
                        Variable2 = "DP_DefaultAmt"

                    Case "LDC Opt. Min (kg)", "LDC Opt. Min (lbs)"
                        Variable2 = "LDC_Opt_Min"
                    Case "LDC Opt. Max (kg)", "LDC Opt. Max (lbs)"
                        Variable2 = "LDC_Opt_Max"
                    Case "LBC Opt. Min (kg)", "LBC Opt. Min (lbs)"
                        Variable2 = "LBC_Opt_Min"
                    Case "LBC Opt. Max (kg)", "LBC Opt. Max (lbs)"
                        Variable2 = "LBC_Opt_Max"
                    Case "DC Opt. Min (kg)", "DC Opt. Min (lbs)"
                        Variable2 = "DC_Opt_Min"
                    Case "DC Opt. Max (kg)", "DC Opt. Max (lbs)"
                        Variable2 = "DC_Opt_Max"
                    Case "RH Opt. Min (kg)", "RH Opt. Min (lbs)"
                        Variable2 = "RH_Opt_Min"
                    Case "RH Opt. Max (kg)", "RH Opt. Max (lbs)"
                        Variable2 = "RH_Opt_Max"
                    Case "GF Opt. Min (kg)", "GF Opt. Min (lbs)"
                        Variable2 = "GF_Opt_Min"
                    Case "GF Opt. Max (kg)", "GF Opt. Max (lbs)"
                        Variable2 = "GF_Opt_Max"
                    Case "DP Opt. Min (kg)", "DP Opt. Min (lbs)"
                        Variable2 = "DP_Opt_Min"
                    Case "DP Opt. Max (kg)", "DP Opt. Max (lbs)"
                        Variable2 = "DP_Opt_Max"

                    Case "LDC Opt. Safe Min (kg)", "LDC Opt. Safe Min (lbs)"
                        Variable2 = "LDC_Opt_SafeMin"
                    Case "LDC Opt. Safe Max (kg)", "LDC Opt. Safe Max (lbs)"
                        Variable2 = "LDC_Opt_SafeMax"
                    Case "LBC Opt. Safe Min (kg)", "LBC Opt. Safe Min (lbs)"
                        Variable2 = "LBC_Opt_SafeMin"
                    Case "LBC Opt. Safe Max (kg)", "LBC Opt. Safe Max (lbs)"
                        Variable2 = "LBC_Opt_SafeMax"
                    Case "DC Opt. Safe Min (kg)", "DC Opt. Safe Min (lbs)"
                        Variable2 = "DC_Opt_SafeMin"
                    Case "DC Opt. Safe Max (kg)", "DC Opt. Safe Max (lbs)"
                        Variable2 = "DC_Opt_SafeMax"
                    Case "RH Opt. Safe Min (kg)", "RH Opt. Safe Min (lbs)"
                        Variable2 = "RH_Opt_SafeMin"
                    Case "RH Opt. Safe Max (kg)", "RH Opt. Safe Max (lbs)"
                        Variable2 = "RH_Opt_SafeMax"
                    Case "GF Opt. Safe Min (kg)", "GF Opt. Safe Min (lbs)"
                        Variable2 = "GF_Opt_SafeMin"
                    Case "GF Opt. Safe Max (kg)", "GF Opt. Safe Max (lbs)"
                        Variable2 = "GF_Opt_SafeMax"
                    Case "DP Opt. Safe Min (kg)", "DP Opt. Safe Min (lbs)"
                        Variable2 = "DP_Opt_SafeMin"
                    Case "DP Opt. Safe Max (kg)", "DP Opt. Safe Max (lbs)"
                        Variable2 = "DP_Opt_SafeMax"
                End Select
                ' RetrieveWeight receives only the value, so the kg or lbs wording of the label
                ' plays no part in this conversion.
                Value2 = RetrieveWeight(Value) 'Convert Value to KG
            Case "Monensin (ppm)"
                Variable2 = "Monensin"
            Case "Chromium (ppm)"
                Variable2 = "Chromium"
            Case "Lasalocid (ppm)"
                Variable2 = "Lasalocid"
            Case "Decoquinate (ppm)"
                Variable2 = "Decoquinate"
            Case "Yeast (cfu/kg)"
                Variable2 = "Yeast"
            Case "Beta Agonist (ppm)"
                Variable2 = "Beta Agonist"
            Case "Virginiamycin (ppm)"
                Variable2 = "Virginiamycin"
            Case "Aureomycin (ppm)"
                Variable2 = "Aureomycin"
            Case "Chlortetracycline (ppm)"
                Variable2 = "Chlortetracycline"
            Case "Oxytetracycline (ppm)"
                Variable2 = "Oxytetracycline"
            Case "Salinomycin (ppm)"
                Variable2 = "Salinomycin"
            Case "Zinc Bacitracin (ppm)"
                Variable2 = "Zinc Bacitracin"
            Case "Enzymes (act/kg)"
                Variable2 = "Enzymes"
            Case "Toxin Binders (act/kg)"
                Variable2 = "Toxin Binders"
            Case "Flavor (%DM)"
                Variable2 = "Flavor"
            Case "IUN (%CP)"
                Variable2 = "IUN_Ross"
            Case Else
                ' The database editors know these rows only by their codes: "Vit-A
                ' Bioavailability (IU/IU)" is VitA_BioAvail, "C18:1 Cis (%TFA)" is C18_1_Cis and a
                ' lab file's "Met (%CP)" is the grid's "MET (%CP)".
                If Variable.Contains(" Bioavailability (") Then Variable2 = Split(Variable, " ")(0).Replace("-", "") & "_BioAvail"
                If Variable.EndsWith(" (%TFA)") Then Variable2 = Variable.Replace(" (%TFA)", "").Replace("Other Lipid", "OtherLipid").Replace(":", "_").Replace(" ", "_")
                If Variable Like "[A-Z][a-z][a-z] (%CP)" Then Variable2 = Variable.ToUpper()
        End Select

        '** Now Edit Data
        Try
            ' The in-memory farm is edited first so that the values read back below and the
            ' refreshed views reflect the change; any failure reaches callers as an
            ' ApplicationException carrying only the original message.
            Farm.EditFeed(Source, SourceID, Name, Variable2, Value2)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' This switches on Variable2, which for these three labels still equals the label because
        ' the first Select has no case for them. For "Lignin (%DM)" the column becomes "Lignin",
        ' and the value saved is whatever the clsFeed holds after Farm.EditFeed, not the value the
        ' caller passed.
        Select Case Variable2
            Case "ADIP (%DM)"
                Variable2 = "ADIP"
                Value2 = CType(Farm.Feeds(GetFeedID(Name, Source, SourceID)), clsFeed).ADIP
            Case "NDIP (%DM)"
                Variable2 = "NDIP"
                Value2 = CType(Farm.Feeds(GetFeedID(Name, Source, SourceID)), clsFeed).NDIP
            Case "Lignin (%DM)"
                Variable2 = "Lignin"
                Value2 = CType(Farm.Feeds(GetFeedID(Name, Source, SourceID)), clsFeed).Lignin
        End Select

        Try
            ' Database writes follow the in-memory edit: first the feed's own record, then every
            ' composite feed that contains it. If either write throws, the earlier edits stay in
            ' place.
            FarmDB_Edit_SingletonFeed(Source, SourceID, Name, Variable2, Value2)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Edit_Multiple_CompositeSingletonFeeds(Source, SourceID, Name, Variable2, Value2)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        If Variable2 = "FeedName" Then Name = CStr(Value2)
        If Variable2 = "SourceID" Then SourceID = CStr(Value2)

        '** Now Update Feeds Form if it is open. This includes updating the current feed info on the 
        '** Feeds Page and adding another column of feed info if necessary and making sure formulation
        '** of the feed or any feeds references by a composite feed is updated to the new data. 

        '** Reset EDITED BY first if this variable is not "Edited By"
        '** or the "Last Update"
        NewEditBy = ""
        SetEditBy = False
        ' After an edit to any column other than the edited-by one, the feed's LastEditedBy is
        ' cleared by a recursive EditFeed call. That call uses the "Edited By" label, which maps
        ' to "EditedBy" and matches the first case here, so it does not recurse again.
        Select Case Variable2
            Case "Edited By", "EditedBy", "Last Update"
            Case Else
                ' Only clsFeed entries are checked; for a composite SetEditBy stays False and no
                ' reset happens. The recursive call is also skipped when LastEditedBy is already
                ' empty.
                If TypeOf Farm.Feeds(FeedID) Is clsFeed Then
                    NewEditBy = ""
                    If CType(Farm.Feeds(FeedID), clsFeed).LastEditedBy <> NewEditBy Then
                        SetEditBy = True
                    End If
                End If
                '** Now if Edited By needs reset call EditFeed for LastEditedBy = ""
                If SetEditBy = True Then
                    EditFeed(Source, SourceID, Name, "Edited By", NewEditBy)
                End If
        End Select

        '** Set last update now to indicate this feed has been edited
        Select Case Variable
            Case "Last Update"

            Case "Edited By", "EditedBy"

            Case Else
                ' Stamps the edit time through a second recursive call. Inside it Variable is
                ' "Last Update", so that call skips this step and the display refresh. Editing
                ' "Density (lbs/cu. ft)" thus runs the main edit, at most one edited-by reset and
                ' one time stamp, then refreshes the views once.
                EditFeed(Source, SourceID, Name, "Last Update", CObj(Now))
        End Select

        Select Case Variable
            ' The refresh runs only in the outermost call, so the grids and recipes are rebuilt
            ' once per user edit and not for each recursive bookkeeping edit.
            Case "Last Update", "Edited By", "EditedBy"
            Case Else
                '** Update Display of Feed Edits
                Dim CurrentFeedID As String, J As Integer, K As Integer
                CurrentFeedID = GetFeedID(Name, Source, SourceID)
                If FeedsForm Is Nothing = False Then
                    Dim ColsToChange As New ArrayList
                    ' GetFeedCol returns every column index showing this feed, so a feed displayed
                    ' more than once has each of its columns redrawn.
                    ColsToChange = FeedsForm.GetFeedCol(Source, SourceID, Name)
                    If ColsToChange.Count > 0 Then
                        For J = 0 To ColsToChange.Count - 1
                            ' Black columns are only redrawn, with False. A column in any other
                            ' fore color is redrawn with True, and every composite in the farm
                            ' that uses this feed then redraws its own columns.
                            If FeedsForm.fpFeeds.Sheets(0).Columns(CInt(ColsToChange(J))).ForeColor = Color.Black Then
                                FeedsForm.SetUpFeedCol(CInt(ColsToChange(J)), Farm.Feeds(CurrentFeedID), False)
                            Else
                                FeedsForm.SetUpFeedCol(CInt(ColsToChange(J)), Farm.Feeds(CurrentFeedID), True)
                                ' Farm.Feeds is walked by position here, while elsewhere it is
                                ' indexed by ID; only composites whose FeedInUse reports the ID
                                ' are touched.
                                For K = 0 To Farm.Feeds.Count - 1
                                    If TypeOf Farm.Feeds(K) Is clsComposite Then
                                        If CType(Farm.Feeds(K), clsComposite).FeedInUse(CurrentFeedID) = True Then
                                            ReSetUpCompositeFeedCol(CurrentFeedID, CType(Farm.Feeds(K), clsComposite))
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If

                '** Now Update Recipes if Open
                If RecipesForm Is Nothing = False Then
                    '** May need to recalculate Recipe
                    RecipesForm.Visible = False

                    ' The recipes form is hidden while SetUp_in_Background rebuilds it from the
                    ' updated farm, then shown again.
                    RecipesForm.SetUp_in_Background("")

                    RecipesForm.Visible = True
                End If

                '** Finally if Feeds Form is open bring to foreground
                If FeedsForm Is Nothing = False Then FeedsForm.BringToFront()
        End Select
    End Sub
#End Region
#Region "  Composite Feed Methods  "

    ''' <summary>
    ''' Searches a composite depth first for the feed with the given ID. Direct feeds are compared
    ''' in order, and a nested composite is searched fully before the next entry.
    ''' </summary>
    Public Function RetrieveFeedFromComposite(ByVal FeedID As String, ByVal Comp As clsComposite) As clsFeed
        Dim NewFeed As clsFeed = Nothing
        Dim I As Integer

        If Comp.Feeds.Count > 0 Then
            For I = 0 To Comp.Feeds.Count - 1
                If TypeOf Comp.Feeds(I) Is clsFeed Then
                    If CType(Comp.Feeds(I), clsFeed).ID = FeedID Then
                        ' The match is returned as a new clsFeed built from the stored one through
                        ' its constructor, not as the list entry itself.
                        NewFeed = New clsFeed(CType(Comp.Feeds(I), clsFeed))
                        Return NewFeed
                    End If
                ElseIf TypeOf Comp.Feeds(I) Is clsComposite Then
                    ' A Nothing result from a nested composite means no match there, and the loop
                    ' moves on; an empty composite, or no match anywhere, returns Nothing.
                    NewFeed = RetrieveFeedFromComposite(FeedID, CType(Comp.Feeds(I), clsComposite))
                    If NewFeed Is Nothing = False Then
                        Return NewFeed
                    End If
                End If
            Next
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Redraws every Feeds-grid column that shows this composite, then recurses into nested
    ''' composites that use the feed, so a change reaches every level that contains it. FeedsForm is
    ''' read without a check, so the Feeds form must be open, as it is when EditFeed calls this.
    ''' </summary>
    Public Sub ReSetUpCompositeFeedCol(ByVal FeedID As String, ByVal Comp As clsComposite)

        Dim K As Integer, J As Integer
        Dim ColsToChange As New ArrayList
        Dim CompID As String = Comp.ID
        ColsToChange = FeedsForm.GetFeedCol(Comp.Source, Comp.SourceID, Comp.Name)
        If ColsToChange.Count > 0 Then
            For K = 0 To ColsToChange.Count - 1
                ' Each column is redrawn with False whatever its color, unlike the feed's own
                ' columns in EditFeed.
                FeedsForm.SetUpFeedCol(CInt(ColsToChange(K)), Comp, False)
            Next
        End If
        ' Only nested composites that report FeedInUse for the ID are revisited; plain feeds
        ' inside the composite have no column refreshed here.
        For J = 0 To Comp.Feeds.Count - 1
            If TypeOf Comp.Feeds(J) Is clsComposite Then
                If CType(Comp.Feeds(J), clsComposite).FeedInUse(FeedID) = True Then
                    ReSetUpCompositeFeedCol(FeedID, CType(Comp.Feeds(J), clsComposite))
                End If
            End If
        Next


    End Sub
#End Region

    ''' <summary>
    ''' Reorders feeds in memory and then in the database, only when CheckIndexes accepts Ranks;
    ''' FeedIDs and Ranks are passed together to both calls.
    ''' </summary>
    Public Sub ReorderFarmFeeds(ByVal FeedIDs As ArrayList, ByVal Ranks As ArrayList)

        If CheckIndexes(Ranks) = True Then
            Farm.ReOrderFeeds(FeedIDs, Ranks)
            Try
                FarmDB_ChangeFeedIndices(FeedIDs, Ranks)
            Catch ex As Exception
                MainForm.EndProgress("")
                Throw New ApplicationException(ex.Message)
            End Try
        End If

        ' The progress display is ended whether or not the ranks passed the check, so a rejected
        ' reorder still closes it.
        MainForm.EndProgress("")

    End Sub
#End Region

End Module
