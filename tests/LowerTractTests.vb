Public Class LowerTractTests

    ''' <summary>
    ''' A lactating cow on corn silage, alfalfa hay, ground corn and soybean meal: the lower tract
    ''' absorbs all ten amino acids, what the rumen degraded, the intestine absorbed and the feces
    ''' hold of feed origin adds up to the intake, and the fatty acids reaching the duodenum are
    ''' either absorbed or excreted.
    ''' </summary>
    <Fact>
    Public Sub LactatingCowRation_AbsorbsAminoAcids_AccountsForIntake_AndCarriesFattyAcids()
        Dim Cow As clsCattle = TestRation.LactatingCow()
        Dim GIT As clsGIT = Cow.GIT
        Dim Rumen As clsRumen = GIT.Rumen
        Dim LT As clsLowerTract = GIT.LowerTract
        Dim Fecal As clsFecal = GIT.Fecal

        ' Amino acids (g/d): bacterial plus feed, less than the duodenal flow; Met and Lys in the
        ' range of a cow giving 38.5 kg of milk.
        For k As Integer = 0 To 9
            Assert.True(LT.AA_Abs(k) > 0, "no absorbed amino acid " & k)
            Assert.Equal(LT.AA_NCW_Abs(k) + LT.AA_Feed_Abs(k), LT.AA_Abs(k), 2)
            Assert.True(LT.AA_Abs(k) < LT.AA_Flow(k), "absorbed exceeds flow for amino acid " & k)
        Next
        Assert.InRange(LT.AA_Abs(AA.MET), 35.0F, 85.0F)
        Assert.InRange(LT.AA_Abs(AA.LYS), 110.0F, 260.0F)

        ' No feed pool is digested in the intestine beyond what escaped the rumen.
        Dim Escaped() As Hashtable = {Rumen.RUCA1, Rumen.RUCA2, Rumen.RUCA3, Rumen.RUCA4, Rumen.RUCB1, Rumen.RUCB2, Rumen.RUCB3,
                                      Rumen.RUCC, Rumen.RUPA, Rumen.RUPB1, Rumen.RUPB2, Rumen.RUPB3, Rumen.RUPC}
        Dim Digested() As Hashtable = {LT.FID_RUCA1, LT.FID_RUCA2, LT.FID_RUCA3, LT.FID_RUCA4, LT.FID_RUCB1, LT.FID_RUCB2, LT.FID_RUCB3,
                                       LT.FID_RUCC, LT.FID_RUPA, LT.FID_RUPB1, LT.FID_RUPB2, LT.FID_RUPB3, LT.FID_RUPC}
        For Each Feed As clsFeed In GIT.Ration.SingletonFeeds
            For p As Integer = 0 To Escaped.Length - 1
                Assert.InRange(CSng(Digested(p)(Feed.ID)), 0.0F, CSng(Escaped(p)(Feed.ID)))
            Next
        Next

        ' Intake (g/d) = degraded in the rumen + digested in the intestine + fecal of feed origin.
        ' Fecal output also holds undigested bacteria and endogenous protein, taken out here.
        Dim MicroFecalCHO As Single = Rumen.Micro_RE_CHO - LT.Micro_Abs_CHO
        Dim MicroFecalFat As Single = Rumen.Micro_RE_EE - LT.Micro_Abs_EE
        Dim FecalAsh As Single = Fecal.TotalFecalDM - Fecal.TotalFecalCHO - Fecal.TotalFecalProtein - Fecal.TotalFecalFat
        Dim FeedProteinDigested As Single = LT.Total_FID_RUPA + LT.Total_FID_RUPB1 + LT.Total_FID_RUPB2 + LT.Total_FID_RUPB3 + LT.Total_FID_RUPC

        Dim CHO As Single = Rumen.CHO_Degraded + Fecal.FeedAbsCHO + (Fecal.TotalFecalCHO - MicroFecalCHO)
        Dim Protein As Single = Rumen.Protein_Degraded + FeedProteinDigested + Fecal.FeedFecalProtein
        Dim Fat As Single = Rumen.EE_Degraded + Fecal.FeedAbsEE + (Fecal.TotalFecalFat - MicroFecalFat)
        ' Bacterial ash is made from feed ash, so feed and bacterial ash digested plus fecal ash is
        ' the ash eaten.
        Dim Ash As Single = LT.Feed_Digested_Ash + LT.Micro_Digested_Ash + FecalAsh
        Assert.InRange(CHO, GIT.Total_CHO_Intake * 1000 * 0.999F, GIT.Total_CHO_Intake * 1000 * 1.001F)
        Assert.InRange(Protein, GIT.Total_CP_Intake * 1000 * 0.999F, GIT.Total_CP_Intake * 1000 * 1.001F)
        Assert.InRange(Fat, GIT.Total_EE_Intake * 0.999F, GIT.Total_EE_Intake * 1.001F)
        Assert.InRange(Ash, GIT.Total_Ash_Intake * 0.999F, GIT.Total_Ash_Intake * 1.001F)
        Assert.InRange(CHO + Protein + Fat + Ash, 24000.0F * 0.999F, 24000.0F * 1.001F)
        ' Apparent DM digestibility of such a ration is about 65 to 75 %.
        Assert.InRange(Fecal.TotalFecalDM / 24000.0F, 0.22F, 0.38F)
        Assert.Equal(30.0F * 24.0F, Fecal.EndoFecalProtein, 1)

        ' Fatty acids (g/d): every acid reaches the duodenum and is either absorbed or excreted;
        ' biohydrogenation leaves more C18:0 and less C18:2 than was eaten.
        Dim Duodenal() As Single = {LT.Total_Duodenal_C12_0, LT.Total_Duodenal_C14_0, LT.Total_Duodenal_C16_0, LT.Total_Duodenal_C16_1,
                                    LT.Total_Duodenal_C18_0, LT.Total_Duodenal_C18_1_Trans, LT.Total_Duodenal_C18_1_Cis,
                                    LT.Total_Duodenal_C18_2, LT.Total_Duodenal_C18_3, LT.Total_Duodenal_Other}
        Dim Absorbed() As Single = {LT.Total_Absorbed_C12_0, LT.Total_Absorbed_C14_0, LT.Total_Absorbed_C16_0, LT.Total_Absorbed_C16_1,
                                    LT.Total_Absorbed_C18_0, LT.Total_Absorbed_C18_1_Trans, LT.Total_Absorbed_C18_1_Cis,
                                    LT.Total_Absorbed_C18_2, LT.Total_Absorbed_C18_3, LT.Total_Absorbed_Other}
        Dim Excreted() As Single = {Fecal.Fecal_C12_0, Fecal.Fecal_C14_0, Fecal.Fecal_C16_0, Fecal.Fecal_C16_1, Fecal.Fecal_C18_0,
                                    Fecal.Fecal_C18_1_Trans, Fecal.Fecal_C18_1_Cis, Fecal.Fecal_C18_2, Fecal.Fecal_C18_3, Fecal.Fecal_Other}
        For i As Integer = 0 To 9
            Assert.True(Duodenal(i) > 0, "no duodenal flow of fatty acid " & i)
            Assert.True(Absorbed(i) > 0 AndAlso Absorbed(i) < Duodenal(i), "absorption of fatty acid " & i)
            Assert.Equal(Duodenal(i), Absorbed(i) + Excreted(i), 2)
        Next
        Assert.Equal(Duodenal.Sum(), LT.Total_Duodenal_FA, 1)
        Assert.True(LT.Total_Duodenal_C18_0 > GIT.Total_C18_0_Intake)
        Assert.True(LT.Total_Duodenal_C18_2 < GIT.Total_C18_2_Intake)
    End Sub

End Class
