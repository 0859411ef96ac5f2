Option Explicit On

Imports System.Data.OleDb

Partial Module DatabaseOperations

#Region "Create Table Statements for Specific Versions of .MDB Files"

    ''' <summary>
    ''' Creates three tables in an open farm database by sending Jet DDL through a connection and
    ''' command that the caller supplies. One table holds each animal group's inputs, and the other
    ''' two hold per-location, per-group limits for nutrients and for feeds. Each routine follows
    ''' the same pattern: build one CREATE TABLE statement, bind it to the given command, execute
    ''' it, then dispose that command. Any failure is rethrown as an ApplicationException naming the
    ''' table. The routines share no state, so they can run in any order.
    ''' </summary>
    Public Sub Create_Cattle_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, _
                ByVal Cmd As System.Data.OleDb.OleDbCommand)
        Dim MySQL As String
        ' STRING, SINGLE and BIT are Jet DDL types for text, single-precision number and yes/no
        ' columns, and no key or index is declared.
        MySQL = "CREATE TABLE Cattle_Inputs" _
              & "(CattleName STRING, LocationName STRING, RecipeName STRING, " _
              & "TotalDMFed SINGLE, SolutionLevel STRING, " _
              & "LocationType STRING, FarmType STRING, " _
              & "NumAnimals INTEGER, AnimalType STRING, DaysInCycle INTEGER, " _
              & "Age SINGLE, DaysPreg INTEGER, DaysSinceCalving INTEGER, CalvingInterval INTEGER, " _
              & "CBW SINGLE, AOFC SINGLE, MilkProduction SINGLE, MilkFat SINGLE, " _
              & "MilkProtein SINGLE, MilkLactose SINGLE, RelativeMilkProd INTEGER, " _
              & "BCS9 SINGLE, BCS5 SINGLE, Target_BCS9 SINGLE, Target_BCS5 SINGLE, " _
              & "DaysToReachTargetBCS INTEGER, " _
              & "BreedType STRING, BreedingSystem STRING, Breed_1 STRING, Breed_2 STRING, Breed_3 STRING, " _
              & "Additive STRING, " _
              & "HairDepth SINGLE, CoatCondition STRING, Panting STRING, " _
              & "Temp SINGLE, Prev_Temp SINGLE, RH SINGLE, Prev_RH SINGLE, " _
              & "Wind SINGLE, Prev_Wind SINGLE, HrsInSun SINGLE, Prev_HrsInSun SINGLE, " _
              & "StormExposure BIT, MinNightTemp SINGLE, " _
              & "HrsStanding SINGLE, NumPositionChanges INTEGER, " _
              & "FlatDistance SINGLE, SlopedDistance SINGLE, MudDepth SINGLE, " _
              & "Scale_Weight BIT, HowToComputeGain STRING, " _
              & "MeanSBW SINGLE, MeanFBW SINGLE, " _
              & "MatureSBW SINGLE, MatureFBW SINGLE, " _
              & "FinalSBW SINGLE, FinalFBW SINGLE, " _
              & "PeriodInSBW SINGLE, PeriodInFBW SINGLE, " _
              & "PeriodOutSBW SINGLE, PeriodOutFBW SINGLE, " _
              & "DaysInPeriod INTEGER, " _
              & "ADG SINGLE, FinalBodyFat SINGLE)"
        ' ExecuteNonQuery needs Conn already open, so a closed connection raises an exception that
        ' lands in the Catch below, as does an existing Cattle_Inputs table.
        Try
            With Cmd
                .Connection = Conn
                .CommandText = MySQL
                .ExecuteNonQuery()
                ' Dispose is reached only after the statement succeeds, so on failure the command
                ' is left undisposed.
                .Dispose()
            End With
        Catch ex As Exception
            ' Only the message text is carried over, and the original exception is not attached as
            ' an inner exception.
            Throw New ApplicationException("Error creating Cattle_Inputs table: " & ex.Message)
        End Try
    End Sub

    Public Sub Create_OptNCs_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, _
            ByVal Cmd As System.Data.OleDb.OleDbCommand)
        Dim MySQL As String
        ' Rows tie to a location and animal group by name alone, and since no key is declared,
        ' duplicate Location, Cattle and Name rows are accepted.
        MySQL = "CREATE TABLE OptNCs" _
              & "(Location STRING, Cattle STRING, Name STRING, Selected BIT, " _
              & "perMin SINGLE, perMax SINGLE, perSafeMin SINGLE, perSafeMax SINGLE)"
        Try
            With Cmd
                .Connection = Conn
                .CommandText = MySQL
                .ExecuteNonQuery()
                .Dispose()
            End With
        Catch ex As Exception
            Throw New ApplicationException("Error creating OptNCs table: " & ex.Message)
        End Try
    End Sub

    Public Sub Create_OptFCs_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, _
            ByVal Cmd As System.Data.OleDb.OleDbCommand)
        Dim MySQL As String
        ' Same shape as OptNCs but identified by FeedID with an added Cost column, and likewise
        ' keyless, so duplicate feed rows per location and group are accepted.
        MySQL = "CREATE TABLE OptFCs" _
              & "(Location STRING, Cattle STRING, FeedID STRING, " _
              & "Selected BIT, Cost SINGLE, perMin SINGLE, perMax SINGLE, " _
              & "perSafeMin SINGLE, perSafeMax SINGLE)"
        Try
            With Cmd
                .Connection = Conn
                .CommandText = MySQL
                .ExecuteNonQuery()
                .Dispose()
            End With
        Catch ex As Exception
            ' The message names this table, so a caller can tell which of the three creations
            ' failed.
            Throw New ApplicationException("Error creating OptFCs table: " & ex.Message)
        End Try
    End Sub

#End Region

End Module
