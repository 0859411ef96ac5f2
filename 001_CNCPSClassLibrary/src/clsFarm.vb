' Holds one farm's descriptive data together with its feed list, recipes and locations, and keeps
' these consistent when any of them changes. Feeds live in two parallel ArrayLists, one of objects
' and one of IDs, that must stay index-aligned; recipes pair with a name list the same way.
' Locations sit in a Hashtable keyed by name, and a separate ArrayList fixes their order. Feed and
' recipe edits are applied first to the farm-level object and then repeated on the recipes held by
' cattle groups, found by walking each location's cattle names. Evaluate pushes the farm's prices
' into each location, evaluates it, and sums the results into farm totals and their per-cycle and
' per-animal-unit conversions.
Imports System

Public Class clsFarm

#Region "Fields"

#Region "General Description Fields"
    ''' <summary>
    ''' Set only through the Name property, which rejects blank or purely numeric text.
    ''' </summary>
    Private _Name As String
    Private _ProgramVersion As String
    Private _FarmFileVersion As String
    ''' <summary>
    ''' Written by the constructors as a short date string taken at construction time; no setter
    ''' exists, so nothing else in the class changes it.
    ''' </summary>
    Private _CreationDate As String
#End Region

#Region "Basic Farm Characteristics Fields"
    ''' <summary>
    ''' Holds one of the five values the FarmType setter accepts, never any other text.
    ''' </summary>
    Private _FarmType As String
#End Region

#Region "Producer & Contact Information Fields"
    Private _OwnerName As String
    Private _ContactName As String
    Private _Address As String
    Private _City As String
    Private _State As String
    Private _Zip As String
    Private _Country As String
    Private _Phone As String
    Private _Phone2 As String
    Private _CellPhone As String
    Private _Fax As String
    Private _Email As String
    Private _Comments As String
#End Region

#Region "General Farm Characteristics Fields"
    Private _HerdCode As String
    Private _RAC As String
    Private _Formulator As String
    Private _RollingHerdAverage As Single
    Private _NetAnimalValue As Single
    Private _NetMilkPrice As Single
#End Region

#Region "Locations Field"
    ''' <summary>
    ''' Keys are location names and values are clsLocation objects. A Hashtable keeps no order, so
    ''' _LocationNames supplies the order used for lookups and evaluation, and the location methods
    ''' here add and remove names in both collections together.
    ''' </summary>
    Private _Locations As Hashtable
    ''' <summary>
    ''' Order list for _Locations; Evaluate and every propagation loop walk this list, so a location
    ''' missing from it is neither evaluated nor updated.
    ''' </summary>
    Private _LocationNames As ArrayList
#End Region

#Region "Feeds & Feed-related Fields"
    ''' <summary>
    ''' Parallel to _FeedIDs: entry i of one describes the same feed as entry i of the other.
    ''' Entries are clsFeed or clsComposite objects, so typed access always goes through TypeOf
    ''' checks. AddFeed, DeleteFeed, ChangeFarmFeedIndex and ReOrderFeeds all change both lists in
    ''' the same step.
    ''' </summary>
    Private _Feeds As ArrayList
    Private _FeedIDs As ArrayList
#End Region

#Region "Recipe-Related Fields"
    ''' <summary>
    ''' Parallel to _RecipeNames by index; AddRecipe, CopyRecipe, RenameRecipe and DeleteRecipe
    ''' update both lists at the same position.
    ''' </summary>
    Private _Recipes As ArrayList
    Private _RecipeNames As ArrayList
#End Region

#Region "Error Field"
    ''' <summary>
    ''' Scratch text that the range-checked setters overwrite to build their exception message; all
    ''' three share it, so it only reflects the most recent failure.
    ''' </summary>
    Private ErrorMsg As String = ""
#End Region

#End Region

#Region "Properties"

#Region "General Description Properties"
    Public Property Name() As String
        Get
            Name = _Name
        End Get
        Set(ByVal Value As String)
            ' IsNumeric runs first, so a value such as "123" is rejected as numeric before the
            ' blank check is reached; only a value passing both tests is stored.
            If IsNumeric(Value) Then
                Throw New System.ApplicationException("Farm Name must include at least one non-numeric character.")
            ElseIf Trim(Value) = "" Then
                Throw New System.ApplicationException("Farm Name cannot be blank.")
            Else
                _Name = Value
            End If
        End Set
    End Property

    Public Property ProgramVersion() As String
        Get
            ProgramVersion = _ProgramVersion
        End Get
        Set(ByVal Value As String)
            _ProgramVersion = Value
        End Set
    End Property

    Public Property FarmFileVersion() As String
        Get
            FarmFileVersion = _FarmFileVersion
        End Get
        Set(ByVal Value As String)
            _FarmFileVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' CDate parses the stored short date string and the result is converted back to String on
    ''' return, so the text follows the current culture's date format at the moment it is read.
    ''' </summary>
    Public ReadOnly Property CreationDate() As String
        Get
            CreationDate = CDate(_CreationDate)
        End Get
    End Property
#End Region

#Region "Basic Farm Characteristics Properties"
    Public Property FarmType() As String
        Get
            FarmType = _FarmType
        End Get
        Set(ByVal Value As String)
            ' Any value outside the four named farm types and the "-" placeholder is replaced by
            ' "-" instead of being rejected, so "Swine" is stored as "-" and no exception is
            ' raised.
            Select Case Value
                Case "Cow/Calf" : _FarmType = Value
                Case "Feedlot" : _FarmType = Value
                Case "Dairy" : _FarmType = Value
                Case "Beef" : _FarmType = Value
                Case "-" : _FarmType = Value
                Case Else : _FarmType = "-"
            End Select
        End Set
    End Property
#End Region

#Region "Producer & Contact Information Properties"
    Public Property OwnerName() As String
        Get
            OwnerName = _OwnerName
        End Get
        Set(ByVal Value As String)
            _OwnerName = Value
        End Set
    End Property

    Public Property ContactName() As String
        Get
            ContactName = _ContactName
        End Get
        Set(ByVal Value As String)
            _ContactName = Value
        End Set
    End Property

    Public Property Address() As String
        Get
            Address = _Address
        End Get
        Set(ByVal Value As String)
            _Address = Value
        End Set
    End Property

    Public Property City() As String
        Get
            City = _City
        End Get
        Set(ByVal Value As String)
            _City = Value
        End Set
    End Property

    Public Property State() As String
        Get
            State = _State
        End Get
        Set(ByVal Value As String)
            _State = Value
        End Set
    End Property

    Public Property Zip() As String
        Get
            Zip = _Zip
        End Get
        Set(ByVal Value As String)
            _Zip = Value
        End Set
    End Property

    Public Property Country() As String
        Get
            Country = _Country
        End Get
        Set(ByVal Value As String)
            _Country = Value
        End Set
    End Property

    Public Property Phone() As String
        Get
            Phone = _Phone
        End Get
        Set(ByVal Value As String)
            _Phone = Value
        End Set
    End Property

    Public Property Phone2() As String
        Get
            Phone2 = _Phone2
        End Get
        Set(ByVal Value As String)
            _Phone2 = Value
        End Set
    End Property

    Public Property CellPhone() As String
        Get
            CellPhone = _CellPhone
        End Get
        Set(ByVal Value As String)
            _CellPhone = Value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Fax = _Fax
        End Get
        Set(ByVal Value As String)
            _Fax = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Email = _Email
        End Get
        Set(ByVal Value As String)
            _Email = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Comments = _Comments
        End Get
        Set(ByVal Value As String)
            _Comments = Value
        End Set
    End Property
#End Region

#Region "General Farm Characteristics Properites"
    Public Property HerdCode() As String
        Get
            HerdCode = _HerdCode
        End Get
        Set(ByVal Value As String)
            _HerdCode = Value
        End Set
    End Property

    Public Property RAC() As String
        Get
            RAC = _RAC
        End Get
        Set(ByVal Value As String)
            _RAC = Value
        End Set
    End Property

    Public Property Formulator() As String
        Get
            Formulator = _Formulator
        End Get
        Set(ByVal Value As String)
            _Formulator = Value
        End Set
    End Property

    Public Property RollingHerdAverage() As Single
        Get
            RollingHerdAverage = _RollingHerdAverage
        End Get
        Set(ByVal Value As Single)
            ' Bounds are inclusive: 0 and the MAX value are accepted, anything outside throws with
            ' a message naming the range. Neither constructor sets this property, so it stays 0
            ' until assigned.
            If Value < RollingHerdAverage_MIN Or Value > RollingHerdAverage_MAX Then
                ErrorMsg = "Invalid RollingHerdAverage Value" & vbNewLine
                ErrorMsg &= "RollingHerdAverage must be between " & CStr(RollingHerdAverage_MIN) & " and " & CStr(RollingHerdAverage_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _RollingHerdAverage = Value
        End Set
    End Property

    Public Property NetAnimalValue() As Single
        Get
            NetAnimalValue = _NetAnimalValue
        End Get
        Set(ByVal Value As Single)
            ' Same inclusive range rule; the constructors assign 0, which sits on the lower bound
            ' and passes.
            If Value < NetAnimalValue_MIN Or Value > NetAnimalValue_MAX Then
                ErrorMsg = "Invalid NetAnimalValue Value" & vbNewLine
                ErrorMsg &= "NetAnimalValue must be between " & CStr(NetAnimalValue_MIN) & " and " & CStr(NetAnimalValue_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NetAnimalValue = Value
        End Set
    End Property

    Public Property NetMilkPrice() As Single
        Get
            NetMilkPrice = _NetMilkPrice
        End Get
        Set(ByVal Value As Single)
            ' Same pattern again; the compared upper bound comes from NetMilkPrice_MAX, which the
            ' message also prints.
            If Value < NetMilkPrice_MIN Or Value > NetMilkPrice_MAX Then
                ErrorMsg = "Invalid NetMilkPrice Value" & vbNewLine
                ErrorMsg &= "NetMilkPrice must be between " & CStr(NetMilkPrice_MIN) & " and " & CStr(NetMilkPrice_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NetMilkPrice = Value
        End Set
    End Property
#End Region

#Region "Location Properties"
    ''' <summary>
    ''' Returns the Hashtable object the farm holds; entries added or removed through it do not
    ''' update _LocationNames or pass the duplicate check in AddLocation.
    ''' </summary>
    Public ReadOnly Property Locations() As Hashtable
        Get
            Locations = _Locations
        End Get
    End Property

    ''' <summary>
    ''' A missing key makes the Hashtable return Nothing, which DirectCast passes through, so an
    ''' unknown name yields Nothing rather than an exception. Many methods below chain calls onto
    ''' this result and so need the name to exist.
    ''' </summary>
    Public ReadOnly Property Locations(ByVal x As String) As clsLocation
        Get
            Locations = DirectCast(_Locations.Item(x), clsLocation)
        End Get
    End Property

    Public ReadOnly Property LocationNames() As ArrayList
        Get
            LocationNames = _LocationNames
        End Get
    End Property

    ''' <summary>
    ''' Positional lookup; an index outside 0..Count-1 throws from the ArrayList.
    ''' </summary>
    Public ReadOnly Property LocationNames(ByVal x As Integer) As String
        Get
            LocationNames = CStr(_LocationNames(x))
        End Get
    End Property
#End Region

#Region "Feed-related Properties"
    Public ReadOnly Property Feeds() As ArrayList
        Get
            Feeds = _Feeds
        End Get
    End Property

    ''' <summary>
    ''' Positional lookup returning the raw entry, which callers must test with TypeOf before
    ''' casting.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal x As Integer) As Object
        Get
            Feeds = _Feeds(x)
        End Get
    End Property

    ''' <summary>
    ''' Linear search through the ID list; the matching index is then used on _Feeds, which relies
    ''' on the two lists being aligned. Returns Nothing when the ID is absent or the list is empty.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal FeedID As String) As Object
        Get
            If FeedIDs.Count > 0 Then
                For i As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(i) = FeedID Then
                        Return _Feeds(i)
                    End If
                Next
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same scan as the string-keyed Feeds lookup but reports presence only; an empty list gives
    ''' False.
    ''' </summary>
    Public ReadOnly Property ContainsFeed(ByVal FeedID As String) As Boolean
        Get
            If FeedIDs.Count > 0 Then
                For i As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(i) = FeedID Then
                        Return True
                    End If
                Next
                Return False
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID list object itself; entries changed through it are no longer matched to
    ''' _Feeds by the methods below.
    ''' </summary>
    Public ReadOnly Property FeedIDs() As ArrayList
        Get
            FeedIDs = _FeedIDs
        End Get
    End Property

    Public ReadOnly Property FeedIDs(ByVal x As Integer) As String
        Get
            FeedIDs = CStr(_FeedIDs(x))
        End Get
    End Property

    ''' <summary>
    ''' Gives the first position of the ID, or -1 when absent. DecreaseFarmFeedIndex and
    ''' IncreaseFarmFeedIndex rely on -1 failing their range tests so unknown feeds are skipped.
    ''' </summary>
    Public ReadOnly Property GetFeedIndex(ByVal FeedID As String) As Integer
        Get
            If FeedIDs.Count > 0 Then
                For i As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(i) = FeedID Then
                        Return i
                    End If
                Next
                Return -1
            Else
                Return -1
            End If
        End Get
    End Property
#End Region

#Region "Recipe-related Properties"
    ''' <summary>
    ''' Returns the recipe list object; the integer and string overloads below read from it.
    ''' </summary>
    Public ReadOnly Property Recipes() As ArrayList
        Get
            Recipes = _Recipes
        End Get
    End Property

    Public ReadOnly Property Recipes(ByVal x As Integer) As clsRecipe
        Get
            Recipes = DirectCast(_Recipes.Item(x), clsRecipe)
        End Get
    End Property

    ''' <summary>
    ''' Searches the name list and returns the recipe at the same index, or Nothing when no name
    ''' matches. EditRecipe and DeleteRecipeFeed test for Nothing, while MoveRecipeFeedUp and
    ''' similar methods call straight into the result and therefore need a name that exists.
    ''' </summary>
    Public ReadOnly Property Recipes(ByVal RecipeName As String) As clsRecipe
        Get
            If RecipeNames.Count > 0 Then
                For i As Integer = 0 To RecipeNames.Count - 1
                    If RecipeNames(i) = RecipeName Then
                        Return DirectCast(_Recipes.Item(i), clsRecipe)
                    End If
                Next
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property RecipeNames() As ArrayList
        Get
            RecipeNames = _RecipeNames
        End Get
    End Property

    Public ReadOnly Property RecipeNames(ByVal x As Integer) As String
        Get
            RecipeNames = CStr(_RecipeNames(x))
        End Get
    End Property
#End Region

#End Region

#Region "Farm-level Calculations & Properties"
    ''' <summary>
    ''' The farm totals from here on are written only by Evaluate, which resets and re-sums them;
    ''' before its first call they read 0, and after later edits they keep the last evaluation's
    ''' values until Evaluate runs again.
    ''' </summary>
    Private _NumAnimals As Integer
    Public ReadOnly Property NumAnimals() As Integer
        Get
            Return _NumAnimals
        End Get
    End Property

    Private _NumAnimalUnits As Single
    Public ReadOnly Property NumAnimalUnits() As Single
        Get
            Return _NumAnimalUnits
        End Get
    End Property

    Private _WetFeces As Single
    Public ReadOnly Property WetFeces() As Single
        Get
            Return _WetFeces
        End Get
    End Property

    Private _Urine As Single
    Public ReadOnly Property Urine() As Single
        Get
            Return _Urine
        End Get
    End Property

    Private _Manure As Single
    Public ReadOnly Property Manure() As Single
        Get
            Return _Manure
        End Get
    End Property

    Private _Fecal_N As Single
    Public ReadOnly Property Fecal_N() As Single
        Get
            Return _Fecal_N
        End Get
    End Property

    Private _Fecal_N_Marini_1 As Single
    Public ReadOnly Property Fecal_N_Marini_1() As Single
        Get
            Return _Fecal_N_Marini_1
        End Get
    End Property

    Private _Fecal_N_Marini_2 As Single
    Public ReadOnly Property Fecal_N_Marini_2() As Single
        Get
            Return _Fecal_N_Marini_2
        End Get
    End Property

    Private _Urine_N As Single
    Public ReadOnly Property Urine_N() As Single
        Get
            Return _Urine_N
        End Get
    End Property

    Private _Manure_N As Single
    Public ReadOnly Property Manure_N() As Single
        Get
            Return _Manure_N
        End Get
    End Property

    Private _Fecal_P As Single
    Public ReadOnly Property Fecal_P() As Single
        Get
            Return _Fecal_P
        End Get
    End Property

    Private _Urine_P As Single
    Public ReadOnly Property Urine_P() As Single
        Get
            Return _Urine_P
        End Get
    End Property

    Private _Manure_P As Single
    Public ReadOnly Property Manure_P() As Single
        Get
            Return _Manure_P
        End Get
    End Property

#Region "Unit Conversions"

    ''' <summary>
    ''' Derived in Evaluate from the totals above: each TonsPerCycle value is its total divided by
    ''' 1000, and each TonsPerAUPerCycle value divides that result again by NumAnimalUnits.
    ''' </summary>
    Private _WetFeces_TonsPerCycle As Single
    Public ReadOnly Property WetFeces_TonsPerCycle() As Single
        Get
            Return _WetFeces_TonsPerCycle
        End Get
    End Property

    Private _Urine_TonsPerCycle As Single
    Public ReadOnly Property Urine_TonsPerCycle() As Single
        Get
            Return _Urine_TonsPerCycle
        End Get
    End Property

    Private _Manure_TonsPerCycle As Single
    Public ReadOnly Property Manure_TonsPerCycle() As Single
        Get
            Return _Manure_TonsPerCycle
        End Get
    End Property

    Private _Fecal_N_TonsPerCycle As Single
    Public ReadOnly Property Fecal_N_TonsPerCycle() As Single
        Get
            Return _Fecal_N_TonsPerCycle
        End Get
    End Property

    Private _Fecal_N_Marini_1_TonsPerCycle As Single
    Public ReadOnly Property Fecal_N_Marini_1_TonsPerCycle() As Single
        Get
            Return _Fecal_N_Marini_1_TonsPerCycle
        End Get
    End Property

    Private _Fecal_N_Marini_2_TonsPerCycle As Single
    Public ReadOnly Property Fecal_N_Marini_2_TonsPerCycle() As Single
        Get
            Return _Fecal_N_Marini_2_TonsPerCycle
        End Get
    End Property

    Private _Urine_N_TonsPerCycle As Single
    Public ReadOnly Property Urine_N_TonsPerCycle() As Single
        Get
            Return _Urine_N_TonsPerCycle
        End Get
    End Property

    Private _Manure_N_TonsPerCycle As Single
    Public ReadOnly Property Manure_N_TonsPerCycle() As Single
        Get
            Return _Manure_N_TonsPerCycle
        End Get
    End Property

    Private _Fecal_P_TonsPerCycle As Single
    Public ReadOnly Property Fecal_P_TonsPerCycle() As Single
        Get
            Return _Fecal_P_TonsPerCycle
        End Get
    End Property

    Private _Urine_P_TonsPerCycle As Single
    Public ReadOnly Property Urine_P_TonsPerCycle() As Single
        Get
            Return _Urine_P_TonsPerCycle
        End Get
    End Property

    Private _Manure_P_TonsPerCycle As Single
    Public ReadOnly Property Manure_P_TonsPerCycle() As Single
        Get
            Return _Manure_P_TonsPerCycle
        End Get
    End Property

    Private _WetFeces_TonsPerAUPerCycle As Single
    Public ReadOnly Property WetFeces_TonsPerAUPerCycle() As Single
        Get
            Return _WetFeces_TonsPerAUPerCycle
        End Get
    End Property

    Private _Urine_TonsPerAUPerCycle As Single
    Public ReadOnly Property Urine_TonsPerAUPerCycle() As Single
        Get
            Return _Urine_TonsPerAUPerCycle
        End Get
    End Property

    Private _Manure_TonsPerAUPerCycle As Single
    Public ReadOnly Property Manure_TonsPerAUPerCycle() As Single
        Get
            Return _Manure_TonsPerAUPerCycle
        End Get
    End Property

    Private _Fecal_N_TonsPerAUPerCycle As Single
    Public ReadOnly Property Fecal_N_TonsPerAUPerCycle() As Single
        Get
            Return _Fecal_N_TonsPerAUPerCycle
        End Get
    End Property

    Private _Fecal_N_Marini_1_TonsPerAUPerCycle As Single
    Public ReadOnly Property Fecal_N_Marini_1_TonsPerAUPerCycle() As Single
        Get
            Return _Fecal_N_Marini_1_TonsPerAUPerCycle
        End Get
    End Property

    Private _Fecal_N_Marini_2_TonsPerAUPerCycle As Single
    Public ReadOnly Property Fecal_N_Marini_2_TonsPerAUPerCycle() As Single
        Get
            Return _Fecal_N_Marini_2_TonsPerAUPerCycle
        End Get
    End Property

    Private _Urine_N_TonsPerAUPerCycle As Single
    Public ReadOnly Property Urine_N_TonsPerAUPerCycle() As Single
        Get
            Return _Urine_N_TonsPerAUPerCycle
        End Get
    End Property

    Private _Manure_N_TonsPerAUPerCycle As Single
    Public ReadOnly Property Manure_N_TonsPerAUPerCycle() As Single
        Get
            Return _Manure_N_TonsPerAUPerCycle
        End Get
    End Property

    Private _Fecal_P_TonsPerAUPerCycle As Single
    Public ReadOnly Property Fecal_P_TonsPerAUPerCycle() As Single
        Get
            Return _Fecal_P_TonsPerAUPerCycle
        End Get
    End Property

    Private _Urine_P_TonsPerAUPerCycle As Single
    Public ReadOnly Property Urine_P_TonsPerAUPerCycle() As Single
        Get
            Return _Urine_P_TonsPerAUPerCycle
        End Get
    End Property

    Private _Manure_P_TonsPerAUPerCycle As Single
    Public ReadOnly Property Manure_P_TonsPerAUPerCycle() As Single
        Get
            Return _Manure_P_TonsPerAUPerCycle
        End Get
    End Property
#End Region
#End Region

#Region "Min and Max Value Declarations"
    ''' <summary>
    ''' Instance field initializers run before any constructor body, so these bounds are already set
    ''' when the constructors assign NetAnimalValue and NetMilkPrice through their checked setters,
    ''' even though the declarations come later in the file.
    ''' </summary>
    Private RollingHerdAverage_MIN As Single = 0
    Private RollingHerdAverage_MAX As Single = 20000000

    Private NetAnimalValue_MIN As Single = 0
    Private NetAnimalValue_MAX As Single = 10000000

    Private NetMilkPrice_MIN As Single = 0
    Private NetMilkPrice_MAX = 10000000
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Every value goes through its property setter, so Name still passes its blank and numeric
    ''' checks and FarmType its allowed list. The placeholder "-" fills each contact and herd field.
    ''' The six collections are created only in the constructors, so every list and table method
    ''' assumes a constructor has run.
    ''' </summary>
    Public Sub New()
        Name = "Default Farm"
        ' The version text is "CNCPS v. " followed by the running application's assembly version.
        ProgramVersion = "CNCPS" & " v. " & My.Application.Info.Version.ToString
        ' The Integer 1 is converted implicitly to the String "1" because FarmFileVersion is a
        ' String property.
        FarmFileVersion = 1
        ' Stored as text in the current culture's short date format; the CreationDate getter
        ' parses it back with CDate.
        _CreationDate = CStr(Now.ToShortDateString)
        FarmType = "Dairy"

        OwnerName = "-"
        ContactName = "-"
        Address = "-"
        City = "-"
        State = "-"
        Zip = "-"
        Country = "-"
        Phone = "-"
        Phone2 = "-"
        CellPhone = "-"
        Fax = "-"
        Email = "-"
        Comments = "-"

        HerdCode = "-"
        RAC = "-"
        Formulator = "-"
        NetAnimalValue = 0
        NetMilkPrice = 0

        _Locations = New Hashtable
        _LocationNames = New ArrayList

        _Feeds = New ArrayList
        _FeedIDs = New ArrayList

        _Recipes = New ArrayList
        _RecipeNames = New ArrayList
    End Sub

    ''' <summary>
    ''' Matches the parameterless constructor except that the name comes from the caller, so a blank
    ''' or purely numeric FarmName throws from the Name setter before any collection is created.
    ''' </summary>
    Public Sub New(ByVal FarmName As String)
        Name = FarmName
        ProgramVersion = "CNCPS" & " v. " & My.Application.Info.Version.ToString
        FarmFileVersion = 1
        _CreationDate = CStr(Now.ToShortDateString)
        FarmType = "Dairy"

        OwnerName = "-"
        ContactName = "-"
        Address = "-"
        City = "-"
        State = "-"
        Zip = "-"
        Country = "-"
        Phone = "-"
        Phone2 = "-"
        CellPhone = "-"
        Fax = "-"
        Email = "-"
        Comments = "-"

        HerdCode = "-"
        RAC = "-"
        Formulator = "-"
        NetAnimalValue = 0
        NetMilkPrice = 0

        _Locations = New Hashtable
        _LocationNames = New ArrayList

        _Feeds = New ArrayList
        _FeedIDs = New ArrayList

        _Recipes = New ArrayList
        _RecipeNames = New ArrayList
    End Sub
#End Region

#Region "Methods"

#Region "Basic Editing Methods"
    ''' <summary>
    ''' Maps a display label to a property, accepting several spellings for many fields; a label
    ''' matching no Case changes nothing. Values are converted with CStr or CSng, so conversion
    ''' failures and setter range errors both reach the caller as an ApplicationException carrying
    ''' only the original message.
    ''' </summary>
    Public Sub EditFarm(ByVal Variable As String, ByVal Value As Object)
        Try
            Select Case Variable
                Case "Farm Name" : Name = CStr(Value)
                Case "ProgramVersion" : ProgramVersion = CStr(Value)
                ' CInt rounds before the value becomes text, so an input of 2.6 is stored as "3".
                Case "FarmFileVersion" : FarmFileVersion = CStr(CInt(Value))
                Case "FarmType", "Farm Type" : FarmType = CStr(Value)

                Case "OwnerName", "Owner Name" : OwnerName = CStr(Value)
                Case "ContactName", "Contact Name" : ContactName = CStr(Value)
                Case "Address" : Address = CStr(Value)
                Case "City" : City = CStr(Value)
                Case "State" : State = CStr(Value)
                Case "Zip" : Zip = CStr(Value)
                Case "Country" : Country = CStr(Value)
                Case "Phone" : Phone = CStr(Value)
                Case "Phone2", "Phone-2", "Phone 2" : Phone2 = CStr(Value)
                Case "Cell" : CellPhone = CStr(Value)
                Case "Fax" : Fax = CStr(Value)
                Case "Email", "E-mail", "E-Mail", "EMail" : Email = CStr(Value)
                Case "Comments" : Comments = CStr(Value)

                Case "HerdCode", "Herd Code" : HerdCode = CStr(Value)
                Case "RAC" : RAC = CStr(Value)
                Case "Formulator" : Formulator = CStr(Value)
                Case "RollingHerdAverage", "Rolling Herd Average" : RollingHerdAverage = CSng(Value)
                Case "Net Animal Value ($/lb)", "Net Animal Value ($/kg)" : NetAnimalValue = CSng(Value)
                Case "Net Milk Price ($/lb)", "Net Milk Price ($/kg)" : NetMilkPrice = CSng(Value)

            End Select

            ' A second pass after the Select: any label that merely contains one of these phrases,
            ' such as one with a different unit suffix, still reaches the setter. For the exact
            ' labels listed above the setter therefore runs twice with the same value.
            If Variable.Contains("Net Animal Value") Then
                NetAnimalValue = CType(Value, Single)

            ElseIf Variable.Contains("Net Milk Price") Then
                NetMilkPrice = CType(Value, Single)

            End If

        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try
    End Sub
#End Region

#Region "Feed-related Methods"
    ''' <summary>
    ''' Builds the feed ID as name-source-sourceID, the layout every ID-based method in this class
    ''' uses, and moves the feed one slot toward the front. Index 0 (already first) and -1 (not
    ''' found) both fail the i &gt;= 1 test, so nothing happens for them.
    ''' </summary>
    Public Sub DecreaseFarmFeedIndex(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String)
        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim i As Integer = GetFeedIndex(FeedID)

        If i >= 1 Then
            ChangeFarmFeedIndex(Source, SourceID, FeedName, i - 1)
        End If
    End Sub

    ''' <summary>
    ''' Moves the feed one slot toward the end. With 5 feeds, a feed at 3 moves to 4, while one at 4
    ''' fails i &lt;= Count - 2 and stays; -1 is excluded by i &gt;= 0.
    ''' </summary>
    Public Sub IncreaseFarmFeedIndex(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String)
        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim i As Integer = GetFeedIndex(FeedID)

        If i >= 0 AndAlso i <= Feeds.Count - 2 Then
            ChangeFarmFeedIndex(Source, SourceID, FeedName, i + 1)
        End If
    End Sub

    ''' <summary>
    ''' Clamps the target into 0..Count-1, so with 4 feeds a request for 9 becomes 3 and -2 becomes
    ''' 0. The feed must be on the farm, since the index found for it is used directly.
    ''' </summary>
    Public Sub ChangeFarmFeedIndex(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal newIndex As Integer)
        If newIndex < 0 Then newIndex = 0
        If newIndex > Feeds.Count - 1 Then newIndex = Feeds.Count - 1

        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim i As Integer = GetFeedIndex(FeedID)

        Dim Fd As clsFeed = Nothing
        Dim CompFd As clsComposite = Nothing
        Dim blnComposite As Boolean

        ' A new clsFeed or clsComposite is constructed from the current entry before RemoveAt, and
        ' that new object is what gets inserted. Removal comes first, so the target index refers
        ' to the shortened list: moving A in [A,B,C,D] to 2 gives [B,C,A,D]. Both lists receive
        ' the same remove and insert, which keeps their positions aligned.
        If i <> newIndex Then
            If TypeOf Feeds(i) Is clsFeed Then
                Fd = New clsFeed(DirectCast(Feeds(i), clsFeed))
                blnComposite = False
            ElseIf TypeOf Feeds(i) Is clsComposite Then
                CompFd = New clsComposite(DirectCast(Feeds(i), clsComposite))
                blnComposite = True
            End If

            Feeds.RemoveAt(i)
            FeedIDs.RemoveAt(i)

            If blnComposite = False Then
                Feeds.Insert(newIndex, Fd)
            Else
                Feeds.Insert(newIndex, CompFd)
            End If

            FeedIDs.Insert(newIndex, FeedID)
        End If
    End Sub

    ''' <summary>
    ''' Adds only when no entry of the same kind already has the same ID; a duplicate, or an object
    ''' that is neither clsFeed nor clsComposite, is ignored without error. The object and its ID
    ''' property are appended in the same step so the lists stay aligned.
    ''' </summary>
    Public Sub AddFeed(ByVal newFd As Object)
        Dim Ind As Integer = FeedIDs.Count

        If FeedPresentInFarmFeeds(newFd) = False Then
            If TypeOf newFd Is clsFeed Then
                Feeds.Add(DirectCast(newFd, clsFeed))
                FeedIDs.Add(DirectCast(newFd, clsFeed).ID)

            ElseIf TypeOf newFd Is clsComposite Then
                Feeds.Add(DirectCast(newFd, clsComposite))
                FeedIDs.Add(DirectCast(newFd, clsComposite).ID)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Constructs a new feed or composite from Fd with the new source, source ID and name, then
    ''' adds it through AddFeed; if these give an ID already on the farm, the copy is dropped
    ''' without an error.
    ''' </summary>
    Public Sub CopyFeed(ByVal Fd As Object, ByVal newSource As String, ByVal newSourceID As String, ByVal NewFeedName As String)
        If TypeOf Fd Is clsFeed Then
            Dim newFd As New clsFeed(DirectCast(Fd, clsFeed), newSource, newSourceID, NewFeedName)

            Dim newID As String = newFd.ID

            Try
                AddFeed(newFd)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try

        ElseIf TypeOf Fd Is clsComposite Then
            Dim newCompFd As New clsComposite(DirectCast(Fd, clsComposite), newSource, newSourceID, NewFeedName)

            Dim Ind As Integer = FeedIDs.Count
            Dim newID As String = newCompFd.ID

            Try
                AddFeed(newCompFd)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Builds both the old and new IDs and scans the ID list once, remembering the old feed's index
    ''' when found. Reaching the new ID stops the scan and makes the method throw before anything
    ''' changes, which includes renaming a feed to its own current values.
    ''' </summary>
    Public Sub RenameFeed(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newFeedName As String)
        Dim Exists As Boolean = False
        Dim Ind As Integer = -1
        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim newFeedID As String = newFeedName & "-" & newSource & "-" & newSourceID

        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs(i) = newFeedID Then
                    Exists = True
                    Exit For
                ElseIf FeedIDs(i) = FeedID Then
                    Ind = i
                End If
            Next
        End If

        ' The feed object and its ID slot are updated together so the parallel lists keep
        ' matching; plain feeds are edited field by field, composites through their own rename
        ' method.
        If Exists Then
            Throw New System.ApplicationException("A feed with this ID already exists on the farm.")
        ElseIf Ind >= 0 Then
            If TypeOf Feeds(Ind) Is clsFeed Then
                DirectCast(Feeds(Ind), clsFeed).EditFeedValue("Source", newSource)
                DirectCast(Feeds(Ind), clsFeed).EditFeedValue("SourceID", newSourceID)
                DirectCast(Feeds(Ind), clsFeed).EditFeedValue("Feed Name", newFeedName)

            ElseIf TypeOf Feeds(Ind) Is clsComposite Then
                DirectCast(Feeds(Ind), clsComposite).RenameComposite(newSource, newSourceID, newFeedName)

            End If

            _FeedIDs(Ind) = newFeedID
        End If

        ' Recipes are renamed even when the old ID was not in the farm list, as long as the new ID
        ' was free. Each recipe receives the old ID to find its entry; cattle recipes below are
        ' handled the same way, skipping groups with no recipe.
        If Recipes.Count > 0 Then
            For i As Integer = 0 To Recipes.Count - 1
                Recipes(i).RenameFeed(FeedID, newSource, newSourceID, newFeedName)
            Next
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not IsNothing(Locations(LocName)(CattleName).Recipe) Then
                            Locations(LocName)(CattleName).Recipe.RenameFeed(FeedID, newSource, newSourceID, newFeedName)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies one variable change to the farm's feed, then to every farm recipe, then to every
    ''' cattle group's recipe, in that order. Plain feeds are matched by ID, while each composite is
    ''' handed the ID and the edit whatever its own ID, so a composite holding that feed can update
    ''' its ingredient.
    ''' </summary>
    Public Sub EditFeed(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String, ByVal Variable As String, ByVal Value As Object)
        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim LocName As String
        Dim CattleName As String

        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                If TypeOf Feeds(i) Is clsFeed Then
                    If FeedIDs(i) = FeedID Then
                        Try
                            DirectCast(Feeds(i), clsFeed).EditFeedValue(Variable, Value)
                        Catch ex As Exception
                            Throw New System.ApplicationException(ex.Message)
                        End Try
                    End If

                ElseIf TypeOf Feeds(i) Is clsComposite Then
                    DirectCast(Feeds(i), clsComposite).EditFeedValue(FeedID, Variable, Value)

                End If
            Next
        End If

        ' The edit is passed to every recipe with the feed's ID; errors from any recipe stop the
        ' loop and surface as an ApplicationException.
        If Recipes.Count > 0 Then
            For i As Integer = 0 To Recipes.Count - 1
                Try
                    Recipes(i).ChangeFeedValue(FeedID, Variable, Value)
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            Next
        End If

        If LocationNames.Count > 0 Then
            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not IsNothing(Locations(LocName)(CattleName).Recipe) Then
                            Locations(LocName)(CattleName).Recipe.ChangeFeedValue(FeedID, Variable, Value)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the feed from the farm lists, then from every farm recipe and cattle recipe by ID.
    ''' Exit For right after the RemoveAt calls keeps the loop from indexing past the shortened
    ''' lists, since its upper bound was fixed when it started.
    ''' </summary>
    Public Sub DeleteFeed(ByVal Source As String, ByVal SourceID As String, ByVal FeedName As String)
        Dim FeedID As String = FeedName & "-" & Source & "-" & SourceID
        Dim LocName As String
        Dim CattleName As String

        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                If FeedIDs(i) = FeedID Then
                    Dim Fd As clsFeed = TryCast(Feeds(i), clsFeed)

                    Feeds.RemoveAt(i)
                    FeedIDs.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

        ' Recipe removal runs even when the farm had no feed with that ID.
        If Recipes.Count > 0 Then
            For i As Integer = 0 To Recipes.Count - 1
                Recipes(i).RemoveFeed(FeedID)
            Next
        End If

        If LocationNames.Count > 0 Then
            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not IsNothing(Locations(LocName)(CattleName).Recipe) Then
                            Locations(LocName)(CattleName).Recipe.RemoveFeed(FeedID)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rank(i) is the target position for newFeedIDs(i). Nothing happens unless both argument lists
    ''' have the same length greater than one and the farm holds at least two feeds. Entries with a
    ''' negative rank are skipped.
    ''' </summary>
    Public Sub ReOrderFeeds(ByVal newFeedIDs As ArrayList, ByVal Rank As ArrayList)
        If newFeedIDs.Count <= 1 Or _
           Rank.Count <= 1 Or _
           newFeedIDs.Count <> Rank.Count Then Exit Sub

        If FeedIDs.Count <= 1 Then Exit Sub

        Dim ind As Integer
        Dim CopyOfFeedIDAtInd As String
        Dim Fd As clsFeed
        Dim CompFd As clsComposite

        For i As Integer = 0 To newFeedIDs.Count - 1
            ind = CInt(Rank(i))
            If ind >= 0 Then
                ' Each pair is placed by swapping the feed found at j with whatever sits at the
                ' target. With [A,B,C], newFeedIDs [C,A] and ranks [0,1]: C swaps with A giving
                ' [C,B,A], then A swaps with B giving [C,A,B]. Ranks must lie within the list
                ' because Feeds(ind) is read directly.
                For j As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(j) = newFeedIDs(i) Then
                        If j <> ind Then
                            ' The entry at the target is rebuilt as a new object before its slot
                            ' is overwritten, and that new object is placed at j; its ID moves
                            ' with it so both lists stay aligned.
                            If TypeOf Feeds(ind) Is clsFeed Then
                                Fd = New clsFeed(DirectCast(Feeds(ind), clsFeed))
                                CopyOfFeedIDAtInd = FeedIDs(ind)

                                _Feeds(ind) = Feeds(j)
                                _FeedIDs(ind) = FeedIDs(j)

                                _Feeds(j) = Fd
                                _FeedIDs(j) = CopyOfFeedIDAtInd

                            ElseIf TypeOf Feeds(ind) Is clsComposite Then
                                CompFd = New clsComposite(DirectCast(Feeds(ind), clsComposite))
                                CopyOfFeedIDAtInd = FeedIDs(ind)

                                _Feeds(ind) = Feeds(j)
                                _FeedIDs(ind) = FeedIDs(j)

                                _Feeds(j) = CompFd
                                _FeedIDs(j) = CopyOfFeedIDAtInd

                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any entry that is not a clsFeed counts as composite. An ID not on the farm leaves the loop
    ''' without reaching a Return, so the function yields the Boolean default False.
    ''' </summary>
    Public Function IsComposite(ByVal FeedID As String) As Boolean
        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs(i) = FeedID Then
                    If TypeOf Feeds(i) Is clsFeed Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Broader than FeedPresentInFarmFeeds: a plain feed also counts as present when any composite
    ''' on the farm reports it in use, while a composite only matches another composite with the
    ''' same ID.
    ''' </summary>
    Private Function FeedExistsOnFarm(ByVal FeedInQuestion As Object) As Boolean
        If Feeds.Count = 0 Then
            Return False
        Else
            Dim Fd As clsFeed = Nothing
            Dim CompFd As clsComposite = Nothing
            Dim blnComposite As Boolean

            Dim blnExists As Boolean = False
            ' The argument is rebuilt as a new object only so its ID can be read; the constructed
            ' copy is not stored anywhere.
            If TypeOf FeedInQuestion Is clsFeed Then
                Fd = New clsFeed(DirectCast(FeedInQuestion, clsFeed))
                blnComposite = False
            ElseIf TypeOf FeedInQuestion Is clsComposite Then
                CompFd = New clsComposite(DirectCast(FeedInQuestion, clsComposite))
                blnComposite = True
            End If

            For i As Integer = 0 To Feeds.Count - 1
                If blnComposite = False Then
                    If TypeOf Feeds(i) Is clsFeed Then
                        If DirectCast(Feeds(i), clsFeed).ID = Fd.ID Then
                            blnExists = True
                            Exit For
                        End If
                    ElseIf TypeOf Feeds(i) Is clsComposite Then
                        If DirectCast(Feeds(i), clsComposite).FeedInUse(Fd.ID) Then
                            blnExists = True
                            Exit For
                        End If
                    End If
                Else
                    If TypeOf Feeds(i) Is clsComposite Then
                        If DirectCast(Feeds(i), clsComposite).ID = CompFd.ID Then
                            blnExists = True
                            Exit For
                        End If
                    End If
                End If
            Next

            Return blnExists
        End If
    End Function

    ''' <summary>
    ''' Duplicate test used by AddFeed: true only when an entry of the same kind has the same ID, so
    ''' a plain feed sharing an ID with a composite, or the reverse, is not treated as present.
    ''' </summary>
    Private Function FeedPresentInFarmFeeds(ByVal FeedInQuestion As Object) As Boolean
        If Feeds.Count = 0 Then
            Return False
        Else
            Dim Fd As clsFeed = Nothing
            Dim CompFd As clsComposite = Nothing
            Dim blnComposite As Boolean

            Dim blnExists As Boolean = False
            If TypeOf FeedInQuestion Is clsFeed Then
                Fd = New clsFeed(DirectCast(FeedInQuestion, clsFeed))
                blnComposite = False
            ElseIf TypeOf FeedInQuestion Is clsComposite Then
                CompFd = New clsComposite(DirectCast(FeedInQuestion, clsComposite))
                blnComposite = True
            End If

            For i As Integer = 0 To Feeds.Count - 1
                If blnComposite = False Then
                    If TypeOf Feeds(i) Is clsFeed Then
                        If DirectCast(Feeds(i), clsFeed).ID = Fd.ID Then
                            blnExists = True
                            Exit For
                        End If
                    End If

                Else
                    If TypeOf Feeds(i) Is clsComposite Then
                        If DirectCast(Feeds(i), clsComposite).ID = CompFd.ID Then
                            blnExists = True
                            Exit For
                        End If
                    End If

                End If
            Next

            Return blnExists
        End If
    End Function

    ''' <summary>
    ''' Asks each composite whether the ID is one of its ingredients; the farm's plain-feed entries
    ''' are not examined, so a feed that is only a top-level entry gives False.
    ''' </summary>
    Public Function IsFeedUsedByComposite(ByVal FeedID As String) As Boolean
        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                If TypeOf Feeds(i) Is clsComposite Then
                    If DirectCast(Feeds(i), clsComposite).FeedInUse(FeedID) Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sets the ingredients and DM amounts of the composite with this ID, then replaces that
    ''' composite in every recipe and cattle recipe that holds it. Without ParentComp, top-level
    ''' farm composites are searched; a composite that is not the target but reports it in use is
    ''' copied and passed back in as ParentComp, so nested targets are reached by recursion.
    ''' </summary>
    Public Sub EditComposite(ByVal Source As String, ByVal SourceID As String, ByVal CompName As String, ByVal Fds As ArrayList, ByVal DMamts As ArrayList, Optional ByVal ParentComp As clsComposite = Nothing)
        Dim CompID As String = CompName & "-" & Source & "-" & SourceID
        Dim LocName As String
        Dim CattleName As String
        Dim Comp As clsComposite = Nothing

        If ParentComp Is Nothing Then
            If Feeds.Count > 0 Then
                For i As Integer = 0 To Feeds.Count - 1
                    If TypeOf Feeds(i) Is clsComposite Then
                        If DirectCast(Feeds(i), clsComposite).ID = CompID Then
                            Try
                                DirectCast(Feeds(i), clsComposite).SetFeeds_DM(Fds, DMamts)
                            Catch ex As Exception
                                Throw New System.ApplicationException(ex.Message)
                            End Try

                            ' A new composite is constructed from the edited one, and that object
                            ' is what the recipes receive through ReplaceFeed.
                            Comp = New clsComposite(DirectCast(Feeds(i), clsComposite))

                            If Recipes.Count > 0 Then
                                For j As Integer = 0 To Recipes.Count - 1
                                    If Recipes(j).ContainsFeed(CompID) Then
                                        Recipes(j).ReplaceFeed(CompID, Comp)
                                    End If
                                Next
                            End If

                            If LocationNames.Count > 0 Then
                                For j As Integer = 0 To LocationNames.Count - 1
                                    LocName = LocationNames(j)

                                    If Locations(LocName).CattleNames.Count > 0 Then
                                        For k As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                                            CattleName = Locations(LocName).CattleNames(k)

                                            If Not IsNothing(Locations(LocName)(CattleName).Recipe) Then
                                                If Locations(LocName)(CattleName).Recipe.ContainsFeed(CompID) Then
                                                    Locations(LocName)(CattleName).Recipe.ReplaceFeed(CompID, Comp)
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            End If

                        Else
                            ' A non-matching composite whose ingredients include the target starts
                            ' the nested search; the copy made here becomes the parent for the
                            ' next level.
                            If DirectCast(Feeds(i), clsComposite).FeedInUse(CompID) Then
                                Comp = New clsComposite(DirectCast(Feeds(i), clsComposite))
                                EditComposite(Source, SourceID, CompName, Fds, DMamts, Comp)
                            End If
                        End If
                    End If
                Next
            End If

        Else
            ' Nested case: the target is searched among the parent's own ingredients and edited
            ' there. Recipes and cattle recipes are then matched on the parent's ID and given the
            ' whole parent, because they hold the outer composite and not the nested one.
            With ParentComp
                If .Feeds.Count > 0 Then
                    For i As Integer = 0 To .Feeds.Count - 1
                        If TypeOf .Feeds(i) Is clsComposite Then
                            If DirectCast(.Feeds(i), clsComposite).ID = CompID Then
                                Try
                                    DirectCast(.Feeds(i), clsComposite).SetFeeds_DM(Fds, DMamts)
                                Catch ex As Exception
                                    Throw New System.ApplicationException(ex.Message)
                                End Try

                                Comp = New clsComposite(DirectCast(.Feeds(i), clsComposite))

                                If Recipes.Count > 0 Then
                                    For j As Integer = 0 To Recipes.Count - 1
                                        If Recipes(j).ContainsFeed(ParentComp.ID) Then
                                            Recipes(j).ReplaceFeed(ParentComp.ID, ParentComp)
                                        End If
                                    Next
                                End If

                                If LocationNames.Count > 0 Then
                                    For j As Integer = 0 To LocationNames.Count - 1
                                        LocName = LocationNames(j)

                                        If Locations(LocName).CattleNames.Count > 0 Then
                                            For k As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                                                CattleName = Locations(LocName).CattleNames(k)

                                                If Not IsNothing(Locations(LocName)(CattleName).Recipe) Then
                                                    If Locations(LocName)(CattleName).Recipe.ContainsFeed(ParentComp.ID) Then
                                                        Locations(LocName)(CattleName).Recipe.ReplaceFeed(ParentComp.ID, ParentComp)
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If

                            Else
                                ' Deeper nesting repeats the same step with this ingredient's copy
                                ' as the new parent.
                                If DirectCast(.Feeds(i), clsComposite).FeedInUse(CompID) Then
                                    Comp = New clsComposite(DirectCast(.Feeds(i), clsComposite))
                                    EditComposite(Source, SourceID, CompName, Fds, DMamts, Comp)
                                End If

                            End If
                        End If
                    Next
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rejects a name already used by a farm recipe; otherwise stores a new clsRecipe constructed
    ''' from the argument and records the argument's name at the same index.
    ''' </summary>
    Public Sub AddRecipe(ByVal newRecipe As clsRecipe, Optional ByVal Loading As Boolean = False)
        If RecipeExistsOnFarm(newRecipe.Name) = False Then
            Recipes.Add(New clsRecipe(newRecipe, ""))
            RecipeNames.Add(newRecipe.Name)
        Else
            Throw New System.ApplicationException("A Recipe with this name already exists on the farm.")
        End If
    End Sub

    ''' <summary>
    ''' The copy is constructed with NewRecipeName and that name is recorded in the name list,
    ''' keeping both lists aligned; a taken name throws before anything is added.
    ''' </summary>
    Public Sub CopyRecipe(ByVal Recipe As clsRecipe, ByVal NewRecipeName As String)
        If RecipeExistsOnFarm(NewRecipeName) = False Then
            Recipes.Add(New clsRecipe(Recipe, NewRecipeName))
            RecipeNames.Add(NewRecipeName)
        Else
            Throw New System.ApplicationException("A Recipe with this name already exists on the farm.")
        End If
    End Sub

    ''' <summary>
    ''' Checks the new name first, then renames the recipe object and its name-list slot together
    ''' and stamps the edit date. Cattle groups whose recipe still carries the old name are then
    ''' reassigned through AssignRecipeToCattle, which looks the renamed farm recipe up under its
    ''' new name.
    ''' </summary>
    Public Sub RenameRecipe(ByVal RecipeName As String, ByVal NewRecipeName As String)
        If RecipeExistsOnFarm(NewRecipeName) = False Then
            If Recipes.Count > 0 Then
                For i As Integer = 0 To Recipes.Count - 1
                    If Recipes(i).Name = RecipeName Then
                        Recipes(i).Name = NewRecipeName
                        _RecipeNames(i) = NewRecipeName

                        Recipes(i).DateLastEdited = CStr(Now.ToShortDateString)
                        Exit For
                    End If
                Next

                ' Reassignment runs after the rename, because AssignRecipeToCattle can only find
                ' the recipe once it carries the new name.
                If LocationNames.Count > 0 Then
                    Dim LocName As String
                    Dim CattleName As String

                    For i As Integer = 0 To LocationNames.Count - 1
                        LocName = LocationNames(i)

                        For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                            CattleName = Locations(LocName).CattleNames(j)

                            If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                               Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                                AssignRecipeToCattle(LocName, CattleName, NewRecipeName)
                            End If
                        Next
                    Next
                End If
            End If
        Else
            Throw New System.ApplicationException("A Recipe with this name already exists on the farm.")
        End If
    End Sub

    ''' <summary>
    ''' Constructs a new feed or composite from NewFd and adds it with the given DM percentage to
    ''' the first farm recipe of that name unless the recipe already holds that ID; the edit date is
    ''' stamped even when nothing was added. Each cattle recipe with that name gets the same
    ''' treatment, skipping groups with no recipe.
    ''' </summary>
    Public Sub AddFeedToRecipe(ByVal RecipeName As String, ByVal NewFd As Object, Optional ByVal perDM As Single = 0)
        Dim Fd As clsFeed = Nothing
        Dim CompFd As clsComposite = Nothing
        Dim blnComposite As Boolean

        If TypeOf NewFd Is clsFeed Then
            Fd = New clsFeed(DirectCast(NewFd, clsFeed))
            blnComposite = False
            Dim FeedID As String = Fd.ID
            Dim Source As String = DirectCast(NewFd, clsFeed).Source
            Dim SourceID As String = DirectCast(NewFd, clsFeed).SourceID
            Dim Name As String = DirectCast(NewFd, clsFeed).Name

        ElseIf TypeOf NewFd Is clsComposite Then
            CompFd = New clsComposite(DirectCast(NewFd, clsComposite))
            blnComposite = True
            Dim CompID As String = CompFd.ID
            Dim Source As String = DirectCast(NewFd, clsComposite).Source
            Dim SourceID As String = DirectCast(NewFd, clsComposite).SourceID
            Dim Name As String = DirectCast(NewFd, clsComposite).Name

        End If

        If RecipeNames.Count > 0 Then
            For i As Integer = 0 To RecipeNames.Count - 1
                If RecipeNames(i) = RecipeName Then
                    If blnComposite = False Then
                        If Recipes(i).ContainsFeed(Fd.ID) = False Then
                            Recipes(i).AddFeed(Fd, perDM)
                        End If
                    Else
                        If Recipes(i).ContainsFeed(CompFd.ID) = False Then
                            Recipes(i).AddFeed(CompFd, perDM)
                        End If
                    End If

                    Recipes(i).DateLastEdited = CStr(Now.ToShortDateString)
                    Exit For
                End If
            Next
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)
                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                           Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            If blnComposite = False Then
                                If Locations(LocName)(CattleName).Recipe.ContainsFeed(Fd.ID) = False Then
                                    Locations(LocName)(CattleName).Recipe.AddFeed(Fd, perDM)
                                End If
                            Else
                                If Locations(LocName)(CattleName).Recipe.ContainsFeed(CompFd.ID) = False Then
                                    Locations(LocName)(CattleName).Recipe.AddFeed(CompFd, perDM)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the listed feeds with their perDMs entries to each farm recipe of that name, then to
    ''' each matching cattle recipe. Unlike AddFeedToRecipe this loop has no Exit For, so every
    ''' recipe with the name is updated.
    ''' </summary>
    Public Sub AddMultipleRecipeFeeds(ByVal RecipeName As String, ByVal Fds As ArrayList, ByVal perDMs As ArrayList)
        If RecipeNames.Count <> 0 Then
            For i As Integer = 0 To RecipeNames.Count - 1
                If RecipeNames(i) = RecipeName Then
                    Recipes(i).AddFeeds_w_perDMs(Fds, perDMs, -1)
                    Recipes(i).DateLastEdited = CStr(Now.ToShortDateString)
                End If
            Next
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)
                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.AddFeeds_w_perDMs(Fds, perDMs, -1)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' DM_Basis selects Compute_perDMs or Compute_perDMs_from_AFs. Only the farm recipe's result is
    ''' returned; cattle recipes are recomputed with the same amounts but their results are
    ''' discarded. If no farm recipe has the name the return value is 0, though matching cattle
    ''' recipes are still recomputed.
    ''' </summary>
    Public Function EditRecipe(ByVal RecipeName As String, ByVal Amts As ArrayList, ByVal DM_Basis As Boolean) As Single
        Dim total As Single = 0

        If Not Recipes(RecipeName) Is Nothing Then
            If DM_Basis = True Then
                total = Recipes(RecipeName).Compute_perDMs(Amts)
            Else
                total = Recipes(RecipeName).Compute_perDMs_from_AFs(Amts)
            End If

            Recipes(RecipeName).DateLastEdited = CStr(Now.ToShortDateString)
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)
                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            If DM_Basis = True Then
                                Locations(LocName)(CattleName).Recipe.Compute_perDMs(Amts)
                            Else
                                Locations(LocName)(CattleName).Recipe.Compute_perDMs_from_AFs(Amts)
                            End If
                        End If
                    Next
                End If
            Next
        End If

        Return total
    End Function

    ''' <summary>
    ''' Writes the DM percentages into every farm recipe and cattle recipe with the name; unlike
    ''' EditRecipe it leaves DateLastEdited unchanged.
    ''' </summary>
    Public Sub SetRecipe_perDM(ByVal RecipeName As String, ByVal perDMs As ArrayList)
        If RecipeNames.Count > 0 Then
            For i As Integer = 0 To RecipeNames.Count - 1
                If RecipeNames(i) = RecipeName Then
                    Recipes(i).Set_perDMs(perDMs)
                End If
            Next
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)
                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.Set_perDMs(perDMs)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The farm recipe is used without a Nothing check, so the name must exist; the same move is
    ''' then repeated on each cattle recipe of that name so their feed order matches.
    ''' </summary>
    Public Sub MoveRecipeFeedUp(ByVal RecipeName As String, ByVal FeedID As String)
        Recipes(RecipeName).MoveFeedUp(FeedID)

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.MoveFeedUp(FeedID)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveRecipeFeedUp, with the same need for an existing recipe name.
    ''' </summary>
    Public Sub MoveRecipeFeedDown(ByVal RecipeName As String, ByVal FeedID As String)
        Recipes(RecipeName).MoveFeedDown(FeedID)

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.MoveFeedDown(FeedID)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes the same IDs and ranks to the farm recipe and to every cattle recipe with the name,
    ''' so each list is reordered from identical input.
    ''' </summary>
    Public Sub ReOrderRecipeFeeds(ByVal RecipeName As String, ByVal newFeedIDs As ArrayList, ByVal Ranks As ArrayList)
        Recipes(RecipeName).ReOrderFeeds(newFeedIDs, Ranks)

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.ReOrderFeeds(newFeedIDs, Ranks)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves the feed to NewFdIndex in the farm recipe and in every cattle recipe with the name;
    ''' the farm recipe must exist.
    ''' </summary>
    Public Sub ChangeRecipeFeedIndex(ByVal RecipeName As String, ByVal FeedID As String, ByVal NewFdIndex As Integer)
        Recipes(RecipeName).ChangeFeedIndex(FeedID, NewFdIndex)

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.ChangeFeedIndex(FeedID, NewFdIndex)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A missing farm recipe is tolerated here, and matching cattle recipes still lose the feed.
    ''' </summary>
    Public Sub DeleteRecipeFeed(ByVal RecipeName As String, ByVal FeedID As String)
        If Not Recipes(RecipeName) Is Nothing Then
            Recipes(RecipeName).RemoveFeed(FeedID)
            Recipes(RecipeName).DateLastEdited = CStr(Now.ToShortDateString)
        End If

        If LocationNames.Count > 0 Then
            Dim LocName As String
            Dim CattleName As String

            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).Recipe.Name = RecipeName Then

                            Locations(LocName)(CattleName).Recipe.RemoveFeed(FeedID)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refuses while any cattle group uses the recipe, naming the first group and location found;
    ''' the inner Exit For stops at that group and the InUse test then stops the outer loop.
    ''' </summary>
    Public Sub DeleteRecipe(ByVal RecipeName As String)
        Dim InUse As Boolean = False
        Dim InLoc As String = ""
        Dim InCatt As String = ""
        Dim LocName As String
        Dim CattleName As String

        If LocationNames.Count > 0 Then
            For i As Integer = 0 To LocationNames.Count - 1
                LocName = LocationNames(i)

                If Locations(LocName).CattleNames.Count > 0 Then
                    For j As Integer = 0 To Locations(LocName).CattleNames.Count - 1
                        CattleName = Locations(LocName).CattleNames(j)

                        ' This test compares the group's RecipeName property, while the
                        ' propagation methods above compare Recipe.Name.
                        If Not Locations(LocName)(CattleName).Recipe Is Nothing AndAlso _
                            Locations(LocName)(CattleName).RecipeName = RecipeName Then

                            InUse = True
                            InCatt = CattleName
                            InLoc = LocName
                            Exit For
                        End If
                    Next
                End If

                If InUse = True Then Exit For
            Next
        End If

        If InUse = True Then
            Throw New System.ApplicationException("The Recipe: " & RecipeName & " is currently used by Cattle: " & InCatt & ", which is housed in Location: " & InLoc & "." & vbNewLine & vbNewLine & _
                                                  "Please make sure this Recipe is not assigned to any Cattle groups and try again.")
        Else
            ' Removes the first match from both lists at the same index; an unknown name removes
            ' nothing.
            For i As Integer = 0 To RecipeNames.Count - 1
                If RecipeNames(i) = RecipeName Then
                    Recipes.RemoveAt(i)
                    RecipeNames.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces a composite in a recipe with its ingredients. Empty arguments, or an ID whose farm
    ''' entry is not a composite, end the call early; an ID absent from the farm gives Nothing, for
    ''' which the TypeOf test is False.
    ''' </summary>
    Public Sub DecomposeRecipeCompositeFeed(ByVal RecipeName As String, ByVal CompID As String)
        If RecipeName = "" Then Exit Sub
        If CompID = "" Then Exit Sub

        If Not TypeOf Feeds(CompID) Is clsComposite Then Exit Sub

        Dim CompFd As New clsComposite(DirectCast(Feeds(CompID), clsComposite))

        Dim ComposingFds As New ArrayList
        Dim ComposingPerDMs As New ArrayList
        Dim perDM As Single
        Dim id As String = ""

        ' The composite's DM share in the recipe is passed to Decompose, which fills the two lists
        ' with the ingredients and their DM shares; the recipe must exist.
        perDM = Recipes(RecipeName).perDM(CompID)

        CompFd.Decompose(perDM, ComposingFds, ComposingPerDMs)

        If ComposingFds.Count >= 1 Then
            For i As Integer = 0 To ComposingFds.Count - 1
                If TypeOf ComposingFds(i) Is clsFeed Then
                    id = DirectCast(ComposingFds(i), clsFeed).ID
                ElseIf TypeOf ComposingFds(i) Is clsComposite Then
                    id = DirectCast(ComposingFds(i), clsComposite).ID
                End If
            Next

            ' Ingredients are added before the composite is deleted, both through farm methods so
            ' matching cattle recipes change the same way; nothing changes if Decompose returns no
            ' ingredients.
            AddMultipleRecipeFeeds(RecipeName, ComposingFds, ComposingPerDMs)

            DeleteRecipeFeed(RecipeName, CompID)
        End If
    End Sub

    ''' <summary>
    ''' Compares against each recipe object's Name rather than the name list; RenameRecipe updates
    ''' both, so they agree for recipes managed here.
    ''' </summary>
    Public Function RecipeExistsOnFarm(ByVal newRecipeName As String) As Boolean
        Dim recipeAlreadyExists As Boolean = False
        If Recipes.Count > 0 Then
            For j As Integer = 0 To Recipes.Count - 1
                If Recipes(j).Name = newRecipeName Then
                    recipeAlreadyExists = True
                    Exit For
                End If
            Next

            Return recipeAlreadyExists
        Else
            Return False
        End If
    End Function

#End Region

#Region "Location-related Methods"
    ''' <summary>
    ''' Keys the table by the location's name and stores a new clsLocation constructed from it. A
    ''' negative Index appends the name to the order list; otherwise the name is inserted at that
    ''' position, which must lie within 0..Count.
    ''' </summary>
    Public Sub AddLocation(ByVal newLocation As clsLocation, Optional Index As Integer = -1)
        If LocationExistsOnFarm(newLocation.Name) = False Then
            Locations.Add(newLocation.Name, New clsLocation(newLocation, "N/A"))
            If Index < 0 Then
                LocationNames.Add(newLocation.Name)
            Else
                LocationNames.Insert(Index, newLocation.Name)
            End If
        Else
            Throw New System.ApplicationException("A Location with this name already exists on the farm.")
        End If
    End Sub

    ''' <summary>
    ''' Builds the copy with NewLocationName and uses that name both as the table key and in the
    ''' order list, inserting at newIndex when it is not negative.
    ''' </summary>
    Public Sub CopyLocation(ByVal Location As clsLocation, ByVal NewLocationName As String, Optional ByVal newIndex As Integer = -1)
        If LocationExistsOnFarm(NewLocationName) = False Then
            Dim newLoc As New clsLocation(Location, NewLocationName)

            Locations.Add(NewLocationName, newLoc)
            If newIndex < 0 Then
                LocationNames.Add(NewLocationName)
            Else
                LocationNames.Insert(newIndex, NewLocationName)
            End If

            If Locations(NewLocationName).CattleNames.Count > 0 Then
                For i As Integer = 0 To Locations(NewLocationName).CattleNames.Count - 1
                    Dim CatName As String = Locations(NewLocationName).CattleNames(i)

                Next
            End If
        Else
            Throw New System.ApplicationException("A Location with this name already exists on the farm.")
        End If
    End Sub

    ''' <summary>
    ''' Renames by copy and delete: the copy is inserted at the old location's index, pushing the
    ''' old entry one slot later, and DeleteLocation then removes the old name. For [X,Y,Z],
    ''' renaming Y to W gives [X,W,Y,Z] and then [X,W,Z], so the order is kept. Renaming to the
    ''' current name throws because that name already exists.
    ''' </summary>
    Public Sub RenameLocation(ByVal LocationName As String, ByVal NewLocationName As String)
        If _Locations.Count > 0 AndAlso LocationExistsOnFarm(NewLocationName) Then
            Throw New System.ApplicationException("A Location with this name already exists.")
        End If

        Dim loc_ind As Integer = _LocationNames.IndexOf(LocationName)

        ' The copy's own name field is changed first; CopyLocation then constructs a further copy
        ' under the new name, and that one is stored.
        Dim newLoc As New clsLocation(Locations(LocationName), "N/A")
        newLoc.EditLocationValue("Location Name", NewLocationName)
        CopyLocation(newLoc, NewLocationName, loc_ind)
        DeleteLocation(LocationName)
    End Sub

    ''' <summary>
    ''' An unknown location is ignored; errors from the location come back as ApplicationException
    ''' with the original message.
    ''' </summary>
    Public Sub EditLocation(ByVal LocationName As String, ByVal Variable As String, ByVal Value As Object)
        If Locations.ContainsKey(LocationName) Then
            Try
                Locations(LocationName).EditLocationValue(Variable, Value)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the table key if present and the first matching entry in the order list; either part
    ''' alone is skipped when absent.
    ''' </summary>
    Public Sub DeleteLocation(ByVal LocationName As String)
        If Locations.ContainsKey(LocationName) Then Locations.Remove(LocationName)

        If LocationNames.Count > 0 Then
            For i As Integer = 0 To LocationNames.Count - 1
                If LocationNames(i) = LocationName Then
                    LocationNames.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for an unknown location; Index is passed through to the location unchanged.
    ''' </summary>
    Public Sub AddCattleToLocation(ByVal LocationName As String, ByVal Cattle As clsCattle, Optional ByVal Index As Integer = -1)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).AddCattle(Cattle, Index)
        End If
    End Sub

    Public Sub RenameCattleInLocation(ByVal LocationName As String, ByVal CurName As String, ByVal NewName As String)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).RenameCattle(CurName, NewName)
        End If
    End Sub

    Public Sub RemoveCattleFromLocation(ByVal LocationName As String, ByVal CattleName As String)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).RemoveCattle(CattleName)
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the named location and ignores unknown names.
    ''' </summary>
    Public Sub ApplyLocationInputsToCattle(ByVal LocationName As String)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).ApplyLocationInputsToCattle()
        End If
    End Sub

    ''' <summary>
    ''' Walks the order list and compares each stored location's Name, so a key present in the table
    ''' but not in the order list is not found.
    ''' </summary>
    Public Function LocationExistsOnFarm(ByVal newLocationName As String) As Boolean
        Dim LocNameAlreadyExists As Boolean = False

        If LocationNames.Count > 0 Then
            For j As Integer = 0 To LocationNames.Count - 1
                Dim LocName As String = LocationNames(j)

                If Locations(LocName).Name = newLocationName Then
                    LocNameAlreadyExists = True
                    Exit For
                End If
            Next

            Return LocNameAlreadyExists

        Else
            Return False

        End If
    End Function
#End Region

#Region "Cattle-related Methods"
    ''' <summary>
    ''' Same behaviour as AddCattleToLocation: an unknown location is ignored.
    ''' </summary>
    Public Sub AddCattle(ByVal LocationName As String, ByVal newCattle As clsCattle, Optional ByVal Index As Integer = -1)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).AddCattle(newCattle, Index)
        End If
    End Sub

    ''' <summary>
    ''' An empty NewLocationName places the copy, constructed with NewName, in the source location;
    ''' otherwise it goes to NewLocationName, and a missing target location means no copy is made.
    ''' </summary>
    Public Sub CopyCattle(ByVal LocationName As String, ByVal Cattle As clsCattle, ByVal NewName As String, Optional ByVal NewLocationName As String = "")
        If NewLocationName <> "" Then
            If Locations.ContainsKey(NewLocationName) Then AddCattle(NewLocationName, New clsCattle(Cattle, NewName))
        Else
            If Locations.ContainsKey(LocationName) Then AddCattle(LocationName, New clsCattle(Cattle, NewName))
        End If
    End Sub

    Public Sub RenameCattle(ByVal LocationName As String, ByVal CurName As String, ByVal NewName As String)
        If Locations.ContainsKey(LocationName) Then Locations(LocationName).RenameCattle(CurName, NewName)
    End Sub

    ''' <summary>
    ''' Re-attaches the farm recipe whose name matches the group's RecipeName, or Nothing when none
    ''' matches, before evaluating, so the group is evaluated with the current farm recipe rather
    ''' than whatever recipe object it held before. No ContainsKey check is made, so the location
    ''' and group must exist.
    ''' </summary>
    Public Sub EvaluateCattle(ByVal LocationName As String, ByVal CattleName As String)
        Dim Recipe_Name As String
        Dim RecipeInd As Integer = -1

        Dim CurCattle As clsCattle = Locations(LocationName)(CattleName)

        Recipe_Name = CurCattle.RecipeName

        If RecipeNames.Count > 0 Then
            For i As Integer = 0 To RecipeNames.Count - 1
                If RecipeNames(i) = Recipe_Name Then
                    RecipeInd = i
                    Exit For
                End If
            Next
        End If

        If RecipeInd >= 0 Then
            CurCattle.SetRecipe(Recipes(RecipeInd))
        Else
            CurCattle.SetRecipe(Nothing)
        End If

        CurCattle.Evaluate(Nothing, -1)
    End Sub

    ''' <summary>
    ''' The "Location" variable is handled here because moving a group touches two locations; every
    ''' other variable is passed to the owning location.
    ''' </summary>
    Public Sub EditCattle(ByVal LocationName As String, ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)
        If Not Locations.ContainsKey(LocationName) Then Exit Sub

        If Variable <> "Location" Then
            Try
                Locations(LocationName).EditCattle(CattleName, Variable, Value)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        Else
            Dim found As Boolean = False

            ' The target location named by Value must exist; its cattle names are scanned for this
            ' group's name so the move cannot create a clash.
            If Locations(CType(Value, String)).CattleNames.Count > 0 Then
                For i As Integer = 0 To Locations(CType(Value, String)).CattleNames.Count - 1
                    If Locations(CType(Value, String)).CattleNames(i) = CattleName Then
                        found = True
                        Exit For
                    End If
                Next
            End If

            If found = False Then
                ' A new group is constructed from the current one and given the target location;
                ' the original is removed before the copy is added, so the group is never listed
                ' in both places.
                Dim NewCat As New clsCattle(Locations(LocationName)(CattleName), "N/A")
                NewCat.Location = CType(Value, String)

                RemoveCattle(LocationName, CattleName)
                AddCattle(CType(Value, String), NewCat)
            Else
                Throw New System.ApplicationException("A Cattle group with this same name already exists in Location:  " & Value & "." & vbNewLine & _
                                                      "If you wish to add this group to that Location, " & _
                                                      "you must re-name one of the groups first.")
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty RecipeName clears the group's recipe; otherwise the farm recipe with that name is
    ''' passed, which is Nothing when no such recipe exists.
    ''' </summary>
    Public Sub AssignRecipeToCattle(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String)
        If RecipeName <> "" Then
            If Locations.ContainsKey(LocationName) Then
                Try
                    Locations(LocationName).EditCattle(CattleName, "Recipe", Recipes(RecipeName))
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End If

        Else
            If Locations.ContainsKey(LocationName) Then
                Try
                    Locations(LocationName).EditCattle(CattleName, "Recipe", Nothing)
                Catch ex As Exception
                    Throw New System.ApplicationException(ex.Message)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hands the whole Hashtable of values to the location in one call; an unknown location is
    ''' ignored and errors return as ApplicationException with the original message.
    ''' </summary>
    Public Sub EditMulitpleCattleInputs(ByVal LocationName As String, ByVal CattleName As String, ByVal Values As Hashtable)
        If Locations.ContainsKey(LocationName) Then
            Try
                Locations(LocationName).EditCattle_MultipleValues(CattleName, Values)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the location and ignores unknown names.
    ''' </summary>
    Public Sub RemoveCattle(ByVal LocationName As String, ByVal CattleName As String)
        If Locations.ContainsKey(LocationName) Then
            Locations(LocationName).RemoveCattle(CattleName)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Totals are zeroed first so repeated calls do not accumulate; locations are then processed in
    ''' the order of the name list.
    ''' </summary>
    Public Sub Evaluate()
        'Reset Farm-level Values
        _NumAnimals = 0
        _NumAnimalUnits = 0

        _WetFeces = 0
        _Urine = 0
        _Manure = 0

        _Fecal_N = 0
        _Fecal_N_Marini_1 = 0
        _Fecal_N_Marini_2 = 0
        _Urine_N = 0
        _Manure_N = 0

        _Fecal_P = 0
        _Urine_P = 0
        _Manure_P = 0

        'Now compute total farm values
        Dim currentLocation As clsLocation

        For Each LocName As String In _LocationNames
            currentLocation = DirectCast(_Locations.Item(LocName), clsLocation)

            ' The farm's prices are copied onto each location before it evaluates, so location
            ' results use the farm-level values in force at this call.
            currentLocation.NetMilkPrice = _NetMilkPrice
            currentLocation.NetAnimalValue = _NetAnimalValue
            currentLocation.Evaluate()

            ' Each location's totals are added after its own Evaluate. Example: two locations with
            ' Manure 30000 and 12000 give a farm Manure of 42000.
            _NumAnimals += currentLocation.NumAnimals
            _NumAnimalUnits += currentLocation.NumAnimalUnits

            _WetFeces += currentLocation.WetFeces
            _Urine += currentLocation.Urine
            _Manure += currentLocation.Manure

            _Fecal_N += currentLocation.Fecal_N
            _Fecal_N_Marini_1 += currentLocation.Fecal_N_Marini_1
            _Fecal_N_Marini_2 += currentLocation.Fecal_N_Marini_2
            _Urine_N += currentLocation.Urine_N
            _Manure_N += currentLocation.Manure_N

            _Fecal_P += currentLocation.Fecal_P
            _Urine_P += currentLocation.Urine_P
            _Manure_P += currentLocation.Manure_P
        Next

        ' Dividing by 1000 turns the example's 42000 into 42 for the per-cycle figures.
        _WetFeces_TonsPerCycle = _WetFeces / 1000
        _Urine_TonsPerCycle = _Urine / 1000
        _Manure_TonsPerCycle = _Manure / 1000

        _Fecal_N_TonsPerCycle = _Fecal_N / 1000
        _Fecal_N_Marini_1_TonsPerCycle = _Fecal_N_Marini_1 / 1000
        _Fecal_N_Marini_2_TonsPerCycle = _Fecal_N_Marini_2 / 1000
        _Urine_N_TonsPerCycle = _Urine_N / 1000
        _Manure_N_TonsPerCycle = _Manure_N / 1000

        _Fecal_P_TonsPerCycle = _Fecal_P / 1000
        _Urine_P_TonsPerCycle = _Urine_P / 1000
        _Manure_P_TonsPerCycle = _Manure_P / 1000

        ' With 60 animal units the example's 42 becomes 0.7 per unit. These are Single divisions,
        ' so with no animal units they give NaN or infinity rather than throwing.
        _WetFeces_TonsPerAUPerCycle = _WetFeces_TonsPerCycle / _NumAnimalUnits
        _Urine_TonsPerAUPerCycle = _Urine_TonsPerCycle / _NumAnimalUnits
        _Manure_TonsPerAUPerCycle = _Manure_TonsPerCycle / _NumAnimalUnits

        _Fecal_N_TonsPerAUPerCycle = _Fecal_N_TonsPerCycle / _NumAnimalUnits
        _Fecal_N_Marini_1_TonsPerAUPerCycle = _Fecal_N_Marini_1_TonsPerCycle / _NumAnimalUnits
        _Fecal_N_Marini_2_TonsPerAUPerCycle = _Fecal_N_Marini_2_TonsPerCycle / _NumAnimalUnits
        _Urine_N_TonsPerAUPerCycle = _Urine_N_TonsPerCycle / _NumAnimalUnits
        _Manure_N_TonsPerAUPerCycle = _Manure_N_TonsPerCycle / _NumAnimalUnits

        _Fecal_P_TonsPerAUPerCycle = _Fecal_P_TonsPerCycle / _NumAnimalUnits
        _Urine_P_TonsPerAUPerCycle = _Urine_P_TonsPerCycle / _NumAnimalUnits
        _Manure_P_TonsPerAUPerCycle = _Manure_P_TonsPerCycle / _NumAnimalUnits
    End Sub

#End Region

End Class
