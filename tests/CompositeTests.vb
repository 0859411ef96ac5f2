Imports System.IO
Imports System.Windows.Forms
Imports C1.C1Preview
Imports CNCPSv65

''' <summary>
''' Composite feeds through the Composite Feeds window, the Create Composite dialog of the Recipes
''' window and the Composite Report, on the farm of RecipeTests (the library's five feeds, two
''' lactating cow groups). The windows the program shows as dialogs are shown here as plain
''' windows, so that the input boxes and messages they open can be answered.
''' </summary>
Public Class CompositeTests
    Inherits OpenFarmTestBase

    Private Const Silage As String = RecipeTests.Silage
    Private Const Hay As String = RecipeTests.Hay

    Public Sub New()
        ConversionFunctions.SetUpCellFormatting()
    End Sub

    ''' <summary>The Composite Feeds window with the composite Forage Mix of silage and hay.</summary>
    Private Function ForageMix() As frmCompositeFeeds
        RecipeTests.NewFarmWithCows()
        Dim F As New frmCompositeFeeds
        CNCPS_Main.CompositesForm = F
        F.Show()
        Answer(Sub(D) RecipeTests.Reply(D, "Forage Mix"))
        F.btnCreateCompFeed.PerformClick()
        F.chkFarmFeeds.SetItemChecked(F.chkFarmFeeds.Items.IndexOf(Silage), True)
        F.chkFarmFeeds.SetItemChecked(F.chkFarmFeeds.Items.IndexOf(Hay), True)
        Return F
    End Function

    ''' <summary>Types amounts into column Col of the component grid between two clicks of Button.</summary>
    Private Shared Sub SetAmounts(ByVal F As frmCompositeFeeds, ByVal Button As Button, ByVal Col As Integer, ByVal ParamArray Amts() As Single)
        Button.PerformClick()
        For r As Integer = 0 To Amts.Length - 1
            F.fpFeeds.Sheets(0).Cells(r, Col).Value = Amts(r)
        Next
        Button.PerformClick()
    End Sub

    ''' <summary>
    ''' A name with other characters, or the name of a farm feed such as Forage Mix itself,
    ''' is refused with the code's message; Forage Mix is made
    ''' of ticked silage and hay; DM amounts of 1200 and 800 give 60/40 % of DM and averages that
    ''' follow from the two feeds (DM from the as-fed weights, the rest by DM share, price by as-fed
    ''' share); as-fed amounts of 3000 and 1000 give 75/25 % as fed; unticking the hay leaves the
    ''' silage alone; the composite goes to the User Feed Library and is deleted.
    ''' </summary>
    <Fact>
    Public Sub Composite_CreatedEditedOnDMAndAsFed_ComponentRemoved_TransferredAndDeleted()
        Dim OldUFL As String = CNCPS_Main.UserFeedLibPathName
        CNCPS_Main.UserFeedLibPathName = Path.Combine(Folder, "CNCPS User Feed Library.mdb")
        File.Copy(OldUFL, CNCPS_Main.UserFeedLibPathName)
        Try
            Dim F As frmCompositeFeeds = ForageMix()
            Dim Shown As New List(Of String)
            Answer(Sub(D) RecipeTests.Reply(D, "Mix#2"))
            Answer(Sub(D) Shown.Add(D.Text))
            F.btnCreateCompFeed.PerformClick()
            Answer(Sub(D) RecipeTests.Reply(D, "Forage Mix"))
            Answer(Sub(D) Shown.Add(D.Text))
            F.btnCreateCompFeed.PerformClick()
            Assert.Equal({"Invalid Composite Name", "Invalid Composite Name"}, Shown)
            Dim ID As String = CStr(F.lstCompFeeds.SelectedItem)
            Assert.Equal({ID}, F.lstCompFeeds.Items.Cast(Of String)())
            Assert.StartsWith("Forage Mix--C", ID)

            Dim S As clsFeed = CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed), H As clsFeed = CType(CNCPS_Main.Farm.Feeds(Hay), clsFeed)
            SetAmounts(F, F.btnAdjustDMs, 1, 1200, 800)
            Dim Mix As clsComposite = CType(CNCPS_Main.Farm.Feeds(ID), clsComposite)
            Assert.Equal(60.0F, Mix.DMper(0), 3)
            Assert.Equal(40.0F, Mix.DMper(1), 3)
            Dim AF As Single = 1200 / S.DM * 100 + 800 / H.DM * 100
            Assert.Equal(2000 / AF * 100, Mix.DM, 1)
            Assert.Equal(0.6F * S.CP + 0.4F * H.CP, Mix.CP, 3)
            Assert.Equal(0.6F * S.NDF + 0.4F * H.NDF, Mix.NDF, 3)
            Assert.Equal(0.6F * S.Ca + 0.4F * H.Ca, Mix.Ca, 3)
            Assert.Equal((1200 / S.DM * S.BasePrice + 800 / H.DM * H.BasePrice) * 100 / AF, Mix.BasePrice, 2)
            Assert.Equal(Format(Mix.CP, "0.00") & " (%DM)", CStr(F.fpWeightedAvgs.Sheets(0).Cells(1, 1).Value))
            Assert.Equal(AF, CSng(F.nudAFAmt.Value), 0)

            SetAmounts(F, F.btnAdjustAFs, 2, 3000, 1000)
            Mix = CType(CNCPS_Main.Farm.Feeds(ID), clsComposite)
            Assert.Equal(75.0F, Mix.AFper(0), 3)
            Assert.Equal(3000 * S.DM / (3000 * S.DM + 1000 * H.DM) * 100, Mix.DMper(0), 3)
            Assert.Equal((3000 * S.DM + 1000 * H.DM) / 4000, Mix.DM, 1)

            F.chkFarmFeeds.SetItemChecked(F.chkFarmFeeds.Items.IndexOf(Hay), False)
            Mix = CType(CNCPS_Main.Farm.Feeds(ID), clsComposite)
            Assert.Equal(1, Mix.Feeds.Count)
            Assert.Equal(100.0F, Mix.DMper(0), 3)
            Assert.Equal(S.CP, Mix.CP, 3)

            Answer(Sub(D) RecipeTests.AllControls(D).OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick())
            Answer(Sub(D) Shown.Add(D.Text))
            F.btnTransferToUFL.PerformClick()
            Assert.Equal("Transfer Composite To User Feed Library", Shown.Last())
            Assert.True(DatabaseOperations.FeedPresentInLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, "", CStr(OpCenter.GetSourceID(ID)), "Forage Mix"))

            Answer(Sub(D) RecipeTests.AllControls(D).OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick())
            F.btnDeleteCompFeed.PerformClick()
            Assert.False(CNCPS_Main.Farm.FeedIDs.Contains(ID))
            Assert.Empty(F.lstCompFeeds.Items)
            ' The library still holds that composite's ID, so one made in the same minute takes the next.
            Answer(Sub(D) RecipeTests.Reply(D, "Second Mix"))
            F.btnCreateCompFeed.PerformClick()
            Assert.NotEqual(OpCenter.GetSourceID(ID), OpCenter.GetSourceID(CStr(F.lstCompFeeds.SelectedItem)))
            F.Close()
        Finally
            CNCPS_Main.UserFeedLibPathName = OldUFL
        End Try
    End Sub

    ''' <summary>
    ''' Print Weighted Averages and Print Composite Breakdown lay out their sheets under a
    ''' header naming the composite and, with no printer installed, preview them.
    ''' </summary>
    <Fact>
    Public Sub CompositePrints_PreviewTheWeightedAveragesAndTheBreakdown()
        Dim F As frmCompositeFeeds = ForageMix()
        Dim ID As String = CStr(F.lstCompFeeds.SelectedItem)
        Dim Shown As New List(Of String)
        Answer(Sub(D) Shown.Add(D.Text))
        F.tsmPrintWAs.PerformClick()
        Answer(Sub(D) Shown.Add(D.Text))
        F.tsmPrintComposite.PerformClick()
        Assert.Equal({"Print Preview - " & F.fpWeightedAvgs.Sheets(0).SheetName, "Print Preview - " & F.fpFeeds.Sheets(0).SheetName}, Shown)
        Assert.Equal("Weighted Averages for Composite:  " & ID, F.fpWeightedAvgs.Sheets(0).PrintInfo.Header)
        Assert.Equal("Composite Definition for:  " & ID & " (Design Amount2000 lbs As-Fed)", F.fpFeeds.Sheets(0).PrintInfo.Header)
        F.Close()
    End Sub

    ''' <summary>
    ''' Create Composite From This Recipe refuses the name of a farm feed with the code's
    ''' message and makes Grain Mix of the hay, corn and soybean meal
    ''' of Lactation TMR (silage unticked); the recipe then feeds silage and the composite at the
    ''' same amounts, so the cow is fed the same ration; decomposing it brings the feeds back.
    ''' </summary>
    <Fact>
    Public Sub CompositeFromRecipe_FeedsTheSameRation_AndDecomposesBack()
        Dim F As frmRecipes = RecipeTests.LactationTMR()
        Dim Cow As clsCattle = RecipeTests.Cow("High Cows")
        Dim Energy As Single = Cow.MEng_Total_Supply, Protein As Single = Cow.MP_Total_Supply

        Dim Dlg As New frmCreateComposite
        Dlg.Show()
        Dim Shown As New List(Of String)
        Answer(Sub(D) RecipeTests.Reply(D, "Corn Silage Normal"))
        Answer(Sub(D) Shown.Add(D.Text))
        Dlg.btnCreateComposite.PerformClick()
        Assert.Equal({"Invalid Composite Name"}, Shown)
        Dlg.chkFeeds.SetItemChecked(Dlg.chkFeeds.Items.IndexOf(Silage), False)
        Answer(Sub(D) RecipeTests.Reply(D, "Grain Mix"))
        Dlg.btnCreateComposite.PerformClick()

        Dim Mix As String = RecipeTests.FeedIDs("Lactation TMR")(1)
        Assert.Equal({Silage, Mix}, RecipeTests.FeedIDs("Lactation TMR"))
        Assert.StartsWith("Grain Mix--C", Mix)
        Assert.Equal({10.0F, 14.0F}, RecipeTests.Amounts("High Cows"), New RecipeTests.SingleComparer)
        Cow = RecipeTests.Cow("High Cows")
        Assert.Equal(Energy, Cow.MEng_Total_Supply, 2)
        Assert.Equal(Protein, Cow.MP_Total_Supply, 1)

        RecipeTests.SelectFeed(F, Mix)
        F.tsmDecomposeComposite.PerformClick()
        Assert.Equal({Silage, Hay, RecipeTests.Corn, RecipeTests.Soy}, RecipeTests.FeedIDs("Lactation TMR"))
        Assert.Equal({10.0F, 4.5F, 6.0F, 3.5F}, RecipeTests.Amounts("High Cows"), New RecipeTests.SingleComparer)
    End Sub

    ''' <summary>
    ''' The Composite Report lists the chosen composite's feeds with their amounts in a
    ''' 2000 lbs batch and their shares.
    ''' </summary>
    <Fact>
    Public Sub CompositeReport_ListsTheComponentsOfTheChosenComposite()
        RecipeTests.NewFarmWithCows()
        Dim Parts As New ArrayList({New clsFeed(CType(CNCPS_Main.Farm.Feeds(Silage), clsFeed)), New clsFeed(CType(CNCPS_Main.Farm.Feeds(Hay), clsFeed))})
        OpCenter.AddFeedToFarm(New clsComposite("", "C181200", "Forage Mix", Parts, New ArrayList({60.0F, 40.0F})))

        Dim Dlg As New frmCompositeReport
        Dlg.Show()
        Assert.Equal({"Forage Mix--C181200"}, Dlg.cboComposites.Items.Cast(Of String)())
        Dlg.btnCreateReport.PerformClick()

        Dim Report As frmReport = CNCPS_Main.MainForm.MdiChildren.OfType(Of frmReport)().Single()
        Assert.Equal("Forage Mix Composite Report", Report.Text)
        Dim Cells As New List(Of String)
        For Each O As RenderObject In Report.Doc.Body.Children
            If TypeOf O Is RenderTable Then
                With DirectCast(O, RenderTable)
                    For r As Integer = 0 To .Rows.Count - 1
                        For c As Integer = 0 To .Cols.Count - 1
                            Cells.Add(.Cells(r, c).Text)
                        Next
                    Next
                End With
            End If
        Next
        Dim Row As Integer = Cells.IndexOf("Alfalfa Hay Mid Maturity")
        Assert.Equal("40.000", Cells(Row + 3))
        Assert.Equal("2000.000", Cells(Cells.IndexOf("Total") + 2))
    End Sub

End Class
