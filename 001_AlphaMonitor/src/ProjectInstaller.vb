Public Class ProjectInstaller

    ''' <summary>
    ''' Registers the service as AlphaMonitor, run as LocalSystem and started automatically.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Component Designer.
        InitializeComponent()

        ' Add initialization code after the call to InitializeComponent

    End Sub

End Class
