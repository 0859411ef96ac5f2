<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ImportBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim ImportBorder7 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder4 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(ImportBorder1, ImportBorder7)
        Dim ImportBorder2 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim ImportBorder8 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder5 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(ImportBorder2, ImportBorder8)
        Dim ImportBorder3 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Dim ImportBorder9 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Raised)
        Dim CompoundBorder6 As FarPoint.Win.CompoundBorder = New FarPoint.Win.CompoundBorder(ImportBorder3, ImportBorder9)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TipAppearance3 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance4 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim PercentCellType1 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType
        Dim PercentCellType2 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType
        Dim PercentCellType3 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType
        Dim PercentCellType4 As FarPoint.Win.Spread.CellType.PercentCellType = New FarPoint.Win.Spread.CellType.PercentCellType
        Me.Panel = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.fpBatchInfo = New FarPoint.Win.Spread.FpSpread
        Me.fpBatchInfo_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnViewBatchSheet = New System.Windows.Forms.Button
        Me.fpFeedingFractions = New FarPoint.Win.Spread.FpSpread
        Me.fpFeedingFractions_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lblFeedingFractions = New System.Windows.Forms.Label
        Me.cboBatchSheetType = New System.Windows.Forms.ComboBox
        Me.lblBatchSheetType = New System.Windows.Forms.Label
        Me.cboCattle = New System.Windows.Forms.ComboBox
        Me.lblCattle = New System.Windows.Forms.Label
        Me.cboLocations = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.fpRounding = New FarPoint.Win.Spread.FpSpread
        Me.fpRounding_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.fpFeedInfo = New FarPoint.Win.Spread.FpSpread
        Me.fpFeedInfo_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel.SuspendLayout()
        CType(Me.fpBatchInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpBatchInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedingFractions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedingFractions_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRounding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRounding_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.btnCancel)
        Me.Panel.Controls.Add(Me.fpBatchInfo)
        Me.Panel.Controls.Add(Me.btnViewBatchSheet)
        Me.Panel.Controls.Add(Me.fpFeedingFractions)
        Me.Panel.Controls.Add(Me.lblFeedingFractions)
        Me.Panel.Controls.Add(Me.cboBatchSheetType)
        Me.Panel.Controls.Add(Me.lblBatchSheetType)
        Me.Panel.Controls.Add(Me.cboCattle)
        Me.Panel.Controls.Add(Me.lblCattle)
        Me.Panel.Controls.Add(Me.cboLocations)
        Me.Panel.Controls.Add(Me.lblLocation)
        Me.Panel.Controls.Add(Me.fpRounding)
        Me.Panel.Controls.Add(Me.fpFeedInfo)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(5, 5)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(882, 456)
        Me.Panel.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(47, 406)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(152, 32)
        Me.btnCancel.TabIndex = 50
        Me.btnCancel.Text = "Cancel"
        '
        'fpBatchInfo
        '
        Me.fpBatchInfo.About = "2.5.2005.2005"
        Me.fpBatchInfo.AccessibleDescription = ""
        Me.fpBatchInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpBatchInfo.EditModePermanent = True
        Me.fpBatchInfo.EditModeReplace = True
        Me.fpBatchInfo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpBatchInfo.Location = New System.Drawing.Point(325, 83)
        Me.fpBatchInfo.Name = "fpBatchInfo"
        Me.fpBatchInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpBatchInfo_Sheet1})
        Me.fpBatchInfo.Size = New System.Drawing.Size(248, 48)
        Me.fpBatchInfo.TabIndex = 49
        TipAppearance3.BackColor = System.Drawing.SystemColors.Info
        TipAppearance3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance3.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpBatchInfo.TextTipAppearance = TipAppearance3
        Me.fpBatchInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpBatchInfo_Sheet1
        '
        Me.fpBatchInfo_Sheet1.Reset()
        Me.fpBatchInfo_Sheet1.SheetName = "Sheet1"
        Me.fpBatchInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        Me.fpBatchInfo_Sheet1.ColumnCount = 2
        Me.fpBatchInfo_Sheet1.RowCount = 2
        Me.fpBatchInfo_Sheet1.AutoUpdateNotes = True
        Me.fpBatchInfo_Sheet1.ColumnHeader.Visible = False
        Me.fpBatchInfo_Sheet1.Columns.Get(0).Width = 159.0!
        Me.fpBatchInfo_Sheet1.Columns.Get(1).Width = 79.0!
        Me.fpBatchInfo_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpBatchInfo_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpBatchInfo_Sheet1.RowHeader.Visible = False
        Me.fpBatchInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'btnViewBatchSheet
        '
        Me.btnViewBatchSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewBatchSheet.Location = New System.Drawing.Point(47, 366)
        Me.btnViewBatchSheet.Name = "btnViewBatchSheet"
        Me.btnViewBatchSheet.Size = New System.Drawing.Size(152, 32)
        Me.btnViewBatchSheet.TabIndex = 48
        Me.btnViewBatchSheet.Text = "View Batch Sheet"
        '
        'fpFeedingFractions
        '
        Me.fpFeedingFractions.About = "2.5.2005.2005"
        Me.fpFeedingFractions.AccessibleDescription = "fpFeedingFractions, Sheet1, Row 0, Column 0, Feeding"
        Me.fpFeedingFractions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedingFractions.EditModePermanent = True
        Me.fpFeedingFractions.EditModeReplace = True
        Me.fpFeedingFractions.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedingFractions.Location = New System.Drawing.Point(665, 34)
        Me.fpFeedingFractions.Name = "fpFeedingFractions"
        Me.fpFeedingFractions.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedingFractions_Sheet1})
        Me.fpFeedingFractions.Size = New System.Drawing.Size(200, 144)
        Me.fpFeedingFractions.TabIndex = 45
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedingFractions.TextTipAppearance = TipAppearance1
        Me.fpFeedingFractions.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpFeedingFractions_Sheet1
        '
        Me.fpFeedingFractions_Sheet1.Reset()
        Me.fpFeedingFractions_Sheet1.SheetName = "Sheet1"
        Me.fpFeedingFractions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        Me.fpFeedingFractions_Sheet1.ColumnCount = 2
        Me.fpFeedingFractions_Sheet1.RowCount = 7
        Me.fpFeedingFractions_Sheet1.AutoUpdateNotes = True
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 0).Value = "Feeding"
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 1).Locked = True
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(0, 1).Value = "%"
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 0).Value = "1st"
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 1).CellType = PercentCellType1
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 0).Value = "2nd"
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 1).CellType = PercentCellType2
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 0).Value = "3rd"
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 1).CellType = PercentCellType3
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 0).Value = "4th"
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 1).CellType = PercentCellType4
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 0).Locked = True
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(5, 1).Locked = True
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 0).ParseFormatString = "G"
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 0).Value = "Total"
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 1).Formula = "SUM(R[-5]C:R[-2]C)"
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 1).Locked = True
        Me.fpFeedingFractions_Sheet1.Cells.Get(6, 1).Value = 0
        Me.fpFeedingFractions_Sheet1.ColumnHeader.Visible = False
        Me.fpFeedingFractions_Sheet1.Columns.Get(0).Locked = True
        Me.fpFeedingFractions_Sheet1.Columns.Get(0).Width = 129.0!
        Me.fpFeedingFractions_Sheet1.Columns.Get(1).Width = 75.0!
        Me.fpFeedingFractions_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeedingFractions_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedingFractions_Sheet1.RowHeader.Visible = False
        Me.fpFeedingFractions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'lblFeedingFractions
        '
        Me.lblFeedingFractions.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedingFractions.Location = New System.Drawing.Point(665, 11)
        Me.lblFeedingFractions.Name = "lblFeedingFractions"
        Me.lblFeedingFractions.Size = New System.Drawing.Size(200, 20)
        Me.lblFeedingFractions.TabIndex = 44
        Me.lblFeedingFractions.Text = "Feeding Fractions"
        Me.lblFeedingFractions.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboBatchSheetType
        '
        Me.cboBatchSheetType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchSheetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBatchSheetType.Items.AddRange(New Object() {"Number of Animals", "Size of Batch"})
        Me.cboBatchSheetType.Location = New System.Drawing.Point(325, 34)
        Me.cboBatchSheetType.MaxDropDownItems = 2
        Me.cboBatchSheetType.Name = "cboBatchSheetType"
        Me.cboBatchSheetType.Size = New System.Drawing.Size(248, 24)
        Me.cboBatchSheetType.TabIndex = 43
        '
        'lblBatchSheetType
        '
        Me.lblBatchSheetType.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSheetType.Location = New System.Drawing.Point(325, 11)
        Me.lblBatchSheetType.Name = "lblBatchSheetType"
        Me.lblBatchSheetType.Size = New System.Drawing.Size(248, 20)
        Me.lblBatchSheetType.TabIndex = 42
        Me.lblBatchSheetType.Text = "Base Batch Sheet On:"
        Me.lblBatchSheetType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboCattle
        '
        Me.cboCattle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCattle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCattle.Location = New System.Drawing.Point(19, 106)
        Me.cboCattle.Name = "cboCattle"
        Me.cboCattle.Size = New System.Drawing.Size(208, 24)
        Me.cboCattle.TabIndex = 41
        '
        'lblCattle
        '
        Me.lblCattle.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattle.Location = New System.Drawing.Point(19, 83)
        Me.lblCattle.Name = "lblCattle"
        Me.lblCattle.Size = New System.Drawing.Size(208, 20)
        Me.lblCattle.TabIndex = 40
        Me.lblCattle.Text = "Cattle Group"
        Me.lblCattle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboLocations
        '
        Me.cboLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocations.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocations.Location = New System.Drawing.Point(19, 34)
        Me.cboLocations.Name = "cboLocations"
        Me.cboLocations.Size = New System.Drawing.Size(208, 24)
        Me.cboLocations.TabIndex = 39
        '
        'lblLocation
        '
        Me.lblLocation.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(19, 11)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(208, 20)
        Me.lblLocation.TabIndex = 38
        Me.lblLocation.Text = "Location"
        Me.lblLocation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fpRounding
        '
        Me.fpRounding.About = "2.5.2005.2005"
        Me.fpRounding.AccessibleDescription = ""
        Me.fpRounding.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpRounding.EditModePermanent = True
        Me.fpRounding.EditModeReplace = True
        Me.fpRounding.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRounding.Location = New System.Drawing.Point(19, 192)
        Me.fpRounding.Name = "fpRounding"
        Me.fpRounding.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRounding_Sheet1})
        Me.fpRounding.Size = New System.Drawing.Size(208, 168)
        Me.fpRounding.TabIndex = 46
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpRounding.TextTipAppearance = TipAppearance2
        Me.fpRounding.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpRounding_Sheet1
        '
        Me.fpRounding_Sheet1.Reset()
        Me.fpRounding_Sheet1.SheetName = "Sheet1"
        Me.fpRounding_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        Me.fpRounding_Sheet1.ColumnCount = 2
        Me.fpRounding_Sheet1.RowCount = 8
        Me.fpRounding_Sheet1.AutoUpdateNotes = True
        Me.fpRounding_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.fpRounding_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(0, 0).Value = "Rounding For"
        Me.fpRounding_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(2, 0).Value = "Forages"
        Me.fpRounding_Sheet1.Cells.Get(2, 1).Border = CompoundBorder4
        Me.fpRounding_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(3, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(3, 0).Value = "Concentrates"
        Me.fpRounding_Sheet1.Cells.Get(3, 1).Border = CompoundBorder5
        Me.fpRounding_Sheet1.Cells.Get(3, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(4, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(4, 0).Value = "Minerals"
        Me.fpRounding_Sheet1.Cells.Get(4, 1).Border = CompoundBorder6
        Me.fpRounding_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(4, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(6, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(6, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(6, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(6, 0).Value = "Show Batches Grid"
        Me.fpRounding_Sheet1.Cells.Get(6, 1).CellType = CheckBoxCellType1
        Me.fpRounding_Sheet1.Cells.Get(6, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(7, 0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRounding_Sheet1.Cells.Get(7, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.Cells.Get(7, 0).ParseFormatString = "G"
        Me.fpRounding_Sheet1.Cells.Get(7, 0).Value = "Show Running Totals"
        Me.fpRounding_Sheet1.Cells.Get(7, 1).CellType = CheckBoxCellType2
        Me.fpRounding_Sheet1.Cells.Get(7, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpRounding_Sheet1.ColumnHeader.Visible = False
        Me.fpRounding_Sheet1.Columns.Get(0).Locked = True
        Me.fpRounding_Sheet1.Columns.Get(0).Width = 133.0!
        Me.fpRounding_Sheet1.Columns.Get(1).Width = 62.0!
        Me.fpRounding_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpRounding_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, System.Drawing.Color.White)
        Me.fpRounding_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpRounding_Sheet1.RowHeader.Visible = False
        Me.fpRounding_Sheet1.Rows.Get(5).Height = 12.0!
        Me.fpRounding_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None, System.Drawing.Color.White)
        Me.fpRounding_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'fpFeedInfo
        '
        Me.fpFeedInfo.About = "2.5.2005.2005"
        Me.fpFeedInfo.AccessibleDescription = ""
        Me.fpFeedInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedInfo.EditModePermanent = True
        Me.fpFeedInfo.EditModeReplace = True
        Me.fpFeedInfo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpFeedInfo.Location = New System.Drawing.Point(244, 192)
        Me.fpFeedInfo.Name = "fpFeedInfo"
        Me.fpFeedInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedInfo_Sheet1})
        Me.fpFeedInfo.Size = New System.Drawing.Size(621, 246)
        Me.fpFeedInfo.TabIndex = 47
        TipAppearance4.BackColor = System.Drawing.SystemColors.Info
        TipAppearance4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance4.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedInfo.TextTipAppearance = TipAppearance4
        Me.fpFeedInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'fpFeedInfo_Sheet1
        '
        Me.fpFeedInfo_Sheet1.Reset()
        Me.fpFeedInfo_Sheet1.SheetName = "Sheet1"
        Me.fpFeedInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        Me.fpFeedInfo_Sheet1.ColumnCount = 5
        Me.fpFeedInfo_Sheet1.RowCount = 20
        Me.fpFeedInfo_Sheet1.AutoUpdateNotes = True
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 0).Value = "Feed Loading Order"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 1).Value = "Vary DM?"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 2).Value = "lbs DM/a/day"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 3).Value = "lbs AF/a/day"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.fpFeedInfo_Sheet1.Cells.Get(0, 4).Value = "DM%"
        Me.fpFeedInfo_Sheet1.ColumnHeader.Visible = False
        Me.fpFeedInfo_Sheet1.Columns.Get(0).Locked = True
        Me.fpFeedInfo_Sheet1.Columns.Get(0).Width = 170.0!
        Me.fpFeedInfo_Sheet1.Columns.Get(1).Width = 75.0!
        Me.fpFeedInfo_Sheet1.Columns.Get(2).Width = 106.0!
        Me.fpFeedInfo_Sheet1.Columns.Get(3).Width = 92.0!
        Me.fpFeedInfo_Sheet1.Columns.Get(4).Width = 91.0!
        Me.fpFeedInfo_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeedInfo_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedInfo_Sheet1.RowHeader.Visible = False
        Me.fpFeedInfo_Sheet1.Rows.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeedInfo_Sheet1.Rows.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpFeedInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'frmBatchReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(892, 466)
        Me.Controls.Add(Me.Panel)
        Me.Name = "frmBatchReport"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Batch Report"
        Me.Panel.ResumeLayout(False)
        CType(Me.fpBatchInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpBatchInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedingFractions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedingFractions_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRounding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRounding_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents fpBatchInfo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpBatchInfo_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnViewBatchSheet As System.Windows.Forms.Button
    Friend WithEvents fpFeedingFractions As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedingFractions_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblFeedingFractions As System.Windows.Forms.Label
    Friend WithEvents cboBatchSheetType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBatchSheetType As System.Windows.Forms.Label
    Friend WithEvents cboCattle As System.Windows.Forms.ComboBox
    Friend WithEvents lblCattle As System.Windows.Forms.Label
    Friend WithEvents cboLocations As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents fpRounding As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRounding_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeedInfo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedInfo_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
