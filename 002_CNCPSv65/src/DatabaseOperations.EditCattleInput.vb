Option Strict On

Imports System.Globalization
Imports System.Data.OleDb

Partial Module DatabaseOperations
#Region "Function:      FarmDB_Edit_Cattle_SingleInput"
    ''' <summary>
    ''' Returns nothing to the caller; its only effect is one UPDATE on Cattle_Inputs, or no write
    ''' at all when the label is not recognised.
    ''' </summary>
    Public Sub FarmDB_Edit_Cattle_SingleInput(ByVal CattleName As String, ByVal LocationName As String, ByVal Variable As String, ByVal Val As Object)
        'function used to save a single input value for cattle farm
        Dim Var_String, Input_St As String
        Dim SQL_Command As OleDbCommand
        ' Val_In is the text placed after "=" in the SET clause; labels for text columns replace
        ' it with "?" so the value goes in as a parameter.
        Dim Val_In As String = CStr(Val)

        'make sure the Sim database is open
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Several labels, such as the kg and lbs forms of one weight, map to the same column, and
        ' no unit conversion happens here, so the number is stored exactly as given whatever unit
        ' the label names.
        Select Case Variable
            Case "Name", "CattleName", "Cattle Name"
                Var_String = "CattleName"
                Val_In = "?"
            Case "LocationName", "Location Name" 'changed to "Location Name" (06/22/07)
                Var_String = "LocationName"
                Val_In = "?"
            Case "Recipe Name", "RecipeName" 'changed to Recipe Name for clarity (06/22/07)
                Var_String = "RecipeName"
                Val_In = "?"
            Case "Solution Level"
                Var_String = "SolutionLevel"
                Val_In = "?"
            Case "Location Type"
                Var_String = "LocationType"
                Val_In = "?"
            Case "Farm Type"
                Var_String = "FarmType"
                Val_In = "?"
            Case "Number of Animals"
                Var_String = "NumAnimals"
            Case "Days In Cycle"
                Var_String = "DaysInCycle"
            Case "Animal Type"
                Var_String = "AnimalType"
                Val_In = "?"
            Case "Age"
                Var_String = "Age"
            Case "Days Pregnant"
                Var_String = "DaysPreg"
            Case "Days Since Calving"
                Var_String = "DaysSinceCalving"
            Case "Calving InterVal"
                Var_String = "CalvingInterVal"
            Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                Var_String = "CBW"
            Case "Age At First Calving (months)"
                Var_String = "AOFC"
            Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                Var_String = "MilkProduction"
            Case "Milk Fat"
                Var_String = "MilkFat"
            Case "Milk True Protein"
                Var_String = "MilkProtein"
            Case "Milk Lactose"
                Var_String = "MilkLactose"
            Case "Relative Milk Production"
                Var_String = "RelativeMilkProd"
            Case "BCS (1-9)", "Current BCS (1-9)"
                Var_String = "BCS9"
            Case "BCS (1-5)", "Current BCS (1-5)"
                Var_String = "BCS5"
            Case "Target BCS (1-9)", "Prior or Target BCS (1-9)"
                Var_String = "Target_BCS9"
            Case "Target BCS (1-5)", "Prior or Target BCS (1-5)"
                Var_String = "Target_BCS5"
            Case "Days To Reach Target BCS"
                Var_String = "DaysToReachTargetBCS"
            Case "Breed Type"
                Var_String = "BreedType"
                Val_In = "?"
            Case "Breeding System"
                Var_String = "BreedingSystem"
                Val_In = "?"
            Case "Primary Breed"
                Var_String = "Breed_1"
                Val_In = "?"
            Case "Secondary Breed"
                Var_String = "Breed_2"
                Val_In = "?"
            Case "Tertiary Breed"
                Var_String = "Breed_3"
                Val_In = "?"
            Case "Additive"
                Var_String = "Additive"
                Val_In = "?"
            Case "Hair Depth (cm)", "Hair Depth (in)"
                Var_String = "HairDepth"
            Case "Coat Condition"
                Var_String = "CoatCondition"
                Val_In = "?"
            Case "Panting"
                Var_String = "Panting"
                Val_In = "?"
            Case "Temperature (deg. C)", "Temperature (deg. F)"
                Var_String = "Temp"
            Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                Var_String = "Prev_Temp"
            Case "Relative Humidity"
                Var_String = "RH"
            Case "Previous Relative Humidity"
                Var_String = "Prev_RH"
            Case "Wind Speed (kph)", "Wind Speed (mph)"
                Var_String = "Wind"
            Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                Var_String = "Prev_Wind"
            Case "Hours in Sun"
                Var_String = "HrsInSun"
            Case "Previous Hours in Sun"
                Var_String = "Prev_HrsInSun"
            Case "Storm Exposure?"
                Var_String = "StormExposure"
            Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                Var_String = "MinNightTemp"
            Case "Hours Standing"
                Var_String = "HrsStanding"
            Case "Number of Position Changes"
                Var_String = "NumPositionChanges"
            Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                Var_String = "FlatDistance"
            Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                Var_String = "SlopedDistance"
            Case "Mud Depth (cm)", "Mud Depth (in)"
                Var_String = "MudDepth"
            Case "Scale Weight?"
                Var_String = "Scale_Weight"
            Case "How To Compute Gain?"
                Var_String = "HowToComputeGain"
                Val_In = "?"
            Case "Mean SBW (kg)", "Mean SBW (lbs)"
                Var_String = "MeanSBW"
            Case "Mature SBW (kg)", "Mature SBW (lbs)"
                Var_String = "MatureSBW"
            Case "Mature FBW (kg)", "Mature FBW (lbs)"
                Var_String = "MatureFBW"
            Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                Var_String = "PeriodInSBW"
            Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                Var_String = "PeriodOutSBW"
            Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                Var_String = "PeriodInFBW"
            Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                Var_String = "PeriodOutFBW"
            Case "Final SBW (kg)", "Final SBW (lbs)"
                Var_String = "FinalSBW"
            Case "Final FBW (kg)", "Final FBW (lbs)"
                Var_String = "FinalFBW"
            Case "Days in Period", "Days in Growth Period"
                Var_String = "DaysInPeriod"
            Case "ADG (kg/day)", "ADG (lbs/day)"
                Var_String = "ADG"
            Case "Final Body Fat (%)" 'added 06/22/07
                Var_String = "FinalBodyFat"
            ' Any label not listed returns without writing anything, although Sim_CN may already
            ' have been opened just above.
            Case Else
                Exit Sub
        End Select

        ' This second Select matches only the exact labels "Name" and "LocationName"; other text
        ' labels such as "Cattle Name" or "Recipe Name" fall to Case Else, where the value itself
        ' decides the path.
        Select Case Variable
            Case "Name", "LocationName"
                ' Val_In is "?" here, so the statement has three placeholders; OLE DB binds them
                ' by position, not by the @ names, so the new value must be added before the two
                ' WHERE names.
                Input_St = "UPDATE Cattle_Inputs SET " + Var_String + " = " + Val_In + " WHERE CattleName = ? AND LocationName = ?"
                SQL_Command = New OleDbCommand(Input_St, Sim_CN)
                SQL_Command.Parameters.AddWithValue("@Val", CStr(Val))
                ' If() turns a Nothing name into an empty string so the parameter always carries a
                ' string, and the WHERE clause then matches only rows whose name is that empty
                ' string.
                SQL_Command.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
                SQL_Command.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
                SQL_Command.ExecuteNonQuery()
                SQL_Command.Dispose()
            Case Else
                Dim Val_Is_Param As Boolean = False
                ' A text column, or a value that is not numeric, is bound as a parameter: "Holstein"
                ' or "007" for a breed stays text, while 12 or "12" for a number column takes the
                ' numeric path and is written into the SQL text.
                If Not IsNumeric(Val) OrElse Val_In = "?" Then
                    Input_St = "UPDATE Cattle_Inputs SET " + Var_String + " = ? WHERE CattleName = ? AND LocationName = ?"
                    Val_Is_Param = True
                Else
                    ' CSng parses with the current culture and ToString formats with the invariant
                    ' one, so the literal always uses a period; "1,5" under a comma-decimal
                    ' culture becomes 1.5 in the SQL, and Single precision writes 1234.5678 as
                    ' 1234.568.
                    Input_St = "UPDATE Cattle_Inputs SET " + Var_String + " = " + CSng(Val).ToString(CultureInfo.InvariantCulture) + " WHERE CattleName = ? AND LocationName = ?"
                End If

                SQL_Command = New OleDbCommand(Input_St, Sim_CN)
                ' Only the text path adds a value parameter, which keeps the parameter count equal
                ' to the number of ? marks, three here or two for a numeric literal.
                If Val_Is_Param Then SQL_Command.Parameters.AddWithValue("@Val", CStr(Val))
                SQL_Command.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
                SQL_Command.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
                ' The count of changed rows is not checked, so if no row matches both names
                ' nothing is written and no error is raised.
                SQL_Command.ExecuteNonQuery()
                SQL_Command.Dispose()
        End Select
    End Sub
#End Region
End Module
