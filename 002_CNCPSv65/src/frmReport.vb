Public Class frmReport

    ''' <summary>
    ''' Only the designer layout is built here; no report content is added.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
