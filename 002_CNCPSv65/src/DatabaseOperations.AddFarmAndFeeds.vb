Imports System.Data.OleDb
Imports CNCPS_Class_Library
Imports ADOX
Imports JRO

Partial Module DatabaseOperations

#Region "Farm Database Operations"

    ''' <summary>
    ''' Adds a positional parameter to a command; a missing value is sent as an empty string.
    ''' </summary>
    Private Sub AddSqlParameter(ByVal command As OleDbCommand, ByVal value As Object)
        ' A missing value is written as an empty string rather than DBNull, so the placeholder
        ' count and order stay the same whether or not a field is filled.
        If value Is Nothing Then value = ""
        ' Dates are bound explicitly as OleDbType.Date; every other value lets AddWithValue infer
        ' the OleDb type from its runtime type.
        If TypeOf value Is Date Then
            command.Parameters.Add("?", OleDbType.Date).Value = value
        Else
            ' OleDb ignores parameter names and binds by position, so callers must add values in
            ' exactly the order of the ? placeholders in their SQL.
            command.Parameters.AddWithValue("?", value)
        End If
    End Sub

    ''' <summary>
    ''' Adds farm file information to farm info table.
    ''' </summary>
    Public Sub FarmDB_Add_Farm(ByVal newFarm As clsFarm)

        ' Precondition: Sim_CN must already be assigned; it is opened here only when closed.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        Dim tx As OleDbTransaction = Sim_CN.BeginTransaction()

        'Delete previous farm record
        Dim sSQLi As String = "DELETE FROM Farm"
        Dim CMDi As New OleDbCommand(sSQLi, Sim_CN, tx)
        ' Clearing the whole table keeps the Farm table at one row, which FarmDB_Edit_Farm relies
        ' on because its UPDATE has no WHERE clause.
        Try
            CMDi.ExecuteNonQuery()
        Catch
            tx.Rollback()
            Throw
        End Try

        'Add new farm record
        sSQLi = "INSERT INTO Farm (FarmName, ProgramVersion, CreationDate, FarmType, OwnerName, ContactName, " & _
            "Address, City, State, Zip, Country, Phone, Phone2, CellPhone, Fax, Email, Comments, HerdCode, RAC, " & _
            "Formulator, RollingHerdAverage, NetAnimalValue, NetMilkPrice) VALUES (" & _
            "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        ' The 23 placeholders are filled in the same order as the column list, ProgramVersion
        ' second and CreationDate third.
        CMDi = New OleDbCommand(sSQLi, Sim_CN, tx)
        AddSqlParameter(CMDi, newFarm.Name)
        ' ProgramVersion comes from the running application's version, not from newFarm, so
        ' re-saving a farm stamps it with the current build.
        AddSqlParameter(CMDi, "CNCPS v. " & My.Application.Info.Version.ToString)
        AddSqlParameter(CMDi, newFarm.CreationDate)
        AddSqlParameter(CMDi, newFarm.FarmType)
        AddSqlParameter(CMDi, newFarm.OwnerName)
        AddSqlParameter(CMDi, newFarm.ContactName)
        AddSqlParameter(CMDi, newFarm.Address)
        AddSqlParameter(CMDi, newFarm.City)
        AddSqlParameter(CMDi, newFarm.State)
        AddSqlParameter(CMDi, newFarm.Zip)
        AddSqlParameter(CMDi, newFarm.Country)
        AddSqlParameter(CMDi, newFarm.Phone)
        AddSqlParameter(CMDi, newFarm.Phone2)
        AddSqlParameter(CMDi, newFarm.CellPhone)
        AddSqlParameter(CMDi, newFarm.Fax)
        AddSqlParameter(CMDi, newFarm.Email)
        AddSqlParameter(CMDi, newFarm.Comments)
        AddSqlParameter(CMDi, newFarm.HerdCode)
        AddSqlParameter(CMDi, newFarm.RAC)
        AddSqlParameter(CMDi, newFarm.Formulator)
        ' The last three values are passed as whatever types clsFarm holds; AddWithValue picks
        ' their OleDb types.
        AddSqlParameter(CMDi, newFarm.RollingHerdAverage)
        AddSqlParameter(CMDi, newFarm.NetAnimalValue)
        AddSqlParameter(CMDi, newFarm.NetMilkPrice)
        Try
            CMDi.ExecuteNonQuery()

        Catch ex As Exception
            tx.Rollback()
            ' Only the message text is carried into the new exception; the original exception is
            ' not attached.
            Throw New ApplicationException("Error: " & ex.Message)

        End Try
        tx.Commit()

    End Sub

    ''' <summary>
    ''' Updates value of a farm variable.
    ''' </summary>
    Public Sub FarmDB_Edit_Farm(ByVal Variable As String, ByVal Val As Object)

        Dim Command As OleDbCommand
        Dim SQLText As String
        Dim dbVariable As String = ""
        Dim dBval As String

        ' Val is converted to a string up front for the general case; the numeric columns below
        ' may bind Val as a Single instead.
        dBval = Val

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Maps a display label to a Farm column, for example "Phone-2" to Phone2, "Cell" to
        ' CellPhone and "E-mail" to Email. A label with no match leaves dbVariable empty, and
        ' nothing is written.
        Select Case Variable
            Case "Farm Name"
                dbVariable = "FarmName"
            Case "Program Version", "ProgramVersion"
                dbVariable = "ProgramVersion"
            Case "Farm Type"
                dbVariable = "FarmType"
            Case "Owner Name"
                dbVariable = "OwnerName"
            Case "Contact Name"
                dbVariable = "ContactName"
            Case "Address"
                dbVariable = "Address"
            Case "City"
                dbVariable = "City"
            Case "State"
                dbVariable = "State"
            Case "Zip"
                dbVariable = "Zip"
            Case "Country"
                dbVariable = "Country"
            Case "Phone"
                dbVariable = "Phone"
            Case "Phone-2"
                dbVariable = "Phone2"
            Case "Cell"
                dbVariable = "CellPhone"
            Case "Fax"
                dbVariable = "Fax"
            Case "E-mail"
                dbVariable = "Email"
            Case "Comments"
                dbVariable = "Comments"
            Case "Herd Code"
                dbVariable = "HerdCode"
            Case "RAC"
                dbVariable = "RAC"
            Case "Formulator"
                dbVariable = "Formulator"
            ' These labels are built at run time from the current currency setting, so with
            ' CurrencyUnits "$" both "Net Animal Value ($/kg)" and "Net Animal Value ($/lb)" map
            ' to the same column. A label saved under another currency setting no longer matches.
            Case "Net Animal Value (" & CNCPS_Main.Settings.CurrencyUnits & "/kg)", "Net Animal Value (" & CNCPS_Main.Settings.CurrencyUnits & "/lb)"
                dbVariable = "NetAnimalValue"
            Case "Net Milk Price (" & CNCPS_Main.Settings.CurrencyUnits & "/kg)", "Net Milk Price (" & CNCPS_Main.Settings.CurrencyUnits & "/lb)"
                dbVariable = "NetMilkPrice"
        End Select

        'Send parameters to the database if correct ones exist above
        If Not dbVariable = "" Then

            ' The column name spliced into the SQL always comes from the fixed mapping above,
            ' never from the caller's text; only the value goes through a parameter.
            SQLText = "UPDATE Farm SET " & dbVariable & " = ?"
            Command = New OleDbCommand(SQLText, Sim_CN)

            Select Case dbVariable
                Case "NetAnimalValue", "NetMilkPrice"
                    ' A numeric value is stored as a Single, for example "0.35" binds as 0.35.
                    ' IsNumeric follows the current culture's number format, and text that is not
                    ' numeric is passed through unchanged as a string.
                    If IsNumeric(Val) Then
                        AddSqlParameter(Command, CSng(Val))
                    Else
                        AddSqlParameter(Command, dBval)
                    End If
                Case Else
                    AddSqlParameter(Command, dBval)
            End Select

            ' With no WHERE clause, the update applies to every Farm row, which is the single row
            ' left by FarmDB_Add_Farm.
            Command.ExecuteNonQuery()
        End If

    End Sub

    ''' <summary>
    ''' Adds a clsFeed or clsComposite to the FarmFeeds table of the farm database, then adds its feed data.
    ''' </summary>
    Public Sub FarmDB_Add_FarmFeed(ByVal newFd As Object, Optional ByVal FdIndex As Int32 = -1)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim command As OleDbCommand
        Dim SQLText As String
        ' The FarmFeeds row and the feed's data are written in one transaction, so a failure
        ' anywhere leaves the feed as it was stored.
        Dim tx As OleDbTransaction = Sim_CN.BeginTransaction()
        Try

        ' Only clsFeed and clsComposite are handled; any other object, including Nothing, passes
        ' through both branches and nothing is written.
        If TypeOf newFd Is clsFeed Then
            Dim newSingletonFd As clsFeed = CType(newFd, clsFeed)

            'Delete feed FDdata from  database if it is already present
            SQLText = "DELETE FROM FarmFeeds WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            ' Source, SourceID and FeedName together identify a farm feed, so adding the same feed
            ' again replaces its row instead of duplicating it.
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, newSingletonFd.Source)
            AddSqlParameter(command, newSingletonFd.SourceID)
            AddSqlParameter(command, newSingletonFd.Name)
            command.ExecuteNonQuery()

            ' The PWD column is included only when the feed has a password; otherwise it is left
            ' out of the insert and receives no value from this code.
            If newSingletonFd.Password <> "" Then
                SQLText = "INSERT INTO FarmFeeds (Source, SourceID, FeedName, FdIndex, IsComposite, PWD) VALUES (?, ?, ?, ?, ?, ?)"
            Else
                SQLText = "INSERT INTO FarmFeeds (Source, SourceID, FeedName, FdIndex, IsComposite) VALUES (?, ?, ?, ?, ?)"
            End If

            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, newSingletonFd.Source)
            AddSqlParameter(command, newSingletonFd.SourceID)
            AddSqlParameter(command, newSingletonFd.Name)
            ' FdIndex is the caller's position for the feed, and defaults to -1 when no position
            ' is given.
            AddSqlParameter(command, FdIndex)
            AddSqlParameter(command, False)
            If newSingletonFd.Password <> "" Then AddSqlParameter(command, newSingletonFd.Password)
            Try
                command.ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' Only the local cast is cleared; newFd still references the feed, which is why it is
            ' cast again on the next line.
            newSingletonFd = Nothing

            ' The feed's own data is saved only after its FarmFeeds row has been inserted
            ' successfully, because a failed insert throws first.
            FarmDB_Add_SingletonFeed(CType(newFd, clsFeed), tx)

        ElseIf TypeOf newFd Is clsComposite Then
            Dim newCompFd As clsComposite = CType(newFd, clsComposite)

            'Delete feed FDdata from  database if it is already present
            SQLText = "DELETE FROM FarmFeeds WHERE Source = ? AND SourceID = ? AND FeedName = ?"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, newCompFd.Source)
            AddSqlParameter(command, newCompFd.SourceID)
            AddSqlParameter(command, newCompFd.Name)
            command.ExecuteNonQuery()

            ' Unlike a single feed, a composite always writes PWD, so an empty password is stored
            ' as an empty string.
            SQLText = "INSERT INTO FarmFeeds (Source, SourceID, FeedName, FdIndex, IsComposite, PWD) VALUES (?, ?, ?, ?, ?, ?)"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, newCompFd.Source)
            AddSqlParameter(command, newCompFd.SourceID)
            AddSqlParameter(command, newCompFd.Name)
            AddSqlParameter(command, FdIndex)
            AddSqlParameter(command, True)
            AddSqlParameter(command, newCompFd.Password)
            Try
                command.ExecuteNonQuery()

            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' FarmDB_Add_CompositeFeed rewrites the composite's ingredient rows and recurses into
            ' any nested composites.
            FarmDB_Add_CompositeFeed(CType(newFd, clsComposite), tx)

            newCompFd = Nothing
        End If
        tx.Commit()
        Catch
            tx.Rollback()
            Throw
        End Try
    End Sub

#End Region

#Region "Composites"

    ''' <summary>
    ''' Adds composite feed to farm database
    ''' </summary>
    Public Sub FarmDB_Add_CompositeFeed(ByVal Comp As clsComposite, Optional ByVal ownerTx As OleDbTransaction = Nothing)
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim command As OleDbCommand
        Dim SQLText As String
        ' All the composite's rows are written in one transaction, so a failure leaves it as it
        ' was stored; given a transaction, they are written in it and the caller ends it.
        Dim tx As OleDbTransaction = If(ownerTx, Sim_CN.BeginTransaction())
        Try

        With Comp
            'Delete composite from database if it is already present
            SQLText = "DELETE FROM CompositeFeeds WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
            ' All five tables are cleared for this composite's Source, SourceID and CompositeName
            ' before any ingredient rows are written, so saving the composite again replaces its
            ' ingredients rather than adding to them.
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, .Source)
            AddSqlParameter(command, .SourceID)
            AddSqlParameter(command, .Name)
            command.ExecuteNonQuery()

            'Delete composite feed data if it is already present
            SQLText = "DELETE FROM CompositeFeedData1 WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, .Source)
            AddSqlParameter(command, .SourceID)
            AddSqlParameter(command, .Name)
            command.ExecuteNonQuery()

            'Delete composite feed data if it is already present
            SQLText = "DELETE FROM CompositeFeedData2 WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, .Source)
            AddSqlParameter(command, .SourceID)
            AddSqlParameter(command, .Name)
            command.ExecuteNonQuery()

            'Delete composite feed data if it is already present
            SQLText = "DELETE FROM CompositeFeedData3 WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, .Source)
            AddSqlParameter(command, .SourceID)
            AddSqlParameter(command, .Name)
            command.ExecuteNonQuery()

            'Delete composite feed data if it is already present
            SQLText = "DELETE FROM CompositeFeedData4 WHERE Source = ? AND SourceID = ? AND CompositeName = ?"
            command = New OleDbCommand(SQLText, Sim_CN, tx)
            AddSqlParameter(command, .Source)
            AddSqlParameter(command, .SourceID)
            AddSqlParameter(command, .Name)
            command.ExecuteNonQuery()

            'Add composite feeds to Feed composotion table
            For i As Int32 = 0 To .Feeds.Count - 1
                If TypeOf .Feeds(i) Is clsFeed Then
                    ' As in FarmDB_Add_FarmFeed, PWD is included only when the ingredient has a
                    ' password, and the placeholder count changes to match.
                    If Not CType(.Feeds(i), clsFeed).Password = "" Then
                        SQLText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DMper, FdIndex, IsComposite, PWD) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                    Else
                        SQLText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DMper, FdIndex, IsComposite) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"
                    End If
                    command = New OleDbCommand(SQLText, Sim_CN, tx)
                    AddSqlParameter(command, .Source)
                    AddSqlParameter(command, .SourceID)
                    AddSqlParameter(command, .Name)
                    AddSqlParameter(command, CType(.Feeds(i), clsFeed).Source)
                    AddSqlParameter(command, CType(.Feeds(i), clsFeed).SourceID)
                    AddSqlParameter(command, CType(.Feeds(i), clsFeed).Name)
                    ' DMper(i) is the ingredient's share of the composite as stored on Comp; i
                    ' records its position so the order can be kept.
                    AddSqlParameter(command, .DMper(i))
                    AddSqlParameter(command, i)
                    AddSqlParameter(command, False)
                    If Not CType(.Feeds(i), clsFeed).Password = "" Then AddSqlParameter(command, CType(.Feeds(i), clsFeed).Password)
                    command.ExecuteNonQuery()

                    ' A single ingredient's data is saved under the parent composite's key rather
                    ' than as a standalone farm feed.
                    FarmDB_Add_CompositeSingletonFeed(.Source, .SourceID, .Name, CType(.Feeds(i), clsFeed), tx)

                ElseIf TypeOf .Feeds(i) Is clsComposite Then
                    ' A nested composite gets the same CompositeFeeds row as a single feed, marked
                    ' with IsComposite True.
                    If Not CType(.Feeds(i), clsComposite).Password = "" Then
                        SQLText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DMper, FdIndex, IsComposite, PWD) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                    Else
                        SQLText = "INSERT INTO CompositeFeeds (Source, SourceID, CompositeName, FeedSource, FeedSourceID, FeedName, DMper, FdIndex, IsComposite) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"
                    End If
                    command = New OleDbCommand(SQLText, Sim_CN, tx)
                    AddSqlParameter(command, .Source)
                    AddSqlParameter(command, .SourceID)
                    AddSqlParameter(command, .Name)
                    AddSqlParameter(command, CType(.Feeds(i), clsComposite).Source)
                    AddSqlParameter(command, CType(.Feeds(i), clsComposite).SourceID)
                    AddSqlParameter(command, CType(.Feeds(i), clsComposite).Name)
                    AddSqlParameter(command, .DMper(i))
                    AddSqlParameter(command, i)
                    AddSqlParameter(command, True)
                    If Not CType(.Feeds(i), clsComposite).Password = "" Then AddSqlParameter(command, CType(.Feeds(i), clsComposite).Password)
                    command.ExecuteNonQuery()

                    ' The recursion clears and rewrites the nested composite's rows under its own
                    ' Source, SourceID and Name. Its ingredients are therefore stored once under
                    ' that key, whatever parent it sits in.
                    FarmDB_Add_CompositeFeed(CType(.Feeds(i), clsComposite), tx)

                End If
            Next
        End With
        If ownerTx Is Nothing Then tx.Commit()
        Catch
            If ownerTx Is Nothing Then tx.Rollback()
            Throw
        End Try
    End Sub

#End Region

End Module
