Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports CNCPS

Partial Module DatabaseOperations

    Public Sim_CN As OleDbConnection
    ''' <summary>
    ''' Provider prefix that every connection string in this module starts with; it ends with "; "
    ''' so "Data Source=" can be appended directly.
    ''' </summary>
    Public DB_Provider As String = "Provider=Microsoft.Jet.OLEDB.4.0; "


#Region " Create Settings Databases and Tables "

    ''' <summary>
    ''' Creates a new Jet database file at FilePathName, locked with the shared settings password,
    ''' and then adds the program settings tables to it; Engine Type=5 selects the Jet 4.0 file
    ''' format.
    ''' </summary>
    Public Sub Create_Program_Settings_DB(ByVal FilePathName As String)
        Dim catalog = New ADOX.Catalog
        With catalog
            .Create(DB_Provider & "Data Source=" & FilePathName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd)
        End With
        ' Dropping the reference and running the collector and pending finalizers releases the
        ' ADOX COM catalog before the same file is opened again through OLE DB in
        ' Create_Program_Settings_Tables.
        catalog = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Create_Program_Settings_Tables(FilePathName)
    End Sub

    ''' <summary>
    ''' Same steps as Create_Program_Settings_DB, but the new file receives only the User_Settings
    ''' table.
    ''' </summary>
    Public Sub Create_User_Settings_DB(ByVal FilePathName As String)
        Dim catalog = New ADOX.Catalog
        With catalog
            .Create(DB_Provider & "Data Source=" & FilePathName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd)
        End With
        catalog = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Create_User_Settings_Tables(FilePathName)
    End Sub

    Public Sub Create_Program_Settings_Tables(ByVal Location As String)
        ' One row per named variable, with a separate typed column for each kind of value: number,
        ' flag, date and text.
        Const _Table_Advanced_Inputs As String = "CREATE TABLE Advanced_Inputs(" & _
                                            "Variable STRING, " & _
                                            "numVal SINGLE, " & _
                                            "boolVal BIT, " & _
                                            "dateVal DATE, " &
                                            "strVal STRING)"

        ' These column names must match the INSERT built in SaveBreedDefaults, which writes Breed
        ' followed by seven numbers in this order.
        Const _Table_Breed_Defaults As String = "CREATE TABLE Breed_Defaults(" & _
                                            "Breed STRING, " & _
                                            "NEm SINGLE, " & _
                                            "BirthWt SINGLE, " & _
                                            "PeakMilk SINGLE, " & _
                                            "MilkFat SINGLE, " & _
                                            "MilkProtein SINGLE, " & _
                                            "Target_1st_Breeding SINGLE, " & _
                                            "HideThickness SINGLE)"

        ' A missing file makes the method return without creating anything or reporting an error.
        If Not IO.File.Exists(Location) Then Exit Sub

        Dim CNStr As String = DB_Provider & "Data Source=" & Location & _
                              "; Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd
        Dim ConnectDB As New OleDbConnection(CNStr)
        Dim cmd As New OleDbCommand

        ' If the database cannot be opened, a message box is shown and End stops the whole
        ' application, so no exception reaches the caller.
        Try
            ConnectDB.Open()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            End
        End Try

        With cmd
            .Connection = ConnectDB

            ' Each CREATE has its own handler so the ApplicationException names the table that
            ' failed; the underlying exception is not attached, and a failure on the first table
            ' means the second is never attempted.
            Try
                .CommandText = _Table_Advanced_Inputs
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw (New ApplicationException("Error creating Advanced_Inputs table."))
            End Try

            Try
                .CommandText = _Table_Breed_Defaults
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw (New ApplicationException("Error creating Breed_Defaults table."))
            End Try

        End With

        ConnectDB.Close()

    End Sub

    ''' <summary>
    ''' Adds the User_Settings table, which has the same variable-and-typed-value layout as
    ''' Advanced_Inputs, to an existing database file.
    ''' </summary>
    Public Sub Create_User_Settings_Tables(ByVal Location As String)
        Const _Table_UserSettings As String = "CREATE TABLE User_Settings(" & _
                                            "Variable STRING, " & _
                                            "numVal SINGLE, " & _
                                            "boolVal BIT, " & _
                                            "dateVal DATE, " &
                                            "strVal STRING)"


        If Not IO.File.Exists(Location) Then Exit Sub

        Dim CNStr As String = DB_Provider & "Data Source=" & Location & _
                                "; Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd
        Dim ConnectDB As New OleDbConnection(CNStr)
        Dim cmd As New OleDbCommand

        Try
            ConnectDB.Open()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            End
        End Try

        With cmd
            .Connection = ConnectDB

            Try
                .CommandText = _Table_UserSettings
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw (New ApplicationException("Error creating User_Settings table."))
            End Try


        End With

        ConnectDB.Close()

    End Sub

#End Region

#Region " Save Settings "

    ''' <summary>
    ''' Breed defaults are written first and advanced defaults second, both to the same file with
    ''' the password given by the caller.
    ''' </summary>
    Public Sub Save_Program_Settings(ByVal FilePathName As String, ByVal PWD As String)
        SaveBreedDefaults(FilePathName, PWD)
        SaveAdvDefaults(FilePathName, PWD)
    End Sub

    Public Sub Save_User_Settings(ByVal FilePathName As String)
        SaveUserSettings(FilePathName)
    End Sub


    ''' <summary>
    ''' Replaces every row of Breed_Defaults with the values currently held in
    ''' CNCPS_Main.Settings.BreedDefaults, one row per entry.
    ''' </summary>
    Public Sub SaveBreedDefaults(ByVal FilePathName As String, ByVal PWD As String)

        Dim BD As clsBreedDefaults
        Dim strSQL As String
        Dim cnstr As String = DB_Provider & "Data Source=" & FilePathName & _
                        ";Jet OLEDB:Database Password=" & PWD
        Dim cn As New OleDbConnection(cnstr)
        Dim cmd As New OleDbCommand

        Try
            cmd.Connection = cn
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            End
        End Try

        Try
            cn.Open()
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            End
        End Try

        ' Clearing the table first leaves only the current breeds afterwards; if BreedDefaults is
        ' empty, the table ends up empty.
        Try
        cmd.CommandText = "DELETE * FROM Breed_Defaults"
        cmd.ExecuteNonQuery()


        For Each BD In CNCPS_Main.Settings.BreedDefaults.Values
            ' Numbers are formatted with the invariant culture so the decimal separator is always
            ' a period, for example 1.5 rather than 1,5 under a comma-decimal locale, which the
            ' SQL text needs; the breed name goes through the ? placeholder instead.
            strSQL = "INSERT INTO Breed_Defaults (Breed, NEm, BirthWt, PeakMilk, MilkFat, MilkProtein, Target_1st_Breeding, HideThickness) VALUES (?, " & _
                        BD.NEm.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.BirthWt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.PeakMilk.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.MilkFat.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.MilkProtein.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.Target_1st_Breeding.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                        BD.HideThickness.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
            cmd.CommandText = strSQL
            ' OLE DB binds parameters by position rather than name, so the one parameter fills the
            ' single ?; clearing the collection stops parameters from earlier rows from piling up.
            cmd.Parameters.Clear()
            ' A breed name of Nothing is stored as an empty string instead of being passed as a
            ' null parameter.
            cmd.Parameters.AddWithValue("@Breed", If(BD.Breed, String.Empty))
            cmd.ExecuteNonQuery()
        Next

        Finally
        cn.Close()
        End Try

    End Sub

#End Region

End Module
