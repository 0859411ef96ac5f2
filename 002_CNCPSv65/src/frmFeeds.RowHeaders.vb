#Region "Imports"
Imports CNCPS_Main
Imports CNCPS_Main.Variables
Imports System.Math
Imports CNCPS_Nutrients.Formulas
Imports System.Environment
Imports CNCPS_Feeds.Utilities
#End Region

Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

#Region "subs"
    ''' <summary>
    ''' Writes one fixed label per row into data column 0 of the given sheet and returns how many
    ''' rows it labelled, which is 133 under either unit setting. Each label block follows the same
    ''' four steps: write the text at the current row, centre it, give it the shared non-wrapping
    ''' cell type, then advance the counter. The position of a label in this sequence is its row
    ''' index, so rows are addressed only by this order. Settings.Metric is read at call time and
    ''' switches four labels between metric and imperial units, and the sheet is relabelled only
    ''' when this function runs again. Column 0 is finally sized, locked and frozen so the labels
    ''' stay put while data columns scroll and cannot be edited.
    ''' </summary>
    Public Function SetUpFarmFeedsRowHeaders(ByRef sht As FarPoint.Win.Spread.SheetView) As Integer
        ' Running row cursor: it always points at the next row to label, so after the last block
        ' it equals the number of labelled rows and becomes the return value.
        Dim RowNumber As Integer = 0
        ' One GeneralCellType instance is created here and assigned to every label cell below, so
        ' every label gets the same formatting.
        Dim Headercell As New FarPoint.Win.Spread.CellType.GeneralCellType

        ' Wrapping is turned off so each label stays on a single line in its cell.
        Headercell.WordWrap = False

        ' Everything in the block refers to sht through With; sht is passed ByRef but is never
        ' reassigned, so the caller sees only the cell changes.
        With sht
            ' The cursor is set to zero again even though it was just initialised, so the first
            ' label always lands in row 0.
            RowNumber = 0
            ' Row 0 labels the top row; every block writes text and alignment on one line and the
            ' cell type on the next, and a new label should copy that pattern.
            .Cells(RowNumber, 0).Text = "Feed Name" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            ' The increment after each block is what moves the next label down one row; leaving it
            ' out would make the next block overwrite this row.
            RowNumber = RowNumber + 1

            ' Row 1.
            .Cells(RowNumber, 0).Text = "Source" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 2, so the three identification rows occupy rows 0 to 2.
            .Cells(RowNumber, 0).Text = "Source ID" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            'use preference to decide what units will they use
            If Settings.Metric = True Then
                ' Row 3 under metric settings: the currency text from Settings is put in front of
                ' the per-MT unit, so a currency setting of "$" gives "Base Price ($/MT)".
                .Cells(RowNumber, 0).Text = "Base Price (" & Settings.CurrencyUnits & "/MT)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Else
                ' Row 3 under imperial settings: the same currency text is combined with the
                ' per-Ton unit instead, so the row index is the same in both branches.
                .Cells(RowNumber, 0).Text = "Base Price (" & Settings.CurrencyUnits & "/Ton)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End If
            ' The cell type is set after the If so both branches share it; only the text differs
            ' between them.
            .Cells(RowNumber, 0).CellType = Headercell
            ' After the price row the cursor is 4 whichever unit branch ran, because each branch
            ' writes exactly one row.
            RowNumber = RowNumber + 1


            ' Row 4.
            .Cells(RowNumber, 0).Text = "Feed Type" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 5.
            .Cells(RowNumber, 0).Text = "Purchased" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 6, first of the composition rows; from here most labels carry their unit basis
            ' in brackets.
            .Cells(RowNumber, 0).Text = "DM (%)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 7 and 8 hold Conc and Forage, both on a %DM basis.
            .Cells(RowNumber, 0).Text = "Conc (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Forage (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 9; the rows after it up to row 14 are expressed against this one (%CP) or
            ' against SP (%SP).
            .Cells(RowNumber, 0).Text = "CP (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "SP (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Ammonia (CPE, %SP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 12 is ADIP on a %CP basis; a second ADIP row on a %DM basis comes later at row
            ' 33, so the two are told apart only by their units.
            .Cells(RowNumber, 0).Text = "ADIP (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 13 is NDIP on a %CP basis, matched later by NDIP (%DM) at row 32.
            .Cells(RowNumber, 0).Text = "NDIP (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 14.
            .Cells(RowNumber, 0).Text = "IUN (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 15; the next five rows (16 to 20) list acids one per row, all on a %DM basis.
            .Cells(RowNumber, 0).Text = "NFC (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Acetic (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Propionic (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Butyric (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Lactic (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Other OAs (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 21 to 25 continue the carbohydrate fractions from Sugar through aNDFom.
            .Cells(RowNumber, 0).Text = "Sugar (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Starch (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Sol. Fiber (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 24.
            .Cells(RowNumber, 0).Text = "ADF (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 25.
            .Cells(RowNumber, 0).Text = "aNDFom (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 26 holds the CHO-B3 rate; it sits here beside aNDFom rather than in the later
            ' block of kd rows (78 to 89), which has no CHO-B3 entry.
            .Cells(RowNumber, 0).Text = "CHO-B3 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 27 gets a single-space label, so it looks empty but still counts as a row;
            ' removing it would move every later label up by one and lower the returned count to
            ' 132.
            .Cells(RowNumber, 0).Text = " " : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 28.
            .Cells(RowNumber, 0).Text = "pef (%)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 29 is Lignin as %NDF; Lignin appears again as %DM at row 34.
            .Cells(RowNumber, 0).Text = "Lignin (%NDF)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 30 and 31 hold Ash and Ether Extract.
            .Cells(RowNumber, 0).Text = "Ash (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Ether Extract (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 32 repeats NDIP on a %DM basis; compare row 13.
            .Cells(RowNumber, 0).Text = "NDIP (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 33 repeats ADIP on a %DM basis; compare row 12.
            .Cells(RowNumber, 0).Text = "ADIP (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 34 repeats Lignin on a %DM basis; compare row 29.
            .Cells(RowNumber, 0).Text = "Lignin (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 35 to 41 are the seven elements measured as %DM, from Ca through Cl.
            .Cells(RowNumber, 0).Text = "Ca (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "P (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Mg (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "K (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "S (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Na (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Cl (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 42 to 48 switch to ppm for Fe through I; the same fourteen elements come back
            ' in the same order in the bioavailability rows 90 to 103.
            .Cells(RowNumber, 0).Text = "Fe (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Zn (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Cu (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Mn (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Se (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Co (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 48, last of the fixed-unit mineral rows.
            .Cells(RowNumber, 0).Text = "I (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 49: the Vit-A label is chosen from the same Settings.Metric flag as the price
            ' row, reading it again here rather than storing it.
            If Settings.Metric Then
                ' Metric vitamin labels are per kg.
                .Cells(RowNumber, 0).Text = "Vit-A (KIU/kg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Else
                ' Imperial vitamin labels are per lb; both branches write row 49, so later rows do
                ' not shift with the setting.
                .Cells(RowNumber, 0).Text = "Vit-A (KIU/lb)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End If
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 50 follows the same metric or imperial choice for Vit-D.
            If Settings.Metric Then
                .Cells(RowNumber, 0).Text = "Vit-D (KIU/kg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Else
                .Cells(RowNumber, 0).Text = "Vit-D (KIU/lb)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End If
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 51 makes the same choice for Vit-E, whose unit is IU rather than KIU; it is the
            ' last unit-dependent label, so every row from 52 on has the same text under both
            ' settings.
            If Settings.Metric Then
                .Cells(RowNumber, 0).Text = "Vit-E (IU/kg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Else
                .Cells(RowNumber, 0).Text = "Vit-E (IU/lb)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End If
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 52 and 53 are the two additive rows, both in ppm.
            .Cells(RowNumber, 0).Text = "Monensin (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Chromium (ppm)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 54 to 63 hold ten amino acids, each as %CP.
            .Cells(RowNumber, 0).Text = "MET (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "LYS (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "ARG (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "THR (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "LEU (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "ILE (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "VAL (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "HIS (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "PHE (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 63.
            .Cells(RowNumber, 0).Text = "TRP (%CP)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 64 gives TFA as %EE and row 65 gives it as %DM, so TFA has two rows told apart
            ' by units.
            .Cells(RowNumber, 0).Text = "TFA (%EE)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "TFA (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 66 and 67 hold Glycerol and Pigment.
            .Cells(RowNumber, 0).Text = "Glycerol (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Pigment (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 68 to 77 split TFA into nine named fatty acids plus Other Lipid; the same ten
            ' names return as ID rows 121 to 130 in the same order.
            .Cells(RowNumber, 0).Text = "C12:0 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C14:0 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C16:0 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C16:1 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:0 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' The C18:1 Trans and Cis labels differ only in their suffix, so each keeps its own
            ' row (73 and 74).
            .Cells(RowNumber, 0).Text = "C18:1 Trans (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:1 Cis (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:2 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:3 (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 77 closes the fatty acid profile.
            .Cells(RowNumber, 0).Text = "Other Lipid (%TFA)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 78 to 83 hold kd rates for CHO-A1 through CHO-B2; CHO-B3 is missing here
            ' because its kd row is row 26.
            .Cells(RowNumber, 0).Text = "CHO-A1 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A2 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A3 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A4 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-B1 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-B2 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 84 is the last carbohydrate kd row.
            .Cells(RowNumber, 0).Text = "CHO-C kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 85 to 89 hold the Prt kd rates, in the order A1, A2, B1, B2, C.
            .Cells(RowNumber, 0).Text = "Prt-A1 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-A2 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-B1 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-B2 kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 89.
            .Cells(RowNumber, 0).Text = "Prt-C kd (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 90 to 96 give bioavailabilities in g/g for the same elements that rows 35 to 41
            ' give as %DM.
            .Cells(RowNumber, 0).Text = "Ca Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "P Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Mg Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "K Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "S Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Na Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Cl Bioavailability (g/g)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 97 to 103 give bioavailabilities in mg/mg for the elements that rows 42 to 48
            ' give in ppm.
            .Cells(RowNumber, 0).Text = "Fe Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Zn Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Cu Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Mn Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Se Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Co Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "I Bioavailability (mg/mg)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 104 to 106 give the vitamin bioavailabilities in IU/IU; unlike rows 49 to 51
            ' these labels do not depend on Settings.Metric.
            .Cells(RowNumber, 0).Text = "Vit-A Bioavailability (IU/IU)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Vit-D Bioavailability (IU/IU)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Vit-E Bioavailability (IU/IU)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 107 starts the ID block in %DM, going through the carbohydrate fractions A1 to C
            ' (rows 107 to 114).
            .Cells(RowNumber, 0).Text = "CHO-A1 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A2 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A3 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-A4 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-B1 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "CHO-B2 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 113: CHO-B3 does have an ID row in this block, although it has no entry in the
            ' kd block.
            .Cells(RowNumber, 0).Text = "CHO-B3 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 114.
            .Cells(RowNumber, 0).Text = "CHO-C ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 115 to 119 hold the Prt ID entries, in the same order as the Prt kd rows 85 to
            ' 89.
            .Cells(RowNumber, 0).Text = "Prt-A1 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-A2 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-B1 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "Prt-B2 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 119.
            .Cells(RowNumber, 0).Text = "Prt-C ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 120 is Fat ID, after which the ten fatty acid ID rows follow.
            .Cells(RowNumber, 0).Text = "Fat ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Rows 121 to 130 follow the fatty acid order of rows 68 to 77.
            .Cells(RowNumber, 0).Text = "C12:0 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C14:0 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C16:0 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C16:1 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:0 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:1 Trans ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:1 Cis ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:2 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            .Cells(RowNumber, 0).Text = "C18:3 ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 130.
            .Cells(RowNumber, 0).Text = "Other Lipid ID (%DM)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 131.
            .Cells(RowNumber, 0).Text = "Lipolysis Rate (%/hr)" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            RowNumber = RowNumber + 1

            ' Row 132 is the last label; after the increment below the cursor is 133.
            .Cells(RowNumber, 0).Text = "Adjustment Factor" : .Cells(RowNumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(RowNumber, 0).CellType = Headercell
            ' This final increment makes the return value a count (133) rather than the index of
            ' the last row (132).
            RowNumber = RowNumber + 1

            ' Column 0 is sized from its own label text using GetPreferredWidth instead
            ' of a fixed number of pixels.
            .Columns(0).Width = .Columns(0).GetPreferredWidth()
            ' Locking column 0 keeps the labels from being edited in the grid, since they live in
            ' a normal data column and not in the row header.
            .Columns(0).Locked = True
            ' Freezing one column keeps the label column on screen while the user scrolls across
            ' the data columns.
            .FrozenColumnCount = 1
        End With

        ' Returns 133 under both unit settings, because each Settings.Metric branch writes exactly
        ' one row; adding or removing a label block changes this value.
        Return RowNumber

    End Function

#End Region

End Class
