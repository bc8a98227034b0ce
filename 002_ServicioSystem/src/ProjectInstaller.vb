Imports System.ComponentModel
Imports System.Configuration.Install

''' <summary>
''' RunInstaller(True) lets installutil find this installer, which registers AlphaMonitor to run as
''' LocalSystem.
''' </summary>
<RunInstaller(True)> Public Class ProjectInstaller

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
