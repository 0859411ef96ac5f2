#Region "Recipes Form--Part 3 (RECIPES)"
Imports FarPoint.Win.Spread.CellType
Imports NMath.NMathFunctions
Imports System.Math

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "User Controls--Feed Selection Transfer"
    ''' <summary>
    ''' These dialogs are WithEvents fields, so handlers on this form get their events. Each time a
    ''' new dialog object is assigned, the handlers move from the old object to the new one.
    ''' </summary>
    Private WithEvents dlgRF As frmSelectRecipeFeeds                     ' The frmSelectRecipeFeeds dialog
    Private WithEvents dlgReorderFeeds As frmReorderRecipeFeeds          ' The frmReorderRecipeFeeds dialog
#End Region

#Region "Declarations"
    ''' <summary>
    ''' The flag is Public, so code outside this form can also read or set it. It starts as False.
    ''' </summary>
    Public rtMouseBtn As Boolean = False        ' Set the right mouse button flag for selecting multiple rows
    ''' <summary>
    ''' As String fields, these three keys start as Nothing, not as an empty string.
    ''' </summary>
    Private NameKey, CattleTypeKey, DCKey As String
    ''' <summary>
    ''' The preview flag starts as False when the form is built.
    ''' </summary>
    Private UsePrintPreview As Boolean = False
#End Region

    ''' <summary>
    ''' The constructor takes no parameters, so the form can be created directly with New.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' SetUp runs after InitializeComponent, so every designer control it touches already
        ' exists. If the two calls were swapped, those WithEvents fields would still be Nothing
        ' when SetUp used them.
        SetUp("")
    End Sub
End Class
#End Region
