Partial Public Class clsOptimizer
    Private curTotalDMI, curTotalME, curTotalMP, curTotalNDF, curTotalpeNDF, curTotalNFC, _
    curTotalStarch, curTotalSugar, curTotalForage, curTotalEE, curTotalPept, curTotalNH3, _
    curTotalMet, curTotalLys, curTotalCa, curTotalP As Single


#Region "Misc Subs and Functions"
    ''' <summary>
    ''' Returns "PERFECT" when every selected nutrient lies within its target percent range, and
    ''' "SAFE" when all lie within the safe percent range. Otherwise it returns one line per
    ''' nutrient outside the safe range, each ending in vbCrLf.
    ''' </summary>
    Public Function CheckConstraints() As String
        Dim curValue, reqNutQty As Single
        Dim perfReq, safeReq As Boolean
        CheckConstraints = ""
        perfReq = True
        safeReq = True
        If Not IsNothing(_OptRation) AndAlso Not IsNothing(_OptRation.Recipe.Name) Then
            ' The ration's recipe and dry matter are assigned to _C before Evaluate, so the
            ' requirements read below belong to this ration.
            _C.Recipe = _OptRation.Recipe
            _C.TotalDMFed = _OptRation.TotalDMFed
        Else
            Return "Invalid Ration"
        End If
        _C.Evaluate()

        ' Unselected constraints still pass through the Select, but they are never tested.
        For nutr As Integer = 0 To NCs.Count - 1
            ' A name that matches no case leaves curValue and reqNutQty as they were set for the
            ' previous constraint.
            Select Case NCs(nutr).Name
                ' The DMI requirement is the first constraint's Base, not a value from _C.
                Case "DMI (%Rqd)" : curValue = curTotalDMI : reqNutQty = NCs(0).Base
                Case "ME (%Rqd)" : curValue = curTotalME : reqNutQty = _C.MEng_Total_Req
                Case "MP (%Rqd)" : curValue = curTotalMP : reqNutQty = _C.MP_Total_Req
                ' The %DM nutrients are divided by total DM fed, so the percentage is their share
                ' of diet dry matter.
                Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)" : curValue = curTotalNDF : reqNutQty = _C.GIT.TotalDMFed
                Case "peNDF (%DM)" : curValue = curTotalpeNDF : reqNutQty = _C.GIT.TotalDMFed
                Case "NFC (%DM)" : curValue = curTotalNFC : reqNutQty = _C.GIT.TotalDMFed
                Case "Starch (%DM)" : curValue = curTotalStarch : reqNutQty = _C.GIT.TotalDMFed
                Case "Sugar (%DM)" : curValue = curTotalSugar : reqNutQty = _C.GIT.TotalDMFed
                Case "Forage (%DM)" : curValue = curTotalForage : reqNutQty = _C.GIT.TotalDMFed
                Case "EE (%DM)" : curValue = curTotalEE : reqNutQty = _C.GIT.TotalDMFed
                Case "Pept (%Rqd)" : curValue = curTotalPept : reqNutQty = _C.GIT.Rumen.PepRequired
                Case "Rumen-N (%Rqd)" : curValue = curTotalNH3 : reqNutQty = _C.GIT.Rumen.NH3_Required
                Case "Met (%Rqd)" : curValue = curTotalMet : reqNutQty = _C.AA_MP_Req(0)
                Case "Lys (%Rqd)" : curValue = curTotalLys : reqNutQty = _C.AA_MP_Req(1)
                Case "Ca (%Rqd)" : curValue = curTotalCa : reqNutQty = _C.Total_Ca_Req
                Case "P (%Rqd)" : curValue = curTotalP : reqNutQty = _C.Total_P_Req
            End Select

            Dim selected As Boolean = NCs(nutr).Selected
            Dim NutrVal_Perc As Single
            Dim NCMin As Single = NCs(nutr).Min
            Dim NCSafeMin As Single = 0.99 * NCMin
            Dim NCMax As Single = NCs(nutr).Max
            Dim NCSafeMax As Single = 1.01 * NCMax

            If selected = True Then
                ' For example, curValue 22 against reqNutQty 20 gives 110; with perMin 95 and
                ' perMax 105 the ration is not perfect, but it is still safe if perSafeMax is 112.
                ' If reqNutQty is zero, the Single result is infinity or NaN. A NaN fails every
                ' comparison, so it clears both flags and adds only a line break.
                NutrVal_Perc = (curValue / reqNutQty) * 100
                If Not (NutrVal_Perc >= NCs(nutr).perMin And NutrVal_Perc <= NCs(nutr).perMax) Then
                    perfReq = False
                    If Not (NutrVal_Perc >= NCs(nutr).perSafeMin And NutrVal_Perc <= NCs(nutr).perSafeMax) Then
                        safeReq = False
                        If NutrVal_Perc < NCs(nutr).perSafeMin Then
                            CheckConstraints &= NCs(nutr).Name & ": " & Format(NutrVal_Perc, "0.000") & " < " & Format(NCs(nutr).perSafeMin, "0.000") & " (%Req)"
                        ElseIf NutrVal_Perc > NCs(nutr).perSafeMax Then
                            CheckConstraints &= NCs(nutr).Name & ": " & Format(NutrVal_Perc, "0.000") & " > " & Format(NCs(nutr).perSafeMax, "0.000") & " (%Req)"
                        End If
                        CheckConstraints &= vbCrLf
                    End If
                End If
            End If
        Next

        ' One nutrient outside its target range rules out PERFECT. One outside its safe range also
        ' rules out SAFE.
        If perfReq = True Then
            Return "PERFECT"
        ElseIf safeReq = True Then
            Return "SAFE"
        Else
            Return CheckConstraints
        End If
    End Function
#End Region

#Region "Events and Delegates"
    ''' <summary>
    ''' Amt carries an integer progress amount alongside a message.
    ''' </summary>
    Public Delegate Sub ProgressEventHandler(ByVal Amt As Integer, ByVal msg As String)
    Public Delegate Sub ReadyToOptimizeEventHandler(ByVal Matrix As String)
    Public Delegate Sub UpdateEventHandler(ByVal Status As String)
#End Region

End Class
