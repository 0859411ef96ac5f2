Option Strict Off
Option Explicit On

Imports NMath
Imports CNCPS_Class_Library
Imports System.Data.OleDb
Partial Module OpCenter

#Region "Cattle Menu Functions"
    ''' <summary>
    ''' Renames the group in the farm model first, then in the database's Name field, then moves the
    ''' selection and rebuilds the open screens. The progress steps add up to 85 (25+40+10+10)
    ''' before EndProgress closes the bar.
    ''' </summary>
    Public Sub RenameCattle(ByVal LocationName As String, ByVal CattleName As String, ByVal newCattleName As String)
        MainForm.StartProgress("Renaming Cattle Group")

        Try
            Farm.RenameCattle(LocationName, CattleName, newCattleName)
        Catch e As System.Exception
            ' The exception is rethrown as an ApplicationException that carries only the original
            ' message.
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(25)

        Try
            FarmDB_Edit_Cattle_SingleInput(CattleName, LocationName, "Name", newCattleName)
        Catch e As System.Exception
            ' If the database update throws here, the model rename above stays applied and
            ' EndProgress is never reached.
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(40)

        curLocation = LocationName
        curCattle = newCattleName

        MainForm.IncrementProgress(10)

        If CattleInputsForm IsNot Nothing Then
            ' The active sheet index is saved before SetUp and written back afterwards, so the
            ' rebuilt inputs screen opens on the sheet the user had.
            Dim TempSheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = TempSheetIndex
        End If

        MainForm.IncrementProgress(10)

        If RecipesForm IsNot Nothing Then
            RecipesForm.SetUp("")
        End If

        MainForm.EndProgress("")
    End Sub

    ''' <summary>
    ''' Cuts a group without a progress bar. The clipboard entry is built first, while the group can
    ''' still be read from Farm.Locations. The group is then removed from the model and the
    ''' database, just as in DeleteCattle.
    ''' </summary>
    Public Sub CutCattle(ByVal LocationName As String, ByVal CattleName As String)
        clipCattle = Nothing
        clipCattle = New clsCattle(Farm.Locations(LocationName).Cattle(CattleName), "N/A")

        Try
            Farm.RemoveCattle(LocationName, CattleName)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        Try
            FarmDB_Delete_Cattle(CattleName, LocationName)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        curCattle = ""

        If CattleInputsForm IsNot Nothing Then
            Dim TempSheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = TempSheetIndex
        End If

        If RecipesForm IsNot Nothing Then
            RecipesForm.SetUp("")
        End If
    End Sub

    ''' <summary>
    ''' Changes only the clipboard and the selection. The model, the database and the open screens
    ''' are left as they are.
    ''' </summary>
    Public Sub CopyCattle(ByVal LocationName As String, ByVal CattleName As String)
        clipCattle = Nothing
        clipCattle = New clsCattle(Farm.Locations(LocationName).Cattle(CattleName), "N/A")

        curLocation = LocationName
        curCattle = CattleName
    End Sub

    ''' <summary>
    ''' The clipCattle parameter hides the module field, so every clipCattle inside this method is
    ''' the argument. The model receives a new clsCattle built from the argument, and the database
    ''' receives the argument itself.
    ''' </summary>
    Public Sub PasteCattle(ByVal LocationName As String, ByVal clipCattle As clsCattle)
        MainForm.StartProgress("Pasting Cattle Group")

        Try
            Farm.AddCattle(LocationName, New clsCattle(clipCattle, "N/A"), -1)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(30)

        Try
            FarmDB_Add_Cattle(clipCattle)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(30)

        curLocation = LocationName
        ' The selection moves to the pasted group, using the name the clipboard group carries.
        curCattle = clipCattle.Name

        MainForm.IncrementProgress(10)

        If CattleInputsForm IsNot Nothing Then
            Dim TempSheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = TempSheetIndex
        End If

        MainForm.IncrementProgress(20)

        If RecipesForm IsNot Nothing Then
            RecipesForm.SetUp("")
        End If

        MainForm.EndProgress("")
    End Sub

    ''' <summary>
    ''' Removes the group from the model, then from the database, then clears the selection and
    ''' rebuilds the screens. The progress steps add up to 80.
    ''' </summary>
    Public Sub DeleteCattle(ByVal LocationName As String, ByVal CattleName As String)
        MainForm.StartProgress("Deleting Cattle Group")

        Try
            Farm.RemoveCattle(LocationName, CattleName)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(30)

        Try
            FarmDB_Delete_Cattle(CattleName, LocationName)
        Catch e As System.Exception
            Throw New System.ApplicationException(e.Message)
        End Try

        MainForm.IncrementProgress(30)

        curCattle = ""

        If CattleInputsForm IsNot Nothing Then
            Dim TempSheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = TempSheetIndex
        End If

        MainForm.IncrementProgress(20)

        If RecipesForm IsNot Nothing Then
            RecipesForm.SetUp("")
        End If

        MainForm.EndProgress("")
    End Sub
#End Region
End Module
