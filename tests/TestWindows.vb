Imports System.Windows.Forms
Imports CNCPSv65

''' <summary>
''' What closing the program does to its windows, for the tests: the main window is never shown,
''' so its children's FormClosed handlers do not run, and the references they would clear are
''' cleared here; then the farm file is closed and no farm is open.
''' </summary>
Public Module TestWindows

    Public Sub CloseFarm()
        For Each F As Form In CNCPS_Main.MainForm.MdiChildren
            F.Close()
        Next
        CNCPS_Main.FarmForm = Nothing
        CNCPS_Main.LocationsForm = Nothing
        CNCPS_Main.CattleInputsForm = Nothing
        CNCPS_Main.FeedsForm = Nothing
        CNCPS_Main.TransferFeedsForm = Nothing
        CNCPS_Main.RecipesForm = Nothing
        CNCPS_Main.CompositesForm = Nothing
        CNCPS_Main.ReorderFarmFeedsForm = Nothing
        CNCPS_Main.ReorderRecipeFeedsForm = Nothing
        If DatabaseOperations.Sim_CN IsNot Nothing Then DatabaseOperations.Sim_CN.Close()
        CNCPS_Main.Farm = Nothing
        OpCenter.currentFarm = ""
    End Sub

End Module
