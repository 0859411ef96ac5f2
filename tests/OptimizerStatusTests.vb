Imports CNCPSv65

''' <summary>
''' The status the optimiser gives each ration it finds (clsOptimizer.CheckConstraints after each
''' simplex run), on the test lactation recipe with feed prices and limits.
''' </summary>
Public Class OptimizerStatusTests

    <Fact>
    Public Sub Optimize_ReportsOnlyLimitsTheRationsBreak()
        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        CNCPS_Main.Farm = TestRation.Farm()
        Dim Opt As New clsOptimizer(TestRation.LactatingCow(), New ArrayList(CNCPS_Main.Farm.Recipes(TestRation.RecipeName).Feeds))
        Dim Costs() As Single = {0.06F, 0.25F, 0.2F, 0.45F}
        Dim Maxs() As Single = {18, 6, 8, 8}
        For i As Integer = 0 To Opt.FCs.Count - 1
            Dim FC As FeedConstraint = Opt.FCs(i)
            FC.Cost = Costs(i)
            FC.Max = Maxs(i)
            Opt.FCs(i) = FC
        Next
        ' Met and Lys checked, each to be at least half of its own requirement.
        For i As Integer = 0 To Opt.NCs.Count - 1
            Dim NC As NutrientConstraint = Opt.NCs(i)
            If NC.Name = "Met (%Rqd)" Or NC.Name = "Lys (%Rqd)" Then
                NC.Selected = True
                NC.perSafeMin = 50
                NC.perMin = 50
                NC.perMax = 500
                NC.perSafeMax = 500
                Opt.NCs(i) = NC
            End If
        Next

        Opt.Optimize()

        Assert.NotEmpty(Opt.OptRations)
        For Each Violated As String In Opt.OptRationConstraintsViolated
            ' The intake limit is met by every ration (the solver holds intake at or inside it).
            Assert.DoesNotContain("DMI", Violated)
            ' Each ration brings more Met and Lys than half of what the cow needs of each.
            Assert.DoesNotContain("Met", Violated)
            Assert.DoesNotContain("Lys", Violated)
        Next
    End Sub

End Class
