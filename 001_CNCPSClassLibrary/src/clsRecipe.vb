''' <summary>
''' Keeps a ration recipe as two parallel lists: feeds, which are clsFeed or clsComposite objects,
''' and each feed's share of total dry matter in percent. It derives dry-matter, as-fed and cost
''' figures from them for a given total intake. Both lists are indexed alike, so every method that
''' adds, removes, moves or swaps a feed changes the matching percentage at the same index. Feeds
''' are found by looping through the list and comparing the ID string each object exposes.
''' Compute_perDMs sets the percentages by normalising kilogram amounts and passing them to
''' Set_perDMs, while AddFeed and AddFeeds_w_perDMs store the numbers they are given unchanged. The
''' amount and cost methods turn a percentage into kilograms of dry matter, divide by the feed's DM
''' fraction to get the as-fed amount, and price that amount with BasePrice divided by 1000.
''' </summary>
Public Class clsRecipe
#Region "Declarations of required Variables"
    Private _Name As String 'required
    ''' <summary>
    ''' Entries are clsFeed or clsComposite objects, and position i pairs with _perDM(i).
    ''' </summary>
    Private _Feeds As ArrayList
    ''' <summary>
    ''' Holds the percent of total dry matter for each feed, in the same order and with the same
    ''' length as _Feeds. Compute_perDMs and RemoveFeed leave it summing to 100 when the total is
    ''' above zero, but AddFeed and AddFeeds_w_perDMs append values without rescaling.
    ''' </summary>
    Private _perDM As ArrayList
    Private _Formulator As String
    ''' <summary>
    ''' Stored as Date but exposed through String properties, so values pass through implicit
    ''' String/Date conversion. The constructors store only the short date string, so no time of day
    ''' is kept.
    ''' </summary>
    Private _DateFormulated As Date
    Private _DateLastEdited As Date
    Private _Comments As String
#End Region 'Declarations

#Region "Properties"
    Public Property Name() As String
        Get
            Return (_Name)
        End Get
        Set(ByVal NewName As String)
            _Name = NewName
        End Set
    End Property 'Name

#Region "Feed/DM"

    Public Property Feeds() As ArrayList
        Get
            ' Returns the live list, not a copy, so callers such as ChangeFeedIndex and
            ' ReplaceFeed change the recipe directly through it.
            Return (_Feeds)
        End Get
        Set(ByVal NewFeedsList As ArrayList)
            ' Builds a fresh list and copies the items in, so later changes to the caller's
            ' ArrayList don't reach the recipe. _perDM is left as it was, so the caller has to
            ' supply matching percentages afterwards.
            _Feeds = New ArrayList
            If (NewFeedsList.Count > 0) Then
                For i As Integer = 0 To NewFeedsList.Count - 1
                    _Feeds.Add(NewFeedsList.Item(i))
                Next
            End If
        End Set
    End Property 'Feeds

    Property Feeds(ByVal x As Integer) As Object
        Get
            ' An index outside 0 to Count-1 raises the ArrayList's ArgumentOutOfRangeException.
            Return (_Feeds.Item(x))
        End Get
        Set(ByVal value As Object)
            _Feeds.Item(x) = value
        End Set
    End Property

    ''' <summary>
    ''' The same as Feeds(x) and Feeds(Fd_ID), so that a recipe can be indexed directly.
    ''' </summary>
    Default ReadOnly Property Item(ByVal x As Integer) As Object
        Get
            Return Feeds(x)
        End Get
    End Property

    Default ReadOnly Property Item(ByVal Fd_ID As String) As Object
        Get
            Return Feeds(Fd_ID)
        End Get
    End Property

    ReadOnly Property Feeds(ByVal Fd_ID As String) As Object
        Get
            ' Linear search by ID across both feed types. The first match wins, and entries of any
            ' other type are skipped.
            If _Feeds.Count > 0 Then
                For i As Integer = 0 To _Feeds.Count - 1
                    If TypeOf _Feeds.Item(i) Is clsFeed Then
                        If CType(_Feeds.Item(i), clsFeed).ID = Fd_ID Then
                            Return (_Feeds.Item(i))
                        Else
                            'nada
                        End If
                    ElseIf TypeOf _Feeds.Item(i) Is clsComposite Then
                        If CType(_Feeds.Item(i), clsComposite).ID = Fd_ID Then
                            Return (_Feeds.Item(i))
                        Else
                            'nada
                        End If
                    End If
                Next
            End If
            ' Nothing tells the caller that no feed has this ID; Get_AFamt(String) goes through
            ' this lookup.
            Return Nothing
        End Get
    End Property

    Public Property perDM() As ArrayList
        Get
            Return (_perDM)
        End Get
        Set(ByVal NewFdPerDM As ArrayList)
            ' Same copy-into-new-list pattern as the Feeds setter. Adding through Me.perDM works
            ' because the getter returns the new _perDM just assigned.
            _perDM = New ArrayList
            If (NewFdPerDM.Count > 0) Then
                For i As Integer = 0 To NewFdPerDM.Count - 1
                    Me.perDM.Add(NewFdPerDM.Item(i))
                Next
            End If
        End Set
    End Property 'perDM

    Property perDM(ByVal x As Integer) As Single
        Get
            ' The stored element is converted to Single on return.
            Return (_perDM.Item(x))
        End Get
        Set(ByVal value As Single)
            _perDM.Item(x) = value
        End Set
    End Property

    ReadOnly Property perDM(ByVal FdID As String) As Single
        Get
            ' Walks positions through FeedID, so composites and plain feeds match alike. Because
            ' the result type is Single, the final Return Nothing yields 0 for an unknown ID,
            ' which Get_DMamt(String) then turns into 0 kg.
            If Feeds.Count > 0 Then
                For i As Integer = 0 To Feeds.Count - 1
                    If Me.FeedID(i) = FdID Then
                        Return _perDM.Item(i)
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

#End Region 'Feed/DM

    Public Property Formulator() As String
        Get
            Return (_Formulator)
        End Get
        Set(ByVal NewFormulator As String)
            _Formulator = NewFormulator
        End Set
    End Property 'Formulator

    Public Property DateFormulated() As String
        Get
            Return (_DateFormulated)
        End Get
        Set(ByVal NewDate As String)
            _DateFormulated = NewDate
        End Set
    End Property 'DateFormulated

    Public Property DateLastEdited() As String
        Get
            Return (_DateLastEdited)
        End Get
        Set(ByVal NewDate As String)
            _DateLastEdited = NewDate
        End Set
    End Property 'DateLastEdited

    Public Property Comments() As String
        Get
            Return (_Comments)
        End Get
        Set(ByVal NewComments As String)
            _Comments = NewComments
        End Set
    End Property 'Comments
#End Region 'Properties

#Region "Pseudo-Properties - Read Only"
    ReadOnly Property FeedID(ByVal x As Integer) As String
        Get
            ' Falls back to message strings instead of throwing. Callers compare the result with a
            ' feed ID, so a bad index or a missing list simply gives no match.
            If Not IsNothing(Me.Feeds) Then
                If x <= Me.Feeds.Count - 1 Then
                    If TypeOf Me.Feeds(x) Is clsFeed Then
                        Return (CType(Me.Feeds(x), clsFeed).ID())
                    ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
                        Return (CType(Me.Feeds(x), clsComposite).ID())
                    End If
                Else
                    Return ("Index Out Of Bounds")
                End If
            End If
            Return ("'Feeds' arraylist doesn't exist")
        End Get
    End Property

    ReadOnly Property NumFeeds() As Integer
        Get
            ' -1 separates a missing list from an empty one, which gives 0.
            If Not IsNothing(_Feeds) Then
                Return (Me._Feeds.Count)
            End If
            Return (-1)
        End Get
    End Property

    ReadOnly Property FeedPresent(ByVal Fd_ID As String) As Boolean
        Get
            ' Checks for a missing list before counting, unlike ContainsFeed, which reads
            ' Feeds.Count directly.
            If _Feeds IsNot Nothing Then
                If _Feeds.Count > 0 Then
                    For i As Integer = 0 To _Feeds.Count - 1
                        If Me.FeedID(i) = Fd_ID Then
                            Return True
                        Else
                            'nada
                        End If
                    Next
                    Return False
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
    End Property

    ReadOnly Property IsComposite(ByVal x As Integer) As Boolean
        Get
            ' Any entry that is not a clsFeed counts as a composite.
            If Me.Feeds.Count > 0 Then
                If TypeOf Me.Feeds(x) Is clsFeed Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Get
    End Property

    ReadOnly Property IsComposite(ByVal Fd_ID As String) As Boolean
        Get
            ' Same rule as the index form, applied at the first position whose ID matches.
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If Me.FeedID(i) = Fd_ID Then
                        If TypeOf Me.Feeds(i) Is clsFeed Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                Next
            End If
        End Get
    End Property

    ReadOnly Property GetFeedIndex(ByVal FdID As String) As Integer
        Get
            ' Returns the first matching position, or -1 when the ID is absent or the list is
            ' empty. MoveFeedUp, MoveFeedDown and Cost test for -1 before using the result.
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If Me.FeedID(i) = FdID Then
                        Return i
                    End If
                Next
                Return (-1)
            Else
                Return (-1)
            End If
        End Get
    End Property

    Public Function GetSource(ByVal x As Integer) As String
        ' Splits the feed ID on hyphens and takes the second piece, so "a-b-c" gives "b". An ID
        ' with fewer than two pieces raises IndexOutOfRangeException.
        Dim tmpStrArray() As String = (Me.FeedID(x)).Split("-"c)
        Return (tmpStrArray(1))
    End Function
    Public Function GetSourceID(ByVal x As Integer) As String
        ' Third hyphen-separated piece: "c" for "a-b-c".
        Dim tmpStrArray() As String = (Me.FeedID(x)).Split("-"c)
        Return (tmpStrArray(2))
    End Function
    Public Function GetFeedName(ByVal x As Integer) As String
        ' First hyphen-separated piece: "a" for "a-b-c".
        Dim tmpStrArray() As String = (Me.FeedID(x)).Split("-"c)
        Return (tmpStrArray(0))
    End Function

    Public Function ContainsFeed(ByVal Fd_ID As String) As Boolean
        ' Same search as the Feeds(String) lookup, returning a flag instead of the object.
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Feeds.Item(i) Is clsFeed Then
                    If CType(Feeds.Item(i), clsFeed).ID = Fd_ID Then
                        Return (True)
                    Else
                        'nada
                    End If
                ElseIf TypeOf Feeds.Item(i) Is clsComposite Then
                    If CType(Feeds.Item(i), clsComposite).ID = Fd_ID Then
                        Return (True)
                    Else
                        'nada
                    End If
                End If
            Next
        End If
        Return (False)
    End Function
#End Region 'Pseudo-Properites - Read Only

#Region "Constructors"
    ''' <summary>
    ''' A new recipe starts with empty feed and percentage lists, so index-based methods see a Count
    ''' of 0 on both.
    ''' </summary>
    Public Sub New(ByVal recipeName As String, Optional ByVal Formulator As String = "")
        Me._Name = recipeName
        Me._Feeds = New ArrayList
        Me._perDM = New ArrayList
        Me._Formulator = Formulator
        Me._DateFormulated = Now.ToShortDateString
        Me._DateLastEdited = Now.ToShortDateString
        Me._Comments = ""
    End Sub
    ''' <summary>
    ''' Feeds are copied into a new list, then DMamts, read as kilograms of dry matter per feed in
    ''' the same order, are turned into percentages. If the DMamts count differs from the feed
    ''' count, Set_perDMs keeps the empty percentage list.
    ''' </summary>
    Public Sub New(ByVal recipeName As String, ByVal Feeds As ArrayList, ByVal DMamts As ArrayList, Optional ByVal Formulator As String = "")
        Me._Name = recipeName
        Me._Feeds = New ArrayList
        Me._perDM = New ArrayList
        If Feeds.Count > 0 Then
            For z As Integer = 0 To Feeds.Count - 1
                Me._Feeds.Add(Feeds.Item(z))
            Next
        End If
        Compute_perDMs(DMamts)
        Me._Formulator = Formulator
        Me._DateFormulated = Now.ToShortDateString
        Me._DateLastEdited = Now.ToShortDateString
        Me._Comments = ""
    End Sub

    Public Sub New(ByVal existingRecipe As clsRecipe, Optional ByVal newName As String = "")
        ' Passing the source's own name gives "Copy of <name>", and leaving the name empty keeps
        ' the source name. The equality test runs first, so an unnamed source with no new name
        ' becomes "Copy of ".
        If newName = existingRecipe.Name Then
            newName = "Copy of " & existingRecipe.Name
        ElseIf newName = "" Then
            newName = existingRecipe.Name
        End If
        Me._Feeds = New ArrayList
        Me._perDM = New ArrayList
        With existingRecipe
            Me._Name = newName
            ' Copies both lists pairwise, adding the elements the source holds rather than
            ' building new ones through the clsFeed or clsComposite copy constructors.
            If .Feeds.Count > 0 Then
                For i As Integer = 0 To .Feeds.Count - 1
                    Me._Feeds.Add(.Feeds(i))
                    Me._perDM.Add(.perDM(i))
                Next
            End If
            Me._Formulator = .Formulator
            Me._DateFormulated = .DateFormulated
            Me._DateLastEdited = .DateLastEdited
            Me._Comments = .Comments
        End With
    End Sub

#End Region 'Constructors

#Region "Methods"
#Region "Add,Remove,Replace Feeds"
    ''' <summary>
    ''' Appends the feed and its percentage together to keep the lists aligned. The percentage is
    ''' stored as given, the others are not rescaled, and no check is made for an ID already
    ''' present.
    ''' </summary>
    Public Sub AddFeed(ByVal newFd As Object, Optional ByVal perDM As Single = 0)
        Me._Feeds.Add(newFd)
        Me._perDM.Add(perDM)
    End Sub

    Public Sub AddFeeds_w_perDMs(ByVal Fds As ArrayList, ByVal perDMs As ArrayList, Optional ByVal Index As Integer = -1)
        Dim curFdIndex As Integer = -1
        If Fds.Count > 0 Then
            ' Fds and perDMs are read in step, so perDMs needs at least as many items as Fds. A
            ' feed whose ID is already present adds its percentage to the existing entry instead
            ' of being listed twice. Other feeds are appended when Index is negative.
            If Index < 0 Then
                For z As Integer = 0 To Fds.Count - 1
                    If TypeOf Fds.Item(z) Is clsFeed Then
                        If ContainsFeed(CType(Fds.Item(z), clsFeed).ID) Then
                            curFdIndex = GetFeedIndex(CType(Fds.Item(z), clsFeed).ID)
                            Me._perDM.Item(curFdIndex) += perDMs(z)
                        Else
                            Me._Feeds.Add(Fds.Item(z))
                            Me._perDM.Add(perDMs(z))
                        End If
                    ElseIf TypeOf Fds.Item(z) Is clsComposite Then
                        If ContainsFeed(CType(Fds.Item(z), clsComposite).ID) Then
                            curFdIndex = GetFeedIndex(CType(Fds.Item(z), clsComposite).ID)
                            Me._perDM.Item(curFdIndex) += perDMs(z)
                        Else
                            Me._Feeds.Add(Fds.Item(z))
                            Me._perDM.Add(perDMs(z))
                        End If
                    End If
                Next
            Else
                ' With Index given, new item z goes to position Index + z, clamped to the current
                ' count so it never passes the end. Merged duplicates still advance z. Example: on
                ' a 3-feed recipe, Index 1 with items A (new), B (already present) and C (new)
                ' puts A at 1, then C at min(3, 4) = 3.
                For z As Integer = 0 To Fds.Count - 1
                    If TypeOf Fds.Item(z) Is clsFeed Then
                        If ContainsFeed(CType(Fds.Item(z), clsFeed).ID) Then
                            curFdIndex = GetFeedIndex(CType(Fds.Item(z), clsFeed).ID)
                            Me._perDM.Item(curFdIndex) += perDMs(z)
                        Else
                            Me._Feeds.Insert(Math.Min(Index + z, Me._perDM.Count), Fds.Item(z))
                            Me._perDM.Insert(Math.Min(Index + z, Me._perDM.Count), perDMs(z))
                        End If
                    ElseIf TypeOf Fds.Item(z) Is clsComposite Then
                        If ContainsFeed(CType(Fds.Item(z), clsComposite).ID) Then
                            curFdIndex = GetFeedIndex(CType(Fds.Item(z), clsComposite).ID)
                            Me._perDM.Item(curFdIndex) += perDMs(z)
                        Else
                            Me._Feeds.Insert(Math.Min(Index + z, Me._perDM.Count), Fds.Item(z))
                            Me._perDM.Insert(Math.Min(Index + z, Me._perDM.Count), perDMs(z))
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the pair at x, then rescales the remaining percentages to total 100. For 50, 30 and
    ''' 20, removing the first leaves 30 and 20 with a total of 50, giving 60 and 40. If the
    ''' remaining total is 0, every remaining value becomes 0.
    ''' </summary>
    Public Sub RemoveFeed(ByVal x As Integer)
        Me._Feeds.RemoveAt(x)
        Me._perDM.RemoveAt(x)
        'need to re-compute perDM
        Dim tmpTotalDM As Single = 0
        Dim tmpNewPerDM As New ArrayList
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                tmpTotalDM += Me.perDM(i)
            Next
        End If
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If tmpTotalDM > 0 Then
                    tmpNewPerDM.Add((Me.perDM(i) / tmpTotalDM) * 100)
                Else
                    tmpNewPerDM.Add(0)
                End If
            Next
        End If
        ' The new list has one item per remaining feed, so the count check in Set_perDMs passes
        ' here.
        Me.Set_perDMs(tmpNewPerDM)
    End Sub

    Public Sub RemoveFeed(ByVal FdID As String)
        Dim curFdIndex As Integer = -1
        ' Only the first feed with this ID is removed.
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If Me.FeedID(i) = FdID Then
                    curFdIndex = i
                    Exit For
                End If
            Next
        End If
        If curFdIndex >= 0 Then
            Me.RemoveFeed(curFdIndex)
        End If
    End Sub

    ''' <summary>
    ''' Replaces both lists wholesale. DMamts holds kilograms of dry matter per feed, which
    ''' Compute_perDMs normalises.
    ''' </summary>
    Public Sub Redefine(ByVal Feeds As ArrayList, ByVal DMamts As ArrayList)
        Me._Feeds = New ArrayList
        Me._perDM = New ArrayList
        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                Me._Feeds.Add(Feeds.Item(i))
            Next
        End If
        Me.Compute_perDMs(DMamts)
    End Sub
#End Region 'Add,Remove,Replace Feeds

#Region "Compute perDMs"
    Public Sub Set_perDMs(ByVal DMper As ArrayList)
        ' The new list is taken only when its length equals the feed count; otherwise the current
        ' percentages stay.
        If DMper.Count = Me.Feeds.Count Then
            Me._perDM = New ArrayList
            If DMper.Count > 0 Then
                For i As Integer = 0 To DMper.Count - 1
                    Me._perDM.Add(DMper.Item(i))
                Next
            End If
        Else
            'don't do anything: this may occur during construction of a Recipe (in TDN for instance)
        End If
    End Sub

    ''' <summary>
    ''' Sums the kilograms and divides each by the total: 4 kg and 6 kg give 40 and 60 percent, and
    ''' the function returns 10. A total of 0 or less gives 0 for every feed.
    ''' </summary>
    Public Function Compute_perDMs(ByVal kg_DMs As ArrayList) As Single
        Dim intermedAL As New ArrayList
        Dim xTotalDM As Single = 0
        If kg_DMs.Count > 0 Then
            For z As Integer = 0 To kg_DMs.Count - 1
                xTotalDM += kg_DMs.Item(z)
            Next
        End If
        For z As Integer = 0 To kg_DMs.Count - 1
            If xTotalDM > 0 Then
                intermedAL.Add(kg_DMs.Item(z) / xTotalDM * 100)
            Else
                intermedAL.Add(0)
            End If
        Next
        Me.Set_perDMs(intermedAL)
        Return (xTotalDM)
    End Function

    ''' <summary>
    ''' Turns as-fed kilograms into dry-matter kilograms with each feed's DM percent, in feed order:
    ''' 10 kg at DM 90 gives 9 kg. kg_AFs must line up with the feed list by position. The DM list
    ''' then goes through Compute_perDMs, and the summed dry matter is returned.
    ''' </summary>
    Public Function Compute_perDMs_from_AFs(ByVal kg_AFs As ArrayList) As Single
        Dim kg_DMs As New ArrayList
        Dim ApercentDM As Single
        Dim DMfromF As Single = 0
        For f As Integer = 0 To kg_AFs.Count - 1
            If TypeOf Me.Feeds(f) Is clsFeed Then
                ApercentDM = CType(Me.Feeds(f), clsFeed).DM / 100
            ElseIf TypeOf Me.Feeds(f) Is clsComposite Then
                ApercentDM = CType(Me.Feeds(f), clsComposite).DM / 100
            End If
            kg_DMs.Add(kg_AFs(f) * ApercentDM)
            DMfromF += kg_AFs(f) * ApercentDM
        Next
        Me.Compute_perDMs(kg_DMs)
        Return (DMfromF)
    End Function
#End Region 'Compute perDMs

#Region "Get/Compute Amounts fed"
#Region "Get DM Amts"
    ''' <summary>
    ''' Takes perDM(x) percent of TotalDMFed: 40 percent of 20 kg is 8 kg.
    ''' </summary>
    Public Function Get_DMamt(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
        Return (Me.perDM(x) / 100 * TotalDMFed)
    End Function

    Public Function Get_DMamt(ByVal Fd_ID As String, ByVal TotalDMFed As Single) As Single
        ' An unknown ID gives 0, because perDM(String) returns 0.
        Return (Me.perDM(Fd_ID) / 100 * TotalDMFed)
    End Function
#End Region 'Get DM Amts
#Region "Get AF Amts"
    ''' <summary>
    ''' Divides dry matter by the feed's DM fraction: 8 kg DM of a feed at DM 80 is 10 kg as fed.
    ''' </summary>
    Public Function Get_AFamt(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
        Dim Apercent As Single
        Dim DMfed As Single = Me.Get_DMamt(x, TotalDMFed)
        If TypeOf Me.Feeds(x) Is clsFeed Then
            Apercent = CType(Me.Feeds(x), clsFeed).DM / 100
        ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
            Apercent = CType(Me.Feeds(x), clsComposite).DM / 100
        End If
        Return (DMfed / Apercent)
    End Function

    ''' <summary>
    ''' Same calculation as the index form, finding the feed by ID.
    ''' </summary>
    Public Function Get_AFamt(ByVal Fd_ID As String, ByVal TotalDMFed As Single) As Single
        Dim Apercent As Single
        Dim DMfed As Single = Me.Get_DMamt(Fd_ID, TotalDMFed)
        If TypeOf Me.Feeds(Fd_ID) Is clsFeed Then
            Apercent = CType(Me.Feeds(Fd_ID), clsFeed).DM / 100
        ElseIf TypeOf Me.Feeds(Fd_ID) Is clsComposite Then
            Apercent = CType(Me.Feeds(Fd_ID), clsComposite).DM / 100
        End If
        Return (DMfed / Apercent)
    End Function

#End Region 'Get AF Amts
#Region "Get AF Percents"
    ''' <summary>
    ''' This feed's share of the total as-fed weight, in percent: 10 kg out of a 25 kg total gives
    ''' 40.
    ''' </summary>
    Public Function Get_perAF(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
        Return (Me.Get_AFamt(x, TotalDMFed) / Me.Get_TotalAsFed(TotalDMFed) * 100)
    End Function
#End Region 'Get AF Percents
#Region "Get/Compute Total As Fed/DM Fed"
    ''' <summary>
    ''' Adds up each feed's as-fed amount for the given dry-matter intake, using the same
    ''' DM-fraction division as Get_AFamt.
    ''' </summary>
    Public Function Get_TotalAsFed(ByVal TotalDMFed As Single) As Single
        Dim retVar As Single = 0
        If Me.Feeds.Count > 0 Then
            Dim Apercent As Single
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Me.Feeds(i) Is clsFeed Then
                    Apercent = CType(Me.Feeds(i), clsFeed).DM / 100
                ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                    Apercent = CType(Me.Feeds(i), clsComposite).DM / 100
                End If
                retVar += (Me.Get_DMamt(i, TotalDMFed) / Apercent)
            Next
        End If
        Return (retVar)
    End Function

    ''' <summary>
    ''' Inverse of Get_TotalAsFed: it sums the as-fed kilograms needed per 1 kg of dry matter, then
    ''' divides the given as-fed total by that sum. Two feeds at 50 percent each, with DM 50 and DM
    ''' 100, need 1 + 0.5 = 1.5 kg as fed per kg DM, so 15 kg as fed gives 10 kg DM. An empty recipe
    ''' gives 0.
    ''' </summary>
    Public Function Get_TotalDMFed(ByVal TotalAsFed As Single) As Single
        Dim retVar As Single = 0
        If Me.Feeds.Count > 0 Then
            Dim Apercent As Single
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Me.Feeds(i) Is clsFeed Then
                    Apercent = CType(Me.Feeds(i), clsFeed).DM / 100
                ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                    Apercent = CType(Me.Feeds(i), clsComposite).DM / 100
                End If
                retVar += (Me.Get_DMamt(i, 1) / Apercent)
            Next
        End If
        Return (If(retVar > 0, TotalAsFed / retVar, 0))
    End Function
#End Region 'Get Total As Fed/DM Fed
#Region "Get Arraylists of DMamts/AFamts given a TotalDMFed"
    Public Function Get_DMamts(ByVal TotalDMFed As Single) As ArrayList
        Dim tmpVar As New ArrayList
        ' An empty or missing percentage list gives Nothing rather than an empty list, so callers
        ' have to check for Nothing.
        If Me.perDM Is Nothing Then
            Return Nothing
        ElseIf Me.perDM.Count > 0 Then
            For i As Integer = 0 To Me.perDM.Count - 1
                tmpVar.Add(Me.perDM(i) / 100 * TotalDMFed)
            Next
            Return (tmpVar)
        Else
            Return (Nothing)
        End If
    End Function

    Public Function Get_AFamts(ByVal TotalDMFed As Single) As ArrayList
        Dim TotalAsFed As Single = Me.Get_TotalAsFed(TotalDMFed)
        Dim tmpVar As New ArrayList
        ' Same Nothing rule for an empty or missing feed list. Each item comes from Get_AFamt, in
        ' feed order.
        If Me.Feeds Is Nothing Then
            Return Nothing
        ElseIf Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                tmpVar.Add(Me.Get_AFamt(i, TotalDMFed))
            Next
            Return (tmpVar)
        Else
            Return (Nothing)
        End If
    End Function
#End Region 'Get ArrayLists of DMamts/AFamts given TotalDMFed
#End Region 'Get/Compute Amounts fed

    Public Sub MoveFeedUp(ByVal curIndex As Integer)
        ' Swaps the feed and its percentage with the entry above through the indexed setters;
        ' index 0 is left as is.
        If curIndex <> 0 Then
            Dim tmpFeed As Object = Me.Feeds(curIndex - 1)
            Dim tmpPer As Single = Me.perDM(curIndex - 1)
            Me.Feeds(curIndex - 1) = Me.Feeds(curIndex)
            Me.perDM(curIndex - 1) = Me.perDM(curIndex)
            Me.Feeds(curIndex) = tmpFeed
            Me.perDM(curIndex) = tmpPer
        End If
    End Sub
    Public Sub MoveFeedUp(ByVal Fd_ID As String)
        ' An unknown ID gives -1 and nothing moves; the same holds for MoveFeedDown.
        Dim curIndex As Integer = Me.GetFeedIndex(Fd_ID)
        If curIndex >= 0 Then
            Call Me.MoveFeedUp(curIndex)
        End If
    End Sub

    Public Sub MoveFeedDown(ByVal curIndex As Integer)
        ' The last index is left as is.
        If curIndex <> Me.Feeds.Count - 1 Then
            Dim tmpFeed As Object = Me.Feeds(curIndex + 1)
            Dim tmpPer As Single = Me.perDM(curIndex + 1)
            Me.Feeds(curIndex + 1) = Me.Feeds(curIndex)
            Me.perDM(curIndex + 1) = Me.perDM(curIndex)
            Me.Feeds(curIndex) = tmpFeed
            Me.perDM(curIndex) = tmpPer
        End If
    End Sub
    Public Sub MoveFeedDown(ByVal Fd_ID As String)
        Dim curIndex As Integer = Me.GetFeedIndex(Fd_ID)
        If curIndex >= 0 Then
            Call Me.MoveFeedDown(curIndex)
        End If
    End Sub

    Public Sub ChangeFeedIndex(ByVal Fd_ID As String, ByVal NewFdIndex As Integer)
        ' The target is clamped to the range 0 to Count-1 before removal. After the removal the
        ' list is one shorter, so Count-1 becomes a valid append position. Example: with 4 feeds a
        ' target of 9 becomes 3, and inserting at 3 after the removal puts the feed last.
        If NewFdIndex < 0 Then NewFdIndex = 0
        If NewFdIndex > Feeds.Count - 1 Then NewFdIndex = Feeds.Count - 1
        Dim curFdIndex As Integer = Me.GetFeedIndex(Fd_ID)
        Dim curFeed As clsFeed = Nothing
        Dim curComp As clsComposite = Nothing
        Dim isComp As Boolean
        Dim curDMper As Single

        ' The moved entry is a new object built from the original with its type's copy
        ' constructor, not the original itself.
        If TypeOf Me.Feeds(curFdIndex) Is clsFeed Then
            curFeed = New clsFeed(CType(Me.Feeds(curFdIndex), clsFeed))
            isComp = False
        ElseIf TypeOf Me.Feeds(curFdIndex) Is clsComposite Then
            curComp = New clsComposite(CType(Me.Feeds(curFdIndex), clsComposite))
            isComp = True
        End If
        curDMper = Me.perDM(curFdIndex)
        ' Feeds and perDM return the live lists, so these calls change the recipe's own lists.
        Me.Feeds.RemoveAt(curFdIndex)
        Me.perDM.RemoveAt(curFdIndex)

        If Not isComp Then
            Me.Feeds.Insert(NewFdIndex, curFeed)
        Else
            Me.Feeds.Insert(NewFdIndex, curComp)
        End If
        Me.perDM.Insert(NewFdIndex, curDMper)

    End Sub
    Public Sub ReOrderFeeds(ByVal Fd_IDs As ArrayList, ByVal Rank As ArrayList)
        ' Runs only with at least two IDs and an equal number of ranks; negative ranks are
        ' skipped.
        If Fd_IDs.Count > 1 And Rank.Count > 1 And Fd_IDs.Count = Rank.Count Then
            If Fd_IDs.Count > 1 Then
                Dim swp_Fd As clsFeed
                Dim swp_Comp As clsComposite
                Dim swp_DM As Single
                ' Each pair swaps the named feed, percentage included, with whatever occupies
                ' position Rank(i). Swaps run in list order, so later pairs see the positions left
                ' by earlier ones. The displaced entry is stored back as a copy made with its
                ' type's copy constructor. Example: with A,B,C, IDs C,A and ranks 0,1, C first
                ' swaps with A to give C,B,A, then A swaps with B to give C,A,B.
                For i As Integer = 0 To Fd_IDs.Count - 1
                    Dim newRnk As Integer = Rank.Item(i)

                    If newRnk >= 0 Then
                        For f As Integer = 0 To Me.Feeds.Count - 1
                            If Me.FeedID(f) = Fd_IDs.Item(i) Then
                                If f = newRnk Then
                                    Exit For
                                ElseIf TypeOf Me.Feeds.Item(newRnk) Is clsFeed Then
                                    swp_Fd = New clsFeed(CType(Me.Feeds.Item(newRnk), clsFeed))
                                    swp_DM = Me.perDM(newRnk)
                                    Me._Feeds(newRnk) = Me.Feeds(f)
                                    Me._perDM(newRnk) = Me.perDM(f)
                                    Me._Feeds(f) = swp_Fd
                                    Me._perDM(f) = swp_DM
                                    Exit For
                                ElseIf TypeOf Me.Feeds.Item(newRnk) Is clsComposite Then
                                    swp_Comp = New clsComposite(CType(Me.Feeds.Item(newRnk), clsComposite))
                                    swp_DM = Me.perDM(newRnk)
                                    Me._Feeds(newRnk) = Me.Feeds(f)
                                    Me._perDM(newRnk) = Me.perDM(f)
                                    Me._Feeds(f) = swp_Comp
                                    Me._perDM(f) = swp_DM
                                    Exit For
                                Else
                                    Exit For
                                End If
                            Else
                                'do Nothing
                            End If
                        Next
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames every entry with this ID, not just the first, and returns True if at least one
    ''' matched. Composites rename through their own RenameComposite.
    ''' </summary>
    Public Function RenameFeed(ByVal curFeedID As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newFeedName As String) As Boolean
        Dim retVar As Boolean = False
        If Me._Feeds.Count > 0 Then
            For i As Integer = 0 To Me._Feeds.Count - 1
                If TypeOf Me._Feeds.Item(i) Is clsFeed Then
                    If CType(Me._Feeds.Item(i), clsFeed).ID = curFeedID Then
                        CType(Me._Feeds.Item(i), clsFeed).Source = newSource
                        CType(Me._Feeds.Item(i), clsFeed).SourceID = newSourceID
                        CType(Me._Feeds.Item(i), clsFeed).Name = newFeedName
                        retVar = True
                    Else
                        'nada
                    End If
                ElseIf TypeOf Me._Feeds.Item(i) Is clsComposite Then
                    If CType(Me._Feeds.Item(i), clsComposite).ID = curFeedID Then
                        CType(Me._Feeds.Item(i), clsComposite).RenameComposite(newSource, newSourceID, newFeedName)
                        retVar = True
                    Else
                        'nada
                    End If
                End If
            Next
        End If
        Return (retVar)
    End Function

    Public Sub ChangeFeedValue(ByVal Fd_ID As String, ByVal Variable As String, ByVal Value As Object)
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                'Call IF feed is a feed
                'Call IF feed is a composite
                If TypeOf Me.Feeds(i) Is clsFeed Then
                    ' A plain feed with this ID has EditFeedValue applied. A reply of "OK" ends
                    ' the loop, and any other reply becomes an ApplicationException carrying that
                    ' reply.
                    If CType(Me.Feeds.Item(i), clsFeed).ID = Fd_ID Then
                        Dim xrMsg As String = CType(Me.Feeds.Item(i), clsFeed).EditFeedValue(Variable, Value)
                        If xrMsg = "OK" Then
                            Exit For
                        Else
                            Throw New ApplicationException(xrMsg)
                        End If
                    End If
                ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                    ' Every composite reached gets the call with the ID, whatever its own ID is.
                    ' Any exception it raises is rethrown as an ApplicationException with the same
                    ' message.
                    Try
                        CType(Me.Feeds.Item(i), clsComposite).EditFeedValue(Fd_ID, Variable, Value)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                End If
            Next
        End If
    End Sub

#Region "Replace a Feed with another"
    Public Sub ReplaceFeed(ByVal Fd_ID As String, ByVal newFd As Object)
        ' The replacement must carry the same ID as the feed it replaces, otherwise an
        ' ApplicationException is thrown. The check uses the new object's type.
        If TypeOf newFd Is clsFeed Then
            If Fd_ID <> (CType(newFd, clsFeed).ID) Then
                Throw New ApplicationException("Cannot replace " & Fd_ID & " with " _
                                               & (CType(newFd, clsFeed).ID) & ".")
            End If
        ElseIf TypeOf newFd Is clsComposite Then
            If Fd_ID <> (CType(newFd, clsComposite).ID) Then
                Throw New ApplicationException("Cannot replace " & Fd_ID & " with " _
                                               & (CType(newFd, clsComposite).ID) & ".")
            End If
        End If
        ' Only the first matching position is replaced, and its perDM entry is kept, so the new
        ' object inherits the old percentage.
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If Me.FeedID(i) = Fd_ID Then
                    Me.Feeds.RemoveAt(i)
                    Me.Feeds.Insert(i, newFd)
                    'added 1/13/2010
                    Exit For
                End If
            Next
        End If
    End Sub
#End Region 'Replace a Feed with another

#Region "Costing Methods"
    Public Function Cost(ByVal x As Integer, ByVal AsFed As Single) As Single
        Dim fdCost As Single
        If TypeOf Me.Feeds(x) Is clsFeed Then
            ' Scales the price by 1000: 10 as fed at BasePrice 200 costs 2.
            fdCost = (AsFed * CType(Me.Feeds.Item(x), clsFeed).BasePrice / 1000)
        ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
            fdCost = (AsFed * CType(Me.Feeds.Item(x), clsComposite).BasePrice / 1000)
        End If
        Return (fdCost) 'i.e. a Cost in $ per As Fed g amount fed
    End Function
    Public Function Cost(ByVal Fd_ID As String, ByVal AsFed As Single) As Single
        Dim fdCost As Single
        ' Unknown IDs cost 0 rather than raising an error.
        Dim fdIndex As Integer = GetFeedIndex(Fd_ID)
        If fdIndex >= 0 Then
            fdCost = Cost(fdIndex, AsFed)
        Else
            fdCost = 0
        End If
        Return (fdCost)
    End Function
    Public Function TotalCost(ByVal TotalDMFed As Single) As Single
        Dim runCost As Single = 0
        Dim DMfed, AsFedAmt As Single
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                ' For each feed, dry matter comes from perDM and TotalDMFed, the as-fed amount
                ' from the DM fraction, and the cost from Cost; the costs are summed.
                DMfed = Me.perDM(i) / 100 * TotalDMFed
                If TypeOf Me.Feeds(i) Is clsFeed Then
                    AsFedAmt = DMfed / (CType(Me.Feeds(i), clsFeed).DM / 100)
                ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                    AsFedAmt = DMfed / (CType(Me.Feeds(i), clsComposite).DM / 100)
                End If
                runCost += Me.Cost(i, AsFedAmt)
            Next
        End If
        Return (runCost)
    End Function
    'return the total cost of the "Purchased = True" Feeds (i.e. those available for dissasembly in a SubGroup/Production Group)
    Public Function TotalPurchasedCost(ByVal TotalDMFed As Single) As Single
        Dim runCost As Single = 0
        If Me.Feeds.Count > 0 Then
            Dim DMfed, AsFedAmt As Single
            For i As Integer = 0 To Me.Feeds.Count - 1
                ' Plain feeds count only when Purchased is True. Composites are always passed to
                ' GetCompositePurchasedCost, which picks out their purchased parts.
                DMfed = Me.perDM(i) / 100 * TotalDMFed
                If TypeOf Me.Feeds(i) Is clsFeed Then
                    If CType(Me.Feeds(i), clsFeed).Purchased Then
                        AsFedAmt = DMfed / (CType(Me.Feeds(i), clsFeed).DM / 100)
                        runCost += Me.Cost(i, AsFedAmt)
                    End If
                ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                    AsFedAmt = DMfed / (CType(Me.Feeds(i), clsComposite).DM / 100)
                    runCost += Me.GetCompositePurchasedCost(CType(Me.Feeds(i), clsComposite), AsFedAmt)
                End If
            Next
        End If
        Return (runCost)
    End Function
    Public Function GetCompositePurchasedCost(ByVal Comp As clsComposite, ByVal AsFed As Single) As Single
        Dim intVar As Single = 0
        ' Splits the composite's as-fed amount among its parts by AFper percent. Purchased plain
        ' parts are priced, and nested composites are handled recursively with their share.
        ' Example: 100 as fed, with a part at AFper 25 and BasePrice 400, adds 100 × 0.25 × 0.4 =
        ' 10.
        If Comp.Feeds.Count > 0 Then
            For i As Integer = 0 To Comp.Feeds.Count - 1
                If TypeOf Comp.Feeds(i) Is clsFeed Then
                    If CType(Comp.Feeds(i), clsFeed).Purchased Then
                        intVar += (AsFed * (Comp.AFper(i) / 100) * (CType(Comp.Feeds(i), clsFeed).BasePrice / 1000))
                    End If
                ElseIf TypeOf Comp.Feeds(i) Is clsComposite Then
                    intVar += GetCompositePurchasedCost(CType(Comp.Feeds(i), clsComposite), AsFed * (Comp.AFper(i) / 100))
                End If
            Next
        End If
        Return (intVar)
    End Function

#End Region 'Costing Methods

#End Region 'Methods

End Class
