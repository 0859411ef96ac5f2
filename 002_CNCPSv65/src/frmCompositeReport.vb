Public Class frmCompositeReport

    Public Sub New()
        InitializeComponent()
        ' SetUp runs once from the constructor, so the list shows the composites in Farm.Feeds as
        ' they were when the form was built.
        Call SetUp()
    End Sub

    Public Sub SetUp()
        Me.cboComposites.Items.Clear()

        'Add all of the composite feeds to the combobox:
        For i As Integer = 0 To (Farm.Feeds.Count - 1)
            ' Only composite entries are listed and plain feeds are skipped, so every ID in the
            ' box can be cast back to clsComposite when the report is made.
            If TypeOf Farm.Feeds(i) Is CNCPS_Class_Library.clsComposite Then
                Me.cboComposites.Items.Add(CType(Farm.Feeds(i), CNCPS_Class_Library.clsComposite).ID)
            End If
        Next

        'Select the first feed in the combo box:
        If (Me.cboComposites.Items.Count > 0) Then
            ' With no composites the box stays empty, and Create Report then shows the "no
            ' composite" message.
            Me.cboComposites.SelectedIndex = 0
        End If
    End Sub


    Private Sub btnCreateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateReport.Click
        Dim strID As String = Me.cboComposites.Text, strMsg As String

        If (strID = "") Then
            strMsg = "No composite has been selected.  Please try again."
            Call MsgBox(strMsg, MsgBoxStyle.Information, "No Composite Selected")
        Else
            ' The chosen ID is the key for Farm.Feeds, and the form closes once the report has
            ' been made.
            Call CreateCompositeReport(CType(Farm.Feeds(strID), CNCPS_Class_Library.clsComposite))
            Call Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub
End Class
