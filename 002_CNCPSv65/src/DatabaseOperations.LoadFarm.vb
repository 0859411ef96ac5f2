Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Net.Mime.MediaTypeNames
Imports DevComponents
Imports DevComponents.DotNetBar
Imports System.Math
Imports C1.Win.C1Report
Imports ADOX
Imports JRO
Imports System.IO
Imports CNCPS_Class_Library
Partial Module DatabaseOperations

#Region "Database Functions"


    ''' <summary>
    ''' Rebuilds the global Farm and CattleOpts from the file at the given path, in a fixed order:
    ''' the single Farm row, the FarmFeeds list, the feed objects, the recipes, the recipe feeds,
    ''' the locations, and then each cattle group with its optimizer limits. The order matters
    ''' because recipe feeds are looked up in Farm.Feeds and each cattle group looks up its recipe
    ''' in Farm.Recipes. Every query runs on the module-level Sim_CN connection, which is still open
    ''' when the method returns. After a failure, Farm keeps whatever was loaded up to that point,
    ''' except after the two early Farm-row failures, which set it to Nothing.
    ''' </summary>
    Public Sub Load_Farm_DB(ByVal FarmDB_PathAndName As String)
        ' An empty path returns at once. Neither Sim_CN nor Farm is touched, so the previously
        ' loaded farm stays in place.
        If FarmDB_PathAndName = "" Then
            Exit Sub
        End If

        Dim SQL As String
        ' The Farm row and every Cattle_Inputs query reuse this command and reader pair. Each use
        ' closes the reader before the variable is given a new one.
        Dim Sim_Cattle_Inputs_CMD As Data.OleDb.OleDbCommand
        Dim Sim_Cattle_Inputs_DR As Data.OleDb.OleDbDataReader

        Dim tempstr As String
        Dim i As Integer
        Dim temp_arraylist As ArrayList
        Dim temp_composite As clsComposite
        ' Cattle_List holds the cattle names of one location only.
        Dim Cattle_List As ArrayList
        Dim temp_date As Date
        Dim temp_string As String
        Dim temp_recipe_composite As CNCPS_Class_Library.clsRecipe
        Dim temp_Date2 As Date
        Dim Sim_Recipes_CMD As Data.OleDb.OleDbCommand
        Dim Sim_Recipes_DR As Data.OleDb.OleDbDataReader
        Dim temp_bool As Boolean
        Dim Sim_Constraint_CMD As Data.OleDb.OleDbCommand
        Dim Sim_Constraint_DR As Data.OleDb.OleDbDataReader
        Dim NutrConstraint As NutrientConstraint
        Dim Sim_FeedConstraints_CMD As Data.OleDb.OleDbCommand
        Dim Sim_FeedConstraints_DR As Data.OleDb.OleDbDataReader
        Dim feedSQL As String
        Dim FeedConstraint As FeedConstraint
        Dim Cattle_SQL As String
        Dim Sim_Feeds_CMD As Data.OleDb.OleDbCommand
        Dim Sim_Feeds_DR As Data.OleDb.OleDbDataReader

        Dim Cattle As clsCattle
        Dim row_counter As Integer
        Dim temp_string2 As String
        ' These parallel lists describe one feed per index: entry i of the source, source-ID,
        ' name, ID, FdIndex, composite-flag and PWD lists all belong to the same FarmFeeds row.
        ' Five of them are cleared and reused for each recipe's feeds further down.
        Dim arrFeedSources_FromFarmDB As ArrayList

        Dim arrFeed_Names As ArrayList
        Dim arrFeed_IDs As ArrayList
        Dim arrFeed_SrcIDs As ArrayList
        Dim arrFeed_FdIndexes As ArrayList
        Dim arrFeed_IsComposites As ArrayList
        Dim arrFeed_PWDs As ArrayList

        Dim RecipeFeedsPerDM As ArrayList
        Dim FeedID As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim Feed As clsFeed
        Dim perDM As Single
        Dim FeedName As String
        Dim PWD As String
        Dim Loc_CMD As Data.OleDb.OleDbCommand
        Dim Loc_DR As Data.OleDb.OleDbDataReader
        Dim sqlstr As String
        Dim Loc_List As ArrayList
        Dim Location As clsLocation
        Dim Fd_Recipe_Dr As Data.OleDb.OleDbDataReader
        Dim Fd_Recipe_Cmd As Data.OleDb.OleDbCommand
        Dim RecipeFd_sqlstr As String
        Dim temp_string4 As String
        ' One Hashtable is reused for every cattle group and cleared before each group is read.
        ' Hashtable.Add throws on a key that is already present, so the second group would fail on
        ' its first Add if the table were not cleared.
        Dim Cattle_Inputs_ht As Hashtable

        Dim conn As String
        Dim nutr As String
        Dim tempCattleOpt As CattleOpt

        ' The connection string joins the DB_Provider prefix, the file path and the module-level
        ' FarmFilePwd as the Jet database password. A file saved under a different password is
        ' therefore refused when the connection is opened below.
        conn = DB_Provider & "Data Source=" & FarmDB_PathAndName & ";Jet OLEDB:Database Password=" & FarmFilePwd

        If FarmDB_PathAndName <> "" Then
            ' Sim_CN is replaced by a new connection for this file, and every later query in this
            ' method runs on it.
            Sim_CN = New Data.OleDb.OleDbConnection(conn)
        End If

        ' A new OleDbConnection starts in the Closed state, so this step opens it. A missing file
        ' or a refused password raises an exception here, before Farm is reset, so the previous
        ' Farm stays untouched.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' tempstr stays empty and is passed as the third argument of every ApplyValue call below.
        tempstr = ""

        ' Progress advances by fixed steps: 5 here, 5 for feeds, 15 for recipes, 10 for recipe
        ' feeds and 10 for locations, then 10 per location and 5 plus 5 per cattle group. The
        ' total therefore grows with the size of the farm. Example: one location holding two
        ' groups adds 45 + 10 + 20 = 75.
        MainForm.UpdateProgressMsg("Loading Farm - Accessing Farm Data")
        MainForm.IncrementProgress(5)

        'A.  Load Farm:

        Farm = New clsFarm()

        ' The Farm table is expected to hold one row describing the farm, and every farm field
        ' below is read from that row.
        SQL = "SELECT * FROM Farm"
        Sim_Cattle_Inputs_CMD = New Data.OleDb.OleDbCommand(SQL, Sim_CN)

        ' If the query fails, Farm is cleared to Nothing and a generic message is thrown in place
        ' of the provider's message, so the underlying cause is not passed on to the caller.
        Try
            Sim_Cattle_Inputs_DR = Sim_Cattle_Inputs_CMD.ExecuteReader
        Catch ex As Exception
            Farm = Nothing
            Throw New System.ApplicationException("Load Farm failed.  Please try again.")
        End Try

        'Loading the Farm information
        If Sim_Cattle_Inputs_DR.HasRows = True Then
            ' Only the first row is read, and any further rows are ignored. An empty table clears
            ' Farm and throws the same generic error as a failed query.
            Sim_Cattle_Inputs_DR.Read()
        Else
            Farm = Nothing
            Throw New System.ApplicationException("Load Farm failed.  Please try again.")
        End If

        ' FarmName and ProgramVersion are assigned directly from the row. The remaining farm
        ' columns go through ApplyValue.
        Farm.Name = Sim_Cattle_Inputs_DR("FarmName")
        Farm.ProgramVersion = Sim_Cattle_Inputs_DR("ProgramVersion")
        ' Each optional text column is read through ApplyValue, which receives the reader, the
        ' column name and tempstr.
        Farm.FarmType = ApplyValue(Sim_Cattle_Inputs_DR, "FarmType", tempstr)
        Farm.OwnerName = ApplyValue(Sim_Cattle_Inputs_DR, "OwnerName", tempstr)
        Farm.ContactName = ApplyValue(Sim_Cattle_Inputs_DR, "ContactName", tempstr)
        Farm.Address = ApplyValue(Sim_Cattle_Inputs_DR, "Address", tempstr)
        Farm.City = ApplyValue(Sim_Cattle_Inputs_DR, "City", tempstr)
        Farm.State = ApplyValue(Sim_Cattle_Inputs_DR, "State", tempstr)
        Farm.Zip = ApplyValue(Sim_Cattle_Inputs_DR, "Zip", tempstr)
        Farm.Country = ApplyValue(Sim_Cattle_Inputs_DR, "Country", tempstr)
        Farm.Phone = ApplyValue(Sim_Cattle_Inputs_DR, "Phone", tempstr)
        Farm.Phone2 = ApplyValue(Sim_Cattle_Inputs_DR, "Phone2", tempstr)
        Farm.CellPhone = ApplyValue(Sim_Cattle_Inputs_DR, "CellPhone", tempstr)
        Farm.Fax = ApplyValue(Sim_Cattle_Inputs_DR, "Fax", tempstr)
        Farm.Email = ApplyValue(Sim_Cattle_Inputs_DR, "Email", tempstr)
        Farm.Comments = ApplyValue(Sim_Cattle_Inputs_DR, "Comments", tempstr)
        Farm.HerdCode = ApplyValue(Sim_Cattle_Inputs_DR, "HerdCode", tempstr)
        Farm.RAC = ApplyValue(Sim_Cattle_Inputs_DR, "RAC", tempstr)
        Farm.Formulator = ApplyValue(Sim_Cattle_Inputs_DR, "Formulator", tempstr)
        ' RollingHerdAverage is the only farm field read with the extra True argument to
        ' ApplyValue.
        Farm.RollingHerdAverage = ApplyValue(Sim_Cattle_Inputs_DR, "RollingHerdAverage", tempstr, True)
        Farm.NetAnimalValue = ApplyValue(Sim_Cattle_Inputs_DR, "NetAnimalValue", tempstr)
        Farm.NetMilkPrice = ApplyValue(Sim_Cattle_Inputs_DR, "NetMilkPrice", tempstr)

        ' The reader is closed before the next command runs because an OleDb connection allows
        ' only one open data reader at a time. The feed, recipe and location readers follow the
        ' same close-before-next-query order.
        Sim_Cattle_Inputs_DR.Close()
        Sim_Cattle_Inputs_CMD.Dispose()
        Sim_Cattle_Inputs_DR = Nothing
        Sim_Cattle_Inputs_CMD = Nothing

        ' The version check runs only after the farm fields have been copied, so a rejected file
        ' throws with Farm already filled from its Farm row. String.Contains is case-sensitive:
        ' "CNCPS v6.5" passes, while "cncps" or a value without the marker fails and stops the
        ' load before any feeds are read.
        If Not Farm.ProgramVersion.Contains("CNCPS") Then
            Throw New System.ApplicationException("File is not a CNCPS v. 6.5 file.")
        End If

        'B.  Load Feeds

        arrFeedSources_FromFarmDB = New ArrayList

        ' Each list gets one entry per distinct feed, in the order its first row is seen, so index
        ' i means the same feed in all of them.
        arrFeed_Names = New ArrayList
        arrFeed_IDs = New ArrayList
        arrFeed_SrcIDs = New ArrayList
        arrFeed_FdIndexes = New ArrayList
        arrFeed_IsComposites = New ArrayList
        arrFeed_PWDs = New ArrayList


        MainForm.UpdateProgressMsg("Loading Farm - Accessing Feeds Data")
        MainForm.IncrementProgress(5)

        '1.  Get all the feeds from FarmFeeds to a temporary array list.
        feedSQL = "SELECT * FROM FarmFeeds"
        ' Unlike the Farm query, a failure here keeps the provider's message inside the thrown
        ' ApplicationException.
        Sim_Feeds_CMD = New Data.OleDb.OleDbCommand(feedSQL, Sim_CN)
        Try
            Sim_Feeds_DR = Sim_Feeds_CMD.ExecuteReader
        Catch ex As Exception
            Throw New System.ApplicationException("Load Farm Error (FarmFeeds):  " & ex.Message)
        End Try

        ' Source, SourceID, FeedName, IsComposite and FdIndex are read without null checks, so
        ' each FarmFeeds row needs all of them. Only PWD may be empty.
        While Sim_Feeds_DR.Read
            FeedSource = Sim_Feeds_DR("Source")
            FeedSourceID = Sim_Feeds_DR("SourceID")
            FeedName = Sim_Feeds_DR("FeedName")

            ' FeedID is the key used to compare this feed with the feeds already collected, and
            ' later it is passed to ReOrderFeeds.
            FeedID = GetFeedID(FeedName, FeedSource, FeedSourceID)

            temp_bool = Sim_Feeds_DR("IsComposite")

            ' A DBNull password becomes an empty string, so arrFeed_PWDs always holds a string for
            ' the feed loaders.
            If Not IsDBNull(Sim_Feeds_DR("PWD")) Then
                PWD = Sim_Feeds_DR("PWD")
            Else
                PWD = ""
            End If

            Dim feedAlreadyLoaded As Boolean

            feedAlreadyLoaded = False

            ' Duplicate rows are dropped by rebuilding the ID of every feed already collected and
            ' comparing each one with the new ID. The first row for an ID wins, including its
            ' FdIndex. Example: rows A, B, A give two feeds, and the FdIndex of the second A is
            ' never used. The scan is linear for each row, so n rows cost roughly n squared over
            ' two GetFeedID calls.
            For i = 0 To arrFeedSources_FromFarmDB.Count - 1

                Dim feedid_fromarray As Object
                feedid_fromarray = GetFeedID(arrFeed_Names(i), arrFeedSources_FromFarmDB(i), arrFeed_SrcIDs(i))

                If FeedID = feedid_fromarray Then

                    feedAlreadyLoaded = True
                    Exit For

                End If

            Next

            If Not feedAlreadyLoaded Then

                ' A new feed is appended to all seven lists together, which keeps index i aligned
                ' across them.
                arrFeedSources_FromFarmDB.Add(FeedSource)
                arrFeed_SrcIDs.Add(FeedSourceID)
                arrFeed_Names.Add(FeedName)
                arrFeed_IDs.Add(FeedID)
                ' CInt turns the stored FdIndex into an Integer. These values are what
                ' CheckIndexes and ReOrderFeeds receive.
                arrFeed_FdIndexes.Add(CInt(Sim_Feeds_DR("FdIndex")))
                arrFeed_IsComposites.Add(temp_bool)
                arrFeed_PWDs.Add(PWD)

            End If

        End While

        Sim_Feeds_DR.Close()
        Sim_Feeds_CMD.Dispose()
        Sim_Feeds_DR = Nothing
        Sim_Feeds_CMD = Nothing

        'C.  Get the composites for this Farm.
        If arrFeedSources_FromFarmDB.Count > 0 Then

            ' Each collected feed is loaded in full by one of two helpers, chosen by its
            ' IsComposite flag, and added to the farm in read order. The stored ordering is
            ' applied afterwards.
            For i = 0 To arrFeedSources_FromFarmDB.Count - 1
                If Not CBool(arrFeed_IsComposites(i)) Then

                    ' Single feeds receive the source, source ID, name and PWD taken from index i
                    ' of the parallel lists.
                    Farm.AddFeed(Get_SingletonFeed_From_FarmDB(arrFeedSources_FromFarmDB(i), arrFeed_SrcIDs(i), arrFeed_Names(i), arrFeed_PWDs(i)))

                Else

                    ' Composite feeds go through Get_Composite_From_FarmDB with the same four
                    ' arguments taken from the same index.
                    Farm.AddFeed(Get_Composite_From_FarmDB(arrFeedSources_FromFarmDB(i), arrFeed_SrcIDs(i), arrFeed_Names(i), arrFeed_PWDs(i)))

                End If
            Next

        End If

        If arrFeed_Names.Count > 0 Then

            ' When CheckIndexes accepts the stored FdIndex values, ReOrderFeeds moves each feed,
            ' matched by ID, to its saved index.
            If CheckIndexes(arrFeed_FdIndexes) Then

                'Reorder Feeds on Farm
                Farm.ReOrderFeeds(arrFeed_IDs, arrFeed_FdIndexes)

            Else
                'Let's save it correctly.
                If arrFeed_IDs.Count > 0 Then
                    For tempFeedIndex As Integer = 0 To arrFeed_IDs.Count - 1
                        ' Otherwise each feed is given its read position as its new index.
                        ' Example: feeds read as A, B and C end with indexes 0, 1 and 2, whatever
                        ' values were stored.
                        Farm.ChangeFarmFeedIndex(arrFeedSources_FromFarmDB(tempFeedIndex), arrFeed_SrcIDs(tempFeedIndex), arrFeed_Names(tempFeedIndex), tempFeedIndex)
                    Next
                End If

            End If

        End If

        'C.  Load Recipes

        Dim Recipe_Names As New ArrayList
        ' Recipe fields are collected into parallel lists so that the Recipes reader is fully
        ' consumed and closed before any recipe object is built or any other query runs.
        Dim RecipeFormulators As New ArrayList
        Dim RecipeDateFormulated As New ArrayList
        Dim RecipeDateLastEdited As New ArrayList
        Dim RecipeComments As New ArrayList

        MainForm.UpdateProgressMsg("Loading Farm - Accessing Recipes Data")
        MainForm.IncrementProgress(15)

        '1.  Get all the recipes from Recipes to a temporary array list.
        SQL = "SELECT * FROM Recipes"
        Sim_Recipes_CMD = New Data.OleDb.OleDbCommand(SQL, Sim_CN)
        ' This query has no Try block, so a failure raises the provider's own exception rather
        ' than an ApplicationException.
        Sim_Recipes_DR = Sim_Recipes_CMD.ExecuteReader

        While Sim_Recipes_DR.Read
            ' RecipeName is read directly. It becomes the key used later by Farm.Recipes and by
            ' the RecipeFeeds and Cattle_Inputs lookups.
            temp_string = Sim_Recipes_DR("RecipeName")

            temp_string2 = ApplyValue(Sim_Recipes_DR, "Formulator", tempstr)
            ' Each date goes through CStr and is then converted implicitly to Date under Option
            ' Strict Off, so the text is both written and parsed with the current culture's date
            ' rules.
            temp_date = CStr(ApplyValue(Sim_Recipes_DR, "DateFormulated", tempstr))
            temp_Date2 = CStr(ApplyValue(Sim_Recipes_DR, "DateLastEdited", tempstr))
            temp_string4 = ApplyValue(Sim_Recipes_DR, "Comments", tempstr)


            Recipe_Names.Add(temp_string)
            RecipeFormulators.Add(temp_string2)
            RecipeDateFormulated.Add(temp_date)
            RecipeDateLastEdited.Add(temp_Date2)
            RecipeComments.Add(temp_string4)

        End While

        ' Closing the reader frees the connection for the per-recipe RecipeFeeds queries below.
        Sim_Recipes_DR.Close()
        Sim_Recipes_CMD.Dispose()

        ' When there are no Recipes rows, both recipe loops are skipped and the farm has no
        ' recipes.
        If Recipe_Names.Count > 0 Then

            For i = 0 To Recipe_Names.Count - 1
                ' Each recipe is created with an empty second argument, given its saved
                ' formulator, dates and comments, and added with True. Its feeds are attached in
                ' the next loop.
                temp_recipe_composite = New CNCPS_Class_Library.clsRecipe(CStr(Recipe_Names.Item(i)), "")
                temp_recipe_composite.Formulator = RecipeFormulators.Item(i)
                temp_recipe_composite.DateFormulated = CDate(RecipeDateFormulated.Item(i))
                temp_recipe_composite.DateLastEdited = CDate(RecipeDateLastEdited.Item(i))
                temp_recipe_composite.Comments = RecipeComments.Item(i)
                Farm.AddRecipe(temp_recipe_composite, True)
            Next

        End If

        MainForm.UpdateProgressMsg("Loading Farm - Accessing Recipe Feeds Data")
        MainForm.IncrementProgress(10)

        ' All recipes are added before any feeds are attached. Each recipe then gets its own
        ' RecipeFeeds query, and that query's reader is closed before the next one opens.
        If Recipe_Names.Count > 0 Then

            For row_counter = 0 To Recipe_Names.Count - 1

                ' Two fresh lists are made for each recipe: the feed objects, and at the same
                ' index each feed's perDM value.
                temp_arraylist = New ArrayList
                RecipeFeedsPerDM = New ArrayList

                RecipeFd_sqlstr = "SELECT * FROM RecipeFeeds WHERE RecipeName = ?"
                Fd_Recipe_Cmd = New Data.OleDb.OleDbCommand(RecipeFd_sqlstr, Sim_CN)
                ' OleDb binds ? placeholders by position, so the parameter name is ignored and
                ' only the order of the AddWithValue calls matters.
                Fd_Recipe_Cmd.Parameters.AddWithValue("@RecipeName", CStr(Recipe_Names.Item(row_counter)))
                Fd_Recipe_Dr = Fd_Recipe_Cmd.ExecuteReader

                ' The farm-level feed lists are reused for this recipe's rows. Only the five lists
                ' used for ordering are cleared; arrFeed_IsComposites and arrFeed_PWDs keep their
                ' farm-feed contents, which this loop does not read.
                arrFeedSources_FromFarmDB.Clear()
                arrFeed_SrcIDs.Clear()
                arrFeed_Names.Clear()
                arrFeed_IDs.Clear()
                arrFeed_FdIndexes.Clear()

                While Fd_Recipe_Dr.Read
                    FeedSource = Fd_Recipe_Dr("Source")
                    FeedSourceID = Fd_Recipe_Dr("SourceID")
                    FeedName = Fd_Recipe_Dr("FeedName")

                    ' The key joins name, source and source ID with hyphens. Example: FeedName
                    ' "Hay", Source "Farm" and SourceID "3" give "Hay-Farm-3". This key selects
                    ' the farm entry below.
                    FeedID = FeedName & "-" & FeedSource & "-" & FeedSourceID

                    ' perDM is stored beside its feed at the same index in RecipeFeedsPerDM, but
                    ' only when the feed is found in the farm.
                    perDM = Fd_Recipe_Dr("perDM")

                    arrFeedSources_FromFarmDB.Add(FeedSource)
                    arrFeed_SrcIDs.Add(FeedSourceID)
                    arrFeed_Names.Add(FeedName)
                    arrFeed_IDs.Add(FeedID)
                    ' FdIndex is recorded for every row, even when the row's feed is not found
                    ' below, so the ordering lists can be longer than the recipe's feed list.
                    arrFeed_FdIndexes.Add(CInt(Fd_Recipe_Dr("FdIndex")))

                    ' The type of the farm entry decides which constructor builds the recipe's
                    ' feed object from it. A key that yields neither a clsFeed nor a clsComposite
                    ' adds nothing to the recipe.
                    If TypeOf Farm.Feeds(FeedID) Is clsFeed Then

                        'Get the global feed.

                        Feed = New clsFeed(CType(Farm.Feeds(FeedID), clsFeed))

                        ' The feed object and its perDM value are added together, so index i of
                        ' temp_arraylist and index i of RecipeFeedsPerDM refer to the same feed.
                        temp_arraylist.Add(Feed)
                        RecipeFeedsPerDM.Add(perDM)

                    ElseIf TypeOf Farm.Feeds(FeedID) Is clsComposite Then

                        ' A composite is built through its own constructor from the farm entry and
                        ' paired with perDM in the same way.
                        temp_composite = New clsComposite(Farm.Feeds(FeedID))
                        temp_arraylist.Add(temp_composite)
                        RecipeFeedsPerDM.Add(perDM)

                    End If

                End While

                'Add the Feeds to the Recipe
                Farm.AddMultipleRecipeFeeds(Recipe_Names.Item(row_counter), temp_arraylist, RecipeFeedsPerDM)

                ' The reader and command for this recipe are released before the next recipe's
                ' query opens a new reader on the connection.
                Fd_Recipe_Dr.Close()
                Fd_Recipe_Cmd.Dispose()

                If arrFeed_Names.Count > 0 Then

                    ' When CheckIndexes accepts the stored indexes, ReOrderFeeds is tried first.
                    ' If it throws for any reason, every feed is renumbered in read order instead:
                    ' 0, 1, 2 and so on.
                    If CheckIndexes(arrFeed_FdIndexes) Then
                        Try
                            ' The recipe is fetched by name through CStr, because Recipe_Names
                            ' stores its items as Object.
                            Farm.Recipes(CStr(Recipe_Names.Item(row_counter))).ReOrderFeeds(arrFeed_IDs, arrFeed_FdIndexes)
                        Catch Exc As Exception
                            For tempFeedIndex As Integer = 0 To arrFeed_IDs.Count - 1
                                Farm.ChangeRecipeFeedIndex(Recipe_Names.Item(row_counter), arrFeed_IDs(tempFeedIndex), tempFeedIndex)
                            Next
                        End Try
                    Else
                        'Let's save it correctly.
                        For tempFeedIndex As Integer = 0 To arrFeed_IDs.Count - 1
                            ' When the stored indexes are rejected, the same read-order
                            ' renumbering is applied, matched by recipe name and feed ID.
                            Farm.ChangeRecipeFeedIndex(Recipe_Names.Item(row_counter), arrFeed_IDs(tempFeedIndex), tempFeedIndex)
                        Next
                    End If

                End If

            Next

            ' Only the last recipe's reader and command references are cleared here. Each one was
            ' already closed inside the loop.
            Fd_Recipe_Dr = Nothing
            Fd_Recipe_Cmd = Nothing

        End If

        'D.  Load Cattle

        Loc_List = New ArrayList

        ' The cattle step starts with empty reader references and one shared Hashtable for the
        ' inputs of each group.
        Sim_Cattle_Inputs_DR = Nothing
        Cattle_Inputs_ht = New Hashtable
        Sim_Constraint_DR = Nothing
        Sim_FeedConstraints_DR = Nothing

        ' The connection is reopened only if it has been closed since the first Open.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        MainForm.UpdateProgressMsg("Loading Farm - Accessing Locations Data")
        MainForm.IncrementProgress(10)

        sqlstr = "SELECT * FROM Locations"
        Loc_CMD = New Data.OleDb.OleDbCommand(sqlstr, Sim_CN)
        Loc_DR = Loc_CMD.ExecuteReader

        While Loc_DR.Read
            ' Loc_List keeps the location names in read order. The cattle loop below walks this
            ' list, so groups are loaded one location at a time.
            Loc_List.Add(Loc_DR("LocationName"))

            ' A clsLocation is built from the name and given every stored column before it is
            ' added to the farm.
            Location = New clsLocation(CStr(Loc_DR("LocationName")))

            ' Every location column is read without a null check, so each Locations row needs a
            ' value in all of them.
            Location.LocationType = Loc_DR("LocationType")
            Location.AnimalType = Loc_DR("AnimalType")
            Location.DaysInCycle = Loc_DR("DaysInCycle")
            Location.Temp = Loc_DR("Temp")
            Location.Prev_Temp = Loc_DR("Prev_Temp")
            Location.RH = Loc_DR("RH")
            Location.Prev_RH = Loc_DR("Prev_RH")
            Location.Wind = Loc_DR("Wind")
            Location.Prev_Wind = Loc_DR("Prev_Wind")
            Location.HrsInSun = Loc_DR("HrsInSun")
            Location.Prev_HrsInSun = Loc_DR("Prev_HrsInSun")
            Location.StormExposure = Loc_DR("StormExposure")
            Location.MinNightTemp = Loc_DR("MinNightTemp")
            Location.HrsStanding = Loc_DR("HrsStanding")
            Location.NumPositionChanges = Loc_DR("NumPositionChanges")
            Location.FlatDistance = Loc_DR("FlatDistance")
            Location.SlopedDistance = Loc_DR("SlopedDistance")
            Location.MudDepth = Loc_DR("MudDepth")

            ' The location is added with -1 as the second argument to AddLocation.
            Farm.AddLocation(Location, -1)

        End While

        ' Closing the Locations reader frees the connection for the per-location cattle queries.
        Loc_DR.Close()

        ' CattleOpts is replaced for the whole farm, so optimizer entries from a previously loaded
        ' farm never carry over. Entries are added only for groups that have both kinds of
        ' constraint.
        CattleOpts = New ArrayList

        For Each loc As String In Loc_List

            ' Cattle_List is rebuilt for each location, so the group names are collected fresh per
            ' location.
            Cattle_List = New ArrayList

#If Not TimerContext Then
            ' When the TimerContext compilation symbol is defined, the per-location message is
            ' left out, but the progress bar still advances by 10.
            MainForm.UpdateProgressMsg("Loading Farm - Accessing Cattle from Location: " & loc)
#End If
            MainForm.IncrementProgress(10)

            ' This first query only collects the group names at the location. The full row for
            ' each group is fetched again by name once this reader is closed.
            Cattle_SQL = "SELECT * FROM Cattle_Inputs WHERE LocationName = ?"
            Sim_Cattle_Inputs_CMD = New Data.OleDb.OleDbCommand(Cattle_SQL, Sim_CN)
            Sim_Cattle_Inputs_CMD.Parameters.AddWithValue("@LocationName", loc)

            ' A failed query is shown to the user in a message box and is not rethrown.
            Try
                Sim_Cattle_Inputs_DR = Sim_Cattle_Inputs_CMD.ExecuteReader
            Catch Exc As Exception
                MsgBox("Error:  " & Exc.Message)
                Continue For
            End Try

            'Loading the Cattle information
            While Sim_Cattle_Inputs_DR.Read

                ' Each name passes through DBItem before it is stored and later used as a query
                ' parameter.
                Cattle_List.Add(DBItem(Sim_Cattle_Inputs_DR("CattleName")))

            End While

            'Here we start reading in the information for the cattle

            Sim_Cattle_Inputs_DR.Close()

            ' Each group is re-read by location and name. If two rows share both values, the first
            ' row returned is used.
            For Each cattle_name As String In Cattle_List

                ' The table must be cleared first because Hashtable.Add rejects keys that are
                ' still present from the previous group.
                Cattle_Inputs_ht.Clear()
                Cattle_SQL = "SELECT * FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?"
                Sim_Cattle_Inputs_CMD = New Data.OleDb.OleDbCommand(Cattle_SQL, Sim_CN)
                Sim_Cattle_Inputs_CMD.Parameters.AddWithValue("@LocationName", loc)
                Sim_Cattle_Inputs_CMD.Parameters.AddWithValue("@CattleName", cattle_name)
                Try
                    Sim_Cattle_Inputs_DR = Sim_Cattle_Inputs_CMD.ExecuteReader
                Catch Exc As Exception
                    MsgBox("Error:  " & Exc.Message)
                    Continue For
                End Try

                ' A single Read positions the reader on the group's row, and every database value
                ' is copied into the table before the reader closes.
                Sim_Cattle_Inputs_DR.Read()
                ' Database values are stored under their column names as keys, and the constructor
                ' call below fetches them by the same names.
                Cattle_Inputs_ht.Add("CattleName", DBItem(Sim_Cattle_Inputs_DR("CattleName")))
                Cattle_Inputs_ht.Add("LocationName", DBItem(Sim_Cattle_Inputs_DR("LocationName")))
                Cattle_Inputs_ht.Add("AnimalType", DBItem(Sim_Cattle_Inputs_DR("AnimalType")))
                Cattle_Inputs_ht.Add("RecipeName", DBItem(Sim_Cattle_Inputs_DR("RecipeName")))
                Cattle_Inputs_ht.Add("TotalDMFed", DBItem(Sim_Cattle_Inputs_DR("TotalDMFed")))
                Cattle_Inputs_ht.Add("SolutionLevel", DBItem(Sim_Cattle_Inputs_DR("SolutionLevel")))
                Cattle_Inputs_ht.Add("LocationType", DBItem(Sim_Cattle_Inputs_DR("LocationType")))
                Cattle_Inputs_ht.Add("FarmType", DBItem(Sim_Cattle_Inputs_DR("FarmType")))
                Cattle_Inputs_ht.Add("NumAnimals", DBItem(Sim_Cattle_Inputs_DR("NumAnimals")))
                Cattle_Inputs_ht.Add("DaysInCycle", DBItem(Sim_Cattle_Inputs_DR("DaysInCycle")))
                Cattle_Inputs_ht.Add("Age", DBItem(Sim_Cattle_Inputs_DR("Age")))
                Cattle_Inputs_ht.Add("DaysPreg", DBItem(Sim_Cattle_Inputs_DR("DaysPreg")))
                Cattle_Inputs_ht.Add("DaysSinceCalving", DBItem(Sim_Cattle_Inputs_DR("DaysSinceCalving")))
                Cattle_Inputs_ht.Add("CalvingInterval", DBItem(Sim_Cattle_Inputs_DR("CalvingInterval")))
                Cattle_Inputs_ht.Add("CBW", DBItem(Sim_Cattle_Inputs_DR("CBW")))
                Cattle_Inputs_ht.Add("AOFC", DBItem(Sim_Cattle_Inputs_DR("AOFC")))
                Cattle_Inputs_ht.Add("MilkProduction", DBItem(Sim_Cattle_Inputs_DR("MilkProduction")))
                Cattle_Inputs_ht.Add("MilkFat", DBItem(Sim_Cattle_Inputs_DR("MilkFat")))
                Cattle_Inputs_ht.Add("MilkProtein", DBItem(Sim_Cattle_Inputs_DR("MilkProtein")))
                Cattle_Inputs_ht.Add("MilkLactose", DBItem(Sim_Cattle_Inputs_DR("MilkLactose")))
                Cattle_Inputs_ht.Add("RelativeMilkProd", DBItem(Sim_Cattle_Inputs_DR("RelativeMilkProd")))
                Cattle_Inputs_ht.Add("BCS9", DBItem(Sim_Cattle_Inputs_DR("BCS9")))
                Cattle_Inputs_ht.Add("BCS5", DBItem(Sim_Cattle_Inputs_DR("BCS5")))
                Cattle_Inputs_ht.Add("Target_BCS9", DBItem(Sim_Cattle_Inputs_DR("Target_BCS9")))
                Cattle_Inputs_ht.Add("Target_BCS5", DBItem(Sim_Cattle_Inputs_DR("Target_BCS5")))
                Cattle_Inputs_ht.Add("DaysToReachTargetBCS", DBItem(Sim_Cattle_Inputs_DR("DaysToReachTargetBCS")))
                Cattle_Inputs_ht.Add("BreedType", DBItem(Sim_Cattle_Inputs_DR("BreedType")))
                Cattle_Inputs_ht.Add("BreedingSystem", DBItem(Sim_Cattle_Inputs_DR("BreedingSystem")))
                Cattle_Inputs_ht.Add("Breed_1", DBItem(Sim_Cattle_Inputs_DR("Breed_1")))
                Cattle_Inputs_ht.Add("Breed_2", DBItem(Sim_Cattle_Inputs_DR("Breed_2")))
                Cattle_Inputs_ht.Add("Breed_3", DBItem(Sim_Cattle_Inputs_DR("Breed_3")))
                Cattle_Inputs_ht.Add("Additive", DBItem(Sim_Cattle_Inputs_DR("Additive")))
                Cattle_Inputs_ht.Add("HairDepth", DBItem(Sim_Cattle_Inputs_DR("HairDepth")))
                Cattle_Inputs_ht.Add("CoatCondition", DBItem(Sim_Cattle_Inputs_DR("CoatCondition")))
                Cattle_Inputs_ht.Add("Panting", DBItem(Sim_Cattle_Inputs_DR("Panting")))
                Cattle_Inputs_ht.Add("Temp", DBItem(Sim_Cattle_Inputs_DR("Temp")))
                Cattle_Inputs_ht.Add("Prev_Temp", DBItem(Sim_Cattle_Inputs_DR("Prev_Temp")))
                Cattle_Inputs_ht.Add("RH", DBItem(Sim_Cattle_Inputs_DR("RH")))
                Cattle_Inputs_ht.Add("Prev_RH", DBItem(Sim_Cattle_Inputs_DR("Prev_RH")))
                Cattle_Inputs_ht.Add("Wind", DBItem(Sim_Cattle_Inputs_DR("Wind")))
                Cattle_Inputs_ht.Add("Prev_Wind", DBItem(Sim_Cattle_Inputs_DR("Prev_Wind")))
                Cattle_Inputs_ht.Add("HrsInSun", DBItem(Sim_Cattle_Inputs_DR("HrsInSun")))
                Cattle_Inputs_ht.Add("Prev_HrsInSun", DBItem(Sim_Cattle_Inputs_DR("Prev_HrsInSun")))
                Cattle_Inputs_ht.Add("StormExposure", DBItem(Sim_Cattle_Inputs_DR("StormExposure")))
                Cattle_Inputs_ht.Add("MinNightTemp", DBItem(Sim_Cattle_Inputs_DR("MinNightTemp")))
                Cattle_Inputs_ht.Add("HrsStanding", DBItem(Sim_Cattle_Inputs_DR("HrsStanding")))
                Cattle_Inputs_ht.Add("NumPositionChanges", DBItem(Sim_Cattle_Inputs_DR("NumPositionChanges")))
                Cattle_Inputs_ht.Add("FlatDistance", DBItem(Sim_Cattle_Inputs_DR("FlatDistance")))
                Cattle_Inputs_ht.Add("SlopedDistance", DBItem(Sim_Cattle_Inputs_DR("SlopedDistance")))
                Cattle_Inputs_ht.Add("MudDepth", DBItem(Sim_Cattle_Inputs_DR("MudDepth")))
                Cattle_Inputs_ht.Add("Scale_Weight", DBItem(Sim_Cattle_Inputs_DR("Scale_Weight")))
                Cattle_Inputs_ht.Add("HowToComputeGain", DBItem(Sim_Cattle_Inputs_DR("HowToComputeGain")))
                Cattle_Inputs_ht.Add("MeanSBW", DBItem(Sim_Cattle_Inputs_DR("MeanSBW")))
                Cattle_Inputs_ht.Add("MeanFBW", DBItem(Sim_Cattle_Inputs_DR("MeanFBW")))
                Cattle_Inputs_ht.Add("MatureSBW", DBItem(Sim_Cattle_Inputs_DR("MatureSBW")))
                Cattle_Inputs_ht.Add("MatureFBW", DBItem(Sim_Cattle_Inputs_DR("MatureFBW")))
                Cattle_Inputs_ht.Add("PeriodInSBW", DBItem(Sim_Cattle_Inputs_DR("PeriodInSBW")))
                Cattle_Inputs_ht.Add("PeriodOutSBW", DBItem(Sim_Cattle_Inputs_DR("PeriodOutSBW")))
                Cattle_Inputs_ht.Add("PeriodInFBW", DBItem(Sim_Cattle_Inputs_DR("PeriodInFBW")))
                Cattle_Inputs_ht.Add("PeriodOutFBW", DBItem(Sim_Cattle_Inputs_DR("PeriodOutFBW")))
                Cattle_Inputs_ht.Add("FinalSBW", DBItem(Sim_Cattle_Inputs_DR("FinalSBW")))
                Cattle_Inputs_ht.Add("FinalFBW", DBItem(Sim_Cattle_Inputs_DR("FinalFBW")))
                Cattle_Inputs_ht.Add("DaysInPeriod", DBItem(Sim_Cattle_Inputs_DR("DaysInPeriod")))
                Cattle_Inputs_ht.Add("ADG", DBItem(Sim_Cattle_Inputs_DR("ADG")))
                Cattle_Inputs_ht.Add("FinalBodyFat", DBItem(Sim_Cattle_Inputs_DR("FinalBodyFat")))
                ' From here on the table is filled from CNCPS_Main.Settings, so every group is
                ' built with the settings currently in the program rather than any values stored
                ' in the file.
                Sim_Cattle_Inputs_DR.Close()

                ' Every key must be added exactly once per group. A repeated key makes
                ' Hashtable.Add throw, which aborts the load.
                Cattle_Inputs_ht.Add("Use_Fat_Model", CNCPS_Main.Settings.Use_Fat_Model)
                Cattle_Inputs_ht.Add("Use_Version_5_Peptide_Model", CNCPS_Main.Settings.UseVersion5PeptideModel)
                Cattle_Inputs_ht.Add("Use_Pitt_CHO_B3_kd_Adj", CNCPS_Main.Settings.Use_Pitt_CHO_B3_kd_Adj)
                Cattle_Inputs_ht.Add("PsgRateEquation", CNCPS_Main.Settings.PsgRateEquation)
                Cattle_Inputs_ht.Add("Use_Avg_Bact_AA_Comp", CNCPS_Main.Settings.Use_Avg_Bact_AA_Comp)
                Cattle_Inputs_ht.Add("Use_Bact_Ash_Adjust", CNCPS_Main.Settings.Use_Bact_Ash_Adjust)

                Cattle_Inputs_ht.Add("km_FC", CNCPS_Main.Settings.km_FC)
                Cattle_Inputs_ht.Add("km_NFC", CNCPS_Main.Settings.km_NFC)
                Cattle_Inputs_ht.Add("Yld_FC", CNCPS_Main.Settings.Yld_FC)
                Cattle_Inputs_ht.Add("Yld_NFC", CNCPS_Main.Settings.Yld_NFC)
                Cattle_Inputs_ht.Add("N_Tissue_Constant", CNCPS_Main.Settings.N_Tissue_Constant)
                Cattle_Inputs_ht.Add("N_Milk_Constant", CNCPS_Main.Settings.N_Milk_Constant)
                Cattle_Inputs_ht.Add("N_Feed_Constant", CNCPS_Main.Settings.N_Feed_Constant)
                Cattle_Inputs_ht.Add("N_Micro_Constant", CNCPS_Main.Settings.N_Micro_Constant)
                Cattle_Inputs_ht.Add("Protein_B3_kd", CNCPS_Main.Settings.Protein_B3_kd)
                Cattle_Inputs_ht.Add("Feed_ID_Ash", CNCPS_Main.Settings.Feed_ID_Ash)

                Cattle_Inputs_ht.Add("Fat_TDN_Constant", CNCPS_Main.Settings.Fat_TDN_Constant)
                Cattle_Inputs_ht.Add("DE_Constant", CNCPS_Main.Settings.DE_Constant)
                Cattle_Inputs_ht.Add("ME_Lact_NonDairy_Constant", CNCPS_Main.Settings.ME_Lact_NonDairy_Constant)
                Cattle_Inputs_ht.Add("ME_Lact_Dairy_Constant", CNCPS_Main.Settings.ME_Lact_Dairy_Constant)
                Cattle_Inputs_ht.Add("NE_Lact_Constant", CNCPS_Main.Settings.NE_Lact_Constant)

                Cattle_Inputs_ht.Add("FC_CP", CNCPS_Main.Settings.FC_CP)
                Cattle_Inputs_ht.Add("FC_TP", CNCPS_Main.Settings.FC_TP)
                Cattle_Inputs_ht.Add("FC_CW", CNCPS_Main.Settings.FC_CW)
                Cattle_Inputs_ht.Add("FC_NA", CNCPS_Main.Settings.FC_NA)
                Cattle_Inputs_ht.Add("FC_Sugar", CNCPS_Main.Settings.FC_Sugar)
                Cattle_Inputs_ht.Add("FC_StarchLike", CNCPS_Main.Settings.FC_StarchLike)
                Cattle_Inputs_ht.Add("FC_CHO", CNCPS_Main.Settings.FC_CHO)
                Cattle_Inputs_ht.Add("FC_Fat", CNCPS_Main.Settings.FC_Fat)
                Cattle_Inputs_ht.Add("FC_Ash", CNCPS_Main.Settings.FC_Ash)

                Cattle_Inputs_ht.Add("FC_ID_TP", CNCPS_Main.Settings.FC_ID_TP)
                Cattle_Inputs_ht.Add("FC_ID_BNA", CNCPS_Main.Settings.FC_ID_BNA)
                Cattle_Inputs_ht.Add("FC_ID_CW", CNCPS_Main.Settings.FC_ID_CW)
                Cattle_Inputs_ht.Add("FC_ID_CHO", CNCPS_Main.Settings.FC_ID_CHO)
                Cattle_Inputs_ht.Add("FC_ID_Fat", CNCPS_Main.Settings.FC_ID_Fat)
                Cattle_Inputs_ht.Add("FC_ID_Ash", CNCPS_Main.Settings.FC_ID_Ash)

                Cattle_Inputs_ht.Add("NFC_CP", CNCPS_Main.Settings.NFC_CP)
                Cattle_Inputs_ht.Add("NFC_TP", CNCPS_Main.Settings.NFC_TP)
                Cattle_Inputs_ht.Add("NFC_CW", CNCPS_Main.Settings.NFC_CW)
                Cattle_Inputs_ht.Add("NFC_NA", CNCPS_Main.Settings.NFC_NA)
                Cattle_Inputs_ht.Add("NFC_Sugar", CNCPS_Main.Settings.NFC_Sugar)
                Cattle_Inputs_ht.Add("NFC_StarchLike", CNCPS_Main.Settings.NFC_StarchLike)
                Cattle_Inputs_ht.Add("NFC_CHO", CNCPS_Main.Settings.NFC_CHO)
                Cattle_Inputs_ht.Add("NFC_Fat", CNCPS_Main.Settings.NFC_Fat)
                Cattle_Inputs_ht.Add("NFC_Ash", CNCPS_Main.Settings.NFC_Ash)

                Cattle_Inputs_ht.Add("NFC_ID_TP", CNCPS_Main.Settings.NFC_ID_TP)
                Cattle_Inputs_ht.Add("NFC_ID_BNA", CNCPS_Main.Settings.NFC_ID_BNA)
                Cattle_Inputs_ht.Add("NFC_ID_CW", CNCPS_Main.Settings.NFC_ID_CW)
                Cattle_Inputs_ht.Add("NFC_ID_CHO", CNCPS_Main.Settings.NFC_ID_CHO)
                Cattle_Inputs_ht.Add("NFC_ID_Fat", CNCPS_Main.Settings.NFC_ID_Fat)
                Cattle_Inputs_ht.Add("NFC_ID_Ash", CNCPS_Main.Settings.NFC_ID_Ash)

                Cattle_Inputs_ht.Add("ID_TP", CNCPS_Main.Settings.ID_TP)
                Cattle_Inputs_ht.Add("ID_BNA", CNCPS_Main.Settings.ID_BNA)
                Cattle_Inputs_ht.Add("ID_CW", CNCPS_Main.Settings.ID_CW)
                Cattle_Inputs_ht.Add("ID_CHO", CNCPS_Main.Settings.ID_CHO)
                Cattle_Inputs_ht.Add("ID_Fat", CNCPS_Main.Settings.ID_Fat)
                Cattle_Inputs_ht.Add("ID_Ash", CNCPS_Main.Settings.ID_Ash)


                ' Amino acid settings come in blocks of ten in a fixed order: MET, LYS, ARG, THR,
                ' LEU, ILE, VAL, HIS, PHE, TRP. The constructor receives each block in that same
                ' order.
                Cattle_Inputs_ht.Add("MET_CW", CNCPS_Main.Settings.MET_CW)
                Cattle_Inputs_ht.Add("LYS_CW", CNCPS_Main.Settings.LYS_CW)
                Cattle_Inputs_ht.Add("ARG_CW", CNCPS_Main.Settings.ARG_CW)
                Cattle_Inputs_ht.Add("THR_CW", CNCPS_Main.Settings.THR_CW)
                Cattle_Inputs_ht.Add("LEU_CW", CNCPS_Main.Settings.LEU_CW)
                Cattle_Inputs_ht.Add("ILE_CW", CNCPS_Main.Settings.ILE_CW)
                Cattle_Inputs_ht.Add("VAL_CW", CNCPS_Main.Settings.VAL_CW)
                Cattle_Inputs_ht.Add("HIS_CW", CNCPS_Main.Settings.HIS_CW)
                Cattle_Inputs_ht.Add("PHE_CW", CNCPS_Main.Settings.PHE_CW)
                Cattle_Inputs_ht.Add("TRP_CW", CNCPS_Main.Settings.TRP_CW)

                Cattle_Inputs_ht.Add("MET_NCW", CNCPS_Main.Settings.MET_NCW)
                Cattle_Inputs_ht.Add("LYS_NCW", CNCPS_Main.Settings.LYS_NCW)
                Cattle_Inputs_ht.Add("ARG_NCW", CNCPS_Main.Settings.ARG_NCW)
                Cattle_Inputs_ht.Add("THR_NCW", CNCPS_Main.Settings.THR_NCW)
                Cattle_Inputs_ht.Add("LEU_NCW", CNCPS_Main.Settings.LEU_NCW)
                Cattle_Inputs_ht.Add("ILE_NCW", CNCPS_Main.Settings.ILE_NCW)
                Cattle_Inputs_ht.Add("VAL_NCW", CNCPS_Main.Settings.VAL_NCW)
                Cattle_Inputs_ht.Add("HIS_NCW", CNCPS_Main.Settings.HIS_NCW)
                Cattle_Inputs_ht.Add("PHE_NCW", CNCPS_Main.Settings.PHE_NCW)
                Cattle_Inputs_ht.Add("TRP_NCW", CNCPS_Main.Settings.TRP_NCW)

                Cattle_Inputs_ht.Add("MET_Avg", CNCPS_Main.Settings.MET_Avg)
                Cattle_Inputs_ht.Add("LYS_Avg", CNCPS_Main.Settings.LYS_Avg)
                Cattle_Inputs_ht.Add("ARG_Avg", CNCPS_Main.Settings.ARG_Avg)
                Cattle_Inputs_ht.Add("THR_Avg", CNCPS_Main.Settings.THR_Avg)
                Cattle_Inputs_ht.Add("LEU_Avg", CNCPS_Main.Settings.LEU_Avg)
                Cattle_Inputs_ht.Add("ILE_Avg", CNCPS_Main.Settings.ILE_Avg)
                Cattle_Inputs_ht.Add("VAL_Avg", CNCPS_Main.Settings.VAL_Avg)
                Cattle_Inputs_ht.Add("HIS_Avg", CNCPS_Main.Settings.HIS_Avg)
                Cattle_Inputs_ht.Add("PHE_Avg", CNCPS_Main.Settings.PHE_Avg)
                Cattle_Inputs_ht.Add("TRP_Avg", CNCPS_Main.Settings.TRP_Avg)

                Cattle_Inputs_ht.Add("AA_Digest_CW", CNCPS_Main.Settings.AA_Digest_CW)
                Cattle_Inputs_ht.Add("AA_Digest_NCW", CNCPS_Main.Settings.AA_Digest_NCW)

                Cattle_Inputs_ht.Add("Coeff_Standing", CNCPS_Main.Settings.Coeff_Standing)
                Cattle_Inputs_ht.Add("Coeff_Position", CNCPS_Main.Settings.Coeff_Position)
                Cattle_Inputs_ht.Add("Coeff_Flat", CNCPS_Main.Settings.Coeff_Flat)
                Cattle_Inputs_ht.Add("Coeff_Slope", CNCPS_Main.Settings.Coeff_Slope)

                Cattle_Inputs_ht.Add("Bell_Preg_NE_to_ME", CNCPS_Main.Settings.Bell_Preg_NE_to_ME)
                Cattle_Inputs_ht.Add("Bell_Preg_NP_to_MP", CNCPS_Main.Settings.Bell_Preg_NP_to_MP)

                Cattle_Inputs_ht.Add("BeefNRC_Preg_NE_to_ME", CNCPS_Main.Settings.BeefNRC_Preg_NE_to_ME)
                Cattle_Inputs_ht.Add("BeefNRC_Preg_NP_to_MP", CNCPS_Main.Settings.BeefNRC_Preg_NP_to_MP)

                Cattle_Inputs_ht.Add("Week_of_Peak_Lact", CNCPS_Main.Settings.Week_of_Peak_Lact)
                Cattle_Inputs_ht.Add("Beef_Milk_Adj_24mo", CNCPS_Main.Settings.Beef_Milk_Adj_24mo)
                Cattle_Inputs_ht.Add("Beef_Milk_Adj_36mo", CNCPS_Main.Settings.Beef_Milk_Adj_36mo)
                Cattle_Inputs_ht.Add("NELact_to_MELact_Beef", CNCPS_Main.Settings.NELact_to_MELact_Beef)
                Cattle_Inputs_ht.Add("NPLact_to_MPLact_Dairy", CNCPS_Main.Settings.NPLact_to_MPLact_Dairy)
                Cattle_Inputs_ht.Add("NPLact_to_MPLact_Beef", CNCPS_Main.Settings.NPLact_to_MPLact_Beef)

                ' The Tissue, Milk, Maint, Preg and Lact blocks use the same ten-acid order.
                ' Adding an acid means adding a key here and an argument at the matching position
                ' in the constructor call.
                Cattle_Inputs_ht.Add("MET_Tissue", CNCPS_Main.Settings.MET_Tissue)
                Cattle_Inputs_ht.Add("LYS_Tissue", CNCPS_Main.Settings.LYS_Tissue)
                Cattle_Inputs_ht.Add("ARG_Tissue", CNCPS_Main.Settings.ARG_Tissue)
                Cattle_Inputs_ht.Add("THR_Tissue", CNCPS_Main.Settings.THR_Tissue)
                Cattle_Inputs_ht.Add("LEU_Tissue", CNCPS_Main.Settings.LEU_Tissue)
                Cattle_Inputs_ht.Add("ILE_Tissue", CNCPS_Main.Settings.ILE_Tissue)
                Cattle_Inputs_ht.Add("VAL_Tissue", CNCPS_Main.Settings.VAL_Tissue)
                Cattle_Inputs_ht.Add("HIS_Tissue", CNCPS_Main.Settings.HIS_Tissue)
                Cattle_Inputs_ht.Add("PHE_Tissue", CNCPS_Main.Settings.PHE_Tissue)
                Cattle_Inputs_ht.Add("TRP_Tissue", CNCPS_Main.Settings.TRP_Tissue)

                Cattle_Inputs_ht.Add("MET_Milk", CNCPS_Main.Settings.MET_Milk)
                Cattle_Inputs_ht.Add("LYS_Milk", CNCPS_Main.Settings.LYS_Milk)
                Cattle_Inputs_ht.Add("ARG_Milk", CNCPS_Main.Settings.ARG_Milk)
                Cattle_Inputs_ht.Add("THR_Milk", CNCPS_Main.Settings.THR_Milk)
                Cattle_Inputs_ht.Add("LEU_Milk", CNCPS_Main.Settings.LEU_Milk)
                Cattle_Inputs_ht.Add("ILE_Milk", CNCPS_Main.Settings.ILE_Milk)
                Cattle_Inputs_ht.Add("VAL_Milk", CNCPS_Main.Settings.VAL_Milk)
                Cattle_Inputs_ht.Add("HIS_Milk", CNCPS_Main.Settings.HIS_Milk)
                Cattle_Inputs_ht.Add("PHE_Milk", CNCPS_Main.Settings.PHE_Milk)
                Cattle_Inputs_ht.Add("TRP_Milk", CNCPS_Main.Settings.TRP_Milk)

                Cattle_Inputs_ht.Add("MET_Maint", CNCPS_Main.Settings.MET_Maint)
                Cattle_Inputs_ht.Add("LYS_Maint", CNCPS_Main.Settings.LYS_Maint)
                Cattle_Inputs_ht.Add("ARG_Maint", CNCPS_Main.Settings.ARG_Maint)
                Cattle_Inputs_ht.Add("THR_Maint", CNCPS_Main.Settings.THR_Maint)
                Cattle_Inputs_ht.Add("LEU_Maint", CNCPS_Main.Settings.LEU_Maint)
                Cattle_Inputs_ht.Add("ILE_Maint", CNCPS_Main.Settings.ILE_Maint)
                Cattle_Inputs_ht.Add("VAL_Maint", CNCPS_Main.Settings.VAL_Maint)
                Cattle_Inputs_ht.Add("HIS_Maint", CNCPS_Main.Settings.HIS_Maint)
                Cattle_Inputs_ht.Add("PHE_Maint", CNCPS_Main.Settings.PHE_Maint)
                Cattle_Inputs_ht.Add("TRP_Maint", CNCPS_Main.Settings.TRP_Maint)

                Cattle_Inputs_ht.Add("MET_Preg", CNCPS_Main.Settings.MET_Preg)
                Cattle_Inputs_ht.Add("LYS_Preg", CNCPS_Main.Settings.LYS_Preg)
                Cattle_Inputs_ht.Add("ARG_Preg", CNCPS_Main.Settings.ARG_Preg)
                Cattle_Inputs_ht.Add("THR_Preg", CNCPS_Main.Settings.THR_Preg)
                Cattle_Inputs_ht.Add("LEU_Preg", CNCPS_Main.Settings.LEU_Preg)
                Cattle_Inputs_ht.Add("ILE_Preg", CNCPS_Main.Settings.ILE_Preg)
                Cattle_Inputs_ht.Add("VAL_Preg", CNCPS_Main.Settings.VAL_Preg)
                Cattle_Inputs_ht.Add("HIS_Preg", CNCPS_Main.Settings.HIS_Preg)
                Cattle_Inputs_ht.Add("PHE_Preg", CNCPS_Main.Settings.PHE_Preg)
                Cattle_Inputs_ht.Add("TRP_Preg", CNCPS_Main.Settings.TRP_Preg)

                Cattle_Inputs_ht.Add("MET_Lact", CNCPS_Main.Settings.MET_Lact)
                Cattle_Inputs_ht.Add("LYS_Lact", CNCPS_Main.Settings.LYS_Lact)
                Cattle_Inputs_ht.Add("ARG_Lact", CNCPS_Main.Settings.ARG_Lact)
                Cattle_Inputs_ht.Add("THR_Lact", CNCPS_Main.Settings.THR_Lact)
                Cattle_Inputs_ht.Add("LEU_Lact", CNCPS_Main.Settings.LEU_Lact)
                Cattle_Inputs_ht.Add("ILE_Lact", CNCPS_Main.Settings.ILE_Lact)
                Cattle_Inputs_ht.Add("VAL_Lact", CNCPS_Main.Settings.VAL_Lact)
                Cattle_Inputs_ht.Add("HIS_Lact", CNCPS_Main.Settings.HIS_Lact)
                Cattle_Inputs_ht.Add("PHE_Lact", CNCPS_Main.Settings.PHE_Lact)
                Cattle_Inputs_ht.Add("TRP_Lact", CNCPS_Main.Settings.TRP_Lact)

                ' The target values come as a beef set of four followed by a dairy set of four
                ' (first, second, third and later lactation), and they are passed in that order.
                Cattle_Inputs_ht.Add("Target_1st_Lact_Beef", CNCPS_Main.Settings.Target_1st_Lact_Beef)
                Cattle_Inputs_ht.Add("Target_2nd_Lact_Beef", CNCPS_Main.Settings.Target_2nd_Lact_Beef)
                Cattle_Inputs_ht.Add("Target_3rd_Lact_Beef", CNCPS_Main.Settings.Target_3rd_Lact_Beef)
                Cattle_Inputs_ht.Add("Target_gt3rd_Lact_Beef", CNCPS_Main.Settings.Target_gt3rd_Lact_Beef)

                Cattle_Inputs_ht.Add("Target_1st_Lact_Dairy", CNCPS_Main.Settings.Target_1st_Lact_Dairy)
                Cattle_Inputs_ht.Add("Target_2nd_Lact_Dairy", CNCPS_Main.Settings.Target_2nd_Lact_Dairy)
                Cattle_Inputs_ht.Add("Target_3rd_Lact_Dairy", CNCPS_Main.Settings.Target_3rd_Lact_Dairy)
                Cattle_Inputs_ht.Add("Target_gt3rd_Lact_Dairy", CNCPS_Main.Settings.Target_gt3rd_Lact_Dairy)

                Cattle_Inputs_ht.Add("Maint_NP_to_MP", CNCPS_Main.Settings.Maint_NP_to_MP)

                Cattle_Inputs_ht.Add("FtCHO_C16_0", CNCPS_Main.Settings.FtCHO_C16_0)
                Cattle_Inputs_ht.Add("FtCHO_C16_1", CNCPS_Main.Settings.FtCHO_C16_1)
                Cattle_Inputs_ht.Add("FtCHO_C18_0", CNCPS_Main.Settings.FtCHO_C18_0)
                Cattle_Inputs_ht.Add("FtCHO_C_Other", CNCPS_Main.Settings.FtCHO_C_Other)
                Cattle_Inputs_ht.Add("RumenFA_C16_0", CNCPS_Main.Settings.RumenFA_C16_0)
                Cattle_Inputs_ht.Add("RumenFA_C16_1", CNCPS_Main.Settings.RumenFA_C16_1)
                Cattle_Inputs_ht.Add("RumenFA_C18_0", CNCPS_Main.Settings.RumenFA_C18_0)
                Cattle_Inputs_ht.Add("RumenFA_C_Other", CNCPS_Main.Settings.RumenFA_C_Other)

                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C12", CNCPS_Main.Settings.Rumen_FFA_Digest_C12)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C14", CNCPS_Main.Settings.Rumen_FFA_Digest_C14)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C16_0", CNCPS_Main.Settings.Rumen_FFA_Digest_C16_0)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C16_1", CNCPS_Main.Settings.Rumen_FFA_Digest_C16_1)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C18_0", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_0)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C18_1_Trans", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Trans)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C18_1_Cis", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_1_Cis)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C18_2", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_2)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C18_3", CNCPS_Main.Settings.Rumen_FFA_Digest_C18_3)
                Cattle_Inputs_ht.Add("Rumen_FFA_Digest_C_Other", CNCPS_Main.Settings.Rumen_FFA_Digest_C_Other)

                Cattle_Inputs_ht.Add("Rumen_kd_Glycerol", CNCPS_Main.Settings.Rumen_kd_Glycerol)
                Cattle_Inputs_ht.Add("Rumen_kd_Pigment", CNCPS_Main.Settings.Rumen_kd_Pigment)

                Cattle_Inputs_ht.Add("ID_Glycerol", CNCPS_Main.Settings.ID_Glycerol)
                Cattle_Inputs_ht.Add("ID_Pigment", CNCPS_Main.Settings.ID_Pigment)


                ' The Kb settings come in A and B pairs and are passed to the constructor as pairs
                ' in the same order.
                Cattle_Inputs_ht.Add("Kb161_A", CNCPS_Main.Settings.Kb161_A)
                Cattle_Inputs_ht.Add("Kb161_B", CNCPS_Main.Settings.Kb161_B)
                Cattle_Inputs_ht.Add("Kb181_Trans_A", CNCPS_Main.Settings.Kb181_Trans_A)
                Cattle_Inputs_ht.Add("Kb181_Trans_B", CNCPS_Main.Settings.Kb181_Trans_B)
                Cattle_Inputs_ht.Add("Kb181_Cis_A", CNCPS_Main.Settings.Kb181_Cis_A)
                Cattle_Inputs_ht.Add("Kb181_Cis_B", CNCPS_Main.Settings.Kb181_Cis_B)
                Cattle_Inputs_ht.Add("Kb182_A", CNCPS_Main.Settings.Kb182_A)
                Cattle_Inputs_ht.Add("Kb182_B", CNCPS_Main.Settings.Kb182_B)
                Cattle_Inputs_ht.Add("Kb183_A", CNCPS_Main.Settings.Kb183_A)
                Cattle_Inputs_ht.Add("Kb183_B", CNCPS_Main.Settings.Kb183_B)

                ' The constructor takes this value straight from CNCPS_Main.Settings, as it does
                ' MVA_kp_Switch, so the table entry and the argument hold the same current
                ' setting.
                Cattle_Inputs_ht.Add("NFC_Peptide_N_To_NFCBact_N", CNCPS_Main.Settings.NFC_Peptide_N_To_NFCBact_N)

                '###########################  Breed Table ########################################

                ' A Breed_1 that Settings does not know, such as "-", is read as Holstein, whose
                ' defaults EditCattle gave the group for it.
                If CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")) Is Nothing Then Cattle_Inputs_ht("Breed_1") = "Holstein"
                Cattle_Inputs_ht.Add("Breed_1_Table_NEm", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).NEm)
                ' Indexing Settings with a breed name gives that breed's table values. Breed_1 is
                ' always looked up, so it must name a breed that Settings knows.
                Cattle_Inputs_ht.Add("Breed_1_Table_BirthWt", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).BirthWt)
                Cattle_Inputs_ht.Add("Breed_1_Table_PeakMilk", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).PeakMilk)
                Cattle_Inputs_ht.Add("Breed_1_Table_MilkFat", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkFat)
                Cattle_Inputs_ht.Add("Breed_1_Table_MilkProtein", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkProtein)
                Cattle_Inputs_ht.Add("Breed_1_Table_Target_1st_Breeding", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).Target_1st_Breeding)
                Cattle_Inputs_ht.Add("Breed_1_Table_HideThickness", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).HideThickness)

                ' A Breed_2 of "-" means there is no second breed, and Breed_1's values fill the
                ' Breed_2 slots so the constructor always gets three full sets. Example: Breed_1
                ' "X" with Breed_2 and Breed_3 both "-" passes X's NEm three times.
                If Cattle_Inputs_ht("Breed_2") = "-" Then

                    Cattle_Inputs_ht.Add("Breed_2_Table_NEm", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).NEm)
                    Cattle_Inputs_ht.Add("Breed_2_Table_BirthWt", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).BirthWt)
                    Cattle_Inputs_ht.Add("Breed_2_Table_PeakMilk", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).PeakMilk)
                    Cattle_Inputs_ht.Add("Breed_2_Table_MilkFat", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkFat)
                    Cattle_Inputs_ht.Add("Breed_2_Table_MilkProtein", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkProtein)
                    Cattle_Inputs_ht.Add("Breed_2_Table_Target_1st_Breeding", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).Target_1st_Breeding)
                    Cattle_Inputs_ht.Add("Breed_2_Table_HideThickness", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).HideThickness)

                Else


                    ' Otherwise the second breed's own table row supplies all seven Breed_2
                    ' values.
                    Cattle_Inputs_ht.Add("Breed_2_Table_NEm", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).NEm)
                    Cattle_Inputs_ht.Add("Breed_2_Table_BirthWt", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).BirthWt)
                    Cattle_Inputs_ht.Add("Breed_2_Table_PeakMilk", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).PeakMilk)
                    Cattle_Inputs_ht.Add("Breed_2_Table_MilkFat", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).MilkFat)
                    Cattle_Inputs_ht.Add("Breed_2_Table_MilkProtein", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).MilkProtein)
                    Cattle_Inputs_ht.Add("Breed_2_Table_Target_1st_Breeding", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).Target_1st_Breeding)
                    Cattle_Inputs_ht.Add("Breed_2_Table_HideThickness", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_2")).HideThickness)
                End If

                ' Breed_3 follows the same rule and also falls back to Breed_1, not Breed_2. With
                ' Breed_2 "Y" and Breed_3 "-", the third set comes from Breed_1.
                If Cattle_Inputs_ht("Breed_3") = "-" Then

                    Cattle_Inputs_ht.Add("Breed_3_Table_NEm", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).NEm)
                    Cattle_Inputs_ht.Add("Breed_3_Table_BirthWt", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).BirthWt)
                    Cattle_Inputs_ht.Add("Breed_3_Table_PeakMilk", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).PeakMilk)
                    Cattle_Inputs_ht.Add("Breed_3_Table_MilkFat", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkFat)
                    Cattle_Inputs_ht.Add("Breed_3_Table_MilkProtein", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).MilkProtein)
                    Cattle_Inputs_ht.Add("Breed_3_Table_Target_1st_Breeding", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).Target_1st_Breeding)
                    Cattle_Inputs_ht.Add("Breed_3_Table_HideThickness", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_1")).HideThickness)

                Else

                    Cattle_Inputs_ht.Add("Breed_3_Table_NEm", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).NEm)
                    Cattle_Inputs_ht.Add("Breed_3_Table_BirthWt", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).BirthWt)
                    Cattle_Inputs_ht.Add("Breed_3_Table_PeakMilk", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).PeakMilk)
                    Cattle_Inputs_ht.Add("Breed_3_Table_MilkFat", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).MilkFat)
                    Cattle_Inputs_ht.Add("Breed_3_Table_MilkProtein", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).MilkProtein)
                    Cattle_Inputs_ht.Add("Breed_3_Table_Target_1st_Breeding", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).Target_1st_Breeding)
                    Cattle_Inputs_ht.Add("Breed_3_Table_HideThickness", CNCPS_Main.Settings(Cattle_Inputs_ht("Breed_3")).HideThickness)

                End If

                ' Cattle is cleared so that a constructor failure cannot leave the previous
                ' group's object in the variable.
                Cattle = Nothing

                Try

                    ' The constructor is positional, so the argument order must match its
                    ' parameter list exactly. Note that PeriodInFBW comes before PeriodOutSBW
                    ' here, unlike the order in which the keys were added. The recipe is taken
                    ' from Farm.Recipes by the stored RecipeName, which is why recipes are loaded
                    ' before cattle.
                    Cattle = New clsCattle(Cattle_Inputs_ht("CattleName"), Cattle_Inputs_ht("LocationName"), _
                    Cattle_Inputs_ht("SolutionLevel"), Cattle_Inputs_ht("LocationType"), _
                    Cattle_Inputs_ht("FarmType"), _
                    Cattle_Inputs_ht("NumAnimals"), Cattle_Inputs_ht("DaysInCycle"), Cattle_Inputs_ht("AnimalType"), _
                    Cattle_Inputs_ht("Age"), Cattle_Inputs_ht("DaysPreg"), Cattle_Inputs_ht("DaysSinceCalving"), Cattle_Inputs_ht("CalvingInterval"), _
                    Cattle_Inputs_ht("CBW"), Cattle_Inputs_ht("AOFC"), Cattle_Inputs_ht("MilkProduction"), Cattle_Inputs_ht("MilkFat"), _
                    Cattle_Inputs_ht("MilkProtein"), Cattle_Inputs_ht("MilkLactose"), Cattle_Inputs_ht("RelativeMilkProd"), _
                    Cattle_Inputs_ht("BCS9"), Cattle_Inputs_ht("BCS5"), Cattle_Inputs_ht("Target_BCS9"), Cattle_Inputs_ht("Target_BCS5"), _
                    Cattle_Inputs_ht("DaysToReachTargetBCS"), Cattle_Inputs_ht("BreedType"), _
                    Cattle_Inputs_ht("BreedingSystem"), Cattle_Inputs_ht("Breed_1"), Cattle_Inputs_ht("Breed_2"), _
                    Cattle_Inputs_ht("Breed_3"), Cattle_Inputs_ht("Additive"), Cattle_Inputs_ht("HairDepth"), Cattle_Inputs_ht("CoatCondition"), _
                    Cattle_Inputs_ht("Panting"), Cattle_Inputs_ht("Temp"), Cattle_Inputs_ht("Prev_Temp"), Cattle_Inputs_ht("RH"), _
                    Cattle_Inputs_ht("Prev_RH"), Cattle_Inputs_ht("Wind"), Cattle_Inputs_ht("Prev_Wind"), Cattle_Inputs_ht("HrsInSun"), _
                    Cattle_Inputs_ht("Prev_HrsInSun"), Cattle_Inputs_ht("StormExposure"), Cattle_Inputs_ht("MinNightTemp"), _
                    Cattle_Inputs_ht("HrsStanding"), Cattle_Inputs_ht("NumPositionChanges"), Cattle_Inputs_ht("FlatDistance"), _
                    Cattle_Inputs_ht("SlopedDistance"), Cattle_Inputs_ht("MudDepth"), Cattle_Inputs_ht("Scale_Weight"), _
                    Cattle_Inputs_ht("HowToComputeGain"), Cattle_Inputs_ht("MeanSBW"), Cattle_Inputs_ht("MeanFBW"), _
                    Cattle_Inputs_ht("MatureSBW"), Cattle_Inputs_ht("MatureFBW"), Cattle_Inputs_ht("PeriodInSBW"), Cattle_Inputs_ht("PeriodInFBW"), _
                    Cattle_Inputs_ht("PeriodOutSBW"), Cattle_Inputs_ht("PeriodOutFBW"), Cattle_Inputs_ht("FinalSBW"), Cattle_Inputs_ht("FinalFBW"), _
                    Cattle_Inputs_ht("DaysInPeriod"), Cattle_Inputs_ht("ADG"), Cattle_Inputs_ht("FinalBodyFat"), _
                    Cattle_Inputs_ht("Use_Fat_Model"), Cattle_Inputs_ht("Use_Version_5_Peptide_Model"), Cattle_Inputs_ht("PsgRateEquation"), Cattle_Inputs_ht("Use_Bact_Ash_Adjust"), Cattle_Inputs_ht("Use_Avg_Bact_AA_Comp"), _
                    Cattle_Inputs_ht("Use_Pitt_CHO_B3_kd_Adj"), _
                    Cattle_Inputs_ht("km_FC"), Cattle_Inputs_ht("km_NFC"), _
                    Cattle_Inputs_ht("Yld_FC"), Cattle_Inputs_ht("Yld_NFC"), _
                    Cattle_Inputs_ht("N_Tissue_Constant"), Cattle_Inputs_ht("N_Milk_Constant"), Cattle_Inputs_ht("N_Feed_Constant"), Cattle_Inputs_ht("N_Micro_Constant"), _
                    Cattle_Inputs_ht("Protein_B3_kd"), _
                    Cattle_Inputs_ht("Feed_ID_Ash"), _
                    Cattle_Inputs_ht("Fat_TDN_Constant"), _
                    Cattle_Inputs_ht("DE_Constant"), _
                    Cattle_Inputs_ht("ME_Lact_NonDairy_Constant"), Cattle_Inputs_ht("ME_Lact_Dairy_Constant"), Cattle_Inputs_ht("NE_Lact_Constant"), _
                    Cattle_Inputs_ht("FC_CP"), Cattle_Inputs_ht("FC_TP"), Cattle_Inputs_ht("FC_CW"), Cattle_Inputs_ht("FC_NA"), Cattle_Inputs_ht("FC_Sugar"), _
                    Cattle_Inputs_ht("FC_StarchLike"), Cattle_Inputs_ht("FC_CHO"), Cattle_Inputs_ht("FC_Fat"), Cattle_Inputs_ht("FC_Ash"), _
                    Cattle_Inputs_ht("FC_ID_TP"), Cattle_Inputs_ht("FC_ID_BNA"), Cattle_Inputs_ht("FC_ID_CW"), Cattle_Inputs_ht("FC_ID_CHO"), Cattle_Inputs_ht("FC_ID_Fat"), Cattle_Inputs_ht("FC_ID_Ash"), _
                    Cattle_Inputs_ht("NFC_CP"), Cattle_Inputs_ht("NFC_TP"), Cattle_Inputs_ht("NFC_CW"), Cattle_Inputs_ht("NFC_NA"), Cattle_Inputs_ht("NFC_Sugar"), _
                    Cattle_Inputs_ht("NFC_StarchLike"), Cattle_Inputs_ht("NFC_CHO"), Cattle_Inputs_ht("NFC_Fat"), Cattle_Inputs_ht("NFC_Ash"), _
                    Cattle_Inputs_ht("NFC_ID_TP"), Cattle_Inputs_ht("NFC_ID_BNA"), Cattle_Inputs_ht("NFC_ID_CW"), Cattle_Inputs_ht("NFC_ID_CHO"), Cattle_Inputs_ht("NFC_ID_Fat"), Cattle_Inputs_ht("NFC_ID_Ash"), _
                    Cattle_Inputs_ht("ID_TP"), Cattle_Inputs_ht("ID_BNA"), Cattle_Inputs_ht("ID_CW"), Cattle_Inputs_ht("ID_CHO"), Cattle_Inputs_ht("ID_Fat"), Cattle_Inputs_ht("ID_Ash"), _
                    Cattle_Inputs_ht("MET_CW"), Cattle_Inputs_ht("LYS_CW"), Cattle_Inputs_ht("ARG_CW"), Cattle_Inputs_ht("THR_CW"), Cattle_Inputs_ht("LEU_CW"), _
                    Cattle_Inputs_ht("ILE_CW"), Cattle_Inputs_ht("VAL_CW"), Cattle_Inputs_ht("HIS_CW"), Cattle_Inputs_ht("PHE_CW"), Cattle_Inputs_ht("TRP_CW"), _
                    Cattle_Inputs_ht("MET_NCW"), Cattle_Inputs_ht("LYS_NCW"), Cattle_Inputs_ht("ARG_NCW"), Cattle_Inputs_ht("THR_NCW"), Cattle_Inputs_ht("LEU_NCW"), _
                    Cattle_Inputs_ht("ILE_NCW"), Cattle_Inputs_ht("VAL_NCW"), Cattle_Inputs_ht("HIS_NCW"), Cattle_Inputs_ht("PHE_NCW"), Cattle_Inputs_ht("TRP_NCW"), _
                    Cattle_Inputs_ht("MET_Avg"), Cattle_Inputs_ht("LYS_Avg"), Cattle_Inputs_ht("ARG_Avg"), Cattle_Inputs_ht("THR_Avg"), Cattle_Inputs_ht("LEU_Avg"), _
                    Cattle_Inputs_ht("ILE_Avg"), Cattle_Inputs_ht("VAL_Avg"), Cattle_Inputs_ht("HIS_Avg"), Cattle_Inputs_ht("PHE_Avg"), Cattle_Inputs_ht("TRP_Avg"), _
                    Cattle_Inputs_ht("AA_Digest_CW"), Cattle_Inputs_ht("AA_Digest_NCW"), _
                    Cattle_Inputs_ht("Breed_1_Table_NEm"), Cattle_Inputs_ht("Breed_1_Table_BirthWt"), Cattle_Inputs_ht("Breed_1_Table_PeakMilk"), _
                    Cattle_Inputs_ht("Breed_1_Table_MilkFat"), Cattle_Inputs_ht("Breed_1_Table_MilkProtein"), _
                    Cattle_Inputs_ht("Breed_1_Table_Target_1st_Breeding"), Cattle_Inputs_ht("Breed_1_Table_HideThickness"), _
                    Cattle_Inputs_ht("Breed_2_Table_NEm"), Cattle_Inputs_ht("Breed_2_Table_BirthWt"), Cattle_Inputs_ht("Breed_2_Table_PeakMilk"), _
                    Cattle_Inputs_ht("Breed_2_Table_MilkFat"), Cattle_Inputs_ht("Breed_2_Table_MilkProtein"), _
                    Cattle_Inputs_ht("Breed_2_Table_Target_1st_Breeding"), Cattle_Inputs_ht("Breed_2_Table_HideThickness"), _
                    Cattle_Inputs_ht("Breed_3_Table_NEm"), Cattle_Inputs_ht("Breed_3_Table_BirthWt"), Cattle_Inputs_ht("Breed_3_Table_PeakMilk"), _
                    Cattle_Inputs_ht("Breed_3_Table_MilkFat"), Cattle_Inputs_ht("Breed_3_Table_MilkProtein"), _
                    Cattle_Inputs_ht("Breed_3_Table_Target_1st_Breeding"), Cattle_Inputs_ht("Breed_3_Table_HideThickness"), _
                    CNCPS_Main.Settings.MVA_kp_Switch, CNCPS_Main.Settings.NFC_Peptide_N_To_NFCBact_N, _
                    Cattle_Inputs_ht("Coeff_Standing"), Cattle_Inputs_ht("Coeff_Position"), _
                    Cattle_Inputs_ht("Coeff_Flat"), Cattle_Inputs_ht("Coeff_Slope"), Cattle_Inputs_ht("Bell_Preg_NE_to_ME"), Cattle_Inputs_ht("Bell_Preg_NP_to_MP"), _
                    Cattle_Inputs_ht("BeefNRC_Preg_NE_to_ME"), Cattle_Inputs_ht("BeefNRC_Preg_NP_to_MP"), _
                    Cattle_Inputs_ht("Week_of_Peak_Lact"), Cattle_Inputs_ht("Beef_Milk_Adj_24mo"), Cattle_Inputs_ht("Beef_Milk_Adj_36mo"), _
                    Cattle_Inputs_ht("NELact_to_MELact_Beef"), Cattle_Inputs_ht("NPLact_to_MPLact_Dairy"), Cattle_Inputs_ht("NPLact_to_MPLact_Beef"), _
                    Cattle_Inputs_ht("MET_Tissue"), Cattle_Inputs_ht("LYS_Tissue"), Cattle_Inputs_ht("ARG_Tissue"), Cattle_Inputs_ht("THR_Tissue"), Cattle_Inputs_ht("LEU_Tissue"), _
                    Cattle_Inputs_ht("ILE_Tissue"), Cattle_Inputs_ht("VAL_Tissue"), Cattle_Inputs_ht("HIS_Tissue"), Cattle_Inputs_ht("PHE_Tissue"), Cattle_Inputs_ht("TRP_Tissue"), _
                    Cattle_Inputs_ht("MET_Milk"), Cattle_Inputs_ht("LYS_Milk"), Cattle_Inputs_ht("ARG_Milk"), Cattle_Inputs_ht("THR_Milk"), Cattle_Inputs_ht("LEU_Milk"), _
                    Cattle_Inputs_ht("ILE_Milk"), Cattle_Inputs_ht("VAL_Milk"), Cattle_Inputs_ht("HIS_Milk"), Cattle_Inputs_ht("PHE_Milk"), Cattle_Inputs_ht("TRP_Milk"), _
                    Cattle_Inputs_ht("MET_Maint"), Cattle_Inputs_ht("LYS_Maint"), Cattle_Inputs_ht("ARG_Maint"), Cattle_Inputs_ht("THR_Maint"), Cattle_Inputs_ht("LEU_Maint"), _
                    Cattle_Inputs_ht("ILE_Maint"), Cattle_Inputs_ht("VAL_Maint"), Cattle_Inputs_ht("HIS_Maint"), Cattle_Inputs_ht("PHE_Maint"), Cattle_Inputs_ht("TRP_Maint"), _
                    Cattle_Inputs_ht("MET_Preg"), Cattle_Inputs_ht("LYS_Preg"), Cattle_Inputs_ht("ARG_Preg"), Cattle_Inputs_ht("THR_Preg"), Cattle_Inputs_ht("LEU_Preg"), _
                    Cattle_Inputs_ht("ILE_Preg"), Cattle_Inputs_ht("VAL_Preg"), Cattle_Inputs_ht("HIS_Preg"), Cattle_Inputs_ht("PHE_Preg"), Cattle_Inputs_ht("TRP_Preg"), _
                    Cattle_Inputs_ht("MET_Lact"), Cattle_Inputs_ht("LYS_Lact"), Cattle_Inputs_ht("ARG_Lact"), Cattle_Inputs_ht("THR_Lact"), Cattle_Inputs_ht("LEU_Lact"), _
                    Cattle_Inputs_ht("ILE_Lact"), Cattle_Inputs_ht("VAL_Lact"), Cattle_Inputs_ht("HIS_Lact"), Cattle_Inputs_ht("PHE_Lact"), Cattle_Inputs_ht("TRP_Lact"), _
                    Cattle_Inputs_ht("Target_1st_Lact_Beef"), Cattle_Inputs_ht("Target_2nd_Lact_Beef"), Cattle_Inputs_ht("Target_3rd_Lact_Beef"), Cattle_Inputs_ht("Target_gt3rd_Lact_Beef"), _
                    Cattle_Inputs_ht("Target_1st_Lact_Dairy"), Cattle_Inputs_ht("Target_2nd_Lact_Dairy"), Cattle_Inputs_ht("Target_3rd_Lact_Dairy"), Cattle_Inputs_ht("Target_gt3rd_Lact_Dairy"), _
                    Cattle_Inputs_ht("Maint_NP_to_MP"), _
                    Cattle_Inputs_ht("FtCHO_C16_0"), Cattle_Inputs_ht("FtCHO_C16_1"), Cattle_Inputs_ht("FtCHO_C18_0"), Cattle_Inputs_ht("FtCHO_C_Other"), _
                    Cattle_Inputs_ht("RumenFA_C16_0"), Cattle_Inputs_ht("RumenFA_C16_1"), Cattle_Inputs_ht("RumenFA_C18_0"), Cattle_Inputs_ht("RumenFA_C_Other"), _
                    Cattle_Inputs_ht("Rumen_FFA_Digest_C12"), Cattle_Inputs_ht("Rumen_FFA_Digest_C14"), Cattle_Inputs_ht("Rumen_FFA_Digest_C16_0"), _
                    Cattle_Inputs_ht("Rumen_FFA_Digest_C16_1"), Cattle_Inputs_ht("Rumen_FFA_Digest_C18_0"), _
                    Cattle_Inputs_ht("Rumen_FFA_Digest_C18_1_Trans"), Cattle_Inputs_ht("Rumen_FFA_Digest_C18_1_Cis"), Cattle_Inputs_ht("Rumen_FFA_Digest_C18_2"), _
                    Cattle_Inputs_ht("Rumen_FFA_Digest_C18_3"), Cattle_Inputs_ht("Rumen_FFA_Digest_C_Other"), _
                    Cattle_Inputs_ht("Rumen_kd_Glycerol"), Cattle_Inputs_ht("Rumen_kd_Pigment"), _
                    Cattle_Inputs_ht("ID_Glycerol"), Cattle_Inputs_ht("ID_Pigment"), _
                    Cattle_Inputs_ht("Kb161_A"), Cattle_Inputs_ht("Kb161_B"), _
                    Cattle_Inputs_ht("Kb181_Trans_A"), Cattle_Inputs_ht("Kb181_Trans_B"), _
                    Cattle_Inputs_ht("Kb181_Cis_A"), Cattle_Inputs_ht("Kb181_Cis_B"), _
                    Cattle_Inputs_ht("Kb182_A"), Cattle_Inputs_ht("Kb182_B"), _
                    Cattle_Inputs_ht("Kb183_A"), Cattle_Inputs_ht("Kb183_B"), _
                    Farm.Recipes(Cattle_Inputs_ht("RecipeName")), Cattle_Inputs_ht("TotalDMFed"))

                Catch Exc As Exception
                    ' Any constructor failure stops the whole load, with the message wrapped in an
                    ' ApplicationException.
                    Throw New System.ApplicationException("Error:  " & Exc.Message)
                End Try

                Try
                    ' TotalDMFed is set again after construction: to the stored value when the
                    ' table holds one, and to 0 when the entry is Nothing. Example: a stored 20
                    ' sets 20 whatever the constructor assigned.
                    If Cattle_Inputs_ht.Item("TotalDMFed") IsNot Nothing Then
                        Cattle.TotalDMFed = Cattle_Inputs_ht.Item("TotalDMFed")
                    Else
                        Cattle.TotalDMFed = 0.0#
                    End If
                Catch Exc As Exception
                    Throw New System.ApplicationException("Error:  " & Exc.Message)
                End Try

                ' Cattle.Name, not the CattleName entry in the table, names the group in the
                ' progress text and in the constraint queries below.
                MainForm.UpdateProgressMsg("Loading Farm - Evaluating Cattle: " & Cattle.Name)
                MainForm.IncrementProgress(5)

                Try
                    ' Evaluation runs before the group is added to its location and before its
                    ' optimizer is built, so clsOptimizer receives an evaluated group. A failure
                    ' stops the load.
                    Cattle.Evaluate(Nothing, -1)
                Catch Exc As Exception
                    Throw New System.ApplicationException("Error:  " & Exc.Message)
                End Try

                ' The group is added to the location it was queried under, with -1 as the last
                ' argument.
                Farm.AddCattleToLocation(loc, Cattle, -1)

                'Load optimizer constraints for these cattle.

                MainForm.UpdateProgressMsg("Loading Farm - Accessing Optimizer Constraint Data")
                MainForm.IncrementProgress(5)

                ' Both lists are new for each group, so constraints never carry over from one
                ' group to the next.
                Dim NutrientConstraints As New ArrayList
                Dim FeedConstraints As New ArrayList
                ' The sixteen nutrient constraint names are queried one at a time. Each name must
                ' match the Name column exactly, and a name with no row is skipped.
                Dim Constraint_Names() As String = {"DMI (%Rqd)", "ME (%Rqd)", "MP (%Rqd)", "NDF (%DM)", _
                            "peNDF (%DM)", "NFC (%DM)", "Starch (%DM)", "Sugar (%DM)", _
                            "Forage (%DM)", "EE (%DM)", "Pept (%Rqd)", "Rumen-N (%Rqd)", _
                            "Met (%Rqd)", "Lys (%Rqd)", "Ca (%Rqd)", "P (%Rqd)"}

                'Here we are loading the Nutrient Constraints from the database
                For Each nutr In Constraint_Names

                    ' The parameters are bound by position in Location, Cattle, Name order,
                    ' matching the three placeholders.
                    SQL = "SELECT * FROM OptNCs WHERE Location = ? AND Cattle = ? AND Name = ?"
                    Sim_Constraint_CMD = New Data.OleDb.OleDbCommand(SQL, Sim_CN)
                    Sim_Constraint_CMD.Parameters.AddWithValue("@Location", loc)
                    Sim_Constraint_CMD.Parameters.AddWithValue("@Cattle", Cattle.Name)
                    Sim_Constraint_CMD.Parameters.AddWithValue("@Name", nutr)
                    Sim_Constraint_DR = Sim_Constraint_CMD.ExecuteReader

                    ' Only the first matching row is used for each name, and the list keeps
                    ' Constraint_Names order with the missing names left out. Example: rows only
                    ' for DMI and ME give a two-entry list in that order.
                    If Sim_Constraint_DR.HasRows = True Then

                        Sim_Constraint_DR.Read()

                        NutrConstraint = New NutrientConstraint
                        NutrConstraint.Name = nutr
                        ' Selected and the four limits are read without null checks, so each
                        ' stored row needs all five values.
                        NutrConstraint.Selected = Sim_Constraint_DR("Selected")
                        NutrConstraint.perMin = Sim_Constraint_DR("perMin")
                        NutrConstraint.perMax = Sim_Constraint_DR("perMax")
                        NutrConstraint.perSafeMin = Sim_Constraint_DR("perSafeMin")
                        NutrConstraint.perSafeMax = Sim_Constraint_DR("perSafeMax")

                        NutrientConstraints.Add(NutrConstraint)

                    End If

                    Sim_Constraint_DR.Close()
                    Sim_Constraint_CMD.Dispose()

                Next

                'Here we are loading the Feed Constraints from the database
                SQL = "SELECT * FROM OptFCs WHERE Location = ? AND Cattle = ?"
                ' Feed constraints for the group are read in a single query, and each row carries
                ' its own FeedID.
                Sim_FeedConstraints_CMD = New Data.OleDb.OleDbCommand(SQL, Sim_CN)
                Sim_FeedConstraints_CMD.Parameters.AddWithValue("@Location", loc)
                Sim_FeedConstraints_CMD.Parameters.AddWithValue("@Cattle", Cattle.Name)
                Sim_FeedConstraints_DR = Sim_FeedConstraints_CMD.ExecuteReader

                If Sim_FeedConstraints_DR.HasRows = True Then

                    ' Every OptFCs row for the group becomes one FeedConstraint, in read order.
                    While Sim_FeedConstraints_DR.Read

                        FeedConstraint = New FeedConstraint
                        FeedConstraint.FeedID = Sim_FeedConstraints_DR("FeedID")
                        FeedConstraint.Cost = Sim_FeedConstraints_DR("Cost")
                        ' The perMin and perMax columns are stored in the Min and Max fields of
                        ' FeedConstraint.
                        FeedConstraint.Min = Sim_FeedConstraints_DR("perMin")
                        FeedConstraint.Max = Sim_FeedConstraints_DR("perMax")
                        FeedConstraint.Selected = Sim_FeedConstraints_DR("Selected")

                        FeedConstraints.Add(FeedConstraint)

                    End While

                End If

                Sim_FeedConstraints_DR.Close()
                Sim_FeedConstraints_CMD.Dispose()

                ' An optimizer entry is kept only when the group has at least one nutrient
                ' constraint and at least one feed constraint. Example: nutrient rows with no
                ' OptFCs rows leave the group without a CattleOpts entry.
                If NutrientConstraints.Count > 0 And FeedConstraints.Count > 0 Then

                    ' The optimizer is built from the evaluated group and both lists. The stored
                    ' Opt is a second clsOptimizer constructed from this one.
                    Dim tempOptimizer As New clsOptimizer(Cattle, NutrientConstraints, FeedConstraints)
                    tempCattleOpt = New CattleOpt
                    ' Location and Name identify which group the entry belongs to, because
                    ' CattleOpts is a plain list with no keys.
                    tempCattleOpt.Location = Cattle.Location
                    tempCattleOpt.Name = Cattle.Name
                    tempCattleOpt.Opt = New clsOptimizer(tempOptimizer)

                    ' Entries are appended in location order, and within each location in group
                    ' order.
                    CattleOpts.Add(tempCattleOpt)

                End If

            Next

        Next

    End Sub

#End Region


End Module
