Option Strict Off
Option Explicit On
''' <summary>
''' Ties a clsOptimizer instance to a location name and a name.
''' </summary>
Public Structure CattleOpt
    Dim Location As String
    Dim Name As String
    Dim Opt As clsOptimizer
End Structure
