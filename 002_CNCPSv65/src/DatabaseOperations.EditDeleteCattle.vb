Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports CNCPS_Class_Library
Imports System.Globalization

Partial Module DatabaseOperations

#Region " FarmDB_ "

    ''' <summary>
    ''' Reads the group at Farm.Locations(LocationName).Cattle(CattleName) and writes every input
    ''' property into the existing Cattle_Inputs row that matches both names. This is an UPDATE, not
    ''' an insert, so if no row matches, zero rows change and the statement still completes.
    ''' </summary>
    Public Sub FarmDB_Edit_Cattle(ByVal CattleName As String, ByVal LocationName As String)
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' The With block resolves the nested location and cattle lookup once, and every property
        ' reference in the statement reads from that one group.
        With Farm.Locations(LocationName).Cattle(CattleName)

            ' Doubling apostrophes turns a recipe named O'Brien into 'O''Brien', which the
            ' database reads back as a single apostrophe. Invariant formatting writes 22.5 even
            ' under a culture that would print 22,5, where the comma would break the SET list. The
            ' last assignment ends with spaces rather than a comma, so WHERE follows it directly.
            Dim strSQL As String = "UPDATE Cattle_Inputs SET " & _
                "RecipeName = '" & Replace(.RecipeName, "'", "''") & "', " & _
                "TotalDMFed = " & .TotalDMFed.ToString(CultureInfo.InvariantCulture) & ", " & _
                "SolutionLevel = '" & Replace(.SolutionLevel, "'", "''") & "', " & _
                "LocationType = '" & Replace(.LocationType, "'", "''") & "', " & _
                "FarmType = '" & Replace(.FarmType, "'", "''") & "', " & _
                "NumAnimals = " & .NumAnimals.ToString(CultureInfo.InvariantCulture) & ", " & _
                "AnimalType = '" & Replace(.AnimalType, "'", "''") & "', " & _
                "DaysInCycle = " & .DaysInCycle.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Age = " & .Age.ToString(CultureInfo.InvariantCulture) & ", " & _
                "DaysPreg = " & .DaysPreg.ToString(CultureInfo.InvariantCulture) & ", " & _
                "DaysSinceCalving = " & .DaysSinceCalving.ToString(CultureInfo.InvariantCulture) & ", " & _
                "CalvingInterval = " & .CalvingInterval.ToString(CultureInfo.InvariantCulture) & ", " & _
                "CBW = " & .CBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "AOFC = " & .AOFC.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MilkProduction = " & .MilkProduction.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MilkFat = " & .MilkFat.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MilkProtein = " & .MilkProtein.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MilkLactose = " & .MilkLactose.ToString(CultureInfo.InvariantCulture) & ", " & _
                "RelativeMilkProd = " & .RelativeMilkProd.ToString(CultureInfo.InvariantCulture) & ", " & _
                "BCS9 = " & .BCS9.ToString(CultureInfo.InvariantCulture) & ", " & _
                "BCS5 = " & .BCS5.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Target_BCS9 = " & .Target_BCS9.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Target_BCS5 = " & .Target_BCS5.ToString(CultureInfo.InvariantCulture) & ", " & _
                "DaysToReachTargetBCS = " & .DaysToReachTargetBCS.ToString(CultureInfo.InvariantCulture) & ", " & _
                "BreedType = '" & Replace(.BreedType, "'", "''") & "', " & _
                "BreedingSystem = '" & Replace(.BreedingSystem, "'", "''") & "', " & _
                "Breed_1 = '" & Replace(.Breed_1, "'", "''") & "', " & _
                "Breed_2 = '" & Replace(.Breed_2, "'", "''") & "', " & _
                "Breed_3 = '" & Replace(.Breed_3, "'", "''") & "', " & _
                "Additive = '" & Replace(.Additive, "'", "''") & "', " & _
                "HairDepth = " & .HairDepth.ToString(CultureInfo.InvariantCulture) & ", " & _
                "CoatCondition = '" & Replace(.CoatCondition, "'", "''") & "', " & _
                "Panting = '" & Replace(.Panting, "'", "''") & "', " & _
                "Temp = " & .Temp.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Prev_Temp = " & .Prev_Temp.ToString(CultureInfo.InvariantCulture) & ", " & _
                "RH = " & .RH.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Prev_RH = " & .Prev_RH.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Wind = " & .Wind.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Prev_Wind = " & .Prev_Wind.ToString(CultureInfo.InvariantCulture) & ", " & _
                "HrsInSun = " & .HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Prev_HrsInSun = " & .Prev_HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " & _
                "StormExposure = " & .StormExposure & ", " & _
                "MinNightTemp = " & .MinNightTemp.ToString(CultureInfo.InvariantCulture) & ", " & _
                "HrsStanding = " & .HrsStanding.ToString(CultureInfo.InvariantCulture) & ", " & _
                "NumPositionChanges = " & .NumPositionChanges.ToString(CultureInfo.InvariantCulture) & ", " & _
                "FlatDistance = " & .FlatDistance.ToString(CultureInfo.InvariantCulture) & ", " & _
                "SlopedDistance = " & .SlopedDistance.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MudDepth = " & .MudDepth.ToString(CultureInfo.InvariantCulture) & ", " & _
                "Scale_Weight = " & .Scale_Weight & ", " & _
                "HowToComputeGain = '" & Replace(.HowToComputeGain, "'", "''") & "', " & _
                "MeanSBW = " & .MeanSBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MeanFBW = " & .MeanFBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MatureSBW = " & .MatureSBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "MatureFBW = " & .MatureFBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "FinalSBW = " & .FinalSBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "FinalFBW = " & .FinalFBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "PeriodInSBW = " & .PeriodInSBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "PeriodInFBW = " & .PeriodInFBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "PeriodOutSBW = " & .PeriodOutSBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "PeriodOutFBW = " & .PeriodOutFBW.ToString(CultureInfo.InvariantCulture) & ", " & _
                "DaysInPeriod = " & .DaysInPeriod.ToString(CultureInfo.InvariantCulture) & ", " & _
                "ADG = " & .ADG.ToString(CultureInfo.InvariantCulture) & ", " & _
                "FinalBodyFat = " & .FinalBodyFat.ToString(CultureInfo.InvariantCulture) & "  " & _
                "WHERE CattleName = '" & Replace(CattleName, "'", "''") & "' AND LocationName = '" & Replace(LocationName, "'", "''") & "'"


            ' The command is disposed after it runs, but the shared connection is not closed, so
            ' later calls can reuse it.
            Dim Comm As New OleDbCommand(strSQL, Sim_CN)
            Comm.ExecuteNonQuery()
            Comm.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Removes only the group's Cattle_Inputs row matching both names. Rows for the same pair in
    ''' OptNCs and OptFCs are left as they are. Names that match nothing affect zero rows.
    ''' </summary>
    Public Sub FarmDB_Delete_Cattle(ByVal CattleName As String, ByVal LocationName As String)
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        Dim strSQL As String = "DELETE FROM Cattle_Inputs WHERE CattleName = '" & Replace(CattleName, "'", "''") & "' AND LocationName = '" & Replace(LocationName, "'", "''") & "'"
        Dim Comm As New OleDbCommand(strSQL, Sim_CN)
        Comm.ExecuteNonQuery()
        Comm.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces rather than appends the stored constraints. It deletes every existing row for the
    ''' pair, then inserts one row per entry in Opt.NCs and Opt.FCs, so repeated saves don't pile up
    ''' duplicates. Empty lists leave the pair with no rows. These tables key on columns named
    ''' Location and Cattle, not the LocationName and CattleName used in Cattle_Inputs.
    ''' </summary>
    Public Sub FarmDB_Set_OptimizerConstraints(ByVal Location As String, ByVal Cattle As String, ByVal Opt As clsOptimizer)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim Tx As OleDbTransaction = Sim_CN.BeginTransaction()
        Try

        ' Nutrient constraints are cleared first. The statements run in one transaction, so a
        ' later failure undoes these deletes.
        Dim strSQL As String = "DELETE FROM OptNCs WHERE Location = '" & Replace(Location, "'", "''") & "' AND Cattle = '" & Replace(Cattle, "'", "''") & "'"
        Dim Comm As New OleDbCommand(strSQL, Sim_CN, Tx)
        Comm.ExecuteNonQuery()
        Comm.Dispose()

        ' Feed constraints for the same pair are cleared before any insert runs.
        strSQL = "DELETE FROM OptFCs WHERE Location = '" & Replace(Location, "'", "''") & "' AND Cattle = '" & Replace(Cattle, "'", "''") & "'"
        Dim Comm2 As New OleDbCommand(strSQL, Sim_CN, Tx)
        Comm2.ExecuteNonQuery()
        Comm2.Dispose()

        With Opt
            ' Each nutrient constraint becomes one row holding its name, its Selected value as
            ' concatenated text, and four bounds: perMin, perMax, perSafeMin and perSafeMax.
            For I As Integer = 0 To .NCs.Count - 1
                strSQL = "INSERT INTO OptNCs (Location, Cattle, Name, Selected, perMin, perMax, perSafeMin, perSafeMax) " & _
                         "VALUES ('" & Replace(Location, "'", "''") & "', '" & Replace(Cattle, "'", "''") & "', '" & Replace(.NCs(I).Name, "'", "''") & "', " & .NCs(I).Selected & ", " & _
                         .NCs(I).perMin.ToString(CultureInfo.InvariantCulture) & ", " & .NCs(I).perMax.ToString(CultureInfo.InvariantCulture) & ", " & _
                         .NCs(I).perSafeMin.ToString(CultureInfo.InvariantCulture) & ", " & .NCs(I).perSafeMax.ToString(CultureInfo.InvariantCulture) & ")"
                Comm = New OleDbCommand(strSQL, Sim_CN, Tx)

                ' Any database error is rethrown as an ApplicationException that carries only the
                ' message, so the original exception type is not passed on. The loop stops at the
                ' failing row, and the transaction is rolled back, so the old rows stay.
                Try
                    Comm.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                Comm.Dispose()
            Next

            ' Each feed constraint becomes one row. Its Min and Max properties are stored in the
            ' perMin and perMax columns, along with FeedID, Cost and Selected.
            For I As Integer = 0 To .FCs.Count - 1
                strSQL = "INSERT INTO OptFCs (Location, Cattle, FeedID, Cost, perMin, perMax, Selected) " & _
                         "VALUES ('" & Replace(Location, "'", "''") & "', '" & Replace(Cattle, "'", "''") & "', '" & Replace(.FCs(I).FeedID, "'", "''") & "', " & .FCs(I).Cost.ToString(CultureInfo.InvariantCulture) & ", " & _
                         .FCs(I).Min.ToString(CultureInfo.InvariantCulture) & ", " & .FCs(I).Max.ToString(CultureInfo.InvariantCulture) & ", " & .FCs(I).Selected & ")"
                Comm2 = New OleDbCommand(strSQL, Sim_CN, Tx)

                ' The failure handling matches the nutrient loop.
                Try
                    Comm2.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                ' Each insert command is disposed once it has executed, before the next feed
                ' constraint builds a new one.
                Comm2.Dispose()
            Next
        End With
        Tx.Commit()
        Catch
            Tx.Rollback()
            Throw
        End Try
    End Sub


#End Region

End Module
