''' <summary>
''' Holds one imported feed component name with its value. Value is typed Object, so any kind of
''' value can be stored and callers must convert it when reading.
''' </summary>
Public Structure FdImportVal
    Dim Component As String
    Dim Value As Object
End Structure

''' <summary>
''' Groups a feed library file path and its password with the source, source ID and name that
''' identify one feed.
''' </summary>
Public Structure FeedInfo : Dim FeedLibraryPathName As String : Dim FeedLibraryPassword As String : Dim Source As String : Dim SourceID As String : Dim Name As String : End Structure
''' <summary>
''' One lab result for a farm sample. Vals is an untyped ArrayList, so the type of its elements is
''' not enforced.
''' </summary>
Public Structure FeedAnalysis : Dim FarmName As String : Dim Identifier As String : Dim SampleID As String : Dim SampleDate As String : Dim Vals As ArrayList : End Structure
''' <summary>
''' Groups analyses under a lab name and account number. Analyses is an untyped ArrayList.
''' </summary>
Public Structure FeedAnalyses : Dim LabName As String : Dim AcctNum As String : Dim Analyses As ArrayList : End Structure
''' <summary>
''' Type and Obj together decide which of the name fields below describe the change.
''' </summary>
Public Structure Operation
    Dim [Type] As OpType
    Dim Obj As OpObject
    'OpType: 0-Add, 1-Remove
    'OpObj: 0-Farm, 1-Barn, 2-Cattle, 3-User Setting
    Dim Farm As String
    Dim Barn As String
    Dim Cattle As String
    Dim AnimalType As String
    Dim Breed As String
    Dim Feed As String
    Dim Ration As String
    Dim Variable As String
    Dim NewValue As Object
    Dim OldValue As Object
    Dim Misc As Object
    Dim Misc2 As Object

    ''' <summary>
    ''' Values count from zero in declaration order, so Create is 2, Delete 3 and Edit 4.
    ''' </summary>
    Enum OpType
        Add
        Remove
        Create
        Delete
        Edit
    End Enum

    ''' <summary>
    ''' Feed is 4 and Ration 5.
    ''' </summary>
    Enum OpObject
        Farm
        Barn
        Cattle
        Setting
        Feed
        Ration
    End Enum
End Structure
