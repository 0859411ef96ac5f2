Imports CNCPSv65

''' <summary>
''' The least-cost ration optimiser (Recipes ▸ Optimize This Recipe: clsOptimizer.Optimize and its
''' simplex runs) on the test lactation recipe, and the multi-time-point CHO-B3 kd calculator
''' (mod_v_6_5_Rate_Calculations, reached from frm_CHO_B3_kd_Inputs).
''' </summary>
Public Class OptimizerTests

    ' $/kg DM and kg DM/d limits for corn silage, alfalfa hay, ground corn and soybean meal
    ' (the order of TestRation.Feeds).
    Private Shared ReadOnly Costs() As Single = {0.06F, 0.25F, 0.2F, 0.45F}
    Private Shared ReadOnly Mins() As Single = {5, 1, 0, 0}
    Private Shared ReadOnly Maxs() As Single = {18, 6, 8, 8}

    ''' <summary>
    ''' An optimiser for the test cow on the test recipe, as the optimiser form builds it, with the
    ''' feed prices and limits above (the tightest given as the largest amount per feed).
    ''' </summary>
    Private Shared Function NewOptimizer(ByVal MaxPerFeed() As Single) As clsOptimizer
        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        CNCPS_Main.Farm = TestRation.Farm()
        Dim C As clsCattle = TestRation.LactatingCow()
        Dim Opt As New clsOptimizer(C, New ArrayList(CNCPS_Main.Farm.Recipes(TestRation.RecipeName).Feeds))
        For i As Integer = 0 To Opt.FCs.Count - 1
            Dim FC As FeedConstraint = Opt.FCs(i)
            FC.Cost = Costs(i)
            FC.Min = Mins(i)
            FC.Max = MaxPerFeed(i)
            Opt.FCs(i) = FC
        Next
        Return Opt
    End Function

    <Fact>
    Public Sub Optimize_Recipe_GivesLeastCostRationsWithinFeedAndIntakeLimits()
        Dim Opt As clsOptimizer = NewOptimizer(Maxs)
        Dim DMI As NutrientConstraint = Opt.NCs(0)
        Assert.Equal("DMI (%Rqd)", DMI.Name)
        ' A default read by nutrient, edited and assigned back is kept.
        Dim Defaults As New clsCattleOptNCDefaults("Lactating Dairy Cow")
        Dim DMIDefault As OptNutrientConstraintDefault = Defaults.NCs("DMI")
        DMIDefault.perMax = 110
        Defaults.NCs("DMI") = DMIDefault
        Assert.Equal(110.0, CDbl(Defaults("DMI").perMax))

        Opt.Optimize()

        Assert.NotEmpty(Opt.OptRations)
        For Each R As clsRation In Opt.OptRations
            Dim Total As Single = 0
            For j As Integer = 0 To 3
                Dim Kg As Single = CSng(R.Recipe.perDM(j)) * R.TotalDMFed / 100
                Assert.InRange(Kg, Mins(j) - 0.001F, Maxs(j) + 0.001F)
                Total += Kg
            Next
            ' Alfalfa hay brings nothing here that the cheaper feeds don't, so the least-cost
            ' ration holds it at its minimum.
            Assert.Equal(CDbl(Mins(1)), CSng(R.Recipe.perDM(1)) * R.TotalDMFed / 100, 2)
            ' The intake rows are kept (the solver sees the limits rounded to 3 decimals).
            Assert.InRange(Total, CSng(DMI.Min) - 0.001F, CSng(DMI.Max) + 0.001F)
        Next
    End Sub

    <Fact>
    Public Sub Optimize_WhenFeedLimitsAllowNoRation_EndsWithNoRations()
        ' 1 kg of each feed is far below the cow's intake, so no simplex run has a solution.
        Dim Opt As clsOptimizer = NewOptimizer(New Single() {1, 1, 1, 1})
        Dim Updates As New List(Of String)
        AddHandler Opt.Update, Sub(Status As String) Updates.Add(Status)

        Opt.Optimize()

        ' "OK" with an empty list is what the optimiser form reports as "No Optimal Rations Found".
        Assert.Equal(New String() {"OK"}, Updates.ToArray())
        Assert.Empty(Opt.OptRations)
    End Sub

    <Fact>
    Public Sub CHO_B3_kd_FromDigestedNDFAt30_120_240Hours_IsTheFittedRate()
        Try
            ' 45, 60 and 62 % of NDF digested: the least-squares fit of lag, residue and first-order
            ' rate puts the lag at 0, the residue at 0.38 and kd near 4.29 %/h.
            Dim kd As Single = mod_v_6_5_Rate_Calculations.Compute_CHO_B3_kd_Vensim_Forage(45, 60, 62)
            Assert.InRange(kd, 4.2F, 4.4F)
            ' Slower early digestion gives a slower rate.
            Dim kdSlower As Single = mod_v_6_5_Rate_Calculations.Compute_CHO_B3_kd_Vensim_Forage(30, 55, 60)
            Assert.InRange(kdSlower, 0.5F, kd - 1)
        Finally
            ' The calculator writes its data files into the current folder.
            IO.File.Delete("dNDF_Values.dat")
            IO.File.Delete("iNDF_1r.dat")
        End Try
    End Sub

End Class
