Imports System.Windows.Forms
''' <summary>
''' Shows one farm's record as a one-column grid whose row header labels name each field, loads the
''' values from the shared Farm object, and validates each edit before handing it to EditFarm. The
''' constructor builds the designer controls. SetUp then styles the grid, defines the combo cell
''' types and calls SetUpFarmSpread, which fills the rows and sizes the window around them.
''' EditModeOn saves the cell's value in holdVal, and EditModeOff passes the cell to Input_Check and
''' puts holdVal back if a message comes back. Row labels are the shared key: SetUpFarmSpread writes
''' them, and Input_Check and EditFarmValue match them exactly, so all three must stay in step.
''' </summary>
Public Class frmFarm

    ''' <summary>
    ''' Value of the active cell when editing began. EditModeOff writes it back when an entry is
    ''' rejected, and Input_Check compares against it to spot an unchanged cell.
    ''' </summary>
    Dim holdVal As Object

    ''' <summary>
    ''' True only while SetUpFarmSpread is building and filling the grid.
    ''' </summary>
    Dim SettingUp As Boolean
    Dim cboBooleanstr() As String
    Dim cboBoolean As New FarPoint.Win.Spread.CellType.ComboBoxCellType
    Dim cboFarmTypestr() As String
    Dim cboFarmType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
    ''' <summary>
    ''' Row-header cell type that keeps long labels, such as the money rows, on one line, so
    ''' GetPreferredWidth measures their full width.
    ''' </summary>
    Dim noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first, because SetUp reads and changes fpFarm, which
        ' InitializeComponent creates.
        SetUp()
    End Sub

    Public Sub SetUp()
        With fpFarm
            .Font = Settings.ProgramFont()
            Dim ii As Integer
            For ii = 0 To .Sheets.Count - 1
                ' Index 0 and index 1 colour the two rows of each repeating pair, giving the
                ' striped look on every sheet.
                .Sheets(ii).AlternatingRows(0).BackColor = Settings.OddRowColor
                .Sheets(ii).AlternatingRows(1).BackColor = Settings.EvenRowColor
            Next
        End With
        ' Must come before SetUpFarmSpread, which assigns the cboFarmType and noWrap cell types
        ' configured here.
        DefineComboBoxSettings()
        SetUpFarmSpread()

        Me.Text = "Farm Inputs"

    End Sub
    ''' <summary>
    ''' Fills the item lists of the combo cell types. The index order of cboFarmTypestr is the order
    ''' shown in the Farm Type drop-down.
    ''' </summary>
    Public Sub DefineComboBoxSettings()
        ReDim cboBooleanstr(1)
        cboBooleanstr(0) = "True"
        cboBooleanstr(1) = "False"

        cboBoolean.Items = cboBooleanstr
        cboBoolean.MaxDrop = 2

        ReDim cboFarmTypestr(3)
        cboFarmTypestr(0) = "Dairy"
        cboFarmTypestr(1) = "Beef"
        cboFarmTypestr(2) = "Cow/Calf"
        cboFarmTypestr(3) = "Feedlot"

        cboFarmType.Items = cboFarmTypestr
        ' MaxDrop equals the item count, so all four farm types show without scrolling.
        cboFarmType.MaxDrop = 4

        noWrap.WordWrap = False
    End Sub
    ''' <summary>
    ''' Rows are filled in strict order with the running index rr: labels first, then rr resets to 0
    ''' and values are written in the same order. Adding a field means inserting it at the same
    ''' position in both lists, raising Rows.Count and adding its label to Input_Check.
    ''' </summary>
    Public Sub SetUpFarmSpread()
        SettingUp = True
        Me.fpFarm.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        With fpFarm.Sheets(0)
            'format columns & rows (# Columns, column width, column calculation type)
            .Columns.Count = 1
            ' Exactly twenty fields. The label block and the value block each advance rr twenty
            ' times.
            .Rows.Count = 20
            'formats each row's title (label) in row headers w/ non-wrap text
            .RowHeader.DefaultStyle.CellType = noWrap
            Dim rr As Integer = 0

            .RowHeader.Rows(rr).Label = "Farm Name"
            rr += 1
            .RowHeader.Rows(rr).Label = "Farm Type"
            rr += 1
            .RowHeader.Rows(rr).Label = "Owner Name"
            rr += 1
            .RowHeader.Rows(rr).Label = "Contact Name"
            rr += 1
            .RowHeader.Rows(rr).Label = "Address"
            rr += 1
            .RowHeader.Rows(rr).Label = "City"
            rr += 1
            .RowHeader.Rows(rr).Label = "State"
            rr += 1
            .RowHeader.Rows(rr).Label = "Zip"
            rr += 1
            .RowHeader.Rows(rr).Label = "Country"
            rr += 1
            .RowHeader.Rows(rr).Label = "Phone"
            rr += 1
            .RowHeader.Rows(rr).Label = "Phone-2"
            rr += 1
            .RowHeader.Rows(rr).Label = "Cell"
            rr += 1
            .RowHeader.Rows(rr).Label = "Fax"
            rr += 1
            .RowHeader.Rows(rr).Label = "E-mail"
            rr += 1
            .RowHeader.Rows(rr).Label = "Comments"
            rr += 1
            .RowHeader.Rows(rr).Label = "Herd Code"
            rr += 1
            .RowHeader.Rows(rr).Label = "RAC"
            rr += 1
            .RowHeader.Rows(rr).Label = "Formulator"
            rr += 1
            ' The money labels embed the currency and the per-weight unit, so they change with
            ' settings. Input_Check and EditFarmValue rebuild the same strings to recognise these
            ' rows.
            .RowHeader.Rows(rr).Label = "Net Animal Value (" & Settings.CurrencyUnits & perkgORlb() & ")"
            rr += 1
            .RowHeader.Rows(rr).Label = "Net Milk Price (" & Settings.CurrencyUnits & perkgORlb() & ")"
            rr += 1

            rr = 0

            .Cells(rr, 0).Value = Farm.Name
            rr += 1

            ' Only this row gets a drop-down, offering the four types from DefineComboBoxSettings.
            .Cells(rr, 0).CellType = cboFarmType
            .Cells(rr, 0).Value = Farm.FarmType   'from a combobox
            rr += 1
            .Cells(rr, 0).Value = Farm.OwnerName
            rr += 1
            .Cells(rr, 0).Value = Farm.ContactName
            rr += 1
            .Cells(rr, 0).Value = Farm.Address
            rr += 1
            .Cells(rr, 0).Value = Farm.City
            rr += 1
            .Cells(rr, 0).Value = Farm.State
            rr += 1
            .Cells(rr, 0).Value = Farm.Zip
            rr += 1
            .Cells(rr, 0).Value = Farm.Country
            rr += 1
            .Cells(rr, 0).Value = Farm.Phone
            rr += 1
            .Cells(rr, 0).Value = Farm.Phone2
            rr += 1
            .Cells(rr, 0).Value = Farm.CellPhone
            rr += 1
            .Cells(rr, 0).Value = Farm.Fax
            rr += 1
            .Cells(rr, 0).Value = Farm.Email
            rr += 1
            .Cells(rr, 0).Value = Farm.Comments
            rr += 1
            .Cells(rr, 0).Value = Farm.HerdCode
            rr += 1
            .Cells(rr, 0).Value = Farm.RAC
            rr += 1
            .Cells(rr, 0).Value = Farm.Formulator
            rr += 1
            .Cells(rr, 0).CellType = Decimal4Cell
            ' Stored amounts pass through DisplayPerWeight before showing, so the grid holds them
            ' in the unit named by the row label.
            .Cells(rr, 0).Value = DisplayPerWeight(Farm.NetAnimalValue)
            rr += 1
            .Cells(rr, 0).CellType = Decimal4Cell
            .Cells(rr, 0).Value = DisplayPerWeight(Farm.NetMilkPrice)
            rr += 1

            .ColumnHeader.Visible = False

            ' The header column is sized to its widest label, kept on one line by noWrap. The
            ' value column is twice its widest content, which leaves room to type longer entries.
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
            .Columns(0).Width = 2 * .Columns(0).GetPreferredWidth

            'center entries in all rows horizontally and vertically
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

        End With

        'Determine width of spread
        Dim ww As Integer = 0
        Dim hh As Integer = 0

        ' Grid width is the header column plus the single value column, since the horizontal
        ' scroll bar is never shown.
        ww = CType(fpFarm.ActiveSheet.RowHeader.Columns(0).Width + fpFarm.ActiveSheet.Columns(0).Width, Integer)
        For nn As Integer = 0 To fpFarm.ActiveSheet.Rows.Count - 1
            ' Each row adds one pixel for its grid line. For example, twenty rows 20 pixels high
            ' give hh = 20 × 21 = 420 and a grid height of 418.
            hh = CType(hh + (fpFarm.ActiveSheet.Rows(nn).Height + 1), Integer)
        Next
        Me.fpFarm.Height = hh - 2
        Me.fpFarm.Width = ww
        Me.fpFarm.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        ' With docking off, the grid keeps its computed size while the form is sized from it. Fill
        ' is restored at the end so the grid follows the fixed client area.
        Me.fpFarm.Dock = DockStyle.None
        ' The extra 10 pixels of width cover the form's 5-pixel padding on each side. With the 418
        ' example, the client height is 415.
        Me.ClientSize = New System.Drawing.Size(Me.fpFarm.Width + 10, Me.fpFarm.Height - 3)
        ' Minimum and maximum both equal the current outer size, so the window cannot be resized
        ' even though a size grip is shown.
        Me.MaximumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)
        Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)

        Me.StartPosition = FormStartPosition.Manual
        ' Manual start position makes this fixed Location take effect, at (10, 10).
        Me.Location = New Point(10, 10)
        ' Called while the grid is still undocked at its computed width, before Fill is restored.
        ExtendLastColumn(fpFarm, 0)
        Me.fpFarm.Dock = DockStyle.Fill
        SettingUp = False
    End Sub
    ''' <summary>
    ''' Sets one displayed value from outside the form, given the row's header label. The row lookup
    ''' compares Variable itself, so it must match the label exactly as SetUpFarmSpread built it;
    ''' NewLabel only chooses how the value is stored. If no label matches, nothing changes.
    ''' </summary>
    Public Sub EditFarmValue(ByVal Variable As String, ByVal Value As Object)
        Dim Row As Integer = -1
        Dim NewLabel As String = Variable
        ' For the money rows, NewLabel is rebuilt from Settings.Metric. With Metric on and
        ' CurrencyUnits "$" it becomes "Net Animal Value ($/kg)", which always matches one of the
        ' four Case strings below.
        If Variable.Contains("Net Animal Value") Then
            If Settings.Metric Then
                NewLabel = "Net Animal Value (" & Settings.CurrencyUnits & "/kg)"
            Else
                NewLabel = "Net Animal Value (" & Settings.CurrencyUnits & "/lb)"
            End If
        ElseIf Variable.Contains("Net Milk Price") Then
            If Settings.Metric Then
                NewLabel = "Net Milk Price (" & Settings.CurrencyUnits & "/kg)"
            Else
                NewLabel = "Net Milk Price (" & Settings.CurrencyUnits & "/lb)"
            End If
        End If
        For rr As Integer = 0 To fpFarm.Sheets(0).RowCount - 1
            If Variable = fpFarm.Sheets(0).RowHeader.Rows(rr).Label Then
                Row = rr
                Exit For
            End If
        Next
        If Row >= 0 Then
            Select Case NewLabel
                Case "Net Animal Value (" & Settings.CurrencyUnits & "/kg)", _
                     "Net Animal Value (" & Settings.CurrencyUnits & "/lb)", _
                     "Net Milk Price (" & Settings.CurrencyUnits & "/kg)", _
                     "Net Milk Price (" & Settings.CurrencyUnits & "/lb)"
                    ' Money values go through CSng and DisplayPerWeight, as in SetUpFarmSpread, so
                    ' callers pass the stored amount rather than the displayed one. A Nothing
                    ' value becomes 0, and text that is not a number makes CSng throw.
                    fpFarm.Sheets(0).Cells(Row, 0).Value = CType(DisplayPerWeight(CSng(Value)), Single)
                Case Else
                    ' Every other field is shown as text, and a Nothing value stays Nothing.
                    fpFarm.Sheets(0).Cells(Row, 0).Value = CType(Value, String)
            End Select
        End If
    End Sub
    Private Sub fpFarm_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFarm.EditModeOn
        ' Keeps the value from before the edit so EditModeOff can restore it.
        holdVal = fpFarm.ActiveSheet.ActiveCell.Value
    End Sub
    Private Sub fpFarm_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFarm.EditModeOff

        Dim ReturnVal As String = "OK"

        ReturnVal = Input_Check(fpFarm.ActiveSheet.ActiveCell)

        ' EXIT means a money row received a non-numeric entry of a new type. The cell keeps what
        ' was typed, EditFarm is not called and no message appears.
        If ReturnVal = "OK" Or ReturnVal = "EXIT" Then
            'do nothing
        Else 'the data was not entered as expected, restore the original value
            ' Any other return value is itself the message text, from a validation rule or from an
            ' exception raised by EditFarm.
            fpFarm.ActiveSheet.ActiveCell.Value = holdVal
            MsgBox(ReturnVal, MsgBoxStyle.Information, "Invalid Entry")
        End If

    End Sub
    ''' <summary>
    ''' Returns "OK" when the cell is unchanged or EditFarm accepted the value, "EXIT" for a
    ''' non-numeric money entry, or otherwise a message explaining the rejection. It works in four
    ''' passes over the row label: detect no change, convert to the stored type, apply per-field
    ''' rules, then call EditFarm.
    ''' </summary>
    Private Function Input_Check(ByVal FarmCell As FarPoint.Win.Spread.Cell) As String
        Dim RepString As String

        ' The row header label is the key for every Select Case below, so it must match
        ' SetUpFarmSpread's labels character for character, including the unit text in the money
        ' labels.
        Dim FarmVariableName As String = FarmCell.Row.Label
        Dim FarmNewVal As Object = FarmCell.Value

        ' Same type and equal value means nothing changed, so EditFarm is skipped. A differing
        ' value of the same type falls through to the checks. A type change, such as a number
        ' typed over text, also gets the numeric test for the money rows.
        If TypeName(FarmNewVal) = TypeName(holdVal) Then
            If FarmNewVal = holdVal Then
                Return "OK"
            End If
        Else
            Select Case FarmVariableName
                Case "Farm Name", "Farm Type", "Owner Name", "Contact Name", "Address", _
                    "City", "State", "Zip", "Country", "Phone", "Phone-2", "Cell", "Fax", _
                    "E-mail", "Comments", "Herd Code", "RAC", "Formulator"
                    'these will always be strings except when they are blank, CHECK FOR THIS BELOW
                Case "Net Animal Value (" & Settings.CurrencyUnits & perkgORlb() & ")", _
                     "Net Milk Price (" & Settings.CurrencyUnits & perkgORlb() & ")"
                    ' A money cell left with non-numeric content ends the check here without
                    ' saving.
                    If Not IsNothing(FarmNewVal) AndAlso IsNumeric(FarmNewVal) = False Then
                        Return "EXIT"
                    End If
            End Select
        End If

        'this makes entries from spreadsheet compatible with Access input/output: numbers, booleans & blank fields are database types

        Select Case FarmVariableName
            Case "Farm Name", "Farm Type", "Owner Name", "Contact Name", "Address", _
                "City", "State", "Zip", "Country", "Phone", "Phone-2", "Cell", "Fax", _
                "E-mail", "Comments", "Herd Code", "RAC", "Formulator"
                'these will always be strings except when they are blank
                If IsNothing(FarmNewVal) Then
                    ' A cleared cell reads as Nothing, so it becomes an empty string. Most rules
                    ' below then store "-" for it, but Farm Name sends the empty string to
                    ' checkAlphaNumeric instead.
                    FarmNewVal = ""
                Else
                    FarmNewVal = CType(FarmNewVal, String)
                End If
            Case "Net Animal Value (" & Settings.CurrencyUnits & perkgORlb() & ")", _
                 "Net Milk Price (" & Settings.CurrencyUnits & perkgORlb() & ")"
                If IsNothing(FarmNewVal) Then
                    ' A cleared money cell counts as 0. Anything else is converted to Single.
                    FarmNewVal = 0
                Else
                    FarmNewVal = CSng(FarmNewVal)
                End If

        End Select

        'this checks to ensure that the data is correct in that it is the type of data expected and it is within the specified range as defined for each variable used in the model

        Select Case FarmVariableName
            Case "Farm Name"
                FarmVariableName = "Farm Name"
                ' Farm Name is always checked, even when blank, and has no "-" default. The rule
                ' applied is checkAlphaNumeric with its second argument True.
                If checkAlphaNumeric(CType(FarmNewVal, String), True) = False Then 'ensures string has letters and/or digits only
                    Return "Farm Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                End If
            Case "Farm Type"
                ' No rule applies here; the value comes from the Farm Type drop-down.
                FarmVariableName = "Farm Type"
            Case "Owner Name"
                FarmVariableName = "Owner Name"
                ' A blank optional name is stored as "-". Otherwise the same check as Farm Name
                ' applies.
                If FarmNewVal <> "" Then
                    If checkAlphaNumeric(CType(FarmNewVal, String), True) = False Then 'ensures string has letters and/or digits only
                        Return "Owner Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Contact Name"
                FarmVariableName = "Contact Name"
                If FarmNewVal <> "" Then
                    If checkAlphaNumeric(CType(FarmNewVal, String), True) = False Then 'ensures string has letters and/or digits only
                        Return "Contact Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Address"
                FarmVariableName = "Address"
                ' The free-text fields from here to Formulator share one rule: apostrophes are
                ' refused and a blank becomes "-". For example, an emptied City is saved as "-".
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Addresses cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "City"
                FarmVariableName = "City"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "City names cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "State"
                FarmVariableName = "State"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "State names cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Zip"
                FarmVariableName = "Zip"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Zip codes cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Country"
                FarmVariableName = "Country"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Country names cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Phone"
                FarmVariableName = "Phone"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Phone numbers cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Phone-2"
                FarmVariableName = "Phone-2"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Phone numbers cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Cell"
                FarmVariableName = "Cell"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Phone numbers cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Fax"
                FarmVariableName = "Fax"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Fax numbers cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "E-mail"
                FarmVariableName = "E-mail"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "E-mail addresses cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Comments"
                FarmVariableName = "Comments"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Comments cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Herd Code"
                FarmVariableName = "Herd Code"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Herd codes cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "RAC"
                FarmVariableName = "RAC"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "RAC cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Formulator"
                FarmVariableName = "Formulator"
                If FarmNewVal <> "" Then
                    If CType(FarmNewVal, String).Contains("'") Then
                        Return "Formulator names cannot contain apostrophes."
                    End If
                Else
                    FarmNewVal = "-"
                End If
            Case "Net Animal Value (" & Settings.CurrencyUnits & perkgORlb() & ")"
                FarmVariableName = "Net Animal Value (" & Settings.CurrencyUnits & perkgORlb() & ")"
                If CType(FarmNewVal, String) = "" Then
                    FarmNewVal = 0
                End If
            Case "Net Milk Price (" & Settings.CurrencyUnits & perkgORlb() & ")"
                FarmVariableName = "Net Milk Price (" & Settings.CurrencyUnits & perkgORlb() & ")"
                If CType(FarmNewVal, String) = "" Then
                    FarmNewVal = 0
                End If
        End Select


        Try
            ' The label and the normalized value go to EditFarm, with money values in the grid's
            ' displayed units. Any exception it throws becomes the returned message, so
            ' EditModeOff restores the old value and shows that message.
            EditFarm(FarmVariableName, FarmNewVal)
        Catch ex As Exception
            RepString = ex.Message
            GoTo OOPs
        End Try

        Return "OK"

OOPs:
        ' Reached only through the GoTo from the Catch block.
        Return RepString


    End Function
    
    Private Sub frmFarm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears the FarmForm reference when the window closes, so it no longer points at the
            ' closed form.
            FarmForm = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
