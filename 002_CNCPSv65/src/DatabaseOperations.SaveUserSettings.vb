Imports System.Data.OleDb

Partial Module DatabaseOperations

    Sub SaveUserSettings(ByVal FilePathName As String)

        ' DB_Provider is placed directly before "Data Source=", so it must end with its own
        ' semicolon.
        Dim Connection As String = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd

        ' define connection string, data source and command
        Dim objConnection As OleDbConnection = New OleDbConnection(Connection)

        Dim objCmdSelect As OleDbCommand = New OleDbCommand()

        'Assign the connection
        Try
            objCmdSelect.Connection = objConnection
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
            End
        End Try


        ' open connection
        Try
            objConnection.Open()
        Catch ex As Exception
            ' End stops the whole application, so nothing below runs after a failed open.
            MsgBox("Error: " & ex.Message)
            End
        End Try

        ' Clearing the table first means each variable name is stored only once after the inserts;
        ' DELETE * is Jet/Access syntax.
        objCmdSelect.CommandText = "DELETE * FROM User_Settings"
        objCmdSelect.ExecuteNonQuery()

        AddVarValRow(objConnection, "User_Settings", "Metric", Settings.Metric)
        AddVarValRow(objConnection, "User_Settings", "EnergyUnits", Settings.EnergyUnits)
        AddVarValRow(objConnection, "User_Settings", "CurrencyUnits", Settings.CurrencyUnits)
        AddVarValRow(objConnection, "User_Settings", "ForagesDecimalStr", Settings.ForagesDecimalStr)
        AddVarValRow(objConnection, "User_Settings", "ConcDecimalStr", Settings.ConcDecimalStr)
        AddVarValRow(objConnection, "User_Settings", "MinVitDecimalStr", Settings.MinVitDecimalStr)
        AddVarValRow(objConnection, "User_Settings", "Show_SBW_Variables", Settings.Show_SBW_Variables)
        AddVarValRow(objConnection, "User_Settings", "Show_FBW_Variables", Settings.Show_FBW_Variables)
        AddVarValRow(objConnection, "User_Settings", "Show_Recipes_Amt_DM", Settings.Show_Recipes_Amt_DM)
        AddVarValRow(objConnection, "User_Settings", "Show_Recipes_Amt_AF", Settings.Show_Recipes_Amt_AF)
        AddVarValRow(objConnection, "User_Settings", "ShowToolbar", Settings.ShowToolbar)
        AddVarValRow(objConnection, "User_Settings", "ShowStatusBar", Settings.ShowStatusbar)
        AddVarValRow(objConnection, "User_Settings", "ProgramFontName", Settings.ProgramFont.Name)
        AddVarValRow(objConnection, "User_Settings", "ProgramFontSize", Settings.ProgramFont.Size)
        ' ToArgb packs alpha, red, green and blue into one signed Integer.
        AddVarValRow(objConnection, "User_Settings", "OddRowColor", Settings.OddRowColor.ToArgb)
        AddVarValRow(objConnection, "User_Settings", "EvenRowColor", Settings.EvenRowColor.ToArgb)
        AddVarValRow(objConnection, "User_Settings", "DefaultZoom", Settings.DefaultZoom)
        AddVarValRow(objConnection, "User_Settings", "ReportHeader", Settings.ReportHeader)
        AddVarValRow(objConnection, "User_Settings", "ReportFooter", Settings.ReportFooter)
        AddVarValRow(objConnection, "User_Settings", "Disclaimer", Settings.Disclaimer)
        AddVarValRow(objConnection, "User_Settings", "UseDisclaimer", Settings.UseDisclaimer)
        AddVarValRow(objConnection, "User_Settings", "UserID", Settings.UserID)

        ' close connection
        objConnection.Close()
    End Sub

End Module
