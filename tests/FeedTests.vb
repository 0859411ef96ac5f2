Imports System.IO
Imports System.Windows.Forms
Imports C1.C1Preview
Imports CNCPSv65

''' <summary>
''' Farm feeds and the feed libraries through the program's own routines, as the Feeds, Transfer
''' Feeds and Import Feed Analyses windows call them: a new farm is given feeds from the shipped
''' library; feeds are edited, copied, renamed, deleted, reordered and sent to a User Feed Library
''' (a fresh copy of the shipped empty one for each test); lab analyses come from the test file
''' LabFeedAnalyses.xml; the Feed Analysis Report and the CHO-B3 kd calculator are made as the
''' Feeds window makes them. The routines report to the main window, so one (never shown) is made;
''' the tests run in a virtual display.
''' </summary>
Public Class FeedTests
    Implements IDisposable

#Region " Set-up "

    Private Const Silage As String = "Corn Silage Normal-NRC2001-1"
    Private Const Hay As String = "Alfalfa Hay Mid Maturity-NRC2001-2"
    Private Const Corn As String = "Corn Grain Ground Dry-NRC2001-3"
    Private Const Soy As String = "Soybean Meal Solvent 48-NRC2001-4"

    Private ReadOnly _Folder As String
    Private ReadOnly _OldCurrentFarms As String
    Private ReadOnly _OldBackupFarms As String
    Private ReadOnly _OldUFL As String

    Public Sub New()
        _Folder = Path.Combine(Path.GetTempPath(), "FeedTests " & Guid.NewGuid().ToString("N"))
        _OldCurrentFarms = CNCPS_Main.CurrentFarmsFolderPath
        _OldBackupFarms = CNCPS_Main.BackupFarmsFolderPath
        _OldUFL = CNCPS_Main.UserFeedLibPathName
        CNCPS_Main.CurrentFarmsFolderPath = _Folder & "\Current Farms"
        CNCPS_Main.BackupFarmsFolderPath = _Folder & "\Farms Backup"
        Directory.CreateDirectory(CNCPS_Main.CurrentFarmsFolderPath)
        Directory.CreateDirectory(CNCPS_Main.BackupFarmsFolderPath)
        CNCPS_Main.UserFeedLibPathName = Path.Combine(_Folder, "CNCPS User Feed Library.mdb")
        File.Copy(_OldUFL, CNCPS_Main.UserFeedLibPathName)

        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        ConversionFunctions.SetUpCellFormatting()
        If CNCPS_Main.MainForm Is Nothing Then
            CNCPS_Main.MainForm = New frmMain
            CNCPS_Main.MainForm.IsMdiContainer = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        TestWindows.CloseFarm()
        CNCPS_Main.CurrentFarmsFolderPath = _OldCurrentFarms
        CNCPS_Main.BackupFarmsFolderPath = _OldBackupFarms
        CNCPS_Main.UserFeedLibPathName = _OldUFL
        Directory.Delete(_Folder, True)
        ' The kd calculator writes its data files into the current folder.
        File.Delete("dNDF_Values.dat")
        File.Delete("iNDF_1r.dat")
    End Sub

    ''' <summary>The shipped library's feeds ticked in Transfer Feeds, by their farm IDs.</summary>
    Private Shared Function Ticked(ByVal ParamArray FeedIDs() As String) As ArrayList
        Dim Sel As New ArrayList
        For Each ID As String In FeedIDs
            Dim Fd As FeedInfo
            Fd.FeedLibraryPathName = CNCPS_Main.CNCPSFeedLibPathName
            Fd.FeedLibraryPassword = CNCPS_Main.FeedLibrariesPwd
            Fd.Name = CStr(OpCenter.GetFeedName(ID))
            Fd.Source = CStr(OpCenter.GetSource(ID))
            Fd.SourceID = CStr(OpCenter.GetSourceID(ID))
            Sel.Add(Fd)
        Next
        Return Sel
    End Function

    ''' <summary>A new farm holding the four library feeds, in the library's order.</summary>
    Private Shared Sub NewFarmWithFeeds()
        OpCenter.CreateFarm("Feed Farm")
        OpCenter.TransferFeedsFromLibrariesToFarm(Ticked(Silage, Hay, Corn, Soy))
    End Sub

    ''' <summary>
    ''' A command on the open farm file, the key values filling the ? in order. The program's own
    ''' OleDb types (its stand-in) share their names with System.Data's, so it is made by name.
    ''' </summary>
    Private Shared Function FarmFileCommand(ByVal SQL As String, ByVal ParamArray Keys() As String) As Object
        Dim CommandType As Type = DatabaseOperations.Sim_CN.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand")
        Dim cmd As Object = Activator.CreateInstance(CommandType, SQL, DatabaseOperations.Sim_CN)
        For Each Key As String In Keys
            cmd.Parameters.AddWithValue("?", Key)
        Next
        Return cmd
    End Function

    ''' <summary>The column V of the first row a query on the open farm file returns.</summary>
    Private Shared Function FarmFileValue(ByVal SQL As String, ByVal ParamArray Keys() As String) As Object
        Dim R As Object = FarmFileCommand(SQL, Keys).ExecuteReader()
        R.Read()
        FarmFileValue = R("V")
        R.Close()
    End Function

    ''' <summary>The farm file's feeds in stored order (FarmFeeds.FdIndex), as their IDs.</summary>
    Private Shared Function StoredOrder() As String()
        Dim IDs As New List(Of String)
        Dim R As Object = FarmFileCommand("SELECT FeedName, Source, SourceID, FdIndex FROM FarmFeeds ORDER BY FdIndex").ExecuteReader()
        While R.Read()
            Assert.Equal(IDs.Count, CInt(R("FdIndex")))
            IDs.Add(OpCenter.GetFeedID(CStr(R("FeedName")), CStr(R("Source")), CStr(R("SourceID"))))
        End While
        R.Close()
        Return IDs.ToArray()
    End Function

    Private Shared Function InUFL(ByVal Source As String, ByVal SourceID As String, ByVal Name As String) As Boolean
        Return DatabaseOperations.FeedPresentInLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, Source, SourceID, Name)
    End Function

    ''' <summary>
    ''' Runs Show, which opens a modal dialog (a message or a report preview), and returns that
    ''' dialog after a timer has closed it.
    ''' </summary>
    Private Shared Function ClosedDialog(ByVal Show As Action) As Form
        Dim Shown As Form = Nothing
        Using Dismiss As New Timer With {.Interval = 200}
            AddHandler Dismiss.Tick, Sub()
                                         For Each F As Form In Application.OpenForms
                                             If F.Modal AndAlso F.Visible Then
                                                 Shown = F
                                                 F.Close()
                                                 Exit For
                                             End If
                                         Next
                                     End Sub
            Dismiss.Start()
            Show()
        End Using
        Return Shown
    End Function

    ''' <summary>The document a report preview opened by Show held.</summary>
    Private Shared Function PreviewedDocument(ByVal Show As Action) As C1PrintDocument
        Return CType(CType(ClosedDialog(Show), C1.Win.C1Preview.C1PrintPreviewDialog).Document, C1PrintDocument)
    End Function

    ''' <summary>Every table cell text in a document's body.</summary>
    Private Shared Function CellTexts(ByVal Doc As C1PrintDocument) As List(Of String)
        Dim L As New List(Of String)
        For Each O As RenderObject In Doc.Body.Children
            If TypeOf O Is RenderTable Then
                Dim T As RenderTable = DirectCast(O, RenderTable)
                For r As Integer = 0 To T.Rows.Count - 1
                    For c As Integer = 0 To T.Cols.Count - 1
                        L.Add(T.Cells(r, c).Text)
                    Next
                Next
            End If
        Next
        Return L
    End Function

#End Region

#Region " Tests "

    ''' <summary>Library feeds ticked in Transfer Feeds go to the farm and to the UFL.</summary>
    <Fact>
    Public Sub TickedLibraryFeeds_GoToFarmAndUserLibrary_FeedsAlreadyThereAreSkipped()
        OpCenter.CreateFarm("Feed Farm")
        OpCenter.TransferFeedsFromLibrariesToFarm(Ticked(Silage, Corn, Soy))
        OpCenter.TransferFeedsFromLibrariesToUFL(Ticked(Silage, Corn))
        ' Ticked again with one more: the feeds already on the farm or in the UFL are left alone.
        OpCenter.TransferFeedsFromLibrariesToFarm(Ticked(Silage, Hay))
        OpCenter.TransferFeedsFromLibrariesToUFL(Ticked(Silage, Hay))

        Assert.Equal(New String() {Silage, Corn, Soy, Hay}, CNCPS_Main.Farm.FeedIDs.Cast(Of String)().ToArray())
        Assert.Equal(New String() {Silage, Corn, Soy, Hay}, StoredOrder())
        Assert.Equal(53.8F, CType(CNCPS_Main.Farm.Feeds(Soy), clsFeed).CP)
        Assert.True(InUFL("NRC2001", "1", "Corn Silage Normal"))
        Assert.True(InUFL("NRC2001", "2", "Alfalfa Hay Mid Maturity"))
        Assert.False(InUFL("NRC2001", "4", "Soybean Meal Solvent 48"))
        Dim FromUFL As clsFeed = CType(DatabaseOperations.GetFeedFromFeedLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "NRC2001", "3", "Corn Grain Ground Dry"), clsFeed)
        Assert.Equal(9.4F, FromUFL.CP)
    End Sub

    ''' <summary>A UFL feed copied under the user's ID and the original deleted.</summary>
    <Fact>
    Public Sub UserLibraryFeed_CopiedUnderTheUserID_ThenTheOriginalDeleted()
        OpCenter.TransferFeedsFromLibrariesToUFL(Ticked(Silage, Hay))
        CNCPS_Main.Settings.UserID = "farm1"

        ' As the Transfer Feeds context menu calls them.
        OpCenter.CopyUFLFeed("NRC2001", "1", "Corn Silage Normal", CNCPS_Main.Settings.UserID, "1", "Bunker Silage")
        OpCenter.DeleteUFLFeed("NRC2001", "1", "Corn Silage Normal")

        Assert.False(InUFL("NRC2001", "1", "Corn Silage Normal"))
        Assert.True(InUFL("NRC2001", "2", "Alfalfa Hay Mid Maturity"))
        Dim Copy As clsFeed = CType(DatabaseOperations.GetFeedFromFeedLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "farm1", "1", "Bunker Silage"), clsFeed)
        Assert.Equal(35.1F, Copy.DM)
        Assert.Equal(55.0F, Copy.dNDF_30HR)
    End Sub

    ''' <summary>A lab sample from the XML file replaces a farm feed's values.</summary>
    <Fact>
    Public Sub LabAnalysis_FromXmlFile_ReplacesTheFarmFeedValues_UnderTheUserID()
        NewFarmWithFeeds()
        CNCPS_Main.Settings.UserID = "farm1"
        Dim LabFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "LabFeedAnalyses.xml")

        Dim Lab As FeedAnalyses = ImportFeedAnalyses.ImportFeedData(LabFile)
        Assert.Equal("Valley Forage Lab", Lab.LabName)
        Assert.Equal(2, Lab.Analyses.Count)
        Dim Sample As FeedAnalysis = CType(Lab.Analyses(0), FeedAnalysis)
        Assert.Equal("Feed Farm/Corn Silage Bunker 2", Sample.FarmName & "/" & Sample.Identifier)
        Assert.Equal(7, Sample.Vals.Count)

        ' "Transfer Lab Analysis Values" with the silage chosen as the farm feed.
        OpCenter.TransferFeedAnalysisToFarm(Silage, Sample.Vals)

        Dim Fd As clsFeed = CType(CNCPS_Main.Farm.Feeds("Corn Silage Normal-farm1-1"), clsFeed)
        Assert.Equal(36.2F, Fd.DM)
        Assert.Equal(8.1F, Fd.CP)
        Assert.Equal(41.5F, Fd.NDF)
        Assert.Equal(32.4F, Fd.Starch)
        Assert.Equal(6.2F, Fd.Lignin)
        Assert.Equal(1.6F, Fd.Met)
        Assert.Null(CNCPS_Main.Farm.Feeds(Silage))
        Assert.Equal(8.1, CDbl(FarmFileValue("SELECT CP AS V FROM FeedData2 WHERE Source = ? AND FeedName = ?", "farm1", "Corn Silage Normal")), 4)
        Assert.Equal("Corn Silage Normal-farm1-1", StoredOrder()(0))

        ' Where the user's culture writes a decimal comma, a lab file's 21.3 is still 21.3.
        Dim CP As New FdImportVal
        CP.Component = "CP" : CP.Value = "21.3"
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            OpCenter.TransferFeedAnalysisToFarm(Hay, New ArrayList({CP}))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal(21.3F, CType(CNCPS_Main.Farm.Feeds("Alfalfa Hay Mid Maturity-farm1-2"), clsFeed).CP)
    End Sub

    ''' <summary>A value edited in the Feeds window reaches the farm file and the group.</summary>
    <Fact>
    Public Sub FeedValueEdit_ReachesTheFarmFile_AndTheGroupFedTheFeed()
        NewFarmWithFeeds()
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(Silage))
        OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(Corn))
        OpCenter.CreateNewCattle("Location 1", "High Cows", "Lactating Dairy Cow")
        OpCenter.AssignRecipe("Location 1", "High Cows", "Lactation TMR")
        OpCenter.ShowFeedsForm()

        OpCenter.EditFeed("NRC2001", "1", "Corn Silage Normal", "CP (%DM)", 9.6)
        OpCenter.EditFeed("NRC2001", "1", "Corn Silage Normal", "C18:1 Cis (%TFA)", 21.5)
        OpCenter.EditFeed("NRC2001", "1", "Corn Silage Normal", "Vit-E Bioavailability (IU/IU)", 0.7)

        Assert.Equal(9.6F, CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed).CP)
        Assert.Equal(9.6, CDbl(FarmFileValue("SELECT CP AS V FROM FeedData2 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")), 4)
        Assert.Equal(21.5, CDbl(FarmFileValue("SELECT C18_1_Cis AS V FROM FeedData2 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")), 4)
        Assert.Equal(0.7, CDbl(FarmFileValue("SELECT VitE_BioAvail AS V FROM FeedData3 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")), 4)
        Dim GroupRecipe As clsRecipe = CNCPS_Main.Farm.Locations("Location 1").Cattle("High Cows").Recipe
        Assert.Equal(9.6F, CType(GroupRecipe.Feeds(0), clsFeed).CP)
        Assert.Equal(9.6F, CType(CNCPS_Main.Farm.Recipes("Lactation TMR").Feeds(0), clsFeed).CP)
    End Sub

    ''' <summary>A feed whose save fails part way keeps its stored rows.</summary>
    <Fact>
    Public Sub FeedSave_RefusedByTheDatabase_LeavesTheStoredFeedWhole()
        NewFarmWithFeeds()
        Dim Fd As clsFeed = CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed)
        Fd.CP = 9.6F
        ' The last of the four inserts is refused: a value that is not a number.
        Fd.RUN_Ross = Single.NaN

        Assert.Throws(Of ApplicationException)(Sub() DatabaseOperations.FarmDB_Add_SingletonFeed(Fd))

        Assert.Equal(8.8, CDbl(FarmFileValue("SELECT CP AS V FROM FeedData2 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")), 4)
        Assert.Equal(1, CInt(FarmFileValue("SELECT count(*) AS V FROM FeedData4 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")))
    End Sub

    ''' <summary>The Feeds window shows a composite's lignin as a share of DM from its NDF.</summary>
    <Fact>
    Public Sub FeedsWindow_CompositeColumn_ShowsLigninOnADryMatterBasis()
        NewFarmWithFeeds()
        Dim Parts As New ArrayList({New clsFeed(CType(CNCPS_Main.Farm.Feeds(Corn), clsFeed)), New clsFeed(CType(CNCPS_Main.Farm.Feeds(Soy), clsFeed))})
        Dim Mix As New clsComposite("", "C181200", "Grain Mix", Parts, New ArrayList({75.0F, 25.0F}))
        OpCenter.AddFeedToFarm(Mix)
        OpCenter.ShowFeedsForm()

        Dim Grid As FarPoint.Win.Spread.FpSpread = CType(CNCPS_Main.FeedsForm.GetType().GetProperty("fpFeeds", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(CNCPS_Main.FeedsForm), FarPoint.Win.Spread.FpSpread)
        Dim Col As Integer = CInt(CNCPS_Main.FeedsForm.GetFeedCol("", "C181200", "Grain Mix")(0))
        Dim Row As Integer = Enumerable.Range(0, Grid.Sheets(0).Rows.Count).First(Function(r) CStr(Grid.Sheets(0).Cells(r, 0).Text) = "Lignin (%DM)")
        Assert.Equal(Mix.Lignin * Mix.NDF / 100, CSng(Grid.Sheets(0).Cells(Row, Col).Value), 3)
    End Sub

    ''' <summary>
    ''' A farm feed copied and renamed under the user's ID, then sent to the UFL; a feed
    ''' used in a recipe is refused deletion.
    ''' </summary>
    <Fact>
    Public Sub FarmFeed_CopiedRenamedAndTransferredToTheUserLibrary_ButNotDeletedWhileInARecipe()
        NewFarmWithFeeds()
        CNCPS_Main.Settings.UserID = "farm1"
        OpCenter.ShowFeedsForm()

        ' As the Feeds context menu calls them: the copy and the renamed feed belong to the user.
        OpCenter.CopyFeed("NRC2001", "3", "Corn Grain Ground Dry", "farm1", "3", "High Moisture Corn")
        OpCenter.RenameFeed("NRC2001", "4", "Soybean Meal Solvent 48", "farm1", "4", "SBM 48")
        OpCenter.TransferFarmFeedToUFL("farm1", "4", "SBM 48")
        ' A feed in a recipe is refused with the code's message and stays on the farm.
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(Silage))
        Assert.Equal("Feed Used By Recipe", ClosedDialog(Sub() OpCenter.DeleteFeed("NRC2001", "1", "Corn Silage Normal")).Text)

        Assert.Equal(New String() {Silage, Hay, Corn, "SBM 48-farm1-4", "High Moisture Corn-farm1-3"}, CNCPS_Main.Farm.FeedIDs.Cast(Of String)().ToArray())
        Assert.Equal(3, CInt(FarmFileValue("SELECT FdIndex AS V FROM FarmFeeds WHERE Source = ? AND FeedName = ?", "farm1", "SBM 48")))
        ' A copy is stored without a position; opening the farm numbers the feeds in stored order.
        Assert.Equal(-1, CInt(FarmFileValue("SELECT FdIndex AS V FROM FarmFeeds WHERE Source = ? AND FeedName = ?", "farm1", "High Moisture Corn")))
        Assert.Equal(9.4F, CType(CNCPS_Main.Farm.Feeds("High Moisture Corn-farm1-3"), clsFeed).CP)
        Assert.True(InUFL("farm1", "4", "SBM 48"))
        Dim FromUFL As clsFeed = CType(DatabaseOperations.GetFeedFromFeedLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "farm1", "4", "SBM 48"), clsFeed)
        Assert.Equal(53.8F, FromUFL.CP)
        ' A second transfer that the library refuses at its last insert leaves the stored feed whole.
        FromUFL.CP = 60.0F
        FromUFL.RUN_Ross = Single.NaN
        Assert.Throws(Of ApplicationException)(Sub() DatabaseOperations.AddFeedtoFeedLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, FromUFL))
        FromUFL = CType(DatabaseOperations.GetFeedFromFeedLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "farm1", "4", "SBM 48"), clsFeed)
        Assert.Equal(53.8F, FromUFL.CP)
    End Sub

    ''' <summary>Several feeds deleted; the one in a recipe is kept and reported.</summary>
    <Fact>
    Public Sub SeveralFeedsDeleted_ExceptTheOneInARecipe_StoredOrderRenumbered()
        NewFarmWithFeeds()
        OpCenter.CreateRecipe("Lactation TMR")
        OpCenter.AddFeedToRecipe("Lactation TMR", CNCPS_Main.Farm.Feeds(Hay))
        OpCenter.ShowFeedsForm()

        ' As frmDeleteMultipleFeeds hands them on: silage, hay and corn ticked.
        Dim NotDeleted As ArrayList = OpCenter.DeleteMultipleFeeds(New ArrayList({"NRC2001", "NRC2001", "NRC2001"}),
                                                                  New ArrayList({"1", "2", "3"}),
                                                                  New ArrayList({"Corn Silage Normal", "Alfalfa Hay Mid Maturity", "Corn Grain Ground Dry"}))

        Assert.Equal(New Object() {Hay}, NotDeleted.ToArray())
        Assert.Equal(New String() {Hay, Soy}, CNCPS_Main.Farm.FeedIDs.Cast(Of String)().ToArray())
        Assert.Equal(New String() {Hay, Soy}, StoredOrder())
        Assert.Equal(0, CInt(FarmFileValue("SELECT COUNT(*) AS V FROM FeedData2 WHERE FeedName = ?", "Corn Grain Ground Dry")))
    End Sub

    ''' <summary>Feeds given new positions; an order with a position used twice is refused.</summary>
    <Fact>
    Public Sub FeedsReordered_TheNewOrderIsStored_AndARepeatedPositionIsRefused()
        NewFarmWithFeeds()

        ' As "Set Feeds Order" passes them: the feeds in their new order with positions 0, 1, ...
        OpCenter.ReorderFarmFeeds(New ArrayList({Soy, Corn, Silage, Hay}), New ArrayList({0, 1, 2, 3}))
        Assert.Equal(New String() {Soy, Corn, Silage, Hay}, CNCPS_Main.Farm.FeedIDs.Cast(Of String)().ToArray())
        Assert.Equal(New String() {Soy, Corn, Silage, Hay}, StoredOrder())

        OpCenter.ReorderFarmFeeds(New ArrayList({Hay, Silage, Corn, Soy}), New ArrayList({0, 0, 2, 3}))
        Assert.Equal(New String() {Soy, Corn, Silage, Hay}, StoredOrder())

        ' In the Reorder Feeds window only Hay is given 1 and Soy 3: place 2 goes to the first feed
        ' without a place, and Soy still gets its 3.
        Dim D As New frmReorderFarmFeeds
        D.Show()
        D.fpFeeds.Sheets(0).Cells(3, 1).Value = 1
        D.fpFeeds.Sheets(0).Cells(0, 1).Value = 3
        D.btnOK.PerformClick()
        Assert.Equal(New String() {Hay, Corn, Soy, Silage}, StoredOrder())
    End Sub

    ''' <summary>The Feed Analysis Report of a feed and of a composite.</summary>
    <Fact>
    Public Sub FeedAnalysisReport_OfAFeedAndOfAComposite_ShowsTheirValues()
        NewFarmWithFeeds()
        Dim Parts As New ArrayList({New clsFeed(CType(CNCPS_Main.Farm.Feeds(Corn), clsFeed)), New clsFeed(CType(CNCPS_Main.Farm.Feeds(Soy), clsFeed))})
        OpCenter.AddFeedToFarm(New clsComposite("", "C181200", "Grain Mix", Parts, New ArrayList({75.0F, 25.0F})))
        OpCenter.ShowFeedsForm()

        Dim FeedReport As New frmFeedAnalysisReport
        FeedReport.Feed = CNCPS_Main.Farm.Feeds(Corn)
        Dim FeedDoc As C1PrintDocument = PreviewedDocument(Sub() FeedReport.Create_FA_Report(FeedReport.Feed))
        Assert.NotNull(FeedDoc)
        Dim FeedCells As List(Of String) = CellTexts(FeedDoc)
        Assert.Equal("9.40", FeedCells(FeedCells.IndexOf("CP (%DM)") + 1))

        Dim CompositeReport As New frmCompositeAnalysisReport
        CompositeReport.Feed = CNCPS_Main.Farm.Feeds("Grain Mix--C181200")
        CompositeReport.SetUp()
        Dim CompositeDoc As C1PrintDocument = PreviewedDocument(Sub() CompositeReport.Create_CA_Report(CType(CompositeReport.Feed, clsComposite)))
        Assert.NotNull(CompositeDoc)
        Dim CompositeCells As List(Of String) = CellTexts(CompositeDoc)
        ' 75 % corn (9.4 % CP) and 25 % soybean meal (53.8 % CP) on a dry matter basis.
        Assert.Contains("20.50", CompositeCells)
    End Sub

    ''' <summary>
    ''' The Composite Analysis Report of a composite with many constituents (36 leave no room for
    ''' the weighted averages below the constituent table, 50 overrun the page themselves): both
    ''' 17.5 cm tables lie within the page's width.
    ''' </summary>
    <Theory>
    <InlineData(36)>
    <InlineData(50)>
    Public Sub CompositeAnalysisReport_ManyConstituents_BothTablesLieWithinThePage(ByVal Count As Integer)
        NewFarmWithFeeds()
        Dim Parts As New ArrayList, Amounts As New ArrayList
        For i As Integer = 1 To Count
            Parts.Add(New clsFeed(CType(CNCPS_Main.Farm.Feeds(Corn), clsFeed), "NRC2001", CStr(100 + i), "Corn " & i))
            Amounts.Add(1.0F)
        Next
        OpCenter.AddFeedToFarm(New clsComposite("", "C181200", "Big Mix", Parts, Amounts))
        OpCenter.ShowFeedsForm()
        Dim Report As New frmCompositeAnalysisReport
        Report.Feed = CNCPS_Main.Farm.Feeds("Big Mix--C181200")
        Report.SetUp()
        Report.chkCF.Checked = True
        Report.chkWA.Checked = True
        Dim Doc As C1PrintDocument = PreviewedDocument(Sub() Report.Create_CA_Report(CType(Report.Feed, clsComposite)))

        Dim Inches = Function(U As Unit) CSng(GetType(Unit).GetProperty("Inches", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(U))
        Dim Tables As List(Of RenderTable) = Doc.Body.Children.OfType(Of RenderTable)().ToList()
        Assert.Equal(2, Tables.Count)
        For Each T As RenderTable In Tables
            Assert.InRange(Inches(Doc.PageLayout.PageSettings.LeftMargin) + Inches(T.X) + Inches(T.Width), 0.0F, 8.501F)
        Next
    End Sub

    ''' <summary>
    ''' The Feed Analysis Report of a feed with every section ticked lays out all nine
    ''' tables in its two columns on the Letter page (8.5 in wide): its figures are centimetres, so
    ''' no table reaches past the page's right edge (the right-hand column's tables end right at it).
    ''' </summary>
    <Fact>
    Public Sub FeedAnalysisReport_AllSectionsTicked_EveryTableLiesWithinThePage()
        NewFarmWithFeeds()
        OpCenter.ShowFeedsForm()
        Dim Report As New frmFeedAnalysisReport
        Report.Feed = CNCPS_Main.Farm.Feeds(Corn)
        For Each Box As CheckBox In {Report.chkBA, Report.chkMV, Report.chkAdditives, Report.chkAA, Report.chkFAs, Report.chkRates, Report.chkMV_Bio, Report.chkIDs}
            Box.Checked = True
        Next
        Dim Doc As C1PrintDocument = PreviewedDocument(Sub() Report.Create_FA_Report(Report.Feed))

        ' A length in inches, as the print document measures it.
        Dim Inches = Function(U As Unit) CSng(GetType(Unit).GetProperty("Inches", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(U))
        Dim Tables As List(Of RenderTable) = Doc.Body.Children.OfType(Of RenderTable)().ToList()
        Assert.Equal(9, Tables.Count)
        For Each T As RenderTable In Tables
            Assert.InRange(Inches(Doc.PageLayout.PageSettings.LeftMargin) + Inches(T.X) + Inches(T.Width), 0.0F, 8.501F)
        Next
    End Sub

    ''' <summary>
    ''' The kd calculator on the silage in both modes: dNDF-x at one time point with
    ''' lignin, then digested NDF at 30, 120 and 240 h. While the boxes take the silage's stored
    ''' readings the calculator computes once with 55 % at all three times, a fit at the top of the
    ''' kd box. OK writes the kd back.
    ''' </summary>
    <Fact>
    Public Sub KdCalculator_BothModes_TheKdIsWrittenBackToTheFeed()
        NewFarmWithFeeds()
        OpCenter.ShowFeedsForm()
        Dim Calculator As New frm_CHO_B3_kd_Inputs(CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed))

        ' 55 % of NDF digested at 30 h with lignin at 5.8 % of NDF.
        Assert.InRange(Calculator.CHO_B3_kd, 3.3F, 3.5F)

        Dim UseUNDF As CheckBox = CType(Calculator.GetType().GetProperty("chkUse_uNDF_for_CHO_C", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Calculator), CheckBox)
        UseUNDF.Checked = True
        ' 55, 75 and 78 % digested at 30, 120 and 240 h: 22 % left at the end.
        Assert.Equal(22.0F, Calculator.CHO_C)
        Assert.InRange(Calculator.CHO_B3_kd, 3.5F, 4.5F)

        ' OK raises the event the Feeds window handles to store the inputs and the kd.
        Dim Feeds As frmFeeds = CNCPS_Main.FeedsForm
        Feeds.GetType().GetProperty("CHO_B3_kd_Inputs", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Feeds, Calculator)
        Dim OK As Button = CType(Calculator.GetType().GetProperty("btnOK", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Calculator), Button)
        Calculator.Show()
        OK.PerformClick()

        Dim Fd As clsFeed = CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed)
        Assert.Equal(Calculator.CHO_B3_kd, Fd.CHO_B3_kd)
        Assert.True(Fd.uNDF_For_CHO_C)
        Assert.Equal(Calculator.CHO_B3_kd, CSng(FarmFileValue("SELECT CHO_B3_kd AS V FROM FeedData2 WHERE SourceID = ? AND FeedName = ?", "1", "Corn Silage Normal")), 3)
    End Sub

#End Region

End Class
