Option Strict Off
Option Explicit On

Imports C1.C1Preview
Partial Module ReportsCode


	''' <summary>
	''' Builds a C1 RenderTable with one column per location, a row per feed under header rows for
	''' location name, animal count, days and unit label, and a closing row of location totals. It
	''' makes three passes over the locations in Locs: the first fills the header array LocFeedDM,
	''' the second walks every farm feed across every location's cattle groups and scales each
	''' recipe amount by period length and head count, and the third averages recipe costs per
	''' location into LocTotalCost. The table is then filled from those arrays, labelled, centered
	''' and sized to 26 cm wide with 0.5 cm rows. TimeIncr and FeedBasis are matched against
	''' exact strings such as "per Month" and "DM Basis".
	''' </summary>
	Public Function LocationFeedReqsReportTable(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal Locs As System.Collections.ArrayList, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean, ByVal FeedBasis As String) As C1.C1Preview.RenderTable
		Dim tbl As C1.C1Preview.RenderTable
		Dim i, j As Integer
		Dim k As Integer
		Dim forageCost As Single
		Dim concCost As Single
		Dim minvitCost As Single
		Dim AFPeriodWeight As Single
		Dim DMPeriodWeight As Single
		Dim costPerlb As Single
		Dim Costpercattle As Single
		Dim costPerDMlb As Single
		Dim totalCost As Single
		Dim feedPeriodFactor As Integer
		Dim Cost As Single
		Dim feedPrice As Single
		Dim FeedDMAmt As Single
		Dim feedID As String
		Dim feedType As String
		Dim forageUnitPrice As Single
		Dim concUnitPrice As Single
		Dim minvitUnitPrice As Single
		Dim ForageFormat As String
		Dim ConcFormat As String
		Dim MinVitFormat As String
		Dim loc As String
		Dim cattle As String
		Dim FeedName As System.Collections.ArrayList
		Dim FeedDecimalFormat As System.Collections.ArrayList
		Dim FeedDecimalStr As String
		Dim FoundFeed As Boolean
		Dim DMFed, AFFed, DMVal, AFVal As Single
		Dim UnitTotalDMFed, UnittotalAF As Single
		Dim TotalDM, TotalAF As Single
		Dim DMFed_Tons, AFFed_Tons As Single
		Dim FeedIndx As Integer
		Dim FeedDMIntakeAvg As Single
		Dim FeedDMIntakeAvgKG As Single
		Dim FeedAFIntakeAvg As Single
		Dim FeedAFIntakeAvgKG As Single
		Dim FeedUnitCostAvg As Single
		Dim RecipeCost, RecipeDMCostAvg, RecipeAFCostAvg, TotalLocCost As Single
		Dim TotalDMFedStr As String
		Dim LocFeedDM(,) As String
		Dim LocFeedAF(,) As String
		Dim LocTotalCost(,) As String
		Dim LocDMFed(,) As Single
		Dim LocAFFed(,) As Single
		Dim NumFeeds As Integer = CNCPS_Main.Farm.Feeds.Count
		Dim NumLocs As Integer = Locs.Count
		Dim FeedNameList As New System.Collections.ArrayList
		Dim FeedDecimalNameList As New System.Collections.ArrayList
		' Declared with upper bound NumLocs, so each holds NumLocs + 1 entries; index j matches
		' the location's position in Locs and sums amounts over all feeds and groups there.
		Dim TotalLocDMFed(NumLocs) As Single
		Dim TotalLocAFFed(NumLocs) As Single
		Dim LocFeedInfo(,) As String
		Dim FeedInfoList As New System.Collections.ArrayList
		Dim CattleArr As New System.Collections.ArrayList
		Dim FeedDMFedList As New System.Collections.ArrayList
		Dim FeedAFFedList As New System.Collections.ArrayList
		Dim FeedArrIndx As Integer
		Dim LocFeedDMFed As New System.Collections.ArrayList
		Dim LocFeedAFFed As New System.Collections.ArrayList
		Dim FarmFeedTotalCostsDM As New System.Collections.ArrayList
		Dim FeedCostAvg() As Single
		Dim DecimalStrForAll As String
		Dim LocFeedTotalCost As New System.Collections.ArrayList
		Dim LocFeedUnitCostDM As New System.Collections.ArrayList
		Dim LocFeedUnitCostAF As New System.Collections.ArrayList
		Dim FeedCostTotal As Single
		Dim FeedCostDMAvg As Single
		Dim FeedCostAFAvg As Single
		Dim FMTCost As Single
		Dim ForageAmtStr As String
		Dim totalAnimals As Single

		' Explicit reset to zero; freshly created Single arrays already start at zero.
		If Locs.Count > 0 Then
			For k = 0 To Locs.Count - 1
				TotalLocDMFed(k) = 0
				TotalLocAFFed(k) = 0
			Next k
		End If
		' Rows of LocFeedDM become the first table rows: 0 location name, 1 animal count, 2 days
		' in the period, 4 unit label.
		ReDim LocFeedDM(5, NumLocs)
		' LocTotalCost holds, per location, the head-weighted average recipe cost, the average
		' unit cost on the chosen basis, and the total cost over the period.
		ReDim LocTotalCost(2, NumLocs)
		Dim FeedInfoFoundList As New System.Collections.ArrayList
		' Starts at the narrowest format and is widened by each feed's decimal setting; it later
		' formats the kg/lbs totals row.
		DecimalStrForAll = "0"
		For j = 0 To NumLocs - 1
			' Animal count and cycle lengths are gathered fresh for each location.
			totalAnimals = 0
			CattleArr = New System.Collections.ArrayList
			ForageAmtStr = ""
			loc = Locs.Item(j)
			If CNCPS_Main.Farm.Locations(loc).CattleNames.Count > 0 Then
				For k = 0 To CNCPS_Main.Farm.Locations(loc).CattleNames.Count - 1
					cattle = CNCPS_Main.Farm.Locations(loc).CattleNames(k)
					totalAnimals = totalAnimals + CNCPS_Main.Farm.Locations(loc).Cattle(cattle).NumAnimals
					' Cycle lengths are only collected when the period is per Cycle, one entry per
					' cattle group.
					If TimeIncr = "per Cycle" Then
						CattleArr.Add(CNCPS_Main.Farm.Locations(loc).Cattle(cattle).DaysInCycle)
					End If
				Next k
			End If
			If TimeIncr = "per Cycle" Then
				Dim allSame As Boolean = True
				If CattleArr.Count > 0 Then

					If CattleArr.Count > 1 Then
						For k = 1 To CattleArr.Count - 1
							If CattleArr.Item(k) <> CattleArr.Item(k - 1) Then
								allSame = False
								Exit For
							End If
						Next k
					End If
					' When every group shares a cycle length the days cell shows that single
					' number, e.g. groups of 120 and 120 days give "120".
					If allSame Then
						ForageAmtStr = CStr(CattleArr.Item(0))
					Else
						For k = 0 To CattleArr.Count - 1
							ForageAmtStr = ForageAmtStr & CattleArr.Item(k)
							If k < CattleArr.Count - 1 Then ForageAmtStr = ForageAmtStr & "/"
						Next k
					End If
				Else
					' A location with no cattle groups gets an empty days cell.
					ForageAmtStr = ""
				End If
			End If
			LocFeedDM(0, j) = CStr(Locs.Item(j))
			LocFeedDM(1, j) = CStr(totalAnimals)

			' The unit label is built in three parts: weight unit, period and basis, e.g. metric,
			' not per kg, per Month and DM Basis give "MT/Month (DM)".
			If CNCPS_Main.Settings.Metric Then
				If perKG_Basis Then
					LocFeedDM(4, j) = "kg/"
				Else
					LocFeedDM(4, j) = "MT/"
				End If
			Else
				If perKG_Basis Then
					LocFeedDM(4, j) = "lbs/"
				Else
					LocFeedDM(4, j) = "Tons/"
				End If
			End If

			' The days row uses 1, 30 or 365; per Cycle uses the cycle text built above rather
			' than a number.
			Select Case TimeIncr
				Case "per Day"
					LocFeedDM(2, j) = CStr(1)
					LocFeedDM(4, j) = LocFeedDM(4, j) & "Day"
				Case "per Month"
					LocFeedDM(2, j) = CStr(30)
					LocFeedDM(4, j) = LocFeedDM(4, j) & "Month"
				Case "per Year"
					LocFeedDM(2, j) = CStr(365)
					LocFeedDM(4, j) = LocFeedDM(4, j) & "Year"
				Case "per Cycle"
					LocFeedDM(2, j) = ForageAmtStr
					LocFeedDM(4, j) = LocFeedDM(4, j) & "Cycle"
			End Select

			' Any other FeedBasis value leaves the label without a basis suffix.
			Select Case FeedBasis
				Case "DM Basis"
					LocFeedDM(4, j) = LocFeedDM(4, j) & " (DM)"
				Case "As-Fed Basis"
					LocFeedDM(4, j) = LocFeedDM(4, j) & " (As-Fed)"
			End Select
		Next j
		'Create list of feeds fed in all cattle groups in all locations
		For i = 0 To NumFeeds - 1
			' For each farm feed, FeedDMFedList and FeedAFFedList collect one amount per location,
			' the sum over its cattle groups (0 for a location without groups).
			feedID = CNCPS_Main.Farm.FeedIDs(i)
			FeedDMFedList = New System.Collections.ArrayList
			FeedAFFedList = New System.Collections.ArrayList
			If TypeOf CNCPS_Main.Farm.Feeds(feedID) Is CNCPS_Class_Library.clsFeed Then
				feedPrice = CType(CNCPS_Main.Farm.Feeds(feedID), CNCPS_Class_Library.clsFeed).BasePrice
				feedType = CType(CNCPS_Main.Farm.Feeds(feedID), CNCPS_Class_Library.clsFeed).FeedType
				' Test order matters: any feed type containing "Forage" counts as forage even if
				' it also mentions an additive; composites are always treated as MinVit.
				If feedType.Contains("Forage") Then
					feedType = "Forage"
				ElseIf feedType.Contains("Min/Vit") Or feedType.Contains("Additive") Then
					feedType = "MinVit"
				Else
					feedType = "Conc"
				End If
			ElseIf TypeOf CNCPS_Main.Farm.Feeds(feedID) Is CNCPS_Class_Library.clsComposite Then
				feedPrice = CType(CNCPS_Main.Farm.Feeds(feedID), CNCPS_Class_Library.clsComposite).BasePrice
				feedType = "MinVit"
			End If
			' The feed's decimal format comes from the settings for its class.
			Select Case feedType
				Case "Forage"
					FeedDecimalStr = CNCPS_Main.Settings.ForagesDecimalStr
				Case "Conc"
					FeedDecimalStr = CNCPS_Main.Settings.ConcDecimalStr
				Case Else
					FeedDecimalStr = CNCPS_Main.Settings.MinVitDecimalStr
			End Select
			' DecimalStrForAll only ever widens: feeds with "0.0" then "0.00" leave "0.00", and a
			' later "0.0" does not narrow it; any format other than the three listed forces
			' "0.0000".
			Select Case FeedDecimalStr
				Case "0.0"
					If DecimalStrForAll = "0" Then DecimalStrForAll = "0.0"
				Case "0.00"
					If DecimalStrForAll = "0" Or DecimalStrForAll = "0.0" Then DecimalStrForAll = "0.00"
				Case "0.000"
					If DecimalStrForAll <> "0.0000" Then DecimalStrForAll = "0.000"
				Case Else
					DecimalStrForAll = "0.0000"
			End Select
			' FoundFeed stays True until some group at some location is fed a positive DM amount
			' of this feed; only feeds where it turns False are listed in the table.
			FoundFeed = True
			For j = 0 To NumLocs - 1
				loc = CType(Locs.Item(j), String)
				FeedDMFedList.Add(0)
				FeedAFFedList.Add(0)
				If CNCPS_Main.Farm.Locations(loc).CattleNames.Count > 0 Then
					For k = 0 To CNCPS_Main.Farm.Locations(loc).CattleNames.Count - 1
						cattle = CNCPS_Main.Farm.Locations(loc).CattleNames(k)
						UnitTotalDMFed = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).TotalDMFed
						DMFed = 0
						AFFed = 0
						' Groups without a recipe, or whose recipe lacks this feed, add a zero
						' amount to their location's entry.
						If Not CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe Is Nothing Then
							UnittotalAF = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.Get_TotalAsFed(UnitTotalDMFed)
							If Not CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.Feeds(feedID) Is Nothing Then
								DMFed = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.Get_DMamt(feedID, UnitTotalDMFed)
								AFFed = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.Get_AFamt(feedID, UnitTotalDMFed)
							End If
						End If
						If DMFed > 0 Then
							FoundFeed = False
						End If
						' The period factor is the number of days the daily amount is multiplied
						' by; per Cycle uses each group's own DaysInCycle.
						Select Case TimeIncr
							Case "per Day"
								feedPeriodFactor = 1
							Case "per Month"
								feedPeriodFactor = 30
							Case "per Year"
								feedPeriodFactor = 365
							Case "per Cycle"
								feedPeriodFactor = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).DaysInCycle
						End Select
						' Scales the per-animal daily amount to the whole group over the period,
						' e.g. 10 per day × 30 days × 50 animals = 15000, which the tonnage branch
						' divides by 1000 to 15 before DisplayTon.
						DMFed_Tons = (DMFed * feedPeriodFactor * CNCPS_Main.Farm.Locations(loc).Cattle(cattle).NumAnimals)
						AFFed_Tons = (AFFed * feedPeriodFactor * CNCPS_Main.Farm.Locations(loc).Cattle(cattle).NumAnimals)
						If perKG_Basis Then
							DMFed_Tons = DisplayWeight(DMFed_Tons)
							AFFed_Tons = DisplayWeight(AFFed_Tons)
						Else
							DMFed_Tons = DisplayTon(DMFed_Tons / 1000)
							AFFed_Tons = DisplayTon(AFFed_Tons / 1000)
						End If
						FeedDMFedList.Item(j) = FeedDMFedList.Item(j) + DMFed_Tons
						FeedAFFedList.Item(j) = FeedAFFedList.Item(j) + AFFed_Tons
						'Get the total DM and AF fed for each cattle environment
						TotalLocDMFed(j) = TotalLocDMFed(j) + DMFed_Tons
						TotalLocAFFed(j) = TotalLocAFFed(j) + AFFed_Tons
					Next k
				End If
			Next j
			' Name, format and amount lists are appended together, so index n in FeedNameList,
			' FeedDecimalNameList, LocFeedDMFed and LocFeedAFFed always refers to the same feed.
			If Not FoundFeed Then
				FeedNameList.Add(feedID)
				FeedDecimalNameList.Add(FeedDecimalStr)
				FeedInfoFoundList.Add(feedID)
				LocFeedDMFed.Add(FeedDMFedList)
				LocFeedAFFed.Add(FeedAFFedList)
			End If
		Next i
		'Calculate the price for each feed as-fed and on a DM basis
		forageCost = 0
		minvitCost = 0
		concCost = 0
		AFPeriodWeight = 0
		For j = 0 To NumLocs - 1
			loc = CType(Locs.Item(j), String)
			' Cost lists and totals restart for each location.
			FeedCostAvg = New Single() {0, 0, 0}
			LocFeedTotalCost = New System.Collections.ArrayList
			LocFeedUnitCostDM = New System.Collections.ArrayList
			LocFeedUnitCostAF = New System.Collections.ArrayList
			TotalLocCost = 0
			If CNCPS_Main.Farm.Locations(loc).CattleNames.Count > 0 Then
				For k = 0 To CNCPS_Main.Farm.Locations(loc).CattleNames.Count - 1
					cattle = CNCPS_Main.Farm.Locations(loc).CattleNames(k)
					forageCost = 0
					minvitCost = 0
					concCost = 0
					If Not CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe Is Nothing Then
						UnittotalAF = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.Get_TotalAsFed(CNCPS_Main.Farm.Locations(loc).Cattle(cattle).TotalDMFed)
						UnitTotalDMFed = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).TotalDMFed

						' forageCost holds the group's recipe total cost rounded to two decimals
						' by formatting and parsing back; minvitCost and concCost hold that cost
						' divided by the displayed DM and as-fed weights.
						forageCost = CType(Format(CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.TotalCost(UnitTotalDMFed), "0.00"), Single)
						minvitCost = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.TotalCost(UnitTotalDMFed) / DisplayWeight(UnitTotalDMFed)
						concCost = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.TotalCost(UnitTotalDMFed) / DisplayWeight(UnittotalAF)
						' Values are added once per animal so the later average is weighted by
						' head count, e.g. 10 animals at 2.00 and 30 at 4.00 average (20 + 120) /
						' 40 = 3.50.
						For forageIndx As Integer = 0 To CNCPS_Main.Farm.Locations(loc).Cattle(cattle).NumAnimals - 1 'Add cost for each animal
							LocFeedTotalCost.Add(forageCost)
							LocFeedUnitCostDM.Add(minvitCost)
							LocFeedUnitCostAF.Add(concCost)
						Next forageIndx
						Select Case TimeIncr
							Case "per Day"
								feedPeriodFactor = 1
							Case "per Month"
								feedPeriodFactor = 30
							Case "per Year"
								feedPeriodFactor = 365
							Case "per Cycle"
								feedPeriodFactor = CNCPS_Main.Farm.Locations(loc).Cattle(cattle).DaysInCycle
						End Select
						' Location total cost scales each group's daily recipe cost by head count
						' and period days, e.g. 3.00 × 40 animals × 30 days = 3600.
						TotalLocCost = TotalLocCost + (CNCPS_Main.Farm.Locations(loc).Cattle(cattle).Recipe.TotalCost(UnitTotalDMFed) * CNCPS_Main.Farm.Locations(loc).Cattle(cattle).NumAnimals * feedPeriodFactor)
					End If
				Next k
				TotalDM = 0
				TotalAF = 0
				AFPeriodWeight = 0
				For forageIndx As Integer = 0 To LocFeedTotalCost.Count - 1
					TotalDM = TotalDM + LocFeedTotalCost.Item(forageIndx)
					TotalAF = TotalAF + LocFeedUnitCostDM.Item(forageIndx)
					AFPeriodWeight = AFPeriodWeight + LocFeedUnitCostAF.Item(forageIndx)
				Next forageIndx
				' Column 0 of the averages does not depend on basis; column 1 is picked by
				' FeedBasis and stays empty when no case matches.
				LocTotalCost(0, j) = Format(TotalDM / LocFeedTotalCost.Count, "0.00")
				Select Case FeedBasis
					Case "DM Basis"
						LocTotalCost(1, j) = Format(TotalAF / LocFeedUnitCostDM.Count, "0.00")
					Case "As-Fed Basis"
						LocTotalCost(1, j) = Format(AFPeriodWeight / LocFeedUnitCostAF.Count, "0.00")
				End Select
				LocTotalCost(2, j) = Format(TotalLocCost, "0.00")
			End If
		Next j
		' Cells are addressed as Cells(row, column); column 0 holds row labels and column n + 1
		' holds location n.
		tbl = New C1.C1Preview.RenderTable
		tbl.Style.Font = New System.Drawing.Font(CNCPS_Main.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular)
		j = 0 'Column
		i = 0 'Header Row
		' Copies the five header rows of LocFeedDM into rows 0 to 4, one location per column
		' starting at column 1.
		For k = 0 To 4
			i = 0 'Header Or Values Row
			For n As Integer = 0 To NumLocs - 1
				i = i + 1
				tbl.Cells(j, i).Text = LocFeedDM(k, n)
			Next n
			j = j + 1
		Next k
		' Feed rows start at row 5, directly below the header rows.
		j = 4
		'Print the FEEDS Information
		For n As Integer = 0 To FeedNameList.Count - 1
			j = j + 1
			tbl.Cells(j, 0).Text = CType(FeedNameList(n), String)
		Next n
		j = 4
		For n As Integer = 0 To FeedNameList.Count - 1
			j = j + 1
			i = 0
			For k = 0 To NumLocs - 1
				i = i + 1
				' Each feed's amount is formatted with that feed's own decimal setting; a
				' FeedBasis other than the two listed leaves these cells blank.
				If FeedBasis = "DM Basis" Then
					tbl.Cells(j, i).Text = Format(CType(LocFeedDMFed.Item(n), System.Collections.ArrayList).Item(k), CType(FeedDecimalNameList.Item(n), String))
				ElseIf FeedBasis = "As-Fed Basis" Then
					tbl.Cells(j, i).Text = Format(CType(LocFeedAFFed.Item(n), System.Collections.ArrayList).Item(k), CType(FeedDecimalNameList.Item(n), String))
				End If
			Next k
		Next n
		' Leaves one blank row between the last feed and the totals row.
		j = j + 2
		i = 0

		DMVal = 0
		AFVal = 0
		Dim costAFStr As String = ""
		Dim costDMStr As String = ""
		Dim costTotAFStr As String = ""

		' The totals label repeats the unit and period wording of the header label, prefixed with
		' "Total".
		If perKG_Basis Then
			If CNCPS_Main.Settings.Metric Then
				costPerlb = 1000
				costAFStr = "Total kg/"
				costDMStr = "Total kg/"
			Else
				costPerlb = 2204.62
				costAFStr = "Total lbs/"
				costDMStr = "Total lbs/"
			End If
		Else
			If CNCPS_Main.Settings.Metric Then
				costPerlb = 1000
				costAFStr = "Total MT/"
				costDMStr = "Total MT/"
			Else
				costPerlb = 2204.62
				costAFStr = "Total Tons/"
				costDMStr = "Total Tons/"
			End If
		End If
		Select Case TimeIncr
			Case "per Day"
				costDMStr = costDMStr & "Day "
				costAFStr = costAFStr & "Day "
			Case "per Month"
				costDMStr = costDMStr & "Month "
				costAFStr = costAFStr & "Month "
			Case "per Year"
				costDMStr = costDMStr & "Year "
				costAFStr = costAFStr & "Year "
			Case "per Cycle"
				costDMStr = costDMStr & "Cycle "
				costAFStr = costAFStr & "Cycle "
		End Select

		If FeedBasis = "DM Basis" Then
			costDMStr = costDMStr & "(DM Fed)"
		ElseIf FeedBasis = "As-Fed Basis" Then
			costDMStr = costDMStr & "(As-Fed)"
		End If
		tbl.Cells(j, 0).Text = costDMStr
		' Per kg/lbs totals use the widest feed format found across all farm feeds; tonnage totals
		' always use one decimal.
		For k = 0 To NumLocs - 1
			If FeedBasis = "DM Basis" Then
				If perKG_Basis Then
					tbl.Cells(j, k + 1).Text = Format(TotalLocDMFed(k), DecimalStrForAll)
				Else
					tbl.Cells(j, k + 1).Text = Format(TotalLocDMFed(k), "0.0")
				End If
			ElseIf FeedBasis = "As-Fed Basis" Then
				If perKG_Basis Then
					tbl.Cells(j, k + 1).Text = Format(TotalLocAFFed(k), DecimalStrForAll)
				Else
					tbl.Cells(j, k + 1).Text = Format(TotalLocAFFed(k), "0.0")
				End If
			End If
		Next k

		' Labels for the first three header rows go into column 0, which the header loop leaves
		' untouched.
		tbl.Cells(0, 0).Text = "Location"
		tbl.Cells(1, 0).Text = "# Animals"
		tbl.Cells(2, 0).Text = "# Days"
		' Alignment covers every column present once all cells are filled.
		For j = 0 To tbl.Cols.Count - 1
			tbl.Cols(j).Style.TextAlignHorz = AlignHorzEnum.Center
			tbl.Cols(j).Style.TextAlignVert = AlignVertEnum.Center
		Next j
		Dim rowHt As Single = 0
		' Location columns share 18 cm; with column 0 at 8 cm this fills the 26 cm
		' table, e.g. 3 locations give 6 cm each.
		Dim colWid As Single = 18 / (tbl.Cols.Count - 1)

		' Every row is 0.5 cm, and the table height is the sum of those heights.
		For j = 0 To tbl.Rows.Count - 1
			tbl.Rows(j).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
			rowHt = rowHt + 0.5
		Next j
		tbl.Width = New C1.C1Preview.Unit(26, C1.C1Preview.UnitTypeEnum.Cm)
		tbl.Height = New C1.C1Preview.Unit(rowHt, C1.C1Preview.UnitTypeEnum.Cm)
		tbl.Cols(0).Width = New C1.C1Preview.Unit(8, C1.C1Preview.UnitTypeEnum.Cm)
		For j = 1 To tbl.Cols.Count - 1
			tbl.Cols(j).Width = New C1.C1Preview.Unit(colWid, C1.C1Preview.UnitTypeEnum.Cm)
		Next j
		tbl.Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
		Return tbl
	End Function

End Module
