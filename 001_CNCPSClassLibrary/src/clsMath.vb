''' <summary>
''' Checks used by the program before it reorders feeds.
''' </summary>
Public Module clsMath

    ''' <summary>
    ''' True when the ranks are a valid order: whole numbers, each of 0 to Count - 1 exactly once.
    ''' </summary>
    Public Function CheckIndexes(ByVal Ranks As ArrayList) As Boolean
        Dim Seen(Ranks.Count - 1) As Boolean
        For Each Rank As Object In Ranks
            If Not IsNumeric(Rank) Then Return False
            If CDbl(Rank) <> Math.Floor(CDbl(Rank)) Then Return False
            If CDbl(Rank) < 0 Or CDbl(Rank) >= Ranks.Count Then Return False
            If Seen(CInt(Rank)) Then Return False
            Seen(CInt(Rank)) = True
        Next
        Return True
    End Function

End Module
