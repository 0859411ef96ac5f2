Public Class RumenTests

    ''' <summary>
    ''' A lactating cow on corn silage, alfalfa hay, ground corn and soybean meal: passage rates in
    ''' %/h, RDP and RUP that add up to the protein eaten, part of the NDF digested, bacteria grown,
    ''' and NH3 and peptide balances that add up.
    ''' </summary>
    <Fact>
    Public Sub LactatingCowRation_GivesPlausibleRumenResults()
        Dim Cow As clsCattle = TestRation.LactatingCow()
        Dim GIT As clsGIT = Cow.GIT
        Dim Rumen As clsRumen = GIT.Rumen

        ' Passage (%/h): forage particles slowest, liquid fastest; each feed has its own rate.
        Assert.InRange(Rumen.kpForage, 2.0F, 7.0F)
        Assert.InRange(Rumen.kpConc, Rumen.kpForage, 10.0F)
        Assert.InRange(Rumen.kpLiquid, Rumen.kpConc, 16.0F)
        For Each Feed As clsFeed In GIT.Ration.SingletonFeeds
            Assert.InRange(CSng(Rumen.kp(Feed.ID)), 1.0F, 10.0F)
        Next

        ' Protein (g/d): degraded plus escaping is the CP eaten, per fraction and in total; RUP is
        ' about a third of CP on such a ration.
        Dim CP As Single = GIT.Total_CP_Intake * 1000
        Assert.InRange(Rumen.Protein_Intake, CP * 0.999F, CP * 1.001F)
        Assert.InRange(Rumen.Protein_Degraded + Rumen.Protein_Escape, CP * 0.999F, CP * 1.001F)
        Assert.Equal(Rumen.TotalRDPA + Rumen.TotalRDPB1 + Rumen.TotalRDPB2 + Rumen.TotalRDPB3 + Rumen.TotalRDPC, Rumen.Protein_Degraded, 1)
        Assert.InRange(Rumen.Protein_Escape / CP, 0.2F, 0.5F)
        Dim RUP As Single = 0
        For Each Feed As clsFeed In GIT.Ration.SingletonFeeds
            RUP += Rumen.RUPA(Feed.ID) + Rumen.RUPB1(Feed.ID) + Rumen.RUPB2(Feed.ID) + Rumen.RUPB3(Feed.ID) + Rumen.RUPC(Feed.ID)
        Next
        Assert.Equal(Rumen.Protein_Escape, RUP, 1)
        ' NDIP is a share of each feed's CP.
        For Each Feed As clsFeed In GIT.Ration.SingletonFeeds
            Assert.Equal(GIT.CP_Intake(Feed.ID) * Feed.NDIP / 100, GIT.NDIP_Intake(Feed.ID), 4)
        Next

        ' Fibre and starch: part of each digested in the rumen.
        Assert.InRange(Rumen.NDF_Ferm_perNDF, 0.3F, 0.7F)
        Assert.InRange(Rumen.Starch_Ferm_perStarch, 0.5F, 0.95F)
        Assert.InRange(Rumen.CHO_Degraded + Rumen.CHO_Escape, GIT.Total_CHO_Intake * 1000 * 0.999F, GIT.Total_CHO_Intake * 1000 * 1.001F)

        ' Bacteria (g/d): both groups grow; their CP is that of a high-producing cow.
        Assert.True(Rumen.TotalFCBact > 0 AndAlso Rumen.TotalNFCBact > 0)
        Dim MicrobialCP As Single = Rumen.TotalFCBact * 0.625F + Rumen.TotalNFCBact * 0.625F
        Assert.InRange(MicrobialCP, 1800.0F, 3500.0F)
        Assert.Equal(Rumen.FC_RE_TP + Rumen.NFC_RE_TP, Rumen.Micro_RE_TP, 1)

        ' NH3 and peptides (g N/d): the supply is the sum of its sources, the N balance is
        ' available less required, the percentages are supply over need, and no more peptide N is
        ' taken up than was degraded.
        Assert.Equal(Rumen.Diet_NH3 + Rumen.Recycled_NH3 + Rumen.Peptide_NH3, Rumen.NH3_Supply, 2)
        Assert.Equal(Rumen.Total_N_Available - Rumen.Total_N_Required, Rumen.Total_N_Balance, 2)
        Assert.Equal(Rumen.Protein_Degraded / 6.25F + Rumen.Recycled_NH3, Rumen.Total_N_Available, 1)
        Assert.Equal(Rumen.NH3_Supply / Rumen.NH3_Required * 100, Rumen.perNH3Req, 1)
        Assert.Equal(Rumen.PepUptake / Rumen.PepRequired * 100, Rumen.perPepReq, 1)
        Assert.True(Rumen.PepUptake <= (Rumen.TotalRDPB1 + Rumen.TotalRDPB2 + Rumen.TotalRDPB3) / 6.25F + 0.01F)
        Assert.InRange(Rumen.perNH3Req, 100.0F, 250.0F)
        Assert.InRange(Rumen.pH, 5.8F, 6.8F)
    End Sub

    ''' <summary>
    ''' With nothing fed every rumen result is 0, not an error, and each feed still has an entry.
    ''' </summary>
    <Fact>
    Public Sub NothingFed_GivesZerosForEveryFeed()
        Dim Cow As clsCattle = TestRation.LactatingCow()
        Cow.Evaluate(Nothing, 0)
        Dim Rumen As clsRumen = Cow.GIT.Rumen

        Assert.Equal(0.0F, Rumen.kpForage)
        Assert.Equal(0.0F, Rumen.Protein_Degraded)
        Assert.Equal(0.0F, Rumen.TotalNFCBact)
        Assert.Equal(0.0F, Rumen.NH3_Supply)
        Assert.Equal(0.0F, Rumen.perPepReq)
        Assert.Equal(0.0F, Rumen.NDF_Ferm_perNDF)
        For Each Feed As clsFeed In Cow.GIT.Ration.SingletonFeeds
            Assert.Equal(0.0F, Rumen.RUPB2(Feed.ID))
            Assert.True(Rumen.Lipolysis.ContainsKey(Feed.ID))
        Next
    End Sub

End Class
