Imports CNCPS_Class_Library
Imports CNCPS_Class_Library.DataTypes
Imports VB = Microsoft.VisualBasic

Partial Module OpCenter

#Region "Edit Cattle"

  ''' <summary>
  ''' Runs three passes over the same Variable. The first stores the edit in the in-memory Farm,
  ''' adjusting Value for some inputs. The second recomputes target weights and gain and writes the
  ''' group to the farm database. The third re-evaluates the ration when the recipes screen is open.
  ''' A failed Farm or database call surfaces as an ApplicationException that carries only the inner
  ''' message, so the original type and stack trace are lost and the later passes do not run.
  ''' </summary>
  Public Sub EditCattle(ByVal LocationName As String, ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)
    ' Variable is the on-screen label of the input and is matched exactly and case-sensitively.
    ' Labels not listed fall to Case Else, which stores Value unchanged, just as most listed cases
    ' do.
    Select Case Variable
      Case "Name"
        Try
          ' Only the in-memory rename happens here. The database row is still keyed by the old
          ' CattleName until the second pass rewrites it.
          Farm.RenameCattle(LocationName, CattleName, CStr(Value))
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Location"
        Try
          ' After this move the group is found under the new location name held in Value, which
          ' the later passes rely on.
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        ' The inputs screen is rebuilt here, before the database is updated, and is set up again
        ' for the moved group in the second pass.
        If (CattleInputsForm IsNot Nothing) Then CattleInputsForm.SetUp()
      Case "Animal Type"
        Try
          ' The animal type reaches Farm only through the set of inputs that Get_AT_CattleDefaults
          ' builds for it. That set is applied in one call rather than input by input.
          Farm.EditMulitpleCattleInputs(LocationName, CattleName, Get_AT_CattleDefaults(LocationName, CattleName, CStr(Value)))
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "TotalDMFed", "Total DM Fed"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Number of Animals", "Age (months)", "Days Pregnant", "Days Since Calving", "Calving Interval"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
        ' CSng runs outside the Try, so a Value that cannot convert to Single throws
        ' InvalidCastException directly instead of an ApplicationException. The kg and lbs labels
        ' take the same path, and the label is passed on unchanged with the converted number.
        Value = RetrieveWeight(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Age At First Calving (months)", "AOFC"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
        ' Milk yield goes through RetrieveWeight in the same way as a body weight, for either unit
        ' label.
        Value = RetrieveWeight(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Milk Fat", "Milk True Protein", "Milk Lactose", "Relative Milk Production", "Current BCS (1-9)", "Current BCS (1-5)", _
           "Prior or Target BCS (1-9)", "Prior or Target BCS (1-5)", "Days To Reach Target BCS"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Milk Crude Protein"
        Try
          ' Crude protein is stored as true protein scaled by 0.93: for example, 3.2 entered
          ' becomes 2.976 under "Milk True Protein". The crude value itself is not kept.
          Farm.EditCattle(LocationName, CattleName, "Milk True Protein", 0.93 * CSng(Value))
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Breed Type", "Breeding System"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Primary Breed"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        ' Breed defaults are looked up by the chosen breed name and copied into seven
        ' Breed_1_Table fields, one call each. If one call fails, the breed and the fields already
        ' written stay changed.
        Dim tempBreeddefaults As clsBreedDefaults = Settings(CStr(Value))
        ' A name Settings does not know, such as "-", takes the Holstein defaults, as in CreateNewCattle.
        If IsNothing(tempBreeddefaults) Then tempBreeddefaults = Settings.Breed("Holstein")
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_NEm", tempBreeddefaults.NEm)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_BirthWt", tempBreeddefaults.BirthWt)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_PeakMilk", tempBreeddefaults.PeakMilk)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_MilkFat", tempBreeddefaults.MilkFat)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_MilkProtein", tempBreeddefaults.MilkProtein)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_Target_1st_Breeding", tempBreeddefaults.Target_1st_Breeding)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_1_Table_HideThickness", tempBreeddefaults.HideThickness)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Secondary Breed"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        ' Same copy as for the primary breed, but into the Breed_2_Table fields, so the second
        ' breed's defaults never overwrite the first's.
        Dim tempBreeddefaults As clsBreedDefaults = Settings(CStr(Value))
        ' A name Settings does not know, such as "-", takes the Holstein defaults, as in CreateNewCattle.
        If IsNothing(tempBreeddefaults) Then tempBreeddefaults = Settings.Breed("Holstein")
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_NEm", tempBreeddefaults.NEm)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_BirthWt", tempBreeddefaults.BirthWt)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_PeakMilk", tempBreeddefaults.PeakMilk)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_MilkFat", tempBreeddefaults.MilkFat)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_MilkProtein", tempBreeddefaults.MilkProtein)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_Target_1st_Breeding", tempBreeddefaults.Target_1st_Breeding)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_2_Table_HideThickness", tempBreeddefaults.HideThickness)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Tertiary Breed"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        ' The third breed slot is filled into the Breed_3_Table fields in the same order as the
        ' other two.
        Dim tempBreeddefaults As clsBreedDefaults = Settings(CStr(Value))
        ' A name Settings does not know, such as "-", takes the Holstein defaults, as in CreateNewCattle.
        If IsNothing(tempBreeddefaults) Then tempBreeddefaults = Settings.Breed("Holstein")
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_NEm", tempBreeddefaults.NEm)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_BirthWt", tempBreeddefaults.BirthWt)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_PeakMilk", tempBreeddefaults.PeakMilk)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_MilkFat", tempBreeddefaults.MilkFat)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_MilkProtein", tempBreeddefaults.MilkProtein)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_Target_1st_Breeding", tempBreeddefaults.Target_1st_Breeding)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        Try
          Farm.EditCattle(LocationName, CattleName, "Breed_3_Table_HideThickness", tempBreeddefaults.HideThickness)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Additive"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Hair Depth (cm)", "Hair Depth (in)"
        ' Depths go through RetrieveSmDepth rather than RetrieveWeight. As with weights, CSng
        ' fails outside the Try on non-numeric input.
        Value = RetrieveSmDepth(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Coat Condition", "Panting"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Scale Weight?"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "How To Compute Gain?"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Mean SBW (kg)", "Mean SBW (lbs)"
        Value = RetrieveWeight(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Mature SBW (kg)", "Mature SBW (lbs)", "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", _
           "Period-Out SBW (lbs)", "Final SBW (kg)", "Final SBW (lbs)", "Mean FBW (kg)", "Mean FBW (lbs)", "Mature FBW (kg)", _
           "Mature FBW (lbs)", "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)", _
           "Final FBW (kg)", "Final FBW (lbs)"
        ' Every shrunk and full body weight label here, in kg or lbs, gets the same RetrieveWeight
        ' step as Mean SBW above.
        Value = RetrieveWeight(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Days in Growth Period"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "ADG (kg/day)", "ADG (lbs/day)"
        ' Daily gain is converted with RetrieveWeight like a body weight, before it is stored
        ' under its label.
        Value = RetrieveWeight(CSng(Value))
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Final Body Fat (%)", "Final Body Fat"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      Case "Solution Level"
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
      ' Unlisted inputs are stored as given, without unit conversion, so a new weight or depth
      ' label must be added to a converting case above.
      Case Else
        Try
          Farm.EditCattle(LocationName, CattleName, Variable, Value)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
    End Select

    'if database name was changed change that name in the database
    Select Case Variable
      ' After a rename the Farm collection holds the group only under its new name, so every
      ' lookup in this pass and the next uses CattleNewName.
      Case "Name"
        Dim CattleNewName As String = CStr(Value)
        Farm.Locations(LocationName).Cattle(CattleNewName).TargetWeightsAndGain()
        Try
          ' The database row is found by the old name and location, and only its Name column is
          ' rewritten. Other inputs are not saved in this branch.
          FarmDB_Edit_Cattle_SingleInput(CattleName, LocationName, "Name", CStr(Value))
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        If (CattleInputsForm IsNot Nothing) Then CattleInputsForm.Re_SetUpCattle(LocationName, CattleNewName, "")
      Case "Location"
        Dim LocationNewName As String = CStr(Value)
        ' After a move the group exists under the new location, while the database row is still
        ' found under the old LocationName.
        Farm.Locations(LocationNewName).Cattle(CattleName).TargetWeightsAndGain()
        Try
          FarmDB_Edit_Cattle_SingleInput(CattleName, LocationName, "LocationName", CStr(Value))
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        If (CattleInputsForm IsNot Nothing) Then CattleInputsForm.Re_SetUpCattle(LocationNewName, CattleName, "")
      Case Else
        ' Targets are recomputed before saving, so the record written next includes values derived
        ' from this edit.
        Farm.Locations(LocationName).Cattle(CattleName).TargetWeightsAndGain()
        Try
          ' Unlike the Name and Location branches, the whole group record is written here. That
          ' covers the many inputs set at once by Animal Type and breed changes.
          FarmDB_Edit_Cattle(CattleName, LocationName)
        Catch e As Exception
          Throw New ApplicationException(e.Message)
        End Try
        ' The inputs screen is reloaded for the same group, so the fields it shows match the
        ' recomputed targets.
        If (CattleInputsForm IsNot Nothing) Then CattleInputsForm.Re_SetUpCattle(LocationName, CattleName, "")
    End Select

    ' Evaluation happens only while the recipes screen is open. With that screen closed, this pass
    ' does nothing.
    Select Case Variable
      Case "Name"
        Dim CattleNewName As String = CStr(Value)
        If (RecipesForm IsNot Nothing) Then
          ' Evaluate is called with Nothing and -1, and its output is then pushed into the recipes
          ' screen for the renamed group.
          Farm.Locations(LocationName).Cattle(CattleNewName).Evaluate(Nothing, -1)
          RecipesForm.UpdateOutput(LocationName, CattleNewName)
        End If
      Case "Location"
        Dim LocationNewName As String = CStr(Value)
        If (RecipesForm IsNot Nothing) Then
          ' A moved group is evaluated and displayed under its new location, matching the lookup
          ' used in the second pass.
          Farm.Locations(LocationNewName).Cattle(CattleName).Evaluate(Nothing, -1)
          RecipesForm.UpdateOutput(LocationNewName, CattleName)
        End If
      Case Else
        If (RecipesForm IsNot Nothing) Then
          Farm.Locations(LocationName).Cattle(CattleName).Evaluate(Nothing, -1)
          RecipesForm.UpdateOutput(LocationName, CattleName)
        End If
    End Select

    ' These fields hold the group's current location and name, taken from Value after a move or rename.
    curLocation = If(Variable = "Location", CStr(Value), LocationName)
    curCattle = If(Variable = "Name", CStr(Value), CattleName)

  End Sub

#End Region

End Module
