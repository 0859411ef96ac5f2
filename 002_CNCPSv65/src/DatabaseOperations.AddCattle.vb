Imports System.Data.OleDb
Imports CNCPS_Class_Library
Partial Module DatabaseOperations
#Region "Database Schemas and Connection Strings"
#End Region

    ''' <summary>
    ''' Replaces the stored inputs for one cattle group by deleting any row that matches its name
    ''' and location, then inserting one fresh row. The delete and the insert run as separate
    ''' commands inside one transaction. If the insert fails, the transaction is rolled back and the
    ''' old row stays.
    ''' </summary>
    Public Sub FarmDB_Add_Cattle(ByVal newCattle As clsCattle)

        ' Opens the connection only when it is closed. The method leaves it open afterwards, so
        ' later calls find it ready.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' OleDb binds "?" placeholders by position, not by name. The two values below must be
        ' added in the same order as CattleName and LocationName.
        Dim objTrans As OleDbTransaction = Sim_CN.BeginTransaction()
        Dim objCmd As OleDbCommand = New OleDbCommand("DELETE FROM Cattle_Inputs WHERE CattleName = ? AND LocationName = ?", Sim_CN, objTrans)
        ' A null name or location becomes an empty string, so this delete matches the same key
        ' that the insert below stores.
        objCmd.Parameters.AddWithValue("?", If(newCattle.Name, ""))
        objCmd.Parameters.AddWithValue("?", If(newCattle.Location, ""))
        ' Zero matching rows is not an error, so a group saved for the first time passes straight
        ' on to the insert.
        Try
            objCmd.ExecuteNonQuery()
        Catch
            objTrans.Rollback()
            objCmd.Dispose()
            Throw
        End Try

        With newCattle
            ' Numeric fields are written straight into the SQL text with invariant culture, so the
            ' decimal separator is always a period. For example, a TotalDMFed of 21.5 becomes
            ' "21.5" rather than "21,5", which keeps the commas of the VALUES list as the only
            ' separators. StormExposure and Scale_Weight are appended through default string
            ' conversion. Text fields stay as the 16 "?" placeholders.
            Dim SQL As String = "INSERT INTO Cattle_Inputs (CattleName, LocationName, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, AnimalType, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, RelativeMilkProd, BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, FinalSBW, FinalFBW, PeriodInSBW, PeriodInFBW, PeriodOutSBW, PeriodOutFBW, DaysInPeriod, ADG, FinalBodyFat) " & _
              "VALUES (?, ?, ?, " & .TotalDMFed.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, " & .NumAnimals.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .DaysInCycle.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, " & .Age.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .DaysPreg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .DaysSinceCalving.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .CalvingInterval.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .CBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .AOFC.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MilkProduction.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MilkFat.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MilkProtein.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MilkLactose.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .RelativeMilkProd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .BCS9.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .BCS5.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Target_BCS9.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Target_BCS5.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .DaysToReachTargetBCS.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, ?, ?, ?, " & .HairDepth.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, " & .Temp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Prev_Temp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .RH.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Prev_RH.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Wind.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Prev_Wind.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .HrsInSun.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Prev_HrsInSun.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .StormExposure & ", " & .MinNightTemp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .HrsStanding.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .NumPositionChanges.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .FlatDistance.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .SlopedDistance.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MudDepth.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .Scale_Weight & ", ?, " & .MeanSBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MeanFBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MatureSBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .MatureFBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .FinalSBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .FinalFBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .PeriodInSBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .PeriodInFBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .PeriodOutSBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .PeriodOutFBW.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .DaysInPeriod.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .ADG.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & .FinalBodyFat.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
            ' Replaces the delete command. The 16 parameters below must follow the left-to-right
            ' order of the "?" marks: the first three columns, then SolutionLevel, LocationType,
            ' FarmType, AnimalType, the six breed and additive columns, CoatCondition, Panting,
            ' and HowToComputeGain.
            objCmd.Dispose()
            objCmd = New OleDbCommand(SQL, Sim_CN, objTrans)
            ' Each text value is coalesced to an empty string, so a missing value is stored as ""
            ' rather than as a database null.
            objCmd.Parameters.AddWithValue("?", If(.Name, ""))
            objCmd.Parameters.AddWithValue("?", If(.Location, ""))
            objCmd.Parameters.AddWithValue("?", If(.RecipeName, ""))
            objCmd.Parameters.AddWithValue("?", If(.SolutionLevel, ""))
            objCmd.Parameters.AddWithValue("?", If(.LocationType, ""))
            objCmd.Parameters.AddWithValue("?", If(.FarmType, ""))
            objCmd.Parameters.AddWithValue("?", If(.AnimalType, ""))
            objCmd.Parameters.AddWithValue("?", If(.BreedType, ""))
            objCmd.Parameters.AddWithValue("?", If(.BreedingSystem, ""))
            objCmd.Parameters.AddWithValue("?", If(.Breed_1, ""))
            objCmd.Parameters.AddWithValue("?", If(.Breed_2, ""))
            objCmd.Parameters.AddWithValue("?", If(.Breed_3, ""))
            objCmd.Parameters.AddWithValue("?", If(.Additive, ""))
            objCmd.Parameters.AddWithValue("?", If(.CoatCondition, ""))
            objCmd.Parameters.AddWithValue("?", If(.Panting, ""))
            objCmd.Parameters.AddWithValue("?", If(.HowToComputeGain, ""))
            Try
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
            Catch ex As Exception
                objTrans.Rollback()
                objCmd.Dispose()
                ' Rethrows any database error as an ApplicationException. Only the original
                ' message is carried over, prefixed with "Error: ".
                Throw New ApplicationException("Error: " & ex.Message)
            End Try
            ' Reached only when the insert succeeds, because the catch block rethrows.
            objCmd.Dispose()
        End With
    End Sub
End Module
