Public Class FrmLicenseInfo
    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so fill labels only afterwards.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
