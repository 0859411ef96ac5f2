' Fills in missing or out-of-range NASEM bioavailability coefficients for a feed's minerals and
' vitamins, and reports which ones it replaced. The work is done by one function that reads and
' writes the class's private _X_BioAvail_NASEM fields, and reads the private _FeedType field to
' pick feed-type-specific defaults for Ca and P. The caller names one nutrient or "All". It gets
' back the names of the nutrients whose stored value was replaced. Values already in range are
' left alone, so calling it again right away changes nothing and returns an empty list.
Imports System.Xml.Serialization

Partial Public Class clsFeed


#Region "NASEM Bio-Availability Subs"
    ''' <summary>
    ''' Returns a new list naming each coefficient it overwrote, in the order it checked them. An
    ''' empty result means every requested value was already usable or the argument matched no case.
    ''' The function name doubles as the return variable, so each Add goes straight into the
    ''' returned list.
    ''' </summary>
    Public Function AdjustNASEMBioAvails(ByVal MinVitsToAdust As String) As List(Of String)
        ' Created before the Select so the caller always gets a list, never Nothing, even when no
        ' branch runs.
        AdjustNASEMBioAvails = New List(Of String)
        ' Matching is exact and case-sensitive, so "all" or "ca" match no case and the function
        ' returns an empty list with no fields changed.
        Select Case MinVitsToAdust
            ' Runs every check in a fixed order (Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co,
            ' I, VitA, VitD, VitE), so the returned names come out in that order.
            Case "All"
                ' A coefficient is kept only if it lies in the range above 0 and up to 1. Zero,
                ' negatives and anything above 1 are replaced, while exactly 1.0 stays. For
                ' example, 0 or 1.5 is replaced, but 0.45 is kept.
                If _Ca_BioAvail_NASEM <= 0 Or _Ca_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Ca")
                    ' The Ca default depends on the feed category string. There is no Case Else,
                    ' so a feed type not listed here leaves _Ca_BioAvail_NASEM at its out-of-range
                    ' value even though "Ca" was already added to the result.
                    Select Case _FeedType
                        Case "Additive"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Amino Acid"
                            _Ca_BioAvail_NASEM = 0.59
                        Case "Animal Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Fat"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Min/Vit"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Energy"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Fat"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Grain Type Forage"
                            _Ca_BioAvail_NASEM = 0.4
                        Case "Hay Crop Forage"
                            ' Worked case: a "Hay Crop Forage" feed with Ca stored as 0 ends with
                            ' 0.36, and the list holds "Ca".
                            _Ca_BioAvail_NASEM = 0.36
                        Case "Min/Vit"
                            _Ca_BioAvail_NASEM = 0.59
                        Case "Plant Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Tropical Energy"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Tropical Grain Forage"
                            _Ca_BioAvail_NASEM = 0.4
                        Case "Tropical Hay Crop Forage"
                            _Ca_BioAvail_NASEM = 0.39
                        Case "Tropical Protein"
                            _Ca_BioAvail_NASEM = 0.6
                    End Select
                End If
                ' Same range rule as Ca. For example, a "Grain Type Forage" feed with P at 1.2
                ' gets 0.82 and adds "P".
                If _P_BioAvail_NASEM <= 0 Or _P_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("P")
                    ' The P table uses the same category strings as the Ca table but different
                    ' values. A category string missing here behaves as for Ca: the name is added
                    ' but the value is unchanged.
                    Select Case _FeedType
                        Case "Additive"
                            _P_BioAvail_NASEM = 0.68
                        Case "Amino Acid"
                            _P_BioAvail_NASEM = 0.7
                        Case "Animal Protein"
                            _P_BioAvail_NASEM = 0.69
                        Case "Commercial Fat"
                            _P_BioAvail_NASEM = 0.74
                        Case "Commercial Min/Vit"
                            _P_BioAvail_NASEM = 0.68
                        Case "Commercial Protein"
                            _P_BioAvail_NASEM = 0.68
                        Case "Energy"
                            _P_BioAvail_NASEM = 0.71
                        Case "Fat"
                            _P_BioAvail_NASEM = 0.68
                        Case "Grain Type Forage"
                            _P_BioAvail_NASEM = 0.82
                        Case "Hay Crop Forage"
                            _P_BioAvail_NASEM = 0.79
                        Case "Min/Vit"
                            _P_BioAvail_NASEM = 0.69
                        Case "Plant Protein"
                            _P_BioAvail_NASEM = 0.71
                        Case "Tropical Energy"
                            _P_BioAvail_NASEM = 0.7
                        Case "Tropical Grain Forage"
                            _P_BioAvail_NASEM = 0.8
                        Case "Tropical Hay Crop Forage"
                            _P_BioAvail_NASEM = 0.79
                        Case "Tropical Protein"
                            _P_BioAvail_NASEM = 0.69
                    End Select

                End If
                ' From Mg onward the default is a single constant that does not depend on
                ' _FeedType.
                If _Mg_BioAvail_NASEM <= 0 Or _Mg_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Mg")
                    _Mg_BioAvail_NASEM = 0.31
                End If
                If _K_BioAvail_NASEM <= 0 Or _K_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("K")
                    ' A default of 1.0 sits at the top of the accepted range, so a later call will
                    ' keep it.
                    _K_BioAvail_NASEM = 1.0
                End If
                If _S_BioAvail_NASEM <= 0 Or _S_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("S")
                    _S_BioAvail_NASEM = 1.0
                End If
                If _Na_BioAvail_NASEM <= 0 Or _Na_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Na")
                    _Na_BioAvail_NASEM = 1.0
                End If
                If _Cl_BioAvail_NASEM <= 0 Or _Cl_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Cl")
                    _Cl_BioAvail_NASEM = 1.0
                End If
                If _Fe_BioAvail_NASEM <= 0 Or _Fe_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Fe")
                    _Fe_BioAvail_NASEM = 1.0
                End If
                If _Zn_BioAvail_NASEM <= 0 Or _Zn_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Zn")
                    ' Zn, Cu and Mn get fixed fractions well below 1 (0.2, 0.05 and 0.004) rather
                    ' than 1.0.
                    _Zn_BioAvail_NASEM = 0.2
                End If
                If _Cu_BioAvail_NASEM <= 0 Or _Cu_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Cu")
                    _Cu_BioAvail_NASEM = 0.05
                End If
                If _Mn_BioAvail_NASEM <= 0 Or _Mn_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Mn")
                    ' 0.004 is above 0, so it passes the range check on any later call and is not
                    ' replaced again.
                    _Mn_BioAvail_NASEM = 0.004
                End If
                If _Se_BioAvail_NASEM <= 0 Or _Se_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Se")
                    _Se_BioAvail_NASEM = 1.0
                End If
                If _Co_BioAvail_NASEM <= 0 Or _Co_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Co")
                    _Co_BioAvail_NASEM = 1.0
                End If
                If _I_BioAvail_NASEM <= 0 Or _I_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("I")
                    _I_BioAvail_NASEM = 1.0
                End If
                ' The vitamin coefficients follow the same range rule as the minerals and default
                ' to 1.0.
                If _VitA_BioAvail_NASEM <= 0 Or _VitA_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitA")
                    _VitA_BioAvail_NASEM = 1.0
                End If
                If _VitD_BioAvail_NASEM <= 0 Or _VitD_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitD")
                    _VitD_BioAvail_NASEM = 1.0
                End If
                If _VitE_BioAvail_NASEM <= 0 Or _VitE_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitE")
                    _VitE_BioAvail_NASEM = 1.0
                End If
            ' Each single-nutrient case repeats the check and default from the "All" branch. A
            ' change to a default or to the accepted range has to be made in both places, or the
            ' two paths will give different values for the same feed.
            Case "Ca"
                If _Ca_BioAvail_NASEM <= 0 Or _Ca_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Ca")
                    ' This table must stay identical to the Ca table in the "All" branch,
                    ' including its category strings.
                    Select Case _FeedType
                        Case "Additive"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Amino Acid"
                            _Ca_BioAvail_NASEM = 0.59
                        Case "Animal Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Fat"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Min/Vit"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Commercial Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Energy"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Fat"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Grain Type Forage"
                            _Ca_BioAvail_NASEM = 0.4
                        Case "Hay Crop Forage"
                            _Ca_BioAvail_NASEM = 0.36
                        Case "Min/Vit"
                            _Ca_BioAvail_NASEM = 0.59
                        Case "Plant Protein"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Tropical Energy"
                            _Ca_BioAvail_NASEM = 0.6
                        Case "Tropical Grain Forage"
                            _Ca_BioAvail_NASEM = 0.4
                        Case "Tropical Hay Crop Forage"
                            _Ca_BioAvail_NASEM = 0.39
                        Case "Tropical Protein"
                            _Ca_BioAvail_NASEM = 0.6
                    End Select
                End If
            ' Only P is checked here. Ca and the other coefficients are untouched even if they are
            ' out of range.
            Case "P"
                If _P_BioAvail_NASEM <= 0 Or _P_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("P")
                    ' This table must stay identical to the P table in the "All" branch, including
                    ' its category strings.
                    Select Case _FeedType
                        Case "Additive"
                            _P_BioAvail_NASEM = 0.68
                        Case "Amino Acid"
                            _P_BioAvail_NASEM = 0.7
                        Case "Animal Protein"
                            _P_BioAvail_NASEM = 0.69
                        Case "Commercial Fat"
                            _P_BioAvail_NASEM = 0.74
                        Case "Commercial Min/Vit"
                            _P_BioAvail_NASEM = 0.68
                        Case "Commercial Protein"
                            _P_BioAvail_NASEM = 0.68
                        Case "Energy"
                            _P_BioAvail_NASEM = 0.71
                        Case "Fat"
                            _P_BioAvail_NASEM = 0.68
                        Case "Grain Type Forage"
                            _P_BioAvail_NASEM = 0.82
                        Case "Hay Crop Forage"
                            _P_BioAvail_NASEM = 0.79
                        Case "Min/Vit"
                            _P_BioAvail_NASEM = 0.69
                        Case "Plant Protein"
                            _P_BioAvail_NASEM = 0.71
                        Case "Tropical Energy"
                            _P_BioAvail_NASEM = 0.7
                        Case "Tropical Grain Forage"
                            _P_BioAvail_NASEM = 0.8
                        Case "Tropical Hay Crop Forage"
                            _P_BioAvail_NASEM = 0.79
                        Case "Tropical Protein"
                            _P_BioAvail_NASEM = 0.69
                    End Select

                End If
            ' Mg default 0.31, as in the "All" branch.
            Case "Mg"
                If _Mg_BioAvail_NASEM <= 0 Or _Mg_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Mg")
                    _Mg_BioAvail_NASEM = 0.31
                End If
            Case "K"
                If _K_BioAvail_NASEM <= 0 Or _K_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("K")
                    _K_BioAvail_NASEM = 1.0
                End If
            Case "S"
                If _S_BioAvail_NASEM <= 0 Or _S_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("S")
                    _S_BioAvail_NASEM = 1.0
                End If
            Case "Na"
                If _Na_BioAvail_NASEM <= 0 Or _Na_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Na")
                    _Na_BioAvail_NASEM = 1.0
                End If
            Case "Cl"
                If _Cl_BioAvail_NASEM <= 0 Or _Cl_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Cl")
                    _Cl_BioAvail_NASEM = 1.0
                End If
            Case "Fe"
                If _Fe_BioAvail_NASEM <= 0 Or _Fe_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Fe")
                    _Fe_BioAvail_NASEM = 1.0
                End If
            ' Zn default 0.2, as in the "All" branch.
            Case "Zn"
                If _Zn_BioAvail_NASEM <= 0 Or _Zn_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Zn")
                    _Zn_BioAvail_NASEM = 0.2
                End If
            Case "Cu"
                If _Cu_BioAvail_NASEM <= 0 Or _Cu_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Cu")
                    _Cu_BioAvail_NASEM = 0.05
                End If
            ' Mn default 0.004, as in the "All" branch.
            Case "Mn"
                If _Mn_BioAvail_NASEM <= 0 Or _Mn_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Mn")
                    _Mn_BioAvail_NASEM = 0.004
                End If
            Case "Se"
                If _Se_BioAvail_NASEM <= 0 Or _Se_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Se")
                    _Se_BioAvail_NASEM = 1.0
                End If
            Case "Co"
                If _Co_BioAvail_NASEM <= 0 Or _Co_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("Co")
                    _Co_BioAvail_NASEM = 1.0
                End If
            Case "I"
                If _I_BioAvail_NASEM <= 0 Or _I_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("I")
                    _I_BioAvail_NASEM = 1.0
                End If
            ' The three vitamin cases reset to 1.0 and add the vitamin's name, exactly as the
            ' "All" branch does.
            Case "VitA"
                If _VitA_BioAvail_NASEM <= 0 Or _VitA_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitA")
                    _VitA_BioAvail_NASEM = 1.0
                End If
            Case "VitD"
                If _VitD_BioAvail_NASEM <= 0 Or _VitD_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitD")
                    _VitD_BioAvail_NASEM = 1.0
                End If
            ' Last recognised name. Any other string, including an empty one, falls through the
            ' Select with no effect, and the function returns an empty list.
            Case "VitE"
                If _VitE_BioAvail_NASEM <= 0 Or _VitE_BioAvail_NASEM > 1.0# Then
                    AdjustNASEMBioAvails.Add("VitE")
                    _VitE_BioAvail_NASEM = 1.0
                End If
        End Select

    End Function
#End Region

End Class
