Imports System.Data.OleDb
Imports CNCPS_Class_Library
Imports CenterSpace.NMath.Core
Imports NMath.LP
Imports CNCPS_Class_Library_Extended.clsNaN

Partial Public Class clsOptimizer
    'Define variables

    ''' <summary>
    ''' Items in newNCs and newFCs are read late-bound by property name and converted with CStr,
    ''' CBool, CDbl and CSng, so a missing property or a value that can't be converted throws here.
    ''' </summary>
    Public Sub New(ByVal C As clsCattle, ByVal newNCs As ArrayList, ByVal newFCs As ArrayList)
        ' Declared once, outside the loop, so a constraint whose name matches no Case keeps the
        ' amount from the previous constraint, or zero if it comes first.
        Dim ReqAmount As Single

        'At the start, we assume C has the default Recipe, and not a user entered one
        'When RunOptimizer is done, it  must set C to its original composition
        Me.C = New clsCattle(C, "N/A")
        ' Evaluated before the loop below reads values such as PredDMI and MEng_Total_Req from _C.
        Me.C.Evaluate()
        Dim tmpRation As clsRation = Nothing
        ' If the farm has no recipe under the animal's name, orgRation and orgRecipe stay Nothing
        ' and Fds ends up empty.
        If Not CNCPS_Main.Farm.Recipes(C.RecipeName) Is Nothing Then tmpRation = New clsRation(CNCPS_Main.Farm.Recipes(C.RecipeName), C.TotalDMFed)
        If Not tmpRation Is Nothing Then Me.orgRation = New clsRation(tmpRation)
        If Not CNCPS_Main.Farm.Recipes(C.RecipeName) Is Nothing Then Me.orgRecipe = New clsRecipe(CNCPS_Main.Farm.Recipes(C.RecipeName), "")
        Me.orgTotalDMFed = C.TotalDMFed

        Dim newFds As New ArrayList
        ' The guard skips the copy when there is no ration or the ration has no feeds.
        If Not Me.orgRation Is Nothing AndAlso Me.orgRation.Feeds.Count > 0 Then
            For i = 0 To Me.orgRation.Feeds.Count - 1
                newFds.Add(Me.orgRation.Feeds(i))
            Next
        End If

        Me.Fds = New ArrayList

        If newFds.Count > 0 Then
            For i = 0 To newFds.Count - 1
                Me.Fds.Add(newFds.Item(i))
            Next
        End If

        'Define the Nutritional Constraints ArrayList
        'NCs contains VarName, Selected, perMin, perMax, perSafeMin, and perSafeMax
        Me.NCs = New ArrayList
        Me.FCs = New ArrayList

        ' The %DM limits all take predicted DMI as their base, while the %Rqd limits take the
        ' matching requirement. For example, Met uses AA_MP_Req(0) and Lys uses AA_MP_Req(1).
        If newNCs.Count > 0 Then
            For Nut = 0 To newNCs.Count - 1
                ' Names must match exactly, including the unit suffix in brackets. NDF, aNDF and
                ' aNDFom share one case.
                Select Case newNCs.Item(Nut).Name
                    Case "DMI (%Rqd)"
                        ReqAmount = Me._C.PredDMI
                    Case "ME (%Rqd)"
                        ReqAmount = _C.MEng_Total_Req
                    Case "MP (%Rqd)"
                        ReqAmount = _C.MP_Total_Req
                    Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "peNDF (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "NFC (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "Starch (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "Sugar (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "Forage (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "EE (%DM)"
                        ReqAmount = _C.PredDMI
                    Case "Pept (%Rqd)"
                        ReqAmount = Me._C.GIT.Rumen.PepRequired
                    Case "Rumen-N (%Rqd)"
                        ReqAmount = Me._C.GIT.Rumen.NH3_Required
                    Case "Met (%Rqd)"
                        ReqAmount = Me._C.AA_MP_Req(0)
                    Case "Lys (%Rqd)"
                        ReqAmount = Me._C.AA_MP_Req(1)
                    Case "Ca (%Rqd)"
                        ReqAmount = _C.Total_Ca_Req
                    Case "P (%Rqd)"
                        ReqAmount = _C.Total_P_Req
                End Select
                'NCs contains VarName, Selected, perMin, perMax, perSafeMin, and perSafeMax
                Me.NCs.Add(Me.NewNC(CStr(newNCs.Item(Nut).Name), CBool(newNCs.Item(Nut).Selected), CDbl(newNCs.Item(Nut).perMin), CDbl(newNCs.Item(Nut).perMax), CDbl(newNCs.Item(Nut).perSafeMin), CDbl(newNCs.Item(Nut).perSafeMax), ReqAmount))

            Next
        End If

        If newFCs.Count > 0 Then
            For Food = 0 To newFCs.Count - 1
                ' Each feed constraint keeps its feed ID, its selection flag, its cost, and its
                ' minimum and maximum amounts as Single.
                Me.FCs.Add(Me.NewFC(CStr(newFCs.Item(Food).FeedID), CBool(newFCs.Item(Food).Selected), CSng(newFCs.Item(Food).Cost), CSng(newFCs.Item(Food).Min), CSng(newFCs.Item(Food).Max)))
            Next
        End If

        ' Called last because the base feeds depend on the feeds and feed constraints set above.
        Me.DefineBaseFeeds()
    End Sub

    ''' <summary>
    ''' Copies another optimizer. Requirements are worked out again from a fresh copy of its animal,
    ''' not taken from its stored constraints.
    ''' </summary>
    Public Sub New(ByVal ExistingOpt As clsOptimizer)
        Dim Index As Integer
        Dim ReqAmount As Single
        With ExistingOpt
            ' Copies the source optimizer's animal rather than its original caller's animal, then
            ' evaluates it before any requirement is read.
            Me.C = New clsCattle(.C, "N/A")
            Me.C.Evaluate()

            Me.Fds = New ArrayList
            If .Fds.Count > 0 Then
                For i = 0 To .Fds.Count - 1
                    Me.Fds.Add(.Fds(i))
                Next
            End If

            'Define the Nutritional Constraints ArrayList
            'NCs contains VarName, Selected, perMin, perMax, perSafeMin, and perSafeMax
            Me.NCs = New ArrayList
            Me.FCs = New ArrayList

            If .NCs.Count > 0 Then
                For Index = 0 To .NCs.Count - 1
                    ' Items in the source NCs are treated as NutrientConstraint, and their limits
                    ' are passed on as they are, without conversion.
                    Dim Nut As NutrientConstraint = .NCs(Index)
                    Select Case Nut.Name
                        Case "DMI (%Rqd)"
                            ReqAmount = Me._C.PredDMI
                        Case "ME (%Rqd)"
                            ReqAmount = _C.MEng_Total_Req
                        Case "MP (%Rqd)"
                            ReqAmount = _C.MP_Total_Req
                        Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "peNDF (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "NFC (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "Starch (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "Sugar (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "Forage (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "EE (%DM)"
                            ReqAmount = _C.PredDMI
                        Case "Pept (%Rqd)"
                            ReqAmount = Me._C.GIT.Rumen.PepRequired
                        Case "Rumen-N (%Rqd)"
                            ReqAmount = Me._C.GIT.Rumen.NH3_Required
                        Case "Met (%Rqd)"
                            ReqAmount = Me._C.AA_MP_Req(0)
                        Case "Lys (%Rqd)"
                            ReqAmount = Me._C.AA_MP_Req(1)
                        Case "Ca (%Rqd)"
                            ReqAmount = _C.Total_Ca_Req
                        Case "P (%Rqd)"
                            ReqAmount = _C.Total_P_Req
                    End Select
                    'NCs contains VarName, Selected, perMin, perMax, perSafeMin, and perSafeMax
                    Me.NCs.Add(Me.NewNC(.NCs(Index).Name, .NCs(Index).Selected, .NCs(Index).perMin, .NCs(Index).perMax, .NCs(Index).perSafeMin, .NCs(Index).perSafeMax, ReqAmount))
                Next
            End If

            If .FCs.Count > 0 Then
                For Index = 0 To .FCs.Count - 1
                    Me.FCs.Add(Me.NewFC(.FCs(Index).FeedID, .FCs(Index).Selected, .FCs(Index).Cost, .FCs(Index).Min, .FCs(Index).Max))
                Next
            End If
            Me.DefineBaseFeeds()

            ' The original ration and recipe are copied only when the source has them. The
            ' original DM fed is always carried over.
            If Not .orgRation Is Nothing Then orgRation = New clsRation(.orgRation)
            If Not .orgRecipe Is Nothing Then orgRecipe = New clsRecipe(.orgRecipe, "")
            orgTotalDMFed = .orgTotalDMFed

            Me.OptRations = New ArrayList
            Me.OptRationStatus = New ArrayList
            Me.OptRationConstraintsViolated = New ArrayList
            ' Status and violation entries are read at the same index as OptRations, so either
            ' list being shorter throws.
            If Not .OptRations Is Nothing AndAlso .OptRations.Count > 0 Then
                For Index = 0 To .OptRations.Count - 1
                    Me.OptRations.Add(.OptRations.Item(Index))
                    Me.OptRationStatus.Add(.OptRationStatus.Item(Index))
                    Me.OptRationConstraintsViolated.Add(.OptRationConstraintsViolated.Item(Index))
                Next
            End If

            Me.OptRecipes = New ArrayList
            Me.OptTotalDMFed = New ArrayList
            ' OptTotalDMFed is read at each OptRecipes index, and the two lists stay paired in the
            ' copy.
            If Not .OptRecipes Is Nothing AndAlso .OptRecipes.Count > 0 Then
                For Index = 0 To .OptRecipes.Count - 1
                    Me.OptRecipes.Add(.OptRecipes.Item(Index))
                    Me.OptTotalDMFed.Add(.OptTotalDMFed.Item(Index))
                Next
            End If
        End With
    End Sub
End Class
