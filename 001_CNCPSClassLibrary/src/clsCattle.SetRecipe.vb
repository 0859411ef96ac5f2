' Stores a recipe built from the one given, and a TotalDMFed that is never negative.
Partial Public Class clsCattle
    Public Sub SetRecipe(ByVal newRecipe As clsRecipe)
        Recipe = New clsRecipe(newRecipe, "")
    End Sub
    Public Sub SetTotalDMFed(ByVal newTotalDMFed As Single)
        ' A negative input such as -2.5 is stored as 0.
        TotalDMFed = Math.Max(newTotalDMFed, 0)
    End Sub
End Class
