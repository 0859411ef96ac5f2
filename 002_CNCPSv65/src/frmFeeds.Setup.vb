Imports C1.C1Preview
Imports CNCPS_Class_Library
Imports CNCPS_Class_Library.Chem_Library_D_Funcs
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing

Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

#Region " Variables "
    Private rtMouseBtn As Boolean = False
    Private WithEvents dlgDMF As frmDeleteMultipleFeeds
    Dim EnteredPwd As String = ""
    Dim Srcs As New ArrayList
    Dim SrcIDs As New ArrayList
    Dim FdNames As New ArrayList
    Dim cboBoolean As New ComboBoxCellType
    Dim cboFeedType As New ComboBoxCellType
    Dim CHO_B3_kd_Btn As New Global.FarPoint.Win.Spread.CellType.ButtonCellType
    Dim GeneralType As New Global.FarPoint.Win.Spread.CellType.GeneralCellType
    Dim noWrap As New Global.FarPoint.Win.Spread.CellType.GeneralCellType

    Private WithEvents CHO_B3_kd_Inputs As frm_CHO_B3_kd_Inputs

#End Region

#Region " Initializations "

    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    ''' <summary>
    ''' The order matters: the dropdown cell types are filled before the columns are laid out, and
    ''' the final sizing uses the client size set earlier from the main window.
    ''' </summary>
    Public Sub SetUp()
        Feeds_holdVal = Nothing
        noEditing = True

        With CHO_B3_kd_Btn
            .Text = "Calculate CHO-B3-kd"
            .TwoState = False

        End With

        ' Resetting first clears any earlier sheet content and settings, so the styling below
        ' applies to a fresh sheet.
        Me.fpFeeds.Reset()
        Me.fpFeeds.Sheets(0).RowHeader.Visible = False
        Me.fpFeeds.Sheets(0).ColumnHeader.Visible = False

        ' The form takes 90% of the main window's client width and 85% of its height. For example,
        ' a 1000x800 client area gives a 900x680 form.
        Me.Size = New Drawing.Size(CInt(CNCPS_Main.MainForm.ClientSize.Width * 0.9), CInt(CNCPS_Main.MainForm.ClientSize.Height * 0.85))

        With Me.fpFeeds
            .Font = CNCPS_Main.Settings.ProgramFont
            .Sheets(0).AlternatingRows(0).BackColor = CNCPS_Main.Settings.OddRowColor
            .Sheets(0).AlternatingRows(1).BackColor = CNCPS_Main.Settings.EvenRowColor
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
            .EditModeReplace = True
            .EditModePermanent = True
            .BackColor = Color.White
            .Sheets(0).GrayAreaBackColor = Color.White
        End With

        ' SetUp adds 5 here and at two later steps, SetUpFeedsSpread adds 5 more, and the feed
        ' loop adds up to about 75.
        CNCPS_Main.MainForm.IncrementProgress(5)

        DefineComboBoxSettings()

        CNCPS_Main.MainForm.IncrementProgress(5)

        SetUpFeedsSpread()

        CNCPS_Main.MainForm.IncrementProgress(5)

        SetUpFeedsMenus()

        ' A Manual start position is needed for the fixed Location to take effect. The grid is
        ' inset 5 pixels and is 10 pixels smaller than the client area.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(10, 10)
        fpFeeds.Width = Me.ClientSize.Width - 10
        fpFeeds.Height = Me.ClientSize.Height - 10
        fpFeeds.Location = New Point(5, 5)

        noEditing = False


    End Sub

    Sub DefineComboBoxSettings()

        ' MaxDrop of 2 shows both choices without scrolling.
        cboBooleanstr = New String() {"True", "False"}
        With cboBoolean
            .Items = cboBooleanstr
            .MaxDrop = 2

        End With

        ' There are 17 feed types, and 6 are shown at a time in the dropdown.
        cboFeedTypestr = New String() {"Additive", "Amino Acid", "Animal Protein", "Commercial Fat", "Commercial Min/Vit", "Commercial Protein", "Energy", "Fat", "Grain Type Forage", "Hay Crop Forage", "Min/Vit", "Plant Protein", "Tropical Energy", "Tropical Grain Forage", "Tropical Hay Crop Forage", "Tropical Protein", "Composite"}
        With cboFeedType
            .Items = cboFeedTypestr
            .MaxDrop() = 6

        End With

        noWrap.WordWrap = False

    End Sub

#End Region

#Region " Setup Spread "

    Sub SetUpFeedsSpread()
        Dim y As Integer = 0
        Dim i As Integer = 0
        Dim cols_per_Set As Integer = 0
        SettingUp = True

        Me.fpFeeds.ButtonDrawMode = ButtonDrawModes.Always

        With Me.fpFeeds.Sheets(0)
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke

            ' The sheet is made oversized before the row labels are written. The row count is then
            ' trimmed to the number returned by SetUpFarmFeedsRowHeaders.
            .Columns.Count = 300
            .Rows.Count = 350

            .ColumnHeader.Visible = False
            .RowHeader.Visible = False


            y = SetUpFarmFeedsRowHeaders(Me.fpFeeds.Sheets(0))
            CNCPS_Main.MainForm.IncrementProgress(5)

            .Rows.Count = y 'Set number of rows
            ' Column 0 holds the row labels, so feed columns start at 1.
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            .Columns(0).BackColor = Color.White


            If CNCPS_Main.Farm.Feeds.Count > 0 Then
                i = 0
                ' Progress per feed is CInt(75 / count). With 4 feeds that is 18.75, which rounds
                ' to 19. With more than 150 feeds it rounds to 0, so the loop adds no progress.
                cols_per_Set = CInt(75 / CNCPS_Main.Farm.FeedIDs.Count)
                ' The loop counts FeedIDs but indexes Feeds, so both lists must be in the same
                ' order and Feeds must hold at least as many items.
                For y = 0 To CNCPS_Main.Farm.FeedIDs.Count - 1
                    If TypeOf CNCPS_Main.Farm.Feeds(y) Is clsFeed Then
                        ' i is the last column used, so each plain feed goes into the next column.
                        SetUpFeedCol(i + 1, CNCPS_Main.Farm.Feeds(y), False) '<-- Calling Sub
                        i += 1
                    ElseIf TypeOf CNCPS_Main.Farm.Feeds(y) Is clsComposite Then
                        ' i is passed ByRef and comes back as the last column used. For example,
                        ' with i=2 and a composite of three plain feeds, the composite goes in
                        ' column 3, its hidden ingredients go in 4 to 6, and i returns as 6.
                        SetUpCompositeColumn(i, CType(CNCPS_Main.Farm.Feeds(y), clsComposite), True)
                    End If
                    CNCPS_Main.MainForm.UpdateProgressMsg("Setting Up: " & CNCPS_Main.Farm.FeedIDs(y))
                    CNCPS_Main.MainForm.IncrementProgress(cols_per_Set)

                Next y
            End If

            ' The first three rows stay visible while the user scrolls.
            .FrozenRowCount = 3
            ' Trims the column count so the last used column is the last column.
            .Columns.Count = i + 1

        End With
        SettingUp = False
    End Sub

    ''' <summary>
    ''' col arrives as the last used column and is returned as the last column this composite
    ''' filled, including any nested composites.
    ''' </summary>
    Sub SetUpCompositeColumn(ByRef col As Integer, ByVal Comp As clsComposite, Optional ByVal FarmFeed As Boolean = False)
        Dim c As Integer = Comp.Feeds.Count
        Dim i As Integer
        With fpFeeds.Sheets(0)
            ' Adds c+1 columns at the end when the composite and its ingredients would run past
            ' the sheet. Nested composites check again for their own columns.
            If .Columns.Count < col + c + 2 Then
                .Columns.Add(.Columns.Count, c + 1)
            End If

            ' Only a farm-level composite column stays visible. A composite nested inside another
            ' is written with the other flag and hidden.
            If FarmFeed Then
                SetUpFeedCol(col + 1, Comp, False)
            Else
                SetUpFeedCol(col + 1, Comp, True)
                .Columns(col + 1).Visible = False
            End If


            col += 1
            For i = 0 To c - 1
                If TypeOf Comp.Feeds(i) Is clsFeed Then
                    SetUpFeedCol(col + 1, Comp.Feeds(i), True)    '<-- Calling Sub
                    Me.fpFeeds.Sheets(0).Columns(col + 1).Visible = False
                    col += 1
                ElseIf TypeOf Comp.Feeds(i) Is clsComposite Then
                    ' The recursion uses the default FarmFeed of False, so a nested composite's
                    ' column is hidden, and col advances through the ByRef argument.
                    SetUpCompositeColumn(col, DirectCast(Comp.Feeds(i), clsComposite))

                End If
            Next i
        End With
    End Sub

#End Region

End Class
