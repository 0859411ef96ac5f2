#Region "Imports"

Imports System.Math
Imports System.Data.OleDb
Imports ADOX
Imports JRO
Imports Microsoft.VisualBasic
Imports CNCPS_Class_Library
Imports CNCPSv65.CNCPS_Main
Imports CNCPSv65.DatabaseOperations

#End Region

Partial Module OpCenter

#Region "User Input"

#Region "Cattle Inputs"

    ''' <summary>
    ''' Builds a table of starting inputs for animal type AT, keyed by the labels the cattle input
    ''' screen uses. Every value comes from the shared Settings.CattleInputsDefaults entry for AT,
    ''' not from the animal named by LocationName and CattleName, so two animals with the same type
    ''' get identical tables.
    ''' </summary>
    Function Get_AT_CattleDefaults(ByVal LocationName As String, ByVal CattleName As String, ByVal AT As String) As Hashtable

        Dim ht As New Hashtable
        Dim Def As clsCattleInputsDefaults
        Dim BI As clsCattle = Farm.Locations(LocationName).Cattle(CattleName)
        Def = Settings.CattleInputsDefaults(AT)

        'Put Values into 
        ht.Add("Animal Type", AT)
        ' Hashtable.Add throws an ArgumentException on a duplicate key, so each label here must be
        ' unique. Callers must look values up with exactly these strings, units and punctuation
        ' included.
        ht.Add("Age (months)", Def.Age)
        ht.Add("Days Pregnant", Def.DaysPreg)
        ht.Add("Days Since Calving", Def.DaysSinceCalving)
        ht.Add("Calving Interval", Def.CalvingInterval)
        ht.Add("Calf Birth Weight (kg)", Def.CBW)
        ht.Add("Age At First Calving (months)", Def.AOFC)
        ht.Add("Milk Production (kg/day)", Def.MilkProduction)
        ht.Add("Milk Fat", Def.MilkFat)
        ht.Add("Milk True Protein", Def.MilkProtein)
        ht.Add("Milk Lactose", Def.MilkLactose)
        ht.Add("Relative Milk Production", Def.RelativeMilkProduction)
        ht.Add("BCS (1-5)", Def.BCS5)
        ht.Add("BCS (1-9)", Def.BCS9)
        ht.Add("Target BCS (1-9)", Def.Target_BCS9)
        ht.Add("Target BCS (1-5)", Def.Target_BCS5)
        ht.Add("Days To Reach Target BCS", Def.DaysToReachTargetBCS)
        ht.Add("Breed Type", Def.BreedType)
        ht.Add("Breeding System", Def.BreedingSystem)
        ht.Add("Primary Breed", Def.Breed_1)
        ht.Add("Secondary Breed", Def.Breed_2)
        ht.Add("Tertiary Breed", Def.Breed_3)
        ht.Add("Additive", Def.Additive)
        ht.Add("Hair Depth (cm)", Def.HairDepth)
        ht.Add("Coat Condition", Def.CoatCondition)
        ht.Add("Panting", Def.Panting)
        ht.Add("Scale Weight?", Def.ScaleWeight)
        ht.Add("How To Compute Gain?", Def.HowToComputeGain)
        ht.Add("Mean SBW (kg)", Def.MeanSBW)
        ht.Add("Mean FBW (kg)", Def.MeanFBW)
        ht.Add("Mature SBW (kg)", Def.MatureSBW)
        ht.Add("Mature FBW (kg)", Def.MatureFBW)
        ht.Add("Period-In SBW (kg)", Def.PeriodInSBW)
        ht.Add("Period-Out SBW (kg)", Def.PeriodOutSBW)
        ht.Add("Period-In FBW (kg)", Def.PeriodInFBW)
        ht.Add("Period-Out FBW (kg)", Def.PeriodOutFBW)
        ht.Add("Final SBW (kg)", Def.FinalSBW)
        ht.Add("Final FBW (kg)", Def.FinalFBW)
        ht.Add("Days In Period", Def.DaysInPeriod)
        ht.Add("ADG (kg/day)", Def.ADG)
        ht.Add("Final Body Fat (%)", Def.FinalBodyFat)
        ht.Add("Solution Level", Def.SolutionLevel)

        BI = Nothing

        Return ht

    End Function

    ''' <summary>
    ''' Keeps a single cattle input window as an MDI child of MainForm. It creates the window only
    ''' when CattleInputsForm is Nothing, and restores it if it is minimized. In every case it then
    ''' brings the window to the front.
    ''' </summary>
    Sub ShowCattleInputsForm()

        If IsNothing(CattleInputsForm) Then
            CattleInputsForm = New frmCattleInputs
            CattleInputsForm.MdiParent = MainForm
            CattleInputsForm.Show()
        ElseIf CattleInputsForm.WindowState = FormWindowState.Minimized Then
            CattleInputsForm.Show()
            CattleInputsForm.WindowState = FormWindowState.Normal
        End If

        CattleInputsForm.BringToFront()

    End Sub

#End Region

#End Region

#Region "Farm Library Transactions"

#Region "Feed Library Operations"

    ''' <summary>
    ''' Adds Fd in three steps, always in this order: farm memory, then the farm database, then the
    ''' feed grid if it is open. A failure in either of the first two steps is rethrown as an
    ''' ApplicationException that keeps only the message, and the later steps and EndProgress are
    ''' then skipped. Progress moves 30, 30, then 10 when the grid is updated.
    ''' </summary>
    Sub AddFeedToFarm(ByVal Fd As Object)

        MainForm.StartProgress("Adding Feed")
        Try
            Farm.AddFeed(Fd)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        Try
            ' The database row index is taken as the last position in Farm.Feeds, so this must run
            ' after Farm.AddFeed. For example, with 8 feeds after the add, the index passed is 7.
            FarmDB_Add_FarmFeed(Fd, Farm.Feeds.Count - 1)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        If Not FeedsForm Is Nothing Then
            ' The column count is the index where the new column goes. A sheet with columns 0 to 4
            ' gets the feed at 5. If building that one column fails, the whole grid is rebuilt
            ' with SetUp instead.
            Dim ColCount As Integer = FeedsForm.fpFeeds.Sheets(0).Columns.Count
            If TypeOf Fd Is clsFeed Then
                Try
                    FeedsForm.SetUpFeedCol(ColCount, Fd, False)
                Catch ex As Exception
                    FeedsForm.SetUp()
                End Try
            ElseIf TypeOf Fd Is clsComposite Then
                Try
                    FeedsForm.SetUpCompositeColumn(ColCount, CType(Fd, clsComposite), True)
                Catch ex As Exception
                    FeedsForm.SetUp()
                End Try
            End If
            MainForm.IncrementProgress(10)
        End If
        MainForm.EndProgress("")

    End Sub

    Sub TransferFarmFeedToUFL(ByVal Source As String, ByVal SourceID As String, ByVal Name As String)

        ' The farm feed key is Name, Source and SourceID joined by hyphens, so "Hay", "NRC" and
        ' "3" give "Hay-NRC-3". It must match the keys stored in Farm.Feeds.
        Dim ID As String = Name & "-" & Source & "-" & SourceID
        MainForm.StartProgress("Transferring Feed")
        Try
            ' Writes the farm's feed into the user feed library file, opened with the library
            ' password. Farm data and the farm database are not changed.
            AddFeedToFeedLibrary(UserFeedLibPathName, FeedLibrariesPwd, Farm.Feeds(ID))
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        If Not TransferFeedsForm Is Nothing Then
            ' When the transfer window is open, only its UFL sheet is rebuilt, so the copied feed
            ' appears there.
            TransferFeedsForm.SetUpFLSheet("UFL", TransferFeedsForm.fpFeedLibraries.Sheets(0))
        End If
        MainForm.EndProgress("")

    End Sub

    Sub CopyFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String, ByVal newSource As String, _
                    ByVal newSourceID As String, ByVal newName As String)

        Dim ID As String = Name & "-" & Source & "-" & SourceID
        ' The copy's key comes from GetFeedID, while the source key is built inline. Both must
        ' produce the same format for the lookups below to find the feeds.
        Dim newID As String = GetFeedID(newName, newSource, newSourceID)

        MainForm.StartProgress("Copying Feed")
        Try
            Farm.CopyFeed(Farm.Feeds(ID), newSource, newSourceID, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        Try
            ' The database copy is made from the same source feed and new identity as the copy in
            ' memory, so the two stay consistent.
            FarmDB_Copy_Feed(Farm.Feeds(ID), newSource, newSourceID, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        If Not FeedsForm Is Nothing Then
            Dim ColCount As Integer = FeedsForm.fpFeeds.Sheets(0).Columns.Count
            ' If the copy cannot be found under newID, the whole grid is rebuilt rather than one
            ' column being added.
            If Not Farm.Feeds(newID) Is Nothing Then
                If TypeOf Farm.Feeds(newID) Is clsFeed Then
                    Try
                        FeedsForm.SetUpFeedCol(ColCount, Farm.Feeds(newID), False)
                    Catch ex As Exception
                        FeedsForm.SetUp()
                    End Try
                ElseIf TypeOf Farm.Feeds(newID) Is clsComposite Then
                    Try
                        FeedsForm.SetUpCompositeColumn(ColCount, CType(Farm.Feeds(newID), clsComposite), True)
                    Catch ex As Exception
                        FeedsForm.SetUp()
                    End Try
                End If
                MainForm.IncrementProgress(10)
            Else
                FeedsForm.SetUp()
            End If
        End If
        MainForm.EndProgress("")

    End Sub

    ''' <summary>
    ''' Renames the feed in memory, then in the database, then stamps its audit fields, then
    ''' refreshes the grid. The audit stamps and the grid lookup of the renamed feed use the new
    ''' identity, so they must come after both renames.
    ''' </summary>
    Sub RenameFeed(ByVal curSource As String, ByVal curSourceID As String, ByVal curName As String, _
        ByVal newSource As String, ByVal newSourceID As String, ByVal newName As String)

        MainForm.StartProgress("Renaming Feed")
        Try
            Farm.RenameFeed(curSource, curSourceID, curName, newSource, newSourceID, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        Try
            FarmDB_Rename_Feed(curSource, curSourceID, curName, newSource, newSourceID, newName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)
        Dim User As String = ""
        ' "Edited By" is always set to an empty string here, and "Last Update" to the current
        ' time.
        EditFeed(newSource, newSourceID, newName, "Edited By", User)
        EditFeed(newSource, newSourceID, newName, "Last Update", Now)
        If Not FeedsForm Is Nothing Then
            Dim id As String = GetFeedID(newName, newSource, newSourceID)
            Dim Cols As New ArrayList
            ' Grid columns still carry the old identity, so they are found with the current names.
            ' A feed can appear in several columns, and each one is rebuilt from the renamed feed.
            Cols = FeedsForm.GetFeedCol(curSource, curSourceID, curName)
            If Cols.Count > 0 Then
                For I As Integer = 0 To Cols.Count - 1
                    ' Black text selects the plain column setup with False. Any other colour uses
                    ' True, and then every composite that uses the feed id also has its column
                    ' reset, so those composites show the new name.
                    If FeedsForm.fpFeeds.Sheets(0).Columns(CInt(Cols(I))).ForeColor = Color.Black Then
                        FeedsForm.SetUpFeedCol(CInt(Cols(I)), Farm.Feeds(id), False)
                    Else
                        FeedsForm.SetUpFeedCol(CInt(Cols(I)), Farm.Feeds(id), True)
                        'Reset up Composites
                        For c As Integer = 0 To Farm.Feeds.Count - 1
                            ' Farm.Feeds is scanned by index over all feeds. This runs once for
                            ' each non-black column, so with two such columns each composite that
                            ' uses the feed is reset twice.
                            If TypeOf Farm.Feeds(c) Is clsComposite Then
                                If CType(Farm.Feeds(c), clsComposite).FeedInUse(id) Then
                                    ReSetUpCompositeFeedCol(id, CType(Farm.Feeds(c), clsComposite))
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End If
        MainForm.EndProgress("")

    End Sub

#End Region

#End Region

End Module
