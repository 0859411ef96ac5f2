Option Strict Off
Option Explicit On

Partial Public Class frmRecipes
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the four result tabs for one cattle group. It finds the animal, re-runs the
    ''' location's evaluation and turns each model output into a finished display string. It then
    ''' writes those strings block by block onto fpSumResults sheets 0 to 3, and sizes and locks
    ''' their columns. All values are worked out before any cell is written, so a new output needs
    ''' both a string in the first half and a cell in the second half. Progress goes to
    ''' MainForm.IncrementProgress between stages. If the location or cattle name cannot be
    ''' resolved, the sheets are left untouched.
    ''' </summary>
    Public Sub SetUpResults_w_Spread(ByVal LocationName As String, ByVal CattleName As String)

        ' Stays Nothing until the lookup succeeds; every later step reads from this object, so
        ' nothing past the Try can run without it.
        Dim currCow As CNCPS_Class_Library.clsCattle = Nothing
        Try
            ' If either key fails to resolve, an exception is raised here, and that is how a
            ' missing location or cattle name is detected.
            currCow = Farm.Locations(LocationName).Cattle(CattleName)
        Catch ex As Exception
            currCow = Nothing
            ' Leaves before the first progress step and before any sheet is cleared, so the spread
            ' keeps whatever it showed before.
            Exit Sub
        End Try

        ' First progress step, reached only once the animal exists.
        MainForm.IncrementProgress(10)

        'Animal Summary
        Dim str_TotalDMI As String = "" 'Actual DMI prom spreadsheet
        ' Each str_ local below ends up as the text of one cell. "N/A" or "-" marks values that do
        ' not apply to this animal type or whose divisor is zero or below. Some names do not match
        ' what the variable ends up holding, so follow the assignments rather than the names when
        ' changing a cell.
        Dim str_PredDMI As String = "" 'Calculated Min/Max DMI
        Dim str_DMIperofPred As String = "" 'InputDMI/Predicted DMI
        Dim str_DM As String = "" 'Percent DM of ration
        Dim str_CostPerCow As String = "" 'Total Diet cost
        Dim str_CostPerDairyCwt_Milk As String = "" 'Total/Milk
        Dim str_CostPerDairyCwt_Eng_Cor_Milk As String = ""
        Dim str_IOFC As String = "" 'Income over feed cost
        Dim str_IOpurFC As String = "" 'Income over purchased feed cost
        Dim str_Milk_to_Feed As String = "" 'Milk:Feed
        Dim str_Eng_Cor_Milk_to_Feed As String = "" 'ECM:Feed
        Dim str_Feed_Gain_Ratio As String = ""

        'Macro Summary
        Dim str_CP As String = "" 'Crude Protein
        Dim str_SP As String = "" 'Soluble Protein
        Dim str_RDP As String = "" 'Rumen Degradable Protein
        Dim str_EE As String = "" 'Ether Extract
        Dim str_LCFA As String = "" 'LCFA
        Dim str_Unsaturates As String = "" 'Unsatureated Long Chain Fatty Acids
        Dim str_NFC As String = "" 'Non-Fiber Carbohydrates
        Dim str_Starch As String = ""
        Dim str_Sugars As String = "" 'Free Sugars
        Dim str_Ferm_CHO As String = "" 'Fermentable Carbohydrates
        Dim str_Forage As String = "" 'Forage
        Dim str_NDF As String = "" 'Neutral Detergent Fiber
        Dim str_feNDF As String = "" 'Forage Neutral Detergent Fiber
        Dim str_FN_as_PBW As String = "" 'Forage NDF as Percent of NDF
        Dim str_FN_BW As String = "" 'Forage NDF as Percent of Body Weight
        Dim str_Lignin_DM As String = "" 'Percent Lignin of the DM
        Dim str_Lignin_NDF As String = "" 'Percent Lignin of the NDF
        Dim str_uNDF_DM As String = "" 'Percent Unavailable NDF of the DM
        Dim str_uNDF_NDF As String = "" 'Percent Unavailable NDF of the NDF
        Dim str_ME_Conc As String = ""
        Dim str_NEl_Conc As String = ""
        Dim str_NEm_Conc As String = ""
        Dim str_NEg_Conc As String = ""

        'Macro Requirements
        Dim str_Energy_Rqmnts(14) As String
        ' Both arrays have slots 0 to 14, but only 0 to 13 are filled and read. str_CHO_per_Rqmts
        ' gets the gram intakes of the carbohydrate and protein pools. str_Energy_Rqmnts gets the
        ' same pools as percent of DM, in the same index order, for the Nutrient Pools tab.
        Dim str_CHO_per_Rqmts(14) As String

        'Min/Vit Summary
        Dim str_ME_Supply As String = ""
        Dim str_MP_Supply As String = ""
        Dim str_ME_Maint As String = ""
        Dim str_MP_Maint As String = ""
        Dim str_ME_Preg As String = ""
        Dim str_MP_Preg As String = ""
        Dim str_ME_Lact As String = ""
        Dim str_MP_Lact As String = ""
        Dim str_ME_Growth As String = ""
        Dim str_MP_Growth As String = ""
        Dim str_ME_Res As String = ""
        Dim str_MP_Res As String = ""
        Dim str_ME_Bal As String = ""
        Dim str_MP_Bal As String = ""
        Dim str_ME_perReqd As String = ""
        Dim str_MP_perReqd As String = ""
        Dim str_Allow_Milk As String = ""
        Dim str_Allow_Milk_MP As String = ""
        Dim str_Eng_Cor_Milk_Prod As String = ""
        Dim str_MUN_in As String = ""
        Dim str_Allow_Gain_ME_Conc As String = ""
        Dim str_Allow_Gain_MP_Conc As String = ""
        Dim str_Act_Gain_Conc As String = ""

        'Diet N Utilization
        Dim str_Days_To_Change_BCS As String = ""
        Dim str_perPepReq As String = ""
        Dim str_perNH3eqReq As String = ""
        Dim str_Rumen_pH As String = ""
        Dim str_perPeNDF As String = ""
        Dim str_perMP_Bact As String = ""
        Dim str_gMP_Bact As String = ""
        Dim str_MUN_Guess As String = ""
        Dim str_UreaCost As String = ""
        Dim str_AAMet_Results As String = "" 'Limiting amino acid values
        Dim str_AAMetperMPrqmts_Results As String = ""
        Dim str_AALys_Results As String = "" 'Limiting amino acid values
        Dim str_AALysperMPrqmts_Results As String = ""
        Dim str_AAHis_Results As String = "" 'Limiting amino acid values
        Dim str_AAHisperMPrqmts_Results As String = ""
        Dim str_AALystoMet_Ratio As String = ""

        'Min/Vit Spread
        Dim str_Min_Names() As String = {"Ca", "P", "Mg", "K", "S", "Na", "Cl", "Fe", "Mn", "Cu", "Zn", "I", "Se", "Co", "VitA", "VitD", "VitE", "DCAD1", "DCAD2"}
        ' str_Min_Names has 19 entries, index 0 to 18. The Min/Vit loop reads exactly those
        ' indexes from these 24-slot arrays, so a new mineral needs a name here and a value at the
        ' same index in all four arrays.
        Dim str_Min_Conc(23) As String
        Dim str_perAMPreqCompared(23) As String
        Dim str_Min_EnteringSI(23) As String
        Dim str_perSupplied(23) As String

        'N/P Excretions
        Dim str_N_Intake As String = "" 'Total N Intake
        Dim str_P_Intake As String = ""
        Dim str_Prod_Nitrogen As String = "" 'Productive Nitrogen
        Dim str_Prod_Phos As String = ""
        Dim str_Urinary_N As String = "" 'Urinary Nitrogen
        Dim str_Urine_P As String = ""
        Dim str_Fecal_N As String = "" 'Fecal Nitrogen
        Dim str_Fecal_N_Marini_1 As String = ""
        Dim str_Fecal_N_Marini_2 As String = ""
        Dim str_Fecal_P As String = ""
        Dim str_total_N_Excretion As String = ""
        Dim str_total_P_Excretion As String = ""
        Dim str_wet_fec_pro As String = ""
        Dim str_urine_pro As String = ""
        Dim str_total_man_pro As String = ""

        'Manure N Partitioning
        Dim str_perTotNProducedAsProdN As String = ""
        Dim str_perTotNProducedAsManureN As String = ""
        Dim str_perProdNtoUrinN As String = ""
        Dim str_perTotPProducedAsProdP As String = ""
        Dim str_perTotPProducedAsManureP As String = ""

        'Gas Emissions
        Dim str_CH4 As String = ""
        Dim str_CH4Unit As String = ""
        Dim str_CO2Unit As String = ""
        Dim str_CO2EquivUnit As String = ""
        Dim str_NH3 As String = ""

        'Feed Additives
        Dim str_Add_Names() As String = {"Monensin", "Chromium"}
        ' Index 0 is Monensin and index 1 is Chromium, matching str_Add_Names. The Min/Vit tab
        ' reads only those two slots.
        Dim str_Add_Amts(14) As String
        Dim str_Add_Conc(14) As String

        Try
            ' The evaluation runs before any cattle value is read, so the strings reflect the
            ' current ration and animal inputs. Any exception it raises is caught, and the method
            ' goes on with whatever values the cattle object already holds.
            Call Farm.Locations(LocationName).Evaluate()
        Catch ex As Exception
        End Try


        'Animal Information

        str_TotalDMI = Format(DisplayWeight(currCow.TotalDMFed), "0.000")

        ' Lactating dairy cows have two predictions, PredDMI and PredDMI_NRC. They are shown as a
        ' low-high range, with the smaller first whichever property holds it. For example, 22 and
        ' 24 give "22.000 - 24.000" after DisplayWeight. Every other type shows PredDMI alone with
        ' three decimals.
        If currCow.AnimalType = "Lactating Dairy Cow" Then
            If currCow.PredDMI < currCow.PredDMI_NRC Then
                str_PredDMI = Format(DisplayWeight(currCow.PredDMI), "0.000") & " - " & Format(DisplayWeight(currCow.PredDMI_NRC), "0.000")
            Else
                str_PredDMI = Format(DisplayWeight(currCow.PredDMI_NRC), "0.000") & " - " & Format(DisplayWeight(currCow.PredDMI), "0.000")
            End If
        Else
            str_PredDMI = Format(DisplayWeight(currCow.PredDMI), "0.000")
        End If

        ' The divisor is the smaller prediction whenever PredDMI_NRC is positive, otherwise
        ' PredDMI. For example, 23 fed against 22 and 24 gives 23 / 22 * 100 = "104.5". The ratio
        ' uses raw GIT values, not DisplayWeight, so it reads the same in both unit systems. A
        ' PredDMI of zero or below gives "N/A".
        If (currCow.PredDMI > 0) Then
            If (currCow.PredDMI < currCow.PredDMI_NRC) Then
                str_DMIperofPred = Format(currCow.GIT.TotalDMFed / (currCow.PredDMI) * 100, "0.0")
            Else
                If currCow.PredDMI_NRC > 0 Then
                    str_DMIperofPred = Format(currCow.GIT.TotalDMFed / (currCow.PredDMI_NRC) * 100, "0.0")
                Else
                    str_DMIperofPred = Format(currCow.GIT.TotalDMFed / (currCow.PredDMI) * 100, "0.0")
                End If
            End If
        Else
            str_DMIperofPred = "N/A"
        End If

        MainForm.IncrementProgress(5)

        ' Dry matter percent and every cost need a recipe; without one, all of them read "N/A".
        ' Example: 20 DM fed over an as-fed total of 40 from Get_TotalAsFed gives "50.0".
        If currCow.Recipe IsNot Nothing Then
            str_DM = Format(currCow.TotalDMFed / (currCow.Recipe.Get_TotalAsFed(currCow.TotalDMFed)) * 100, "0.0")

            If currCow.Recipe IsNot Nothing Then
                str_CostPerCow = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed), "0.00")
                ' With milk, cost is scaled to 100 milk units. Metric divides milk by 100, so cost
                ' 8.00 with 40 milk gives 8 / 0.4 = "20.00". Otherwise milk is divided by 45.4, so
                ' 9.08 over 45.4 milk gives "9.08". ECM is handled the same way through
                ' Energy_Corrected_Milk.
                If currCow.MilkProduction > 0 Then
                    If Settings.Metric Then
                        str_CostPerDairyCwt_Milk = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed) / (currCow.MilkProduction / 100), "0.00")
                        str_CostPerDairyCwt_Eng_Cor_Milk = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed) / (currCow.Energy_Corrected_Milk / 100), "0.00")
                    Else
                        str_CostPerDairyCwt_Milk = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed) / (currCow.MilkProduction / 45.4), "0.00")
                        str_CostPerDairyCwt_Eng_Cor_Milk = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed) / (currCow.Energy_Corrected_Milk / 45.4), "0.00")
                    End If
                Else
                    ' Without milk, str_CostPerDairyCwt_Milk holds cost per unit of
                    ' DisplayWeight(ADG), and the sheet labels it as cost per gain. The ECM string
                    ' stays empty in this case and is never written.
                    str_CostPerDairyCwt_Milk = Settings.CurrencyUnits & " " & Format(currCow.Recipe.TotalCost(currCow.TotalDMFed) / DisplayWeight(currCow.ADG), "0.00")
                End If
            Else
                str_CostPerCow = "N/A"
                str_CostPerDairyCwt_Milk = "N/A"
                str_CostPerDairyCwt_Eng_Cor_Milk = "N/A"
            End If
        Else
            str_DM = "N/A"
            str_CostPerCow = "N/A"
            str_CostPerDairyCwt_Milk = "N/A"
            str_CostPerDairyCwt_Eng_Cor_Milk = "N/A"
        End If


        ' IOFC and IOpurFC are computed only for these three types, from the farm-wide
        ' NetMilkPrice and NetAnimalValue. Dry cows, lactating beef cows and any other type get
        ' "N/A".
        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", _
                 "Replacement Heifer", _
                 "Growing/Finishing"
                str_IOFC = Settings.CurrencyUnits & " " & Format(currCow.IOFC(Farm.NetMilkPrice, Farm.NetAnimalValue), "0.00")
                str_IOpurFC = Settings.CurrencyUnits & " " & Format(currCow.IOpurFC(Farm.NetMilkPrice, Farm.NetAnimalValue), "0.00")
            Case Else
                str_IOFC = "N/A"
                str_IOpurFC = "N/A"
        End Select

        MainForm.IncrementProgress(5)

        ' Feed:gain divides DM fed by the lower of the ME- and MP-allowable gains, which is the
        ' limiting one. Example: 8 fed with 1.0 and 0.8 allowable gives 8 / 0.8 = "10.00". If the
        ' lower allowable gain is zero or below, the ratio is "N/A" instead of a division by zero.
        If currCow.AnimalType = "Replacement Heifer" OrElse currCow.AnimalType = "Growing/Finishing" Then
            str_Milk_to_Feed = "N/A"
            str_Eng_Cor_Milk_to_Feed = "N/A"
            If Math.Min(currCow.ME_AllowableGain, currCow.MP_AllowableGain) > 0 Then
                str_Feed_Gain_Ratio = Format(currCow.GIT.TotalDMFed / Math.Min(currCow.ME_AllowableGain, currCow.MP_AllowableGain), "0.00")
            Else
                str_Feed_Gain_Ratio = "N/A"
            End If
        ElseIf currCow.AnimalType = "Dry Cow" Then
            ' Dry cows get neither a milk ratio nor a gain ratio.
            str_Milk_to_Feed = "N/A"
            str_Eng_Cor_Milk_to_Feed = "N/A"
            str_Feed_Gain_Ratio = "N/A"
        Else
            ' Every remaining type, lactating beef included, uses the lower of the ME and MP
            ' allowable milk (or ECM) per unit of DM. Example: 38 and 35 allowable with 25 fed
            ' gives 35 / 25 = "1.40". No DM fed gives "N/A".
            If currCow.GIT.TotalDMFed > 0 Then
                str_Milk_to_Feed = Format(Math.Min(currCow.ME_AllowableMilk, currCow.MP_AllowableMilk) / (currCow.GIT.TotalDMFed), "0.00")
                str_Eng_Cor_Milk_to_Feed = Format(Math.Min(currCow.ME_AllowableECM, currCow.MP_AllowableECM) / (currCow.GIT.TotalDMFed), "0.00")
            Else
                str_Milk_to_Feed = "N/A"
                str_Eng_Cor_Milk_to_Feed = "N/A"
            End If
            str_Feed_Gain_Ratio = "N/A"
        End If

        'Macro Nutrient Summary

        If (currCow.GIT.TotalDMFed > 0) Then
            ' One guard covers the whole group, and every value in it is percent of DM. Example:
            ' 3.4 CP over 20 DM gives "17.0". RDP already arrives as a fraction of DM and is only
            ' multiplied by 100.
            str_CP = Format(currCow.GIT.Total_CP_Intake / currCow.GIT.TotalDMFed * 100, "0.0")
            str_RDP = Format(currCow.GIT.per_RDP_of_DM * 100, "0.00")
            ' EE, NFC and LCFA intakes are divided by 1000 before the ratio, while CP, starch,
            ' sugar, forage and NDF are not. These three are therefore held on a scale a thousand
            ' times that of TotalDMFed. Example: 800 EE with 20 DM gives 800 / 1000 / 20 * 100 =
            ' "4.0".
            str_EE = Format(currCow.GIT.Total_EE_Intake / 1000 / (currCow.GIT.TotalDMFed) * 100, "0.0")
            str_NFC = Format(currCow.GIT.Total_NFC_Intake / 1000 / (currCow.GIT.TotalDMFed) * 100, "0.0")
            str_Starch = Format(currCow.GIT.Total_Starch_Intake / currCow.GIT.TotalDMFed * 100, "0.0")
            str_Sugars = Format(currCow.GIT.Total_Sugar_Intake / currCow.GIT.TotalDMFed * 100, "0.0")
            str_LCFA = Format(currCow.GIT.Total_LCFA_Intake / 1000 / currCow.GIT.TotalDMFed * 100, "0.0")
            ' The five fatty-acid intakes are added and shown as a daily total, not as a share of
            ' DM, which matches the "g/day" label on the sheet.
            Dim totalUnsats As Single = currCow.GIT.Total_C16_1_Intake + currCow.GIT.Total_C18_1_Trans_Intake + currCow.GIT.Total_C18_1_Cis_Intake + currCow.GIT.Total_C18_2_Intake + currCow.GIT.Total_C18_3_Intake
            str_Unsaturates = Format(totalUnsats, "0.0")
            str_Forage = Format(currCow.GIT.Total_Forage_Intake / currCow.GIT.TotalDMFed * 100, "0.0")
            str_NDF = Format(currCow.GIT.Total_NDF_Intake / currCow.GIT.TotalDMFed * 100, "0.00")
            str_feNDF = Format(currCow.GIT.Total_ForageNDF_Intake / currCow.GIT.TotalDMFed * 100, "0.00")
        Else
            ' With no DM fed, every percent-of-DM string in this group becomes "N/A", so the sheet
            ' never shows a blank or a divided-by-zero value for them.
            str_CP = "N/A"
            str_RDP = "N/A"
            str_EE = "N/A"
            str_NFC = "N/A"
            str_Starch = "N/A"
            str_Sugars = "N/A"
            str_LCFA = "N/A"
            str_Unsaturates = "N/A"
            str_Forage = "N/A"
            str_NDF = "N/A"
            str_feNDF = "N/A"
        End If

        ' Soluble protein is a share of crude protein, so it is guarded on CP intake rather than
        ' on DM. Example: 1200 of 3600 gives "33", with no decimals.
        If currCow.GIT.Total_CP_Intake > 0 Then
            str_SP = Format(currCow.GIT.Total_SP_Intake / currCow.GIT.Total_CP_Intake * 100, "0")
        Else
            str_SP = "N/A"
        End If

        MainForm.IncrementProgress(5)

        ' Lignin and uNDF divide by currCow.TotalDMFed rather than GIT.TotalDMFed. uNDF is set
        ' against DM * 1000, matching the thousandfold scale noted above. Example: 1600 uNDF with
        ' 20 DM gives 1600 / 20000 * 100 = "8.00".
        str_Lignin_DM = Format(currCow.GIT.Total_Lignin_Intake / currCow.TotalDMFed * 100, "0.00")
        str_Lignin_NDF = Format(currCow.GIT.Total_Lignin_Intake * (currCow.GIT.Total_NDF_Intake / currCow.TotalDMFed) / currCow.TotalDMFed * 100, "0.00")
        str_uNDF_NDF = Format(currCow.GIT.Total_uNDF_Intake / (currCow.GIT.Total_NDF_Intake * 1000) * 100, "0.00")
        str_uNDF_DM = Format(currCow.GIT.Total_uNDF_Intake / (currCow.TotalDMFed * 1000) * 100, "0.00")
        ' Each energy density passes through DisplayPerWeight and then DisplayEnergy. It therefore
        ' follows the same settings that build its label from EnergyUnits and perkgORlb() on the
        ' sheet.
        str_ME_Conc = Format(DisplayEnergy(DisplayPerWeight(currCow.GIT.ME_Conc)), "0.00")
        str_NEl_Conc = Format(DisplayEnergy(DisplayPerWeight(currCow.GIT.NEl_Conc)), "0.00")
        str_NEm_Conc = Format(DisplayEnergy(DisplayPerWeight(currCow.GIT.NEm_Conc)), "0.00")
        str_NEg_Conc = Format(DisplayEnergy(DisplayPerWeight(currCow.GIT.NEg_Conc)), "0.00")

        ' Fermentable CHO from the rumen object is also divided by 1000 before it is compared with
        ' total CHO intake. Example: 9000 against 12 gives "75.0". No CHO intake gives "N/A".
        If currCow.GIT.Total_CHO_Intake > 0 Then
            str_Ferm_CHO = Format(currCow.GIT.Rumen.Total_FermentableCHO / 1000 / currCow.GIT.Total_CHO_Intake * 100, "0.0")
        Else
            str_Ferm_CHO = "N/A"
        End If

        If currCow.GIT.Total_NDF_Intake > 0 Then
            ' Forage NDF as a share of all NDF; for example, 6 of 8 gives "75.00". The next check
            ' sets the same forage NDF against FBW, so 6 over 600 gives "1.00", and an FBW of zero
            ' or below gives "N/A".
            str_FN_as_PBW = Format(currCow.GIT.Total_ForageNDF_Intake / (currCow.GIT.Total_NDF_Intake) * 100, "0.00")
        Else
            str_FN_as_PBW = "N/A"
        End If
        If currCow.FBW > 0 Then
            str_FN_BW = Format(currCow.GIT.Total_ForageNDF_Intake / currCow.FBW * 100, "0.00")
        Else
            str_FN_BW = "N/A"
        End If

        MainForm.IncrementProgress(5)

        '
        'Macro Summary Requirements
        '
        str_CHO_per_Rqmts(0) = Format(currCow.GIT.Total_CHO_A1_Intake, "0.0")
        ' Slots 0 to 7 are the carbohydrate fractions A1 to C, slot 8 is uNDF and slots 9 to 13
        ' are the protein fractions. The Nutrient Pools tab writes its labels in this same order,
        ' so reordering either side puts values beside the wrong label.
        str_CHO_per_Rqmts(1) = Format(currCow.GIT.Total_CHO_A2_Intake, "0.0")
        str_CHO_per_Rqmts(2) = Format(currCow.GIT.Total_CHO_A3_Intake, "0.0")
        str_CHO_per_Rqmts(3) = Format(currCow.GIT.Total_CHO_A4_Intake, "0.0")
        str_CHO_per_Rqmts(4) = Format(currCow.GIT.Total_CHO_B1_Intake, "0.0")
        str_CHO_per_Rqmts(5) = Format(currCow.GIT.Total_CHO_B2_Intake, "0.0")
        str_CHO_per_Rqmts(6) = Format(currCow.GIT.Total_CHO_B3_Intake, "0.0")
        str_CHO_per_Rqmts(7) = Format(currCow.GIT.Total_CHO_C_Intake, "0.0")
        str_CHO_per_Rqmts(8) = Format(currCow.GIT.Total_uNDF_Intake, "0.0")
        str_CHO_per_Rqmts(9) = Format(currCow.GIT.Total_Prot_A_Intake, "0.0")
        str_CHO_per_Rqmts(10) = Format(currCow.GIT.Total_Prot_B1_Intake, "0.0")
        str_CHO_per_Rqmts(11) = Format(currCow.GIT.Total_Prot_B2_Intake, "0.0")
        str_CHO_per_Rqmts(12) = Format(currCow.GIT.Total_Prot_B3_Intake, "0.0")
        str_CHO_per_Rqmts(13) = Format(currCow.GIT.Total_Prot_C_Intake, "0.0")

        ' Same slot order as the gram array above, here as percent of DM taken from the GIT
        ' concentration fractions. Slot 8 has no concentration property, so it is derived as uNDF
        ' / (DM * 1000) * 100, the same as str_uNDF_DM but with one decimal.
        str_Energy_Rqmnts(0) = Format(currCow.GIT.CHO_A1_Conc * 100, "0.0")
        str_Energy_Rqmnts(1) = Format(currCow.GIT.CHO_A2_Conc * 100, "0.0")
        str_Energy_Rqmnts(2) = Format(currCow.GIT.CHO_A3_Conc * 100, "0.0")
        str_Energy_Rqmnts(3) = Format(currCow.GIT.CHO_A4_Conc * 100, "0.0")
        str_Energy_Rqmnts(4) = Format(currCow.GIT.CHO_B1_Conc * 100, "0.0")
        str_Energy_Rqmnts(5) = Format(currCow.GIT.CHO_B2_Conc * 100, "0.0")
        str_Energy_Rqmnts(6) = Format(currCow.GIT.CHO_B3_Conc * 100, "0.0")
        str_Energy_Rqmnts(7) = Format(currCow.GIT.CHO_C_Conc * 100, "0.0")
        str_Energy_Rqmnts(8) = Format(currCow.GIT.Total_uNDF_Intake / (currCow.TotalDMFed * 1000) * 100, "0.0")
        str_Energy_Rqmnts(9) = Format(currCow.GIT.Prot_A_Conc * 100, "0.0")
        str_Energy_Rqmnts(10) = Format(currCow.GIT.Prot_B1_Conc * 100, "0.0")
        str_Energy_Rqmnts(11) = Format(currCow.GIT.Prot_B2_Conc * 100, "0.0")
        str_Energy_Rqmnts(12) = Format(currCow.GIT.Prot_B3_Conc * 100, "0.0")
        str_Energy_Rqmnts(13) = Format(currCow.GIT.Prot_C_Conc * 100, "0.0")

        '
        'Min/Vit Summary
        '
        str_ME_Supply = Format(DisplayEnergy(currCow.MEng_Total_Supply), "0.0")
        ' ME figures pass through DisplayEnergy so they follow the energy unit setting. MP figures
        ' are formatted as stored, with supply and maintenance as whole numbers and the other MP
        ' terms with one decimal.
        str_MP_Supply = Format(currCow.MP_Total_Supply, "0")
        str_ME_Maint = Format(DisplayEnergy(currCow.ME_Req), "0.0")
        str_MP_Maint = Format(currCow.MP_Maint_Req, "0")
        str_ME_Preg = Format(DisplayEnergy(currCow.Uterus.MEng_Req), "0.0")
        str_MP_Preg = Format(currCow.Uterus.MP_Req, "0.0")
        str_ME_Lact = Format(DisplayEnergy(currCow.MG.MEng_Req), "0.0")
        str_MP_Lact = Format(currCow.MG.MP_Req, "0.0")
        str_ME_Growth = Format(DisplayEnergy(currCow.Growth.MEng_Req), "0.0")
        str_MP_Growth = Format(currCow.Growth.MP_Req, "0.0")
        ' A growth balance of zero or below is treated as a shortfall, and its absolute value is
        ' added to the desired reserves requirement. Example: a balance of -2 with reserves of 3
        ' gives "5.0", while a positive balance shows just the 3. MP reserves follow the same rule
        ' with no decimals.
        If currCow.MEng_Growth_Bal <= 0 Then
            str_ME_Res = Format(DisplayEnergy(Math.Abs(currCow.MEng_Growth_Bal) + currCow.MEng_Des_Reserves_Req), "0.0")
        Else
            str_ME_Res = Format(DisplayEnergy(currCow.MEng_Des_Reserves_Req), "0.0")
        End If
        If currCow.MP_Growth_Bal <= 0 Then
            str_MP_Res = Format(Math.Abs(currCow.MP_Growth_Bal) + currCow.MP_Des_Reserves_Req, "0")
        Else
            str_MP_Res = Format(currCow.MP_Des_Reserves_Req, "0")
        End If
        str_ME_Bal = Format(DisplayEnergy(currCow.MEng_Total_Bal), "0.0")
        str_MP_Bal = Format(currCow.MP_Total_Bal, "0.0")
        ' Supply as percent of the total requirement; 60 supplied against 50 required gives "120".
        ' ME and MP are handled alike.
        str_ME_perReqd = Format(currCow.MEng_Total_Supply / currCow.MEng_Total_Req * 100, "0")
        str_MP_perReqd = Format(currCow.MP_Total_Supply / currCow.MP_Total_Req * 100, "0")


        ' Milk production decides which set is filled. With milk, the milk, ECM and allowable-milk
        ' strings are set and the gain ones read "N/A"; without milk it is the reverse.
        ' str_Act_Gain_Conc carries the inputted milk and str_MUN_in the inputted ADG; the sheet
        ' places them under "Inputted Milk" and "Inputted Gain".
        If (currCow.MilkProduction > 0) Then
            str_Act_Gain_Conc = Format(DisplayWeight(currCow.MilkProduction), "0.00")
            str_Eng_Cor_Milk_Prod = Format(DisplayWeight(currCow.Energy_Corrected_Milk), "0.00")
            str_MUN_in = "N/A"
            str_Allow_Milk = Format(DisplayWeight(currCow.ME_AllowableMilk), "0.00")
            str_Allow_Milk_MP = Format(DisplayWeight(currCow.MP_AllowableMilk), "0.00")
            str_Allow_Gain_ME_Conc = "N/A"
            str_Allow_Gain_MP_Conc = "N/A"
        Else
            str_Act_Gain_Conc = "N/A"
            str_Eng_Cor_Milk_Prod = "N/A"
            str_MUN_in = Format(DisplayWeight(currCow.ADG), "0.00")
            str_Allow_Milk = "N/A"
            str_Allow_Milk_MP = "N/A"
            ' Allowable gains keep three decimals, one more than the milk figures, since daily
            ' gains are much smaller numbers.
            str_Allow_Gain_ME_Conc = Format(DisplayWeight(currCow.ME_AllowableGain), "0.000")
            str_Allow_Gain_MP_Conc = Format(DisplayWeight(currCow.MP_AllowableGain), "0.000")
        End If

        MainForm.IncrementProgress(5)

        '
        'Diet N Utilization
        '
        str_Days_To_Change_BCS = Format(currCow.Days_To_Change_BCS, "0")
        ' Rumen peptide and ammonia figures are shown as whole numbers exactly as the rumen object
        ' holds them; pH keeps two decimals.
        str_perPepReq = Format(currCow.GIT.Rumen.perPepReq, "0")
        str_perNH3eqReq = Format(currCow.GIT.Rumen.perNH3Req, "0")
        str_Rumen_pH = Format(currCow.GIT.Rumen.pH, "0.00")

        ' peNDF intake as percent of DM fed, guarded on DM like the macro group above.
        If currCow.GIT.TotalDMFed > 0 Then
            str_perPeNDF = Format(currCow.GIT.Total_peNDF_Intake / (currCow.GIT.TotalDMFed) * 100, "0.0")
        Else
            str_perPeNDF = "N/A"
        End If
        ' The share of total MP that comes from bacteria; for example, 1200 of 2000 gives "60.0".
        ' "N/A" when total MP is zero or below. The gram figure underneath is shown either way.
        If currCow.GIT.MP_Total > 0 Then
            str_perMP_Bact = Format(currCow.GIT.MP_Bact / currCow.GIT.MP_Total * 100, "0.0")
        Else
            str_perMP_Bact = "N/A"
        End If
        str_gMP_Bact = Format(currCow.GIT.MP_Bact, "0.0")
        ' MUN is filled only for lactating dairy cows, and the sheet adds the MUN row only for the
        ' same type.
        If currCow.AnimalType = "Lactating Dairy Cow" Then
            str_MUN_Guess = Format(currCow.MUN, "0.0")
        Else
            str_MUN_Guess = "N/A"
        End If
        ' Urea cost carries its energy unit inside the text, unlike most other cells, whose unit
        ' is in the label.
        str_UreaCost = Format(DisplayEnergy(currCow.Urea_Cost), "0.00") & " " & Settings.EnergyUnits


        '
        'Diet N Util AA Rqmts vs Supply
        '
        str_AAMet_Results = Format(currCow.AA_per_Req(0), "0.0")
        ' Indexes 0, 1 and 7 of AA_per_Req and AA_to_MP are shown as Met, Lys and His on the
        ' sheet. The percent sign is plain appended text, so AA_to_MP is shown as stored, not
        ' multiplied by 100.
        str_AAMetperMPrqmts_Results = Format(currCow.GIT.AA_to_MP(0), "0.00") & "%"
        str_AALys_Results = Format(currCow.AA_per_Req(1), "0.0")
        str_AALysperMPrqmts_Results = Format(currCow.GIT.AA_to_MP(1), "0.00") & "%"
        str_AAHis_Results = Format(currCow.AA_per_Req(7), "0.0")
        str_AAHisperMPrqmts_Results = Format(currCow.GIT.AA_to_MP(7), "0.00") & "%"
        ' Lys:Met divides slot 1 by slot 0; for example, 6.6 and 2.2 give "3.00". It reads "N/A"
        ' when the Met value is zero or below.
        If currCow.GIT.AA_to_MP(0) > 0 Then
            str_AALystoMet_Ratio = Format(currCow.GIT.AA_to_MP(1) / currCow.GIT.AA_to_MP(0), "0.00")
        Else
            str_AALystoMet_Ratio = "N/A"
        End If

        MainForm.IncrementProgress(5)

        '
        'Min/Vit Spread Summary
        '
        For i As Integer = 0 To 22
            ' The organic-share column defaults to "-". It is overwritten below only for Mn, Cu,
            ' Zn, Se and Co, in slots 8, 9, 10, 12 and 13.
            str_perSupplied(i) = "-"
        Next

        ' Each mineral fills the same slot in three arrays: concentration with its unit, percent
        ' of requirement, and daily amount with its unit. The "0%" format multiplies by 100, so a
        ' per_Ca_Req of 1.15 shows as "115%".
        str_Min_Conc(0) = Format(currCow.GIT.per_Ca_Total, "0.00") & " %DM"
        str_perAMPreqCompared(0) = Format(currCow.per_Ca_Req, "0%")
        str_Min_EnteringSI(0) = Format(currCow.GIT.Ca_Total, "0.00") & " g"

        str_Min_Conc(1) = Format(currCow.GIT.per_P_Total, "0.00") & " %DM"
        str_perAMPreqCompared(1) = Format(currCow.per_P_Req, "0%")
        str_Min_EnteringSI(1) = Format(currCow.GIT.P_Total, "0.00") & " g"

        str_Min_Conc(2) = Format(currCow.GIT.per_Mg_Total, "0.00") & " %DM"
        str_perAMPreqCompared(2) = Format(currCow.per_Mg_Req, "0%")
        str_Min_EnteringSI(2) = Format(currCow.GIT.Mg_Total, "0.00") & " g"

        str_Min_Conc(3) = Format(currCow.GIT.per_K_Total, "0.00") & " %DM"
        str_perAMPreqCompared(3) = Format(currCow.per_K_Req, "0%")
        str_Min_EnteringSI(3) = Format(currCow.GIT.K_Total, "0.00") & " g"

        str_Min_Conc(4) = Format(currCow.GIT.per_S_Total, "0.00") & " %DM"
        str_perAMPreqCompared(4) = Format(currCow.per_S_Req, "0%")
        str_Min_EnteringSI(4) = Format(currCow.GIT.S_Total, "0.00") & " g"

        str_Min_Conc(5) = Format(currCow.GIT.per_Na_Total, "0.00") & " %DM"
        str_perAMPreqCompared(5) = Format(currCow.per_Na_Req, "0%")
        str_Min_EnteringSI(5) = Format(currCow.GIT.Na_Total, "0.00") & " g"

        str_Min_Conc(6) = Format(currCow.GIT.per_Cl_Total, "0.00") & " %DM"
        str_perAMPreqCompared(6) = Format(currCow.per_Cl_Req, "0%")
        str_Min_EnteringSI(6) = Format(currCow.GIT.Cl_Total, "0.00") & " g"

        ' From Fe onward, concentration is in ppm and intake in mg instead of %DM and g. Only the
        ' unit text changes; the values are formatted as stored.
        str_Min_Conc(7) = Format(currCow.GIT.ppm_Fe_Total, "0.00") & " ppm"
        str_perAMPreqCompared(7) = Format(currCow.per_Fe_Req, "0%")
        str_Min_EnteringSI(7) = Format(currCow.GIT.Fe_Total, "0.00") & " mg"

        str_Min_Conc(8) = Format(currCow.GIT.ppm_Mn_Total, "0.00") & " ppm"
        str_perAMPreqCompared(8) = Format(currCow.per_Mn_Req, "0%")
        str_Min_EnteringSI(8) = Format(currCow.GIT.Mn_Total, "0.00") & " mg"
        ' Organic share is shown only for this mineral and the others listed above; the rest keep
        ' the "-" default.
        str_perSupplied(8) = Format(currCow.GIT.per_Org_Manganese, "0.00") & " %"

        str_Min_Conc(9) = Format(currCow.GIT.ppm_Cu_Total, "0.00") & " ppm"
        str_perAMPreqCompared(9) = Format(currCow.per_Cu_Req, "0%")
        str_Min_EnteringSI(9) = Format(currCow.GIT.Cu_Total, "0.00") & " mg"
        str_perSupplied(9) = Format(currCow.GIT.per_Org_Copper, "0.00") & " %"

        str_Min_Conc(10) = Format(currCow.GIT.ppm_Zn_Total, "0.00") & " ppm"
        str_perAMPreqCompared(10) = Format(currCow.per_Zn_Req, "0%")
        str_Min_EnteringSI(10) = Format(currCow.GIT.Zn_Total, "0.00") & " mg"
        str_perSupplied(10) = Format(currCow.GIT.per_Org_Zinc, "0.00") & " %"

        str_Min_Conc(11) = Format(currCow.GIT.ppm_I_Total, "0.00") & " ppm"
        str_perAMPreqCompared(11) = Format(currCow.per_I_Req, "0%")
        str_Min_EnteringSI(11) = Format(currCow.GIT.I_Total, "0.00") & " mg"

        str_Min_Conc(12) = Format(currCow.GIT.ppm_Se_Total, "0.00") & " ppm"
        str_perAMPreqCompared(12) = Format(currCow.per_Se_Req, "0%")
        str_Min_EnteringSI(12) = Format(currCow.GIT.Se_Total, "0.00") & " mg"
        str_perSupplied(12) = Format(currCow.GIT.per_Org_Selenium, "0.00") & " %"

        str_Min_Conc(13) = Format(currCow.GIT.ppm_Co_Total, "0.00") & " ppm"
        str_perAMPreqCompared(13) = Format(currCow.per_Co_Req, "0%")
        str_Min_EnteringSI(13) = Format(currCow.GIT.Co_Total, "0.00") & " mg"
        str_perSupplied(13) = Format(currCow.GIT.per_Org_Cobalt, "0.00") & " %"

        ' Vitamin concentrations pass through DisplayPerWeight before formatting, unlike the
        ' mineral concentrations above.
        str_Min_Conc(14) = Format(DisplayPerWeight(currCow.GIT.KIU_kg_VitA_Total), "0.0") & " KIU/kg"
        str_perAMPreqCompared(14) = Format(currCow.per_VitA_Req, "0%")
        str_Min_EnteringSI(14) = Format(currCow.GIT.VitA_Total, "0.00") & " KIU"

        str_Min_Conc(15) = Format(DisplayPerWeight(currCow.GIT.KIU_kg_VitD_Total), "0.0") & " KIU/kg"
        str_perAMPreqCompared(15) = Format(currCow.per_VitD_Req, "0%")
        str_Min_EnteringSI(15) = Format(currCow.GIT.VitD_Total, "0.00") & " KIU"

        str_Min_Conc(16) = Format(DisplayPerWeight(currCow.GIT.IU_kg_VitE_Total), "0.0") & " IU/kg"
        str_perAMPreqCompared(16) = Format(currCow.per_VitE_Req, "0%")
        str_Min_EnteringSI(16) = Format(currCow.GIT.VitE_Total, "0.00") & " IU"

        ' The two DCAD values have no requirement or intake figure, so those columns show "-".
        str_Min_Conc(17) = Format(currCow.DCAD1, "0") & " meq/kg"
        str_perAMPreqCompared(17) = "-"
        str_Min_EnteringSI(17) = "-"

        str_Min_Conc(18) = Format(currCow.DCAD2, "0") & " meq/kg"
        str_perAMPreqCompared(18) = "-"
        str_Min_EnteringSI(18) = "-"

        MainForm.IncrementProgress(5)

        '
        'N and P Excretions
        '
        str_N_Intake = Format(currCow.Total_N_Intake, "0")
        ' All N and P figures are whole-number grams. The manure totals are worked out here as
        ' fecal plus urinary, not read from the model.
        str_P_Intake = Format(currCow.Total_P_Intake, "0")
        str_Prod_Nitrogen = Format(currCow.Productive_N, "0")
        str_Prod_Phos = Format(currCow.Productive_P, "0")
        str_Urinary_N = Format(currCow.Urinary_N, "0")
        str_Urine_P = Format(currCow.Urine_P_Req, "0")
        str_Fecal_N = Format(currCow.Fecal_N, "0")
        str_Fecal_N_Marini_1 = Format(currCow.Fecal_N_Marini_1, "0")
        str_Fecal_N_Marini_2 = Format(currCow.Fecal_N_Marini_2, "0")
        str_Fecal_P = Format(currCow.Fecal_P, "0")
        str_total_N_Excretion = Format(currCow.Fecal_N + currCow.Urinary_N, "0")
        str_total_P_Excretion = Format(currCow.Fecal_P + currCow.Urine_P_Req, "0")
        ' Only the wet fecal, urine and total manure masses pass through DisplayWeight; the total
        ' is summed before conversion.
        str_wet_fec_pro = Format(DisplayWeight(currCow.WetFecalProduction), "0")
        str_urine_pro = Format(DisplayWeight(currCow.UrineProduction), "0")
        str_total_man_pro = Format(DisplayWeight(currCow.WetFecalProduction + currCow.UrineProduction), "0")

        ' Productive share of N intake and its complement. Example: 150 productive of 600 intake
        ' gives "25%" and "75%". Zero intake gives "0%" for both.
        If currCow.Total_N_Intake > 0 Then
            str_perTotNProducedAsProdN = Format(currCow.Productive_N / (currCow.Total_N_Intake) * 100, "0") & "%"
            str_perTotNProducedAsManureN = Format(100 - (currCow.Productive_N / (currCow.Total_N_Intake) * 100), "0") & "%"
        Else
            str_perTotNProducedAsProdN = "0%"
            str_perTotNProducedAsManureN = "0%"
        End If

        ' Productive to urinary N is a ratio, not a percent; 150 and 200 give "0.75:1". With no
        ' urinary N the text is "0%".
        If currCow.Urinary_N > 0 Then
            str_perProdNtoUrinN = Format(currCow.Productive_N / currCow.Urinary_N, "0.00") & ":1"
        Else
            str_perProdNtoUrinN = "0%"
        End If

        ' Phosphorus uses the same split as nitrogen; for example, 20 productive of 80 intake
        ' gives "25%" and "75%".
        If currCow.Total_P_Intake > 0 Then
            str_perTotPProducedAsProdP = Format(currCow.Productive_P / (currCow.Total_P_Intake) * 100, "0") & "%"
            str_perTotPProducedAsManureP = Format(100 - (currCow.Productive_P / (currCow.Total_P_Intake) * 100), "0") & "%"
        Else
            str_perTotPProducedAsProdP = "0%"
            str_perTotPProducedAsManureP = "0%"
        End If

        'Emissions
        If Settings.EnergyUnits = "Mcal" Then
            ' CH4 takes either the Mcal or the MJ property according to Settings.EnergyUnits
            ' rather than converting one value. Any unit text other than "Mcal" selects MJ, and
            ' the sheet label makes the same choice.
            str_CH4 = Format(currCow.CH4_Mcal, "0.00")
        Else
            str_CH4 = Format(currCow.CH4_MJ, "0.00")
        End If
        ' CH4 per unit of product passes through DisplayPerWeight, so it follows the same weight
        ' basis as the kg or lb in its label.
        str_CH4Unit = Format(DisplayPerWeight(currCow.CH4_per_Unit), "0.00")

        ' CO2 and CO2-equivalent per unit are computed only for lactating dairy, lactating beef
        ' and dry cows; other types get "N/A". The sheet repeats this type test when writing the
        ' cells.
        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow"
                str_CO2Unit = Format(DisplayPerWeight(currCow.CO2_per_Unit), "0.00")
                str_CO2EquivUnit = Format(DisplayPerWeight(currCow.CO2_g_Equiv_per_Unit), "0.00")
            Case Else
                str_CO2Unit = "N/A"
                str_CO2EquivUnit = "N/A"
        End Select

        ' NH3 potential is 0.65 times urinary N; 200 gives "130 g".
        str_NH3 = Format((0.65 * currCow.Urinary_N), "0") & " g"

        'Feed Additives
        str_Add_Amts(0) = Format(currCow.GIT.Monensin_Total, "0.00") & " mg"
        ' Additive totals are in mg and diet concentrations in ppm, with the unit placed in the
        ' text.
        str_Add_Conc(0) = Format(currCow.GIT.Monensin_DietConc, "0.00") & " ppm"

        str_Add_Amts(1) = Format(currCow.GIT.Chromium_Total, "0.00") & " mg"
        str_Add_Conc(1) = Format(currCow.GIT.Chromium_DietConc, "0.00") & " ppm"

        MainForm.IncrementProgress(5)

        'Animal Summary


        Dim firstStartRow As Integer = 0 'Starting point of the sheet for the Animal Evaluation

        ' firstStartRow is the next row to write. firstRow and firstColumn with lastRow and
        ' lastColumn bound the current block for its border. lastHighRow records the furthest
        ' block end plus one blank row and later becomes the sheet's row count. Despite its name,
        ' firstLabelCol is used as the starting row, 5.
        Dim j As Integer = 0 'Counter iterator
        ' One border object is shared by every block on all four tabs.
        Dim thickBorder As New FarPoint.Win.LineBorder(Color.Black)
        Dim firstRow As Integer = 0 'Area Rectangle Top Row
        Dim firstColumn As Integer = 0 'Area Rectangle Left Column
        Dim lastRow As Integer = 0 'Area Rectangle Bottom Row
        Dim lastColumn As Integer = 0 'Area Rectangle Right Column
        Dim firstLabelCol As Integer = 5 'Where to start first label column
        Dim fpnutReq_Row_Start As Integer = 0
        Dim lastHighRow As Integer = 0 'what is highest Rect border
        Dim animalSheet1 As FarPoint.Win.Spread.SheetView = fpSumResults.Sheets(0)


        ' The column count is set before ClearRange so the clear covers every column this tab
        ' uses, and earlier output does not remain.
        animalSheet1.Columns.Count = 9

        lastHighRow = 0

        animalSheet1.ClearRange(0, 0, animalSheet1.Rows.Count, animalSheet1.Columns.Count, False)

        ' The recipe name goes to SetUpSumResultsSheet only when a recipe exists; otherwise an
        ' empty name is passed.
        If currCow.Recipe IsNot Nothing Then
            SetUpSumResultsSheet(fpSumResults.Sheets(0), "Summary Results", LocationName, CattleName, currCow.Recipe.Name)
        Else
            SetUpSumResultsSheet(fpSumResults.Sheets(0), "Summary Results", LocationName, CattleName, "")
        End If

        MainForm.IncrementProgress(10)

        ' Left-hand blocks use label column 1 and value column 2, starting at row 5.
        firstStartRow = firstLabelCol

        firstRow = firstStartRow
        firstColumn = 1

        If Settings.Metric Then
            animalSheet1.Cells(firstStartRow, 1).Value = "Inputted DMI (kg/day)"
        Else
            animalSheet1.Cells(firstStartRow, 1).Value = "Inputted DMI (lbs/day)"
        End If
        animalSheet1.Cells(firstStartRow, 2).Value = str_TotalDMI
        firstStartRow = firstStartRow + 1

        ' Lactating dairy cows get the range label and a ratio against the lower prediction; other
        ' types get a single prediction. Both branches write two rows, so the rows below stay in
        ' the same place.
        If currCow.AnimalType = "Lactating Dairy Cow" Then
            If Settings.Metric Then
                animalSheet1.Cells(firstStartRow, 1).Value = "Min-Max Expected DMI (kg/day)"
            Else
                animalSheet1.Cells(firstStartRow, 1).Value = "Min-Max Expected DMI (lbs/day)"
            End If
            animalSheet1.Cells(firstStartRow, 2).Value = str_PredDMI

            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 1).Value = "Inputted/Min Expected DMI"
            animalSheet1.Cells(firstStartRow, 2).Value = str_DMIperofPred

            firstStartRow = firstStartRow + 1
        Else
            If Settings.Metric Then
                animalSheet1.Cells(firstStartRow, 1).Value = "Predicted DMI (kg/day)"
            Else
                animalSheet1.Cells(firstStartRow, 1).Value = "Predicted DMI (lbs/day)"
            End If
            animalSheet1.Cells(firstStartRow, 2).Value = str_PredDMI

            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 1).Value = "Inputted/Predicted DMI"
            animalSheet1.Cells(firstStartRow, 2).Value = str_DMIperofPred

            firstStartRow = firstStartRow + 1
        End If

        animalSheet1.Cells(firstStartRow, 1).Value = "DM (%)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_DM

        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Cost/head"
        animalSheet1.Cells(firstStartRow, 2).Value = str_CostPerCow

        firstStartRow = firstStartRow + 1

        ' With milk, two cost rows (milk and ECM) are written; without milk, one cost-per-gain row
        ' is written. Every row below therefore shifts by one between the cases.
        If currCow.MilkProduction > 0 Then 'Cost of milk production
            If Settings.Metric Then
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/100 kg Milk"
            Else
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/100 lbs Milk"
            End If
            animalSheet1.Cells(firstStartRow, 2).Value = str_CostPerDairyCwt_Milk

            firstStartRow = firstStartRow + 1

            If Settings.Metric Then
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/100 kg ECM"
            Else
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/100 lbs ECM"
            End If
            animalSheet1.Cells(firstStartRow, 2).Value = str_CostPerDairyCwt_Eng_Cor_Milk

            firstStartRow = firstStartRow + 1
        Else
            If Settings.Metric Then
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/kg Gain"
            Else
                animalSheet1.Cells(firstStartRow, 1).Value = "Cost/lb Gain"
            End If
            animalSheet1.Cells(firstStartRow, 2).Value = str_CostPerDairyCwt_Milk

            firstStartRow = firstStartRow + 1
        End If

        animalSheet1.Cells(firstStartRow, 1).Value = "IOFC"
        animalSheet1.Cells(firstStartRow, 2).Value = str_IOFC

        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "IOpurFC"
        animalSheet1.Cells(firstStartRow, 2).Value = str_IOpurFC


        firstStartRow = firstStartRow + 1

        ' With milk, Milk:Feed and ECM:Feed are written; without milk, Feed:Gain. The step of 2
        ' leaves a blank row that separates this block from the next.
        If currCow.MilkProduction > 0 Then
            animalSheet1.Cells(firstStartRow, 1).Value = "Milk:Feed"
            animalSheet1.Cells(firstStartRow, 2).Value = str_Milk_to_Feed

            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 1).Value = "ECM:Feed"
            animalSheet1.Cells(firstStartRow, 2).Value = str_Eng_Cor_Milk_to_Feed

            firstStartRow = firstStartRow + 2
        Else
            animalSheet1.Cells(firstStartRow, 1).Value = "Feed:Gain"
            animalSheet1.Cells(firstStartRow, 2).Value = str_Feed_Gain_Ratio

            firstStartRow = firstStartRow + 2
        End If

        ' Subtracting 2 recovers the last written row after the blank-row step. With milk, rows
        ' run 5 to 15, firstStartRow becomes 17, the border covers rows 5 to 15 in columns 1 to 2,
        ' and lastHighRow becomes 17.
        lastRow = firstStartRow - 2
        lastColumn = 2

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        ' The nutrient block starts right after the blank row, in the same two columns.
        firstRow = firstStartRow
        firstColumn = 1


        animalSheet1.Cells(firstStartRow, 1).Value = "CP (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_CP
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "SP (%CP)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_SP
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "RDP (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_RDP
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Ether Extract (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_EE
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "LCFA (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_LCFA
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Total Unsaturate (g/day)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Unsaturates
        firstStartRow = firstStartRow + 1


        animalSheet1.Cells(firstStartRow, 1).Value = "NFC (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_NFC
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Starch (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Starch
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Sugar (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Sugars
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Total Ferm. CHO (%CHO)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Ferm_CHO
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Forage (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Forage
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "aNDFom (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_NDF
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Forage NDF (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_feNDF
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Forage NDF (%NDF)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_FN_as_PBW
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Forage NDF (%BW)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_FN_BW
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Lignin (%NDF)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Lignin_DM
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "Lignin (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_Lignin_NDF
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "uNDF (%NDF)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_uNDF_NDF
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "uNDF (%DM)"
        animalSheet1.Cells(firstStartRow, 2).Value = str_uNDF_DM
        firstStartRow = firstStartRow + 1

        ' Energy labels are built from Settings.EnergyUnits and perkgORlb(), so they follow the
        ' same settings as the DisplayEnergy and DisplayPerWeight values beside them.
        animalSheet1.Cells(firstStartRow, 1).Value = "ME (" & Settings.EnergyUnits & perkgORlb() & ")"
        animalSheet1.Cells(firstStartRow, 2).Value = str_ME_Conc
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "NEm (" & Settings.EnergyUnits & perkgORlb() & ")"
        animalSheet1.Cells(firstStartRow, 2).Value = str_NEm_Conc
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 1).Value = "NEg (" & Settings.EnergyUnits & perkgORlb() & ")"
        animalSheet1.Cells(firstStartRow, 2).Value = str_NEg_Conc
        firstStartRow = firstStartRow + 2

        ' The same closing pattern as the first block: the border stops at the last written row,
        ' and the sheet height grows if this block ends lower.
        lastRow = firstStartRow - 2
        lastColumn = 2

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        MainForm.IncrementProgress(10)

        ' Daily weight suffix appended to the allowable and inputted milk or gain labels.
        Dim i_Per As String = ""

        If Settings.Metric Then
            i_Per = " kg/day"
        Else
            i_Per = " lbs/day"
        End If

        ' The right-hand blocks restart at row 5 in columns 5 to 7, beside the left ones. ME
        ' values go under the header in column 6 and MP values under the header in column 7.
        firstStartRow = firstLabelCol
        firstRow = firstStartRow
        firstColumn = 5

        animalSheet1.Cells(firstStartRow, 6).Value = "ME"
        animalSheet1.Cells(firstStartRow, 7).Value = "MP"

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Supply"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Supply
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Supply

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Maintenance"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Maint
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Maint

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Pregnancy"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Preg
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Preg

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Lactation"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Lact
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Lact

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Growth"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Growth
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Growth

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Reserves"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Res
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Res

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Balance"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_Bal
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_Bal

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "% Required"
        animalSheet1.Cells(firstStartRow, 6).Value = str_ME_perReqd
        animalSheet1.Cells(firstStartRow, 7).Value = str_MP_perReqd
        ' Leaves a blank row between the balance rows and the allowable rows inside the same
        ' bordered block.
        firstStartRow = firstStartRow + 2

        ' Allowable figures fill both the ME and MP columns; inputted milk, ECM or gain fill only
        ' column 6, and column 7 is set to empty text.
        If currCow.MilkProduction > 0 Then
            animalSheet1.Cells(firstStartRow, 5).Value = "Allowable Milk" & i_Per
            animalSheet1.Cells(firstStartRow, 6).Value = str_Allow_Milk
            animalSheet1.Cells(firstStartRow, 7).Value = str_Allow_Milk_MP
            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 5).Value = "Inputted Milk" & i_Per
            animalSheet1.Cells(firstStartRow, 6).Value = str_Act_Gain_Conc
            animalSheet1.Cells(firstStartRow, 7).Value = ""
            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 5).Value = "Inputted ECM" & i_Per
            animalSheet1.Cells(firstStartRow, 6).Value = str_Eng_Cor_Milk_Prod
            animalSheet1.Cells(firstStartRow, 7).Value = ""
            firstStartRow = firstStartRow + 2
        Else
            animalSheet1.Cells(firstStartRow, 5).Value = "Allowable Gain" & i_Per
            animalSheet1.Cells(firstStartRow, 6).Value = str_Allow_Gain_ME_Conc
            animalSheet1.Cells(firstStartRow, 7).Value = str_Allow_Gain_MP_Conc
            firstStartRow = firstStartRow + 1

            animalSheet1.Cells(firstStartRow, 5).Value = "Inputted Gain" & i_Per
            animalSheet1.Cells(firstStartRow, 6).Value = str_MUN_in
            animalSheet1.Cells(firstStartRow, 7).Value = ""
            firstStartRow = firstStartRow + 2
        End If

        ' The border spans columns 5 to 7 so the ME and MP columns are enclosed together.
        lastRow = firstStartRow - 2
        lastColumn = 7

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        MainForm.IncrementProgress(10)

        firstRow = firstStartRow
        firstColumn = 5


        ' Heifers and growing/finishing animals skip the body condition row. For all other types,
        ' the label wording depends only on the sign of MEng_Balance_Pre_Reserves, and the number
        ' shown is Days_To_Change_BCS either way.
        Select Case currCow.AnimalType
            Case "Replacement Heifer", "Growing/Finishing"
            Case Else
                If (currCow.MEng_Balance_Pre_Reserves > 0) Then
                    animalSheet1.Cells(firstStartRow, 5).Value = "Days To Gain 1 BCS"
                Else
                    animalSheet1.Cells(firstStartRow, 5).Value = "Days To Lose 1 BCS"
                End If
                animalSheet1.Cells(firstStartRow, 6).Value = str_Days_To_Change_BCS
                firstStartRow = firstStartRow + 1
        End Select

        animalSheet1.Cells(firstStartRow, 5).Value = "RumenNH3 (%Rqd)"
        animalSheet1.Cells(firstStartRow, 6).Value = str_perNH3eqReq
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 5).Value = "peNDF (%DM)"
        animalSheet1.Cells(firstStartRow, 6).Value = str_perPeNDF
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 5).Value = "Rumen_pH"
        animalSheet1.Cells(firstStartRow, 6).Value = str_Rumen_pH
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 5).Value = "MP From Bact (%)"
        animalSheet1.Cells(firstStartRow, 6).Value = str_perMP_Bact
        firstStartRow = firstStartRow + 1

        animalSheet1.Cells(firstStartRow, 5).Value = "MP From Bact (g)"
        animalSheet1.Cells(firstStartRow, 6).Value = str_gMP_Bact
        firstStartRow = firstStartRow + 1

        ' The MUN row is added only for lactating dairy cows, matching when its string is filled,
        ' so other types have one row fewer here.
        If currCow.AnimalType = "Lactating Dairy Cow" Then
            animalSheet1.Cells(firstStartRow, 5).Value = "MUN (mg/dl)"
            animalSheet1.Cells(firstStartRow, 6).Value = str_MUN_Guess
            firstStartRow = firstStartRow + 1
        End If

        animalSheet1.Cells(firstStartRow, 5).Value = "Urea Cost"
        animalSheet1.Cells(firstStartRow, 6).Value = str_UreaCost
        firstStartRow = firstStartRow + 2

        ' This block ends at column 6 because its rows hold a single value.
        lastRow = firstStartRow - 2
        lastColumn = 6

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        firstRow = firstStartRow
        firstColumn = 5

        ' Header row for the amino acid table: percent of requirement in column 6 and percent of
        ' MP in column 7.
        animalSheet1.Cells(firstStartRow, 6).Value = "%Rqd"
        animalSheet1.Cells(firstStartRow, 7).Value = "%MP"
        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Met"
        animalSheet1.Cells(firstStartRow, 6).Value = str_AAMet_Results
        animalSheet1.Cells(firstStartRow, 7).Value = str_AAMetperMPrqmts_Results

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "Lys"
        animalSheet1.Cells(firstStartRow, 6).Value = str_AALys_Results
        animalSheet1.Cells(firstStartRow, 7).Value = str_AALysperMPrqmts_Results

        firstStartRow = firstStartRow + 1
        animalSheet1.Cells(firstStartRow, 5).Value = "His"
        animalSheet1.Cells(firstStartRow, 6).Value = str_AAHis_Results
        animalSheet1.Cells(firstStartRow, 7).Value = str_AAHisperMPrqmts_Results

        firstStartRow = firstStartRow + 2

        lastRow = firstStartRow - 2
        lastColumn = 7

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        firstRow = firstStartRow
        firstColumn = 5

        ' Lys:Met sits in its own one-row bordered block under the amino acid table.
        animalSheet1.Cells(firstStartRow, 5).Value = "Lys:Met"
        animalSheet1.Cells(firstStartRow, 6).Value = str_AALystoMet_Ratio

        firstStartRow = firstStartRow + 2

        lastRow = firstStartRow - 2
        lastColumn = 6

        animalSheet1.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        ' The row count becomes the highest block end plus one blank row across both sides, so the
        ' taller side decides the sheet height.
        animalSheet1.Rows.Count = lastHighRow 'Adjust row count to hold last row.

        ' Column 0 and the last column are fixed 25-wide margins. Column 3 gets 70% of its
        ' preferred width and the other columns 102%. Locking every column makes the results
        ' read-only, and all text is centred.
        For i As Integer = 0 To animalSheet1.Columns.Count - 1
            Select Case i
                Case 0, animalSheet1.Columns.Count - 1
                    animalSheet1.Columns(i).Width = 25
                Case 3
                    animalSheet1.Columns(i).Width = 0.7 * animalSheet1.Columns(i).GetPreferredWidth
                Case Else
                    animalSheet1.Columns(i).Width = 1.02 * animalSheet1.Columns(i).GetPreferredWidth
            End Select
            animalSheet1.Columns(i).Locked = True
            animalSheet1.Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Next
        ' Only the local reference is dropped; the sheet itself stays in fpSumResults.
        animalSheet1 = Nothing


        MainForm.IncrementProgress(10)

        ' Nutrient Pools tab: labels in column 1, grams in column 2 and %DM in column 3, with
        ' columns 0 and 4 as margins.
        Dim fppoolSheet2 As FarPoint.Win.Spread.SheetView = fpSumResults.Sheets(1)

        fppoolSheet2.Columns.Count = 5

        lastHighRow = 0

        fppoolSheet2.ClearRange(0, 0, fppoolSheet2.Rows.Count, fppoolSheet2.Columns.Count, False)

        If currCow.Recipe IsNot Nothing Then
            SetUpSumResultsSheet(fpSumResults.Sheets(1), "Nutrient Pools Summary", LocationName, CattleName, currCow.Recipe.Name)
        Else
            SetUpSumResultsSheet(fpSumResults.Sheets(1), "Nutrient Pools Summary", LocationName, CattleName, "")
        End If

        firstStartRow = 5

        firstRow = firstStartRow
        firstColumn = 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Pool Sizes"
        fppoolSheet2.Cells(firstStartRow, 2).Value = "Grams"
        fppoolSheet2.Cells(firstStartRow, 3).Value = "%DM"

        firstStartRow = firstStartRow + 1

        ' Remembers the first data row, 6, so the loop below can place values by index beside
        ' these labels.
        fpnutReq_Row_Start = firstStartRow

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO A1 (VFA's)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO A2 (Lactic)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO A3 (Other OAs)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO A4 (Sugar)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO B1 (Starch)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO B2 (Sol. Fiber)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO_B3 (Avail. NDF)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "CHO C (2.4 * Lig)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "uNDF"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Prt A1 (Ammonia)"

        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Prt A2 (True Sol.)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Prt B1 (True Prt.)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Prt B2 (NDIN - ADIN)"
        firstStartRow = firstStartRow + 1

        fppoolSheet2.Cells(firstStartRow, 1).Value = "Prt C (ADIN)"
        firstStartRow = firstStartRow + 1

        ' Index i goes to row fpnutReq_Row_Start + i, which is rows 6 to 19, so the label order
        ' above must follow the array slot order. firstStartRow ends on the last data row, 19.
        For i As Integer = 0 To 13
            fppoolSheet2.Cells(fpnutReq_Row_Start + i, 2).Value = str_CHO_per_Rqmts(i)
            fppoolSheet2.Cells(fpnutReq_Row_Start + i, 3).Value = str_Energy_Rqmnts(i)

            firstStartRow = fpnutReq_Row_Start + i
        Next

        ' Unlike the other blocks, no blank-row step was taken, so the last data row is used
        ' directly as the border's bottom, and lastHighRow becomes 21.
        lastRow = firstStartRow
        lastColumn = 3

        fppoolSheet2.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        fppoolSheet2.Rows.Count = lastHighRow 'Adjust row count to hold last row.

        For i As Integer = 0 To fppoolSheet2.Columns.Count - 1
            Select Case i
                Case 0, fppoolSheet2.Columns.Count - 1
                    fppoolSheet2.Columns(i).Width = 25
                Case Else
                    fppoolSheet2.Columns(i).Width = 1.02 * fppoolSheet2.Columns(i).GetPreferredWidth
            End Select
            fppoolSheet2.Columns(i).Locked = True
            fppoolSheet2.Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Next
        fppoolSheet2 = Nothing

        MainForm.IncrementProgress(10)

        ' Min/Vit tab: minerals and vitamins in columns 1 to 5, additives in columns 7 to 9.
        Dim minVitSheet As FarPoint.Win.Spread.SheetView = fpSumResults.Sheets(2)

        minVitSheet.Columns.Count = 10
        lastHighRow = 0

        minVitSheet.ClearRange(0, 0, minVitSheet.Rows.Count, minVitSheet.Columns.Count, False)

        If currCow.Recipe IsNot Nothing Then
            SetUpSumResultsSheet(fpSumResults.Sheets(2), "Min/Vit Summary", LocationName, CattleName, currCow.Recipe.Name)
        Else
            SetUpSumResultsSheet(fpSumResults.Sheets(2), "Min/Vit Summary", LocationName, CattleName, "")
        End If

        firstStartRow = 5

        firstRow = firstStartRow
        firstColumn = 1

        minVitSheet.Cells(firstStartRow, 2).Value = "Diet Conc."
        minVitSheet.Cells(firstStartRow, 3).Value = "%Req"
        minVitSheet.Cells(firstStartRow, 4).Value = "Intake"
        minVitSheet.Cells(firstStartRow, 5).Value = "Organic (%Total)"

        ' Rows firstLabelCol + 1 + i give rows 6 to 24 for the 19 entries. firstStartRow ends at
        ' 24, so after the +2 and -2 steps the border runs from the header at row 5 to row 24, and
        ' lastHighRow becomes 26.
        For i As Integer = 0 To 18
            minVitSheet.Cells(firstLabelCol + 1 + i, 1).Value = str_Min_Names(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 2).Value = str_Min_Conc(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 3).Value = str_perAMPreqCompared(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 4).Value = str_Min_EnteringSI(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 5).Value = str_perSupplied(i)
            firstStartRow = firstLabelCol + 1 + i
        Next

        firstStartRow = firstStartRow + 2

        lastRow = firstStartRow - 2
        lastColumn = 5

        minVitSheet.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        ' The additives block restarts at row 5 beside the minerals, in columns 7 to 9.
        firstStartRow = 5

        firstRow = firstStartRow
        firstColumn = 7

        minVitSheet.Cells(firstStartRow, 8).Value = "Total"
        minVitSheet.Cells(firstStartRow, 9).Value = "Diet Conc."

        ' Writes the two additive rows, 6 and 7. The block ends at row 7, below the minerals' 24,
        ' so the sheet height still comes from the mineral block.
        For i As Integer = 0 To 1
            minVitSheet.Cells(firstLabelCol + 1 + i, 7).Value = str_Add_Names(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 8).Value = str_Add_Amts(i)
            minVitSheet.Cells(firstLabelCol + 1 + i, 9).Value = str_Add_Conc(i)

            firstStartRow = firstLabelCol + 1 + i
        Next
        firstStartRow = firstStartRow + 2

        lastRow = firstStartRow - 2 'add the top label cells into rectangle
        lastColumn = 9

        minVitSheet.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        minVitSheet.Rows.Count = lastHighRow 'Adjust row count to hold last row.

        For i As Integer = 0 To minVitSheet.Columns.Count - 1
            Select Case i
                Case 0, minVitSheet.Columns.Count - 1
                    minVitSheet.Columns(i).Width = 25
                Case Else
                    minVitSheet.Columns(i).Width = 1.02 * minVitSheet.Columns(i).GetPreferredWidth
            End Select
            minVitSheet.Columns(i).Locked = True
            minVitSheet.Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Next
        minVitSheet = Nothing

        MainForm.IncrementProgress(10)

        ' Excretion tab: four columns, with N in column 2 and P in column 3.
        Dim fpexcrSheet5 As FarPoint.Win.Spread.SheetView = fpSumResults.Sheets(3)
        fpexcrSheet5.Columns.Count = 4
        lastHighRow = 0

        fpexcrSheet5.ClearRange(0, 0, fpexcrSheet5.Rows.Count, fpexcrSheet5.Columns.Count, False)

        If currCow.Recipe IsNot Nothing Then
            SetUpSumResultsSheet(fpSumResults.Sheets(3), "Excretion Summary", LocationName, CattleName, currCow.Recipe.Name)
        Else
            SetUpSumResultsSheet(fpSumResults.Sheets(3), "Excretion Summary", LocationName, CattleName, "")
        End If

        firstStartRow = 5

        firstRow = firstStartRow
        firstColumn = 1

        fpexcrSheet5.Cells(firstStartRow, 2).Value = "N"
        fpexcrSheet5.Cells(firstStartRow, 3).Value = "P"
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Intake (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_N_Intake
        fpexcrSheet5.Cells(firstStartRow, 3).Value = str_P_Intake
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Productive (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_Prod_Nitrogen
        fpexcrSheet5.Cells(firstStartRow, 3).Value = str_Prod_Phos
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Urine (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_Urinary_N
        fpexcrSheet5.Cells(firstStartRow, 3).Value = str_Urine_P
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Fecal (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_Fecal_N
        fpexcrSheet5.Cells(firstStartRow, 3).Value = str_Fecal_P
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Manure (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_total_N_Excretion
        fpexcrSheet5.Cells(firstStartRow, 3).Value = str_total_P_Excretion
        firstStartRow = firstStartRow + 2

        ' The N and P table runs from the header at row 5 to the Total Manure row at 10.
        lastRow = firstStartRow - 2
        lastColumn = 3

        fpexcrSheet5.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        firstRow = firstStartRow
        firstColumn = 1

        ' Manure masses take rows 12 to 14, each with a kg or lbs label chosen by Settings.Metric
        ' to match the DisplayWeight values.
        If Settings.Metric Then
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Fecal (kg)"
        Else
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Fecal (lbs)"
        End If
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_wet_fec_pro
        firstStartRow = firstStartRow + 1

        If Settings.Metric Then
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Urine (kg)"
        Else
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Urine (lbs)"
        End If
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_urine_pro
        firstStartRow = firstStartRow + 1

        If Settings.Metric Then
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Wet Manure (kg)"
        Else
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "Total Wet Manure (lbs)"
        End If
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_total_man_pro
        firstStartRow = firstStartRow + 2

        lastRow = firstStartRow - 2
        lastColumn = 2

        fpexcrSheet5.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        ' The last block holds the N and P ratios, the emissions and ammonia. The +2 steps inside
        ' it leave blank rows that stay within this one border.
        firstRow = firstStartRow
        firstColumn = 1


        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Productive N/Total N"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_perTotNProducedAsProdN
        firstStartRow = firstStartRow + 1
        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Productive N/Urinary N"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_perProdNtoUrinN
        firstStartRow = firstStartRow + 1
        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Manure N/Total N"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_perTotNProducedAsManureN
        firstStartRow = firstStartRow + 2
        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Productive P/Total P"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_perTotPProducedAsProdP
        firstStartRow = firstStartRow + 1
        fpexcrSheet5.Cells(firstStartRow, 1).Value = "Manure P/Total P"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_perTotPProducedAsManureP
        firstStartRow = firstStartRow + 2

        If Settings.EnergyUnits = "Mcal" Then
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (Mcal)"
        Else
            fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (MJ)"
        End If
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_CH4
        firstStartRow = firstStartRow + 1
        ' The CH4-per-unit label says Milk only for lactating dairy and lactating beef cows; every
        ' other type, dry cows included, is labelled per gain.
        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (g/kg Milk)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (g/lb Milk)"
                End If
            Case Else
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (g/kg Gain)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CH4 (g/lb Gain)"
                End If
        End Select
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_CH4Unit
        firstStartRow = firstStartRow + 1

        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 (g/kg Milk)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 (g/lb Milk)"
                End If
            Case Else
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 (g/kg Gain)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 (g/lb Gain)"
                End If
        End Select
        ' The CO2 values follow the same type list used when they were computed, so dry cows get a
        ' number under a per-gain label. All other types get "N/A" through Text.
        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow"
                fpexcrSheet5.Cells(firstStartRow, 2).Value = str_CO2Unit
            Case Else
                fpexcrSheet5.Cells(firstStartRow, 2).Text = "N/A"
        End Select
        firstStartRow = firstStartRow + 1

        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 Equiv. (g/kg Milk)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 Equiv. (g/lb Milk)"
                End If
            Case Else
                If Settings.Metric Then
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 Equiv. (g/kg Gain)"
                Else
                    fpexcrSheet5.Cells(firstStartRow, 1).Value = "CO2 Equiv. (g/lb Gain)"
                End If
        End Select
        Select Case currCow.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow"
                fpexcrSheet5.Cells(firstStartRow, 2).Value = str_CO2EquivUnit
            Case Else
                fpexcrSheet5.Cells(firstStartRow, 2).Text = "N/A"
        End Select
        firstStartRow = firstStartRow + 1

        fpexcrSheet5.Cells(firstStartRow, 1).Value = "NH3 Potential (g)"
        fpexcrSheet5.Cells(firstStartRow, 2).Value = str_NH3
        firstStartRow = firstStartRow + 1

        ' Here the last step was +1, so only 1 is subtracted. The rows run 16 to 27, firstStartRow
        ' is 28, and lastHighRow becomes 29.
        lastRow = firstStartRow - 1
        lastColumn = 2

        fpexcrSheet5.Cells(firstRow, firstColumn, lastRow, lastColumn).Border = thickBorder
        If lastRow > lastHighRow Then lastHighRow = lastRow + 2

        fpexcrSheet5.Rows.Count = lastHighRow 'Adjust row count to hold last row.

        For i As Integer = 0 To fpexcrSheet5.Columns.Count - 1
            Select Case i
                Case 0, fpexcrSheet5.Columns.Count - 1
                    fpexcrSheet5.Columns(i).Width = 25
                Case Else
                    fpexcrSheet5.Columns(i).Width = 1.02 * fpexcrSheet5.Columns(i).GetPreferredWidth
            End Select
            fpexcrSheet5.Columns(i).Locked = True
            fpexcrSheet5.Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Next
        fpexcrSheet5 = Nothing

        ' Final spread settings: scroll bars and tab strip appear only when needed, tabs sit at
        ' the bottom, and the control fills its parent and is enabled once all four tabs are
        ' filled.
        With fpSumResults
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .Dock = DockStyle.Fill
            .TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
            .TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Bottom
            .Enabled = True
        End With
        MainForm.IncrementProgress(10)
    End Sub

End Class
