Imports Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime

Imports FarPoint.Win.Spread
Imports C1.C1Preview
Imports C1.Win.C1Preview

''' <summary>
''' Form that gathers licence contact details in a two-column grid and turns them into a clipboard
''' text or a previewed printable form.
''' </summary>
Public Class frmLicActivationForm
    ''' <summary>
    ''' Set by the caller before SetUp, because SetUp copies it into row 15 once; GetInfo and the
    ''' report read this field, not the cell.
    ''' </summary>
    Public AuthReqCode As String
    Dim curDate As String
    Dim UserName As String
    Dim Address As String
    Dim Address2 As String
    Dim City As String
    Dim State As String
    Dim Zip As String
    Dim Country As String
    Dim Phone As String
    Dim Fax As String
    Dim Email As String
    Dim CmpName As String
    Dim CmpPhone As String
    Dim CmpFax As String
    Dim AdditionalInstructions As String
    ''' <summary>
    ''' Summary text rebuilt from scratch by every GetInfo call and pasted to the clipboard.
    ''' </summary>
    Dim InfoText As String
    Dim CNCPS_Email As String = "registration@licensing.example"

    ''' <summary>
    ''' Cell value captured when editing starts; EditModeOn must run before EditModeOff, which
    ''' writes this value back to the cell when validation rejects the edit.
    ''' </summary>
    Dim holdVal As Object

    Public Sub New()
        ' This call is required by the Windows Form Designer.     
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.   
    End Sub

    ''' <summary>
    ''' Must run after AuthReqCode is set; lays out 16 label/value rows and locks the date,
    ''' days-remaining and request-code values so only the contact rows can be edited.
    ''' </summary>
    Public Sub SetUp()
        fpActInfo.Font = CNCPS_Main.Settings.ProgramFont
        fpActInfo.ButtonDrawMode = ButtonDrawModes.CurrentCell
        fpActInfo.EditModeReplace = True
        fpActInfo.EditModePermanent = True

        Dim TextCT As New CellType.TextCellType
        With fpActInfo.Sheets(0)
            .AlternatingRows(0).BackColor = CNCPS_Main.Settings.OddRowColor
            .AlternatingRows(1).BackColor = CNCPS_Main.Settings.EvenRowColor

            .Cells(0, 0).Value = "Date"
            .Cells(1, 0).Value = "User Name"
            .Cells(2, 0).Value = "Address"
            .Cells(3, 0).Value = "Address-2"
            .Cells(4, 0).Value = "City"
            .Cells(5, 0).Value = "State"
            .Cells(6, 0).Value = "Zip"
            .Cells(7, 0).Value = "Country"
            .Cells(8, 0).Value = "Phone"
            .Cells(9, 0).Value = "Fax"
            .Cells(10, 0).Value = "Email"
            .Cells(11, 0).Value = "Company Name"
            .Cells(12, 0).Value = "Company Phone"
            .Cells(13, 0).Value = "Company Fax"
            .Cells(14, 0).Value = "Days Remaining On License"
            .Cells(15, 0).Value = "Authorization Request Code"

            ' Default date is filled once here; GetInfo later reads whatever this cell holds,
            ' while the report prints a fresh date of its own.
            .Cells(0, 1).Value = Format(Now, "Short Date")
            .Cells(1, 1).Value = ""
            .Cells(2, 1).Value = ""
            .Cells(3, 1).Value = ""
            .Cells(4, 1).Value = ""
            .Cells(5, 1).Value = ""
            .Cells(6, 1).Value = ""
            .Cells(7, 1).Value = ""
            .Cells(8, 1).Value = ""
            .Cells(9, 1).Value = ""
            .Cells(10, 1).Value = ""
            .Cells(11, 1).Value = ""
            .Cells(12, 1).Value = ""
            .Cells(13, 1).Value = ""
            ' Shown exactly as CNCPS_Main holds it; only the summary and report turn zero or
            ' negative into "None".
            .Cells(14, 1).Value = CNCPS_Main.LicDaysRemaining
            .Cells(15, 1).Value = AuthReqCode

            .Cells(0, 1).Locked = True
            .Cells(14, 1).Locked = True
            .Cells(15, 1).Locked = True

            Dim I As Integer
            ' Only rows 0 to 13 get the text cell type; rows 14 and 15 keep the sheet default.
            For I = 0 To 13
                .Cells(I, 0).CellType = TextCT
                .Cells(I, 1).CellType = TextCT
            Next I

            ' Label column is sized to its longest label first, because the value column's width
            ' is taken from what is left.
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            ' Value column takes 92% of the space left after the label column and scroll bar, e.g.
            ' 536 wide, 180 label and 16 scroll bar give 0.92 * 340 = 312.8.
            .Columns(1).Width = 0.92 * (fpActInfo.Width - .Columns(0).Width - fpActInfo.VerticalScrollBarWidth)

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Locking the whole label column means edits can only land in column 1.
            .Columns(0).Locked = True
        End With

        'Center the text label
        lblTitle.Left = (Me.Width - lblTitle.Width) / 2
    End Sub

    ''' <summary>
    ''' Runs as a cell enters edit mode, so holdVal always reflects the value from before the
    ''' current edit.
    ''' </summary>
    Private Sub fpActInfo_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpActInfo.EditModeOn
        'Grab a copy of the current value so it can be checked in edit mode off
        holdVal = fpActInfo.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' "OK" keeps the new value; "EXIT" or "CANCEL" restores holdVal silently; any other text
    ''' restores holdVal and is shown to the user as the message.
    ''' </summary>
    Private Sub fpActInfo_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpActInfo.EditModeOff
        Dim Result As String = "OK"
        Result = Input_Check( _
          fpActInfo.ActiveSheet.ActiveCell)
        If Result <> "OK" Then
            If Result = "EXIT" Or Result = "CANCEL" Then    'Exit routine 
                fpActInfo.ActiveSheet.ActiveCell.Value = holdVal
            Else    'Display error message 
                fpActInfo.ActiveSheet.ActiveCell.Value = holdVal
                MsgBox(Result, MsgBoxStyle.Information, "InvalidEntry")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label text is read from column 0 of the edited cell's row so checks can be chosen per field.
    ''' </summary>
    Private Function Input_Check(ByVal fpCell As Cell) As String
        'Validate input
        'Returns string that = "OK" or has error message to be displayed

        Dim Item As String = fpActInfo.Sheets(0).Cells(fpCell.Row.Index, 0).Value
        Dim ItemVal As String = fpCell.Value
        Dim ErrorMsg As String = ""

        ' An edit that leaves the value as it was when editing began is accepted without further
        ' checks.
        If ItemVal = CStr(holdVal) Then 'If the value hasn't changed then do nothing
            Return "OK"
        End If


        Return "OK"
    End Function

    ''' <summary>
    ''' Must run before InfoText or the contact fields are used; both output buttons call it first
    ''' so they reflect the grid's current contents.
    ''' </summary>
    Sub GetInfo()
        With fpActInfo.Sheets(0)
            curDate = .Cells(0, 1).Value
            UserName = .Cells(1, 1).Value
            Address = .Cells(2, 1).Value
            Address2 = .Cells(3, 1).Value
            City = .Cells(4, 1).Value
            State = .Cells(5, 1).Value
            Zip = .Cells(6, 1).Value
            Country = .Cells(7, 1).Value
            Phone = .Cells(8, 1).Value
            Fax = .Cells(9, 1).Value
            Email = .Cells(10, 1).Value
            CmpName = .Cells(11, 1).Value
            CmpPhone = .Cells(12, 1).Value
            CmpFax = .Cells(13, 1).Value
        End With
        ' Read from the rich text box's plain Text, so any formatting the user applied is dropped.
        AdditionalInstructions = txtComments.Text

        ' Reset so that repeated clicks never append a second copy of the summary.
        InfoText = ""
        InfoText += "CNCPS v.6.5 Licensing Activation/Renewal"
        InfoText += vbCrLf & vbCrLf & vbCrLf
        InfoText += "Send this information to:  " & CNCPS_Email & vbCrLf & vbCrLf
        InfoText += "Program Version:  " & My.Application.Info.Version.ToString & vbCrLf & vbCrLf
        InfoText += "Date :  " & curDate & vbCrLf & vbCrLf
        InfoText += UserName & vbCrLf
        InfoText += Address & vbCrLf
        ' An empty second address line is left out entirely rather than printed as a blank line.
        If Address2 <> "" Then
            InfoText += Address2 & vbCrLf
        End If
        ' Separators are always written, so empty parts leave gaps, e.g. City "A", empty State and
        ' Zip "1" give "A, , 1".
        InfoText += City & ", " & State & ", " & Zip & vbCrLf
        InfoText += Country & vbCrLf & vbCrLf
        InfoText += "Phone:  " & Phone & vbCrLf
        InfoText += "Fax:  " & Fax & vbCrLf
        InfoText += "Email:  " & Email & vbCrLf & vbCrLf
        InfoText += "Company Name:  " & CmpName & vbCrLf
        InfoText += "Company Phone:  " & CmpPhone & vbCrLf
        InfoText += "Company Fax:  " & CmpFax & vbCrLf & vbCrLf & vbCrLf
        InfoText += "Authorization Request Code:  " & AuthReqCode & vbCrLf
        ' A count of zero or below is printed as "None" instead of the number.
        If CNCPS_Main.LicDaysRemaining > 0 Then
            InfoText += "Days Remaining On License:  " & CNCPS_Main.LicDaysRemaining & vbCrLf
        Else
            InfoText += "Days Remaining On License:  None" & vbCrLf
        End If
        ' The instructions block, with its heading, is added only when the user typed something.
        If AdditionalInstructions <> "" Then
            InfoText += vbCrLf & vbCrLf & vbCrLf
            InfoText += "** Additional Instructions **" & vbCrLf & vbCrLf
            InfoText += AdditionalInstructions & vbCrLf
        End If
    End Sub


    Private Sub btnClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClipboard.Click
        GetInfo()
        ' InfoText always starts with a heading, so it is never empty when handed to SetText.
        Clipboard.Clear()
        Clipboard.SetText(InfoText, TextDataFormat.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the summary, lays out a print document from the same fields, shows it in the
    ''' preview dialog and reports any generation error in a message box.
    ''' </summary>
    Private Sub btnShowActReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowActReport.Click
        GetInfo()

        With Doc
            ' Clearing first keeps a second click from appending a second copy of the report body
            ' to the document.
            .Clear()
            .Stacking = StackingRulesEnum.BlockTopToBottom
            .PageLayout.PageSettings.TopMargin = New Unit(0.25, UnitTypeEnum.Inch)
            .PageLayout.PageSettings.BottomMargin = New Unit(0.5, UnitTypeEnum.Document)
            .PageLayout.PageSettings.LeftMargin = New Unit(0.5, UnitTypeEnum.Document)
            .PageLayout.PageSettings.RightMargin = New Unit(0.5, UnitTypeEnum.Document)

            '  Add Report Heading  ' 
            Dim t As New RenderTable()

            '  Set the rows' font and its height.  
            t.Rows(0).Style.Font = New Font("Arial", 14, FontStyle.Bold)
            ' The heading cell spans both table columns and sits at the bottom of a 2-inch row, so
            ' the title appears low in the page header.
            t.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            t.Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Bottom
            t.Cells(0, 0).Text = "CNCPS v.6.5 Licensing Activation/Renewal"
            t.Cells(0, 0).SpanCols = 2
            t.Rows(0).Height = New Unit(2, UnitTypeEnum.Inch)
            t.Rows(1).Height = New Unit(1.5, UnitTypeEnum.Inch)

            ' Page Layout   
            Dim pl As New PageLayout()

            ' A fresh page layout with default page settings is built here, with the heading table
            ' as its page header.
            pl.PageSettings = New C1PageSettings()
            pl.PageHeader = t

            ' change page layout  
            Doc.PageLayout = pl

            ' add some space as in body instead of using margins
            .Body.Children.Add(New RenderEmpty(New Unit(1, UnitTypeEnum.Inch)))

            ' Each RenderText is stacked below the previous one because of the BlockTopToBottom
            ' stacking rule set above.
            .Body.Children.Add(New RenderText("Program Version:  " & My.Application.Info.Version.ToString & vbCrLf & vbCrLf))

            .Body.Children.Add(New RenderText("Date:  " & Format(Now, "Short Date") & vbCrLf & vbCrLf))

            .Body.Children.Add(New RenderText("Send Form To:  " & CNCPS_Email & vbCrLf & vbCrLf & vbCrLf))

            .Body.Children.Add(New RenderText("User Info" & vbCrLf & vbCrLf, _
                               New Font(CNCPS_Main.Settings.ProgramFont, FontStyle.Underline)))
            .Body.Children.Add(New RenderText(UserName & vbCrLf))
            .Body.Children.Add(New RenderText(Address & vbCrLf))
            If Address2 <> "" Then
                .Body.Children.Add(New RenderText(Address2 & vbCrLf))
            End If
            .Body.Children.Add(New RenderText(City & ", " & State & ", " & Zip & vbCrLf))
            .Body.Children.Add(New RenderText(Country & vbCrLf & vbCrLf))
            .Body.Children.Add(New RenderText("Phone:  " & Phone & vbCrLf))
            .Body.Children.Add(New RenderText("Fax:  " & Fax & vbCrLf))
            .Body.Children.Add(New RenderText("Email:  " & Email & vbCrLf & vbCrLf))
            .Body.Children.Add(New RenderText("Company Name:  " & CmpName & vbCrLf))
            .Body.Children.Add(New RenderText("Company Phone:  " & CmpPhone & vbCrLf))
            .Body.Children.Add(New RenderText("Company Fax:  " & CmpFax & vbCrLf & vbCrLf & vbCrLf))
            .Body.Children.Add(New RenderText("Authorization Request Code:  " & AuthReqCode & vbCrLf))

            ' Same rule as the clipboard text: zero or negative days print as "None".
            If CNCPS_Main.LicDaysRemaining > 0 Then
                .Body.Children.Add(New RenderText("Licensed Days Remaining:  " & CNCPS_Main.LicDaysRemaining & vbCrLf & vbCrLf & vbCrLf & vbCrLf))
            Else
                .Body.Children.Add(New RenderText("Licensed Days Remaining:  None" & vbCrLf & vbCrLf & vbCrLf & vbCrLf))
            End If


            ' Uses the value captured by GetInfo at the start of this click, not the text box's
            ' current content.
            If AdditionalInstructions <> "" Then
                .Body.Children.Add(New RenderText("Additional Instructions" & vbCrLf & vbCrLf, _
                                              New Font(CNCPS_Main.Settings.ProgramFont, FontStyle.Underline)))
                .Body.Children.Add(New RenderText(AdditionalInstructions & vbCrLf & vbCrLf & vbCrLf))
            End If

            ' The outline and thumbnail panel is hidden, so the preview shows only the page pane.
            ppdActInfo.NavigationPanelVisible = False
            ' Settings store zoom as a percentage, so 100 becomes a factor of 1.0 and 150 becomes
            ' 1.5.
            ppdActInfo.PreviewPane.ZoomFactor = CNCPS_Main.Settings.DefaultZoom / 100
            ppdActInfo.Document = Doc
            ppdActInfo.ShowInTaskbar = False
            ' Preview is sized from the main window, e.g. 1000 by 800 gives 800 by 680.
            ppdActInfo.Size = New Size(0.8 * CNCPS_Main.MainForm.Width, 0.85 * CNCPS_Main.MainForm.Height)
            ppdActInfo.StartPosition = FormStartPosition.CenterScreen
            ppdActInfo.Text = "CNCPS v.6.5 Licensing Activation/Renewal"

            ' Modal, so the code below waits until the user closes the preview.
            ppdActInfo.ShowDialog()

            ' Any generation exception is caught and shown as a message that points the user to
            ' the clipboard option.
            Try
                .Generate()
            Catch ex As Exception
                Dim Msg2 As String = "There was a problem generating this report.  Please try again, or use the 'Copy to Clipboard' option."
                MsgBox(Msg2, MsgBoxStyle.Information, "Error Generating Report")
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Only closes the form; the summary is built only by the two output buttons.
    ''' </summary>
    Private Sub btnCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseForm.Click
        Me.Close()
    End Sub

End Class
