Namespace My
    ''' <summary>
    ''' Starts the Administrador with frmPrincipal's default instance as its main window, after
    ''' making the registry keys that the installed systems and watched folders live in.
    ''' </summary>
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Call New Registry().CrearClaves()
            Me.MainForm = Global.Administrador.frmPrincipal
        End Sub
    End Class
End Namespace
