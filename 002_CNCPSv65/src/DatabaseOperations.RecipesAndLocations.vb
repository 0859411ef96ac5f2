Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DatabaseOperations

#Region "Database-specific subroutines: Add, Edit"
#Region "Public Database subroutines"

    ''' <summary>
    ''' Saves a recipe, replacing any recipe of the same name, and rewrites all of its feed lines
    ''' from the in-memory Feeds list.
    ''' </summary>
    Public Sub FarmDB_Add_Replace_Recipe(ByVal Recipe As CNCPS_Class_Library.clsRecipe)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim DBCmd As OleDbCommand
        Dim CmdString As String
        Dim Tx As OleDbTransaction = Sim_CN.BeginTransaction()
        Try
        With Recipe
            ' The header row and every feed line are deleted before inserting, so feeds dropped
            ' from the recipe do not linger as stale RecipeFeeds rows. The commands run in one
            ' transaction, so an exception in the feed loop rolls it back and the old recipe stays.
            CmdString = "DELETE FROM Recipes WHERE RecipeName = ?"
            DBCmd = New OleDbCommand(CmdString, Sim_CN, Tx)
            DBCmd.Parameters.AddWithValue("?", If(.Name, ""))
            DBCmd.ExecuteNonQuery()
            DBCmd.Dispose()

            CmdString = "DELETE FROM RecipeFeeds WHERE RecipeName = ?"
            DBCmd = New OleDbCommand(CmdString, Sim_CN, Tx)
            DBCmd.Parameters.AddWithValue("?", If(.Name, ""))
            DBCmd.ExecuteNonQuery()
            DBCmd.Dispose()

            ' Dates are written as #...# literals. Invariant-culture formatting gives
            ' month/day/year order, for example #03/07/2015 14:05:00#, so the literal does not
            ' depend on the machine's regional settings.
            CmdString = "INSERT INTO Recipes (RecipeName, Formulator, DateFormulated, DateLastEdited, Comments) VALUES (" _
            & "?, " _
            & "?, " _
            & "#" & .DateFormulated.ToString(System.Globalization.CultureInfo.InvariantCulture) & "#, " _
            & "#" & .DateLastEdited.ToString(System.Globalization.CultureInfo.InvariantCulture) & "#, "
            CmdString = CmdString & "?)"

            DBCmd = New OleDbCommand(CmdString, Sim_CN, Tx)
            ' OLE DB binds "?" placeholders by position, so these three parameters must be added
            ' in the order RecipeName, Formulator, Comments, which is the order the placeholders
            ' appear in the SQL.
            DBCmd.Parameters.AddWithValue("?", If(.Name, ""))
            DBCmd.Parameters.AddWithValue("?", If(.Formulator, ""))
            DBCmd.Parameters.AddWithValue("?", If(.Comments, ""))
            DBCmd.ExecuteNonQuery()
            DBCmd.Dispose()

            Dim i As Integer
            Dim FeedID As String
            Dim perDM As Single
            Dim Source, SourceID, Name As String

            ' A recipe with no feeds is stored as a header row only.
            If .Feeds.Count > 0 Then
                For i = 0 To .Feeds.Count - 1
                    ' Feed details are read by list position, but perDM is looked up by FeedID.
                    ' FdIndex stores the position i, so feed order can be rebuilt when the recipe
                    ' is loaded; for example, the third feed gets FdIndex 2.
                    FeedID = .FeedID(i)
                    Source = .GetSource(i)
                    SourceID = .GetSourceID(i)
                    Name = .GetFeedName(i)
                    perDM = .perDM(FeedID)
                    CmdString = "INSERT INTO RecipeFeeds (RecipeName, Source, SourceID, FeedName, perDM, FdIndex) VALUES (" _
                    & "?, " _
                    & "?, " _
                    & "?, " _
                    & "?, " _
                    & perDM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                    & i.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

                    DBCmd = New OleDbCommand(CmdString, Sim_CN, Tx)
                    ' The parameters bind to RecipeName, Source, SourceID and FeedName in that
                    ' order. perDM and FdIndex are already written into the SQL string.
                    DBCmd.Parameters.AddWithValue("?", If(.Name, ""))
                    DBCmd.Parameters.AddWithValue("?", If(Source, ""))
                    DBCmd.Parameters.AddWithValue("?", If(SourceID, ""))
                    DBCmd.Parameters.AddWithValue("?", If(Name, ""))
                    DBCmd.ExecuteNonQuery()
                    DBCmd.Dispose()
                Next i
            End If
        End With
        Tx.Commit()
        Catch
            Tx.Rollback()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a clsRecipe from the given recipe and the new name, then saves it through
    ''' FarmDB_Add_Replace_Recipe. Whatever name the built recipe carries decides which existing
    ''' rows are overwritten.
    ''' </summary>
    Public Sub FarmDB_Copy_Recipe(ByVal newRecipe As CNCPS_Class_Library.clsRecipe, ByVal newRecipeName As String)
        Dim Recipe As New CNCPS_Class_Library.clsRecipe(newRecipe, newRecipeName)

        FarmDB_Add_Replace_Recipe(Recipe)
    End Sub

    ''' <summary>
    ''' Renames a recipe in the Recipes and RecipeFeeds tables so its feed lines still match the
    ''' header, and in Cattle_Inputs so the groups fed it keep it. If NewName already
    ''' exists, its rows and the renamed rows end up sharing one name. This routine does not open
    ''' Sim_CN itself.
    ''' </summary>
    Public Sub FarmDB_Rename_Recipe(ByVal CurName As String, ByVal NewName As String)
        Dim DBCmd As OleDbCommand
        Dim CmdString As String
        CmdString = "UPDATE Recipes SET RecipeName = ? WHERE RecipeName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        ' The parameter order is new name first, then current name, matching the SET and WHERE
        ' placeholders.
        DBCmd.Parameters.AddWithValue("?", If(NewName, ""))
        DBCmd.Parameters.AddWithValue("?", If(CurName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()

        CmdString = "UPDATE RecipeFeeds SET RecipeName = ? WHERE RecipeName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(NewName, ""))
        DBCmd.Parameters.AddWithValue("?", If(CurName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()

        CmdString = "UPDATE Cattle_Inputs SET RecipeName = ? WHERE RecipeName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(NewName, ""))
        DBCmd.Parameters.AddWithValue("?", If(CurName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the header row and all feed lines for the name. An unknown name deletes nothing and
    ''' raises no error.
    ''' </summary>
    Public Sub FarmDB_Delete_Recipe(ByVal RecipeName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim DBCmd As OleDbCommand
        Dim CmdString As String = "DELETE FROM Recipes WHERE RecipeName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(RecipeName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()

        CmdString = "DELETE FROM RecipeFeeds WHERE RecipeName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(RecipeName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()
    End Sub

    ''' <summary>
    ''' Saves a location, replacing any location of the same name, because the existing row is
    ''' deleted before the insert.
    ''' </summary>
    Public Sub FarmDB_Add_Location(ByVal newLocation As CNCPS_Class_Library.clsLocation)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim DBCmd As OleDbCommand
        Dim CmdString As String = "DELETE FROM Locations WHERE LocationName = ?"

        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(newLocation.Name, ""))
        DBCmd.ExecuteNonQuery()

        ' Name, type and animal type are bound as parameters in that order. All other columns are
        ' numeric literals, and StormExposure is written with its default string conversion.
        CmdString = "INSERT INTO Locations (LocationName, LocationType, AnimalType, DaysInCycle, Temp, Prev_Temp, " _
        & "RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, " _
        & "HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth) VALUES (" _
        & "?, " _
        & "?, " _
        & "?, " _
        & newLocation.DaysInCycle.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Prev_Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.RH.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Prev_RH.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Prev_Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.Prev_HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.StormExposure & ", " _
        & newLocation.MinNightTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.HrsStanding.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.NumPositionChanges.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.FlatDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.SlopedDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
        & newLocation.MudDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(newLocation.Name, ""))
        DBCmd.Parameters.AddWithValue("?", If(newLocation.LocationType, ""))
        DBCmd.Parameters.AddWithValue("?", If(newLocation.AnimalType, ""))

        ' Only the insert is wrapped. A failure is rethrown as an ApplicationException whose
        ' message is "Error: " plus the original message, and the original exception is not
        ' attached as the inner exception.
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Updates one column of a location, picked by its display label. Val arrives as an Object and
    ''' is converted to a string up front.
    ''' </summary>
    Public Sub FarmDB_Edit_Location(ByVal LocationName As String, ByVal Variable As String, ByVal Val As Object)
        Dim cVal As String = CStr(Val)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim DBCmd As OleDbCommand
        Dim CmdString As String
        Dim fld As String
        Dim IsText As Boolean = False
        ' Labels that differ only in units, such as deg. C and deg. F, map to the same column. The
        ' value is stored exactly as given, with no unit conversion here.
        Select Case Variable
            Case "Location Name", "Location Name"
                fld = "LocationName"
                ' For text columns the SQL value becomes a "?" placeholder, and the text itself is
                ' bound as a parameter below.
                cVal = "?"
                IsText = True
            Case "Location Type", "Location Type"
                fld = "LocationType"
                cVal = "?"
                IsText = True
            Case "Animal Type"
                fld = "AnimalType"
                cVal = "?"
                IsText = True
            Case "Days In Cycle"
                fld = "DaysInCycle"
            Case "Temperature (deg. C)", "Temperature (deg. F)"
                fld = "Temp"
            Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                fld = "Prev_Temp"
            Case "Relative Humidity (%)"
                fld = "RH"
            Case "Previous Relative Humidity (%)"
                fld = "Prev_RH"
            Case "Wind Speed (kph)", "Wind Speed (mph)"
                fld = "Wind"
            Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                fld = "Prev_Wind"
            Case "Hours in Sun"
                fld = "HrsInSun"
            Case "Previous Hours in Sun"
                fld = "Prev_HrsInSun"
            Case "Storm Exposure?"
                fld = "StormExposure"
            Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                fld = "MinNightTemp"
            Case "Hours Standing"
                fld = "HrsStanding"
            Case "Number of Position Changes"
                fld = "NumPositionChanges"
            Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                fld = "FlatDistance"
            Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                fld = "SlopedDistance"
            Case "Mud Depth (cm)", "Mud Depth (in)"
                fld = "MudDepth"
            Case Else
                fld = ""
        End Select
        ' An unrecognised label leaves the database unchanged and raises no error.
        If fld = "" Then Exit Sub

        ' A numeric Val for a number column is written as an invariant-culture single. For
        ' example, a Val of 21.5 for "Temperature (deg. C)" gives "UPDATE Locations SET Temp =
        ' 21.5 WHERE LocationName = ?".
        If IsText OrElse Not IsNumeric(Val) Then
            CmdString = "UPDATE Locations SET " & fld & " = ? WHERE LocationName = ?"
        Else
            CmdString = "UPDATE Locations SET " & fld & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE LocationName = ?"
        End If

        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        ' The value parameter is added only in the text or non-numeric placeholder case, so the
        ' location name is always the last parameter bound. A text column takes the text, Storm
        ' Exposure its "True" or "False" as a Boolean, and a number column a Single.
        If IsText OrElse Not IsNumeric(Val) Then DBCmd.Parameters.AddWithValue("?", If(IsText, CObj(If(CStr(Val), "")), If(fld = "StormExposure", CObj(CBool(Val)), CObj(CSng(Val)))))
        DBCmd.Parameters.AddWithValue("?", If(LocationName, ""))
        DBCmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Pushes the conditions held in memory for each animal at this location into that animal's
    ''' Cattle_Inputs row. Nothing is read back from the Locations table.
    ''' </summary>
    Public Sub FarmDB_ApplyLocationToCattle(ByVal LocationName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        If (CNCPS_Main.Farm.Locations(LocationName).CattleNames.Count > 0) Then
            For i As Integer = 0 To CNCPS_Main.Farm.Locations(LocationName).CattleNames.Count - 1
                Dim CattleName As String = CNCPS_Main.Farm.Locations(LocationName).CattleNames(i)
                Dim CmdString As String
                Dim LocName, LocType As String
                ' The values come from each animal's own object under Farm.Locations, not from the
                ' location object, so they are only as current as those objects.
                With CNCPS_Main.Farm.Locations(LocationName).Cattle(CattleName)
                    LocName = .Location
                    LocType = .LocationType
                    ' The SET clause writes the animal's Location and LocationType, but the WHERE
                    ' clause matches the LocationName argument. A row stored under a different
                    ' location name is not updated.
                    CmdString = "UPDATE Cattle_Inputs SET LocationName = ?, " _
                        & "LocationType = ?, " _
                        & "DaysInCycle = " & .DaysInCycle.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Temp = " & .Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Prev_Temp = " & .Prev_Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "RH = " & .RH.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Prev_RH = " & .Prev_RH.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Wind = " & .Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Prev_Wind = " & .Prev_Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "HrsInSun = " & .HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "Prev_HrsInSun = " & .Prev_HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "StormExposure = " & .StormExposure & ", " _
                        & "MinNightTemp = " & .MinNightTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "HrsStanding = " & .HrsStanding.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "NumPositionChanges = " & .NumPositionChanges.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "FlatDistance = " & .FlatDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "SlopedDistance = " & .SlopedDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " _
                        & "MudDepth = " & .MudDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " _
                        & "WHERE CattleName = ? " _
                        & "AND LocationName = ?"
                End With
                Dim DBCmd As New OleDbCommand(CmdString, Sim_CN)
                ' The parameter order is new location name, location type, cattle name, then the
                ' location name being matched, following the four placeholders.
                DBCmd.Parameters.AddWithValue("?", If(LocName, ""))
                DBCmd.Parameters.AddWithValue("?", If(LocType, ""))
                DBCmd.Parameters.AddWithValue("?", If(CattleName, ""))
                DBCmd.Parameters.AddWithValue("?", If(LocationName, ""))
                DBCmd.ExecuteNonQuery()
                DBCmd.Dispose()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deleting a location also deletes every Cattle_Inputs row that names it, so the cattle kept
    ''' there are removed from the database with it.
    ''' </summary>
    Public Sub FarmDB_Delete_Location(ByVal LocationName As String)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim DBCmd As OleDbCommand
        Dim CmdString As String = "DELETE FROM Locations WHERE LocationName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(LocationName, ""))
        DBCmd.ExecuteNonQuery()

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        CmdString = "DELETE FROM Cattle_Inputs WHERE LocationName = ?"
        DBCmd = New OleDbCommand(CmdString, Sim_CN)
        DBCmd.Parameters.AddWithValue("?", If(LocationName, ""))
        DBCmd.ExecuteNonQuery()
        DBCmd.Dispose()
    End Sub

#End Region
#End Region

End Module
