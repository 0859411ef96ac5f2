' Combines a recipe, whose feeds each hold a percent of dry matter, with a total dry matter
' amount, and derives each feed's dry matter, as-fed amount and cost from the two. Each per-feed
' figure chains into the next: perDM share, then as-fed through the feed's DM percent or a
' composite's GetAF, then cost through BasePrice per 1000. Totals loop over the feeds by index
' through those per-feed properties. Composite feeds are walked recursively to find purchased
' cost, to flatten them into single feeds, and to find one feed's dry matter across the whole
' ration.
Option Strict Off
Option Explicit On

Public Class clsRation
	Private _Recipe As clsRecipe
	Private _TotalDMFed As Single
	
	Public Property Recipe() As clsRecipe
		Get
			Recipe = _Recipe
		End Get
		Set(ByVal value As clsRecipe)
			' The field is given a new clsRecipe built from the value, so it never holds the
			' caller's own instance.
			_Recipe = New clsRecipe(value, "")
		End Set
	End Property
	
	Public Property TotalDMFed() As Single
		Get
			TotalDMFed = _TotalDMFed
		End Get
		Set(ByVal value As Single)
			_TotalDMFed = value
		End Set
	End Property
	
	Public ReadOnly Property Feeds() As ArrayList
		Get
			Feeds = Recipe.Feeds
		End Get
	End Property
	
	Public ReadOnly Property Feeds(ByVal x As Integer) As Object
		Get
			' An empty recipe yields Nothing without indexing into the recipe.
			If Recipe.Feeds.Count > 0 Then
				Feeds = Recipe(x)
			Else
				Feeds = Nothing
			End If
		End Get
	End Property
	
	Public ReadOnly Property Feeds(ByVal FeedID As String) As Object
		Get
			If Recipe.Feeds.Count > 0 Then
				Feeds = Recipe(FeedID)
			Else
				Feeds = Nothing
			End If
		End Get
	End Property
	
	Public ReadOnly Property NumFeeds() As Integer
		Get
			If Not Feeds Is Nothing Then
				NumFeeds = Feeds.Count
			Else
				NumFeeds = 0
			End If
		End Get
	End Property
	
	Public ReadOnly Property ContainsFeedID(ByVal FeedID As String) As Boolean
		Get
			' True whenever the ID lookup returns an object, and so false for an empty recipe.
			If Not Feeds(FeedID) Is Nothing Then
				ContainsFeedID = True
			Else
				ContainsFeedID = False
			End If
		End Get
	End Property
	
	Public ReadOnly Property DMFed(ByVal x As Integer) As Single
		Get
			' The recipe share is a percent, so perDM 25 with TotalDMFed 20 gives 25 / 100 * 20 =
			' 5.
			DMFed = Recipe.perDM(x) / 100 * Me.TotalDMFed
		End Get
	End Property
	
	Public ReadOnly Property DMFed(ByVal FeedID As String) As Single
		Get
			DMFed = Recipe.perDM(FeedID) / 100 * Me.TotalDMFed
		End Get
	End Property
	
	Public ReadOnly Property AsFed(ByVal x As Integer) As Single
		Get
			If TypeOf Me.Feeds(x) Is clsFeed Then
				' DMFed 5 for a feed at DM 50 gives 5 / 0.5 = 10 as-fed; an entry of neither type
				' leaves the result at 0.
				AsFed = Me.DMFed(x) / (CType(Me.Feeds(x), clsFeed).DM / 100)
			ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
				AsFed = CType(Me.Feeds(x), clsComposite).GetAF(Me.DMFed(x))
			End If
		End Get
	End Property
	
	Public ReadOnly Property AsFed(ByVal FeedID As String) As Single
		Get
			If TypeOf Me.Feeds(FeedID) Is clsFeed Then
				AsFed = Me.DMFed(FeedID) / (CType(Me.Feeds(FeedID), clsFeed).DM / 100)
			ElseIf TypeOf Me.Feeds(FeedID) Is clsComposite Then
				AsFed = CType(Me.Feeds(FeedID), clsComposite).GetAF(Me.DMFed(FeedID))
			End If
		End Get
	End Property
	
	Public ReadOnly Property TotalAsFed() As Single
		Get
			Dim i As Integer
			TotalAsFed = 0
			If Me.Feeds.Count > 0 Then
				For i = 0 To Feeds.Count - 1
					TotalAsFed = TotalAsFed + AsFed(i)
				Next 
			End If
		End Get
	End Property
	
	Public ReadOnly Property Cost(ByVal x As Integer) As Single
		Get
			If TypeOf Me.Feeds(x) Is clsFeed Then
				' BasePrice is applied per 1000 as-fed units, so an as-fed of 10 at price 200
				' costs 10 * 200 / 1000 = 2.
				Cost = Me.AsFed(x) * CType(Me.Feeds(x), clsFeed).BasePrice / 1000
			ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
				Cost = Me.AsFed(x) * CType(Me.Feeds(x), clsComposite).BasePrice / 1000
			End If
		End Get
	End Property
	
	Public ReadOnly Property Cost(ByVal FeedID As String) As Single
		Get
			If TypeOf Me.Feeds(FeedID) Is clsFeed Then
				Cost = Me.AsFed(FeedID) * CType(Me.Feeds(FeedID), clsFeed).BasePrice / 1000
			ElseIf TypeOf Me.Feeds(FeedID) Is clsComposite Then
				Cost = Me.AsFed(FeedID) * CType(Me.Feeds(FeedID), clsComposite).BasePrice / 1000
			End If
		End Get
	End Property
	
	Public ReadOnly Property TotalCost() As Single
		Get
			Dim i As Integer
			TotalCost = 0
			' Unlike TotalAsFed there is no empty check, but the loop runs zero times when there
			' are no feeds and the total stays 0.
			For i = 0 To Me.Feeds.Count - 1
				TotalCost = TotalCost + Me.Cost(i)
			Next 
		End Get
	End Property
	
	Public ReadOnly Property TotalCostPerTon() As Single
		Get
			' Scales to cost per 1000 as-fed units: total cost 2 over as-fed 10 gives 200. A
			' TotalAsFed of 0 makes the Single division produce Infinity or NaN.
			TotalCostPerTon = Me.TotalCost * (1 / Me.TotalAsFed) * 1000
		End Get
	End Property
	
	Public ReadOnly Property TotalPurchasedCost() As Single
		Get
			Dim i As Integer
			TotalPurchasedCost = 0
			For i = 0 To Feeds.Count - 1
				' Single feeds count only when Purchased; every other entry is cast as a composite
				' and its purchased parts are summed.
				If TypeOf Feeds(i) Is clsFeed Then
					If CType(Me.Feeds(i), clsFeed).Purchased = True Then _
						TotalPurchasedCost = TotalPurchasedCost + Cost(i)
				Else
					TotalPurchasedCost = TotalPurchasedCost + GetCompositePurchasedCost(CType(Feeds(i), clsComposite), AsFed(i))
				End If
			Next 
		End Get
	End Property
	
	Public ReadOnly Property SingletonFeeds() As ArrayList
		Get
			SingletonFeeds = GetSingletonFeeds
		End Get
	End Property
	
	Public ReadOnly Property SingletonDMFed(ByVal FeedID As String) As Single
		Get
			SingletonDMFed = GetSingletonDMFed(FeedID)
		End Get
	End Property
	
	Public ReadOnly Property Total_DM_per() As Single
		Get
			' Dry matter as a percent of as-fed weight: 20 DM over 40 as-fed gives 50.
			Total_DM_per = (Me.TotalDMFed / Me.TotalAsFed) * 100
		End Get
	End Property
	
	Public Sub New(ByVal Recipe As clsRecipe, ByVal TotalDMFed As Single)
		Me.Recipe = Recipe
		Me.TotalDMFed = TotalDMFed
	End Sub
	
	Public Sub New(ByVal ExistingRation As clsRation)
		With ExistingRation
			' The setter wraps this new recipe in a further clsRecipe.
			Me.Recipe = New CNCPS_Class_Library.clsRecipe(.Recipe, "")
			Me.TotalDMFed = .TotalDMFed
		End With
	End Sub
	
	Public Sub New(ByVal RecipeName As String, ByVal Feeds As ArrayList, ByVal DMamts As ArrayList)
		Dim TotDMFed As Single
		
		Dim i As Integer
		TotDMFed = 0
		' The ration total is the sum of the amounts, so amounts 3 and 7 give a TotalDMFed of 10.
		If DMamts.Count > 0 Then
			For i = 0 To DMamts.Count - 1
				TotDMFed = TotDMFed + CSng(DMamts(i))
			Next 
		End If
		Me.Recipe = New CNCPS_Class_Library.clsRecipe(RecipeName, Feeds, DMamts, "")
		Me.TotalDMFed = TotDMFed
	End Sub
	
	''' <summary>
	''' Splits the composite's as-fed amount by each component's AFper. With an as-fed of 10, a
	''' purchased component at AFper 40 and price 250 adds 10 * 0.4 * 0.25 = 1. Nested composites
	''' get their share of the as-fed amount and recurse.
	''' </summary>
	Public Function GetCompositePurchasedCost(ByVal Comp As clsComposite, ByVal CompAsFedAmt As Single) As Single
		Dim i As Integer
		GetCompositePurchasedCost = 0
		If Comp.Feeds.Count > 0 Then
			For i = 0 To Comp.Feeds.Count - 1
				If TypeOf Comp(i) Is clsFeed Then
					If (CType(Comp(i), clsFeed)).Purchased = True Then _
						GetCompositePurchasedCost = GetCompositePurchasedCost + CompAsFedAmt * (Comp.AFper(i) / 100) * (CType(Comp(i), clsFeed).BasePrice / 1000)
				Else
					GetCompositePurchasedCost = GetCompositePurchasedCost + GetCompositePurchasedCost(CType(Comp(i), clsComposite), CompAsFedAmt * (Comp.AFper(i) / 100))
				End If
			Next 
		End If
	End Function
	
	Public Function GetSingletonFeeds() As ArrayList
		Dim i As Integer
		Dim Fd As clsFeed
		Dim Fds As ArrayList
		
		' Feeds are kept unique by ID, and the first occurrence wins. Direct feeds are added as
		' the recipe's own objects, so setting CHO_B3_ID here changes them in the recipe too.
		GetSingletonFeeds = New ArrayList
		For i = 0 To Feeds.Count - 1
			If TypeOf Me.Feeds(i) Is clsFeed Then
				If Not FeedInList(CType(Me.Feeds(i), clsFeed), GetSingletonFeeds) Then
					Fd = CType(Me.Feeds(i), clsFeed)
					With Fd
						If Not .FeedType.Contains("Commercial") Then .CHO_B3_ID = 5
					End With
					GetSingletonFeeds.Add(Fd)
				End If
			ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
				Fds = New ArrayList
				Me.PullSingletonsOutOfComposite(Fds, CType(Me.Feeds(i), clsComposite))
				If Fds.Count > 0 Then
					For j As Integer = 0 To Fds.Count - 1
						If Not FeedInList(CType(Fds(j), clsFeed), GetSingletonFeeds) Then GetSingletonFeeds.Add(Fds(j))
					Next j
				End If
			End If
		Next 
	End Function
	
	''' <summary>
	''' Linear scan that matches on ID only.
	''' </summary>
	Public Function FeedInList(ByVal Fd As clsFeed, ByVal SF As ArrayList) As Boolean
		FeedInList = False
		If SF.Count > 0 Then
			For i As Integer = 0 To SF.Count - 1
				If Fd.ID = CType(SF(i), clsFeed).ID Then
					FeedInList = True
					Exit For
				End If
			Next i
		End If
	End Function
	
	''' <summary>
	''' Depth-first walk that only appends to Fds. Non-commercial feeds are copied before CHO_B3_ID
	''' is set to 5, so the composite's own feeds stay unchanged.
	''' </summary>
	Private Sub PullSingletonsOutOfComposite(ByRef Fds As ArrayList, ByVal Comp As clsComposite)
		Dim Feeds As New ArrayList
		Dim Sing As clsFeed
		
		Feeds = Comp.GetFeeds
		If Feeds.Count > 0 Then
			For i As Integer = 0 To Feeds.Count - 1
				If TypeOf Feeds(i) Is clsFeed Then
					If Not CType(Feeds(i), clsFeed).FeedType.Contains("Commercial") Then
						Sing = New clsFeed(CType(Feeds(i), clsFeed))
						Sing.CHO_B3_ID = 5
						Fds.Add(Sing)
					Else
						Fds.Add(Feeds(i))
					End If
				ElseIf TypeOf Feeds(i) Is clsComposite Then
					PullSingletonsOutOfComposite(Fds, CType(Feeds(i), clsComposite))
				End If
			Next i
		End If
	End Sub
	
	''' <summary>
	''' Sums the feed's direct dry matter with its share inside every composite in the recipe.
	''' </summary>
	Public Function GetSingletonDMFed(ByVal FeedID As String) As Single
		Dim Comp As clsComposite
		Dim Str_Renamed As String
		Dim TotComp As Single
		Dim perInComposite As Single
		Dim Fds As ArrayList
		Dim Sings As ArrayList
		
		GetSingletonDMFed = 0
		If Not Me.Recipe(FeedID) Is Nothing Then GetSingletonDMFed = GetSingletonDMFed + Me.DMFed(FeedID)
		If Me.Feeds.Count > 0 Then
			For i As Integer = 0 To Feeds.Count - 1
				If TypeOf Me.Feeds(i) Is clsComposite Then
					Str_Renamed = CType(Me.Feeds(i), clsComposite).ID
					TotComp = Me.DMFed(Str_Renamed)
					Comp = CType(Me.Feeds(i), clsComposite)
					Fds = New ArrayList
					Sings = New ArrayList
					' Sings is read in parallel with Fds, so Sings(j) is taken as the percent of
					' the composite's dry matter belonging to Fds(j).
					Comp.DecomposeToSingletons(Me.Recipe.perDM(i), Fds, Sings)
					If Fds.Count > 0 Then
						For j As Integer = 0 To Fds.Count - 1
							If (TypeOf Fds(j) Is clsFeed) Then
								If CType(Fds(j), clsFeed).ID = FeedID Then
									' A share of 25 in a composite fed at 8 DM adds 0.25 * 8 = 2.
									perInComposite = Sings(j) / 100
									GetSingletonDMFed = GetSingletonDMFed + perInComposite * TotComp
								End If
							End If
						Next j
					End If
				End If
			Next 
		End If
	End Function
End Class
