' Extends clsCattle with the six-stage TargetWeights enumeration and with SetMinMaxValues, which
' loads lower and upper bounds for one animal type into the class's paired _MIN and _MAX members.
' The caller passes an animal type string, and the matching Case assigns all 22 bound pairs in one
' pass, so after a matching call every pair reflects that type. A string that matches no Case
' changes nothing, and the bounds from any earlier call stay in place. The five categories share
' most numbers and differ mainly in the age floor, the weight floors and which reproductive and
' milk ranges are closed to zero.
Partial Public Class clsCattle
#Region "Enumerations"

    ''' <summary>
    ''' Members take the default underlying values in declaration order, so Breeding is 0 and
    ''' FifthPlusCalving is 5; inserting or reordering members shifts every later value.
    ''' </summary>
    Public Enum TargetWeights
        Breeding
        FirstCalving
        SecondCalving
        ThirdCalving
        FourthCalving
        FifthPlusCalving
    End Enum

#End Region 'Enumerations

#Region "Private Vars"
#End Region 'Private Vars

#Region "Procedures"
    ''' <summary>
    ''' Only assigns bounds and checks no input against them. The Case labels are exact literals, so
    ''' a type spelled or spaced differently falls through every Case.
    ''' </summary>
    Public Sub SetMinMaxValues(ByVal AnimalType As String)
        Select Case AnimalType
            ' Both lactating types share one branch, so changing a number here changes it for
            ' both.
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                ' DaysSinceCalving is open up to 730 for the calved categories and closed to 0..0
                ' for the heifer and growing types.
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                ' Lactating types allow 0 to 200 for MilkProduction. The dry, heifer and growing
                ' branches set the maximum to 0, which leaves zero as the only value inside the
                ' range.
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                ' In every branch, each FBW bound is set a little above the matching SBW bound,
                ' for example 200 and 1500 against 208 and 1563 here. Keep the pairs in step when
                ' editing either one.
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                ' DaysInPeriod starts at 1 in every branch, so a zero-day period lies outside the
                ' range for all types.
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                ' FinalBodyFat is 10 to 50 for every type.
                FinalBodyFat_MIN = 10
                FinalBodyFat_MAX = 50
            ' Matches the lactating branch value for value except MilkProduction_MAX, which is 0.
            Case "Dry Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10
                FinalBodyFat_MAX = 50
            ' The age floor drops to 1. DaysSinceCalving is closed to 0..0 and CalvingInterval may
            ' start at 0, while pregnancy, CBW and AOFC keep the cow ranges.
            Case "Replacement Heifer"
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                ' Heifer weight floors are lowered to 50 for SBW and 52 for FBW, and the upper
                ' limits keep the cow values.
                MeanSBW_MIN = 50
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 52
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 50
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 52
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 50
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 50
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 52
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 52
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 50
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 52
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10
                FinalBodyFat_MAX = 50
            ' Age starts at 2, and DaysPreg, DaysSinceCalving, CBW, AOFC and MilkProduction are
            ' all closed to 0..0. MilkFat, MilkProtein and MilkLactose still keep 0 to 10.
            Case "Growing/Finishing"
                Age_MIN = 2
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 0
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                ' With both ends set to 0, zero is the only value inside the CBW range, and the
                ' same holds for AOFC below.
                CBW_MIN = 0
                CBW_MAX = 0
                AOFC_MIN = 0
                AOFC_MAX = 0
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                ' The weight floors here are the lowest of any branch, 30 for SBW and 32 for FBW.
                MeanSBW_MIN = 30
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 32
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 30
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 32
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 30
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 30
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 32
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 32
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 30
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 32
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10
                FinalBodyFat_MAX = 50
            ' Every value in this branch equals the lactating branch, but it is kept as a separate
            ' Case, so an edit to one does not carry over to the other.
            Case "Dual Purpose"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10
                FinalBodyFat_MAX = 50
        End Select
    End Sub
#End Region 'Procedures

End Class
