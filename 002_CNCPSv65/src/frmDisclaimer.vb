Public Class frmDisclaimer

    ''' <summary>
    ''' After InitializeComponent, the resource text replaces whatever text the designer assigned to
    ''' the box.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.rtbDisclaimer.Text = My.Resources.CNCPS_v__6_5_2015_EULA

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
