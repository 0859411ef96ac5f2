''' <summary>
''' Enumerations the model classes index their arrays with. Being members of a module, they are
''' visible across the library's namespace.
''' </summary>
Public Module CNCPS_Enums

    ''' <summary>
    ''' The order every amino acid array is built in (the same as the program's AA enum).
    ''' </summary>
    Public Enum AA
        MET = 0
        LYS
        ARG
        THR
        LEU
        ILE
        VAL
        HIS
        PHE
        TRP
    End Enum

    ''' <summary>
    ''' Index into the clsReserves projection arrays; BCS_5 is the current score.
    ''' </summary>
    Public Enum BCS_5_or_9
        BCS_5 = 0
        BCS_9 = 1
    End Enum

    ''' <summary>
    ''' Upper bound of the target weight and gain arrays (IDX 0-9).
    ''' </summary>
    Public Enum UFact
        MaxIndex = 9
    End Enum

    ''' <summary>
    ''' Upper bound of the amino acid requirement arrays, MET to TRP.
    ''' </summary>
    Public Enum UMPTot
        MaxIndex = 9
    End Enum

End Module
