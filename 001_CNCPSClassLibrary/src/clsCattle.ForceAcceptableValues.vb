' Clamps the stored inputs of this cattle object into fixed ranges, choosing a block of checks by
' the animal-type string passed in. Each check compares one field with a pair of bounds named
' after it with _MIN and _MAX, which are not declared in this file. A low value is raised to the
' minimum and a high value is lowered to the maximum. All five blocks clamp the same fields
' against the same bounds and differ only in how they treat BreedType. Pregnancy, calving,
' birth-weight, milk and body-fat values are written straight to their backing fields, while
' body-weight, period and ADG values are written through their properties.
Imports System.Math
Imports CNCPSModelEN
Imports CNCPS_Cattle_Functions
Imports CNCPS_Parameters


Partial Public Class clsCattle
#Region "Animal Object"

#Region "Forced Acceptable Values"
    ''' <summary>
    ''' Changes this instance in place and returns nothing. It raises no error for out-of-range
    ''' data, so a caller that needs to know whether a value was altered must compare it before and
    ''' after the call.
    ''' </summary>
    Public Sub ForceAcceptableValues(ByVal AnimalType As String)
        ' Each branch runs only when the argument equals one of the Case labels. There is no Case
        ' Else, so a misspelt type, an empty string or Nothing skips every clamp and leaves
        ' out-of-range values in place.
        Select Case AnimalType
            ' Dairy lactating block. Besides the range checks, it overwrites BreedType with
            ' "Dairy" whatever it held before, so any other breed text entered for this animal
            ' type is lost.
            Case "Lactating Dairy Cow"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                ' The lower check runs before the upper one. With example bounds of 1 and 15, an
                ' age of 0.3 becomes 1, an age of 22 becomes 15 and an age of 4 is kept. Both
                ' tests are strict, so a value exactly on a bound is left alone. If a minimum ever
                ' exceeded its maximum, the upper check would run last and the field would end at
                ' the maximum.
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                ' Days pregnant is bounded on its own. Nothing here ties it to CalvingInterval or
                ' DaysSinceCalving, so those values can still disagree with each other after the
                ' clamp.
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                ' The bounds carry no animal-type qualifier, so this block cannot give lactating
                ' cows a narrower days-since-calving range than any other block.
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                ' The calving interval is written to its backing field, so nothing that a
                ' CalvingInterval property might do on assignment runs here.
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                ' Calf birth weight is clamped against the shared CBW bounds and stored directly
                ' in _CBW.
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                ' AOFC is bounded like the other day counts, with no link to Age in this method.
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                ' Milk yield, fat, protein and lactose each have their own pair of bounds. This
                ' block applies them exactly as the non-lactating blocks do.
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                ' The milk components are bounded one at a time, so their total is not checked
                ' against anything here.
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                ' This is the last check in the backing-field group; the BreedType assignment
                ' follows before the weight checks begin.
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX
                ' BreedType
                _BreedType = "Dairy"

                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                ' From the mean-weight checks through ADG, each test reads the backing field but
                ' assigns through the property. Any logic in those setters therefore runs when a
                ' value is clamped, and it also runs for the upper check after a lower clamp.
                ' Changing these lines to assign the field would skip that logic.
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                ' Shrunk and full body weights are clamped separately with their own bounds.
                ' Neither is recomputed from the other here, so after clamping they need not keep
                ' any fixed relation.
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                ' Mature weights are bounded independently of the current and final weights, so a
                ' final weight above the mature weight is not prevented here.
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                ' Period-in and period-out weights are clamped one by one. An out weight below the
                ' in weight is kept as it is, and the pair is not checked against DaysInPeriod or
                ' ADG.
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                ' The full-weight period bounds are separate from the shrunk-weight ones, so
                ' changing one pair does not move the other.
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                ' Final full body weight uses its own pair of bounds and is not derived from
                ' FinalSBW in this method.
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                ' The period length is bounded without reference to the in and out weights, so
                ' weight gain divided by days need not equal the clamped ADG.
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                ' Whether a weight loss survives depends only on ADG_MIN. With example bounds of 0
                ' and 2.5, a gain of -0.4 kg/d becomes 0, 3 becomes 2.5 and 1.1 is kept.
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                ' Final body fat goes back to the backing field rather than the property, unlike
                ' the weight and ADG checks just above, so no setter logic runs for it.
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
            ' Beef lactating block. It applies every bound the dairy block uses, but it replaces
            ' BreedType only when it reads exactly "Dairy", so any other breed text, including an
            ' empty one, is kept.
            Case "Lactating Beef Cow"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                ' These bounds are the same names as in the dairy block, so changing any limit
                ' changes both lactating blocks at once.
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX
                ' BreedType
                If _BreedType = "Dairy" Then _BreedType = "Beef"

                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                ' As in the other blocks, the mean shrunk weight is tested through its field and
                ' set through its property.
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
            ' Dry cow block. The milk yield and composition fields are still clamped with the same
            ' bounds as for lactating cows, and BreedType is left untouched.
            Case "Dry Cow"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                ' If MilkProduction_MIN is above zero, a dry cow entered with no milk yield comes
                ' out with that minimum yield.
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                ' The weight and growth checks from here on match the lactating blocks line for
                ' line.
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
            ' Replacement heifer block. The calving and milk fields are clamped exactly as for
            ' cows, with no special case for an animal that has not calved or is not milking.
            Case "Replacement Heifer"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                ' A heifer's zero DaysSinceCalving or CalvingInterval is raised to the shared
                ' minimum whenever that minimum is positive.
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                ' Milk yield is bounded here too, even though nothing in this block treats a
                ' heifer as lactating.
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
            ' Growing and finishing block. It applies the same pregnancy, calving and milk clamps
            ' as the cow blocks and leaves BreedType as it is, so "Dairy", "Beef" or any other
            ' text passes through.
            Case "Growing/Finishing"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                ' Days pregnant is bounded for growing cattle with the shared limits, so a nonzero
                ' value inside the range is kept.
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                ' AOFC is clamped with the same bounds as for cows, whatever the animal's age.
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX


                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
            ' Dual-purpose block. It matches the beef lactating block except that BreedType is not
            ' rewritten, so "Dairy" is kept here while the beef block would change it to "Beef".
            Case "Dual Purpose"
                ' age (yr)
                If _Age < Age_MIN Then _Age = Age_MIN
                If _Age > Age_MAX Then _Age = Age_MAX
                ' DaysPreg
                If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
                If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX
                'DaysSinceCalving
                If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
                If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX
                ' CalvingInterval
                If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
                If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX
                ' CBW (kg)
                If _CBW < CBW_MIN Then _CBW = CBW_MIN
                If _CBW > CBW_MAX Then _CBW = CBW_MAX
                ' AOFC (days)
                If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
                If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX
                ' MilkProduction (kg/d)
                If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
                ' Milk yield for a dual-purpose animal is bounded by the same limits as for dairy
                ' cows.
                If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX
                ' MilkFat (%)
                If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
                If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX
                ' MilkProtein (%)
                If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
                If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX
                ' MilkLactose (%)
                If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
                If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

                ' mean SBW (kg)
                If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
                If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX
                ' mean FBW (kg)
                If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
                If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX
                ' mature  SBW (kg)
                If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
                If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX
                ' mature FBW (kg)
                If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
                If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX
                ' PeriodInSBW (kg)
                If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
                If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX
                ' PeriodOutSBW (kg)
                If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
                If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX
                ' PeriodInFBW (kg)
                If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
                If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX
                ' PeriodOutFBW (kg)
                If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
                If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX
                ' final SBW (kg)
                If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
                If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX
                ' final FBW (kg)
                If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
                If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX
                ' DaysInPeriod (days)
                If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
                If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX
                ' ADG (kg/d)
                If _ADG < ADG_MIN Then ADG = ADG_MIN
                ' The upper ADG check of the last block also assigns through the property, so any
                ' setter logic runs here as well.
                If _ADG > ADG_MAX Then ADG = ADG_MAX
                ' FinalBodyFat (% FBW)
                If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
                ' This is the final check. Control then leaves the Select Case and the sub
                ' returns, with the instance holding the clamped values and nothing reporting
                ' which of them changed.
                If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX
        End Select
    End Sub
#End Region

#End Region

End Class
