''' <summary>
''' This form takes one path and, depending on Tipo, uses it in one of four ways: it registers the
''' path as an installed process, adds it to the processes to control, adds it as a run condition of
''' the route shown in frmCondicionesEjecucion, or passes it to frmAcciones as a new folder. Tipo
''' must be set before the form loads, because the Load handler uses it to fill cboSistemas and to
''' show or hide the radio buttons. Picking an entry in cboSistemas fills txtPath from the matching
''' process. The Agregar button, or Enter in txtPath, performs the action and closes the form.
''' </summary>
Public Class frmNuevo
    ''' <summary>
    ''' Backing field for Tipo. The values handled are "Instalados", "Carpeta", "Controlar" and
    ''' "CondicionesEjecucion". With any other value, Agregar only closes the form.
    ''' </summary>
    Private c_Tipo As String
    ''' <summary>
    ''' Path of the run condition that Agregar replaces; empty when it adds a new one.
    ''' </summary>
    Public CondicionAnterior As String
#Region "Propiedades"
    Public Property Tipo() As String
        Get
            Return c_Tipo
        End Get
        Set(ByVal value As String)
            c_Tipo = value
        End Set
    End Property
#End Region
#Region "Eventos"
    ''' <summary>
    ''' Ante el click del botón se efectua sobre el proceso en cuestión el procedimiento 
    ''' indicado por la propiedad Tipo.
    ''' </summary>
    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        ' An empty path skips every action, but the form still closes below.
        If Not txtPath.Text = "" Then
            If Tipo = "Instalados" Then
                AgregarProcesoInstaladoRegistry(txtPath.Text)
                ActualizarGrillaSistemas()
            ElseIf Tipo = "Carpeta" Then
                ' Nothing is saved here for folders; frmAcciones receives the path in "Nuevo" mode
                ' and carries on from there.
                frmAcciones.Carpeta = txtPath.Text
                frmAcciones.Tipo = "Nuevo"
                frmAcciones.Show()
            ElseIf Tipo = "Controlar" Then
                Sistema.getInstancia().AgregarProcesoControlar(txtPath.Text)
                ActualizarGrillaProcesosControlar()
            ElseIf Tipo = "CondicionesEjecucion" Then
                Dim TipoControl As String
                If rdioEjecutar.Checked Then
                    TipoControl = "Ejecutar"
                Else
                    TipoControl = "Verificar"
                End If
                ' The old condition is deleted before the new one is added, so an edit replaces it
                ' instead of leaving both. Both calls use the route shown in
                ' frmCondicionesEjecucion.
                If CondicionAnterior <> "" Then Sistema.getInstancia.BorrarCondicionEjecucion(frmCondicionesEjecucion.lblRuta.Text, CondicionAnterior)
                Sistema.getInstancia.AgregarCondicionEjecucion(frmCondicionesEjecucion.lblRuta.Text, txtPath.Text, TipoControl)
                ActualizarGrillaCondicionesEjecucion()
            End If
        End If
        Me.Close()
        txtPath.Focus()
    End Sub
    Private Sub Contoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPath.KeyDown, btnAgregar.KeyDown, cboSistemas.KeyDown, MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Only Enter in txtPath triggers the action; Enter on the other hooked controls is
                ' ignored. Escape on any of them closes the form without saving.
                If sender.name = "txtPath" Then
                    ' Enter in the path box does what the Agregar button does for this Tipo.
                    btnAgregar.PerformClick()
                End If
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    Private Sub Controles_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.GotFocus
        ' Late-bound highlight of the focused box; LostFocus restores white.
        sender.backcolor = Color.LightGreen
    End Sub
    Private Sub Controles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.LostFocus
        sender.backcolor = Color.White
    End Sub
    Private Sub pictCarpeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictCarpeta.Click
        If Tipo = "Carpeta" Then
            ' For folders a folder picker is used; every other Tipo picks a file.
            If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                txtPath.Text = Me.FolderBrowserDialog1.SelectedPath
            End If
        Else
            ' FileName is cleared first, so a cancelled dialog leaves it empty and txtPath keeps
            ' its text.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()
            If Not OpenFileDialog1.FileName = "" Then
                txtPath.Text = OpenFileDialog1.FileName
            End If
            txtPath.Focus()
        End If
    End Sub
    Private Sub pictCarpeta_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictCarpeta.MouseLeave
        QuitarBordeMouseLeave(pictCarpeta)
    End Sub
    Private Sub pictCarpeta_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pictCarpeta.MouseMove
        SeleccionarMouseMove(sender, Me, Me.ToolTip)
    End Sub
#End Region
    ''' <summary>
    ''' Efectúa acciones iniciales necesarias antes de que la pantalla sea presentada.
    ''' </summary>
    Private Sub frmNuevo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Tipo = "Carpeta" Then
            Me.Text = "Nueva Carpeta"
            Me.cboSistemas.Items.Clear()
            ' For folders, the processes in the registry are listed first. Controlled processes
            ' that EstaInstalado reports as not installed come after them, so either kind can be
            ' picked.
            For Each proc As Proceso In LeerProcesosInstaladosRegistry()
                With My.Computer.FileSystem
                    cboSistemas.Items.Add(proc.Nombre)
                End With
            Next
            For Each proc As Proceso In Sistema.getInstancia().ObtenerProcesosAControlar()
                If Not Sistema.getInstancia().EstaInstalado(proc.Path) Then
                    With My.Computer.FileSystem
                        cboSistemas.Items.Add(proc.Nombre)
                    End With
                End If
            Next
            Me.rdioEjecutar.Visible = False
            Me.rdioVerificar.Visible = False
        ElseIf Tipo = "Instalados" Then
            cboSistemas.Items.Clear()
            ' Only controlled processes that are not yet installed are offered, as candidates to
            ' register.
            For Each proc As Proceso In Sistema.getInstancia().ObtenerProcesosAControlar()
                If Not Sistema.getInstancia().EstaInstalado(proc.Path) Then
                    cboSistemas.Items.Add(proc.Nombre)
                End If
            Next
            Me.rdioEjecutar.Visible = False
            Me.rdioVerificar.Visible = False
        ElseIf Tipo = "Controlar" Then
            Me.rdioEjecutar.Visible = False
            Me.rdioVerificar.Visible = False
        ElseIf Tipo = "CondicionesEjecucion" Then
            ' Here the list starts empty, and the radio buttons choose between Ejecutar and
            ' Verificar when Agregar runs.
            cboSistemas.Items.Clear()
            Me.rdioEjecutar.Visible = True
            Me.rdioVerificar.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Obtiene la ruta del proceso seleccionado en base a los procesos a controlar o 
    ''' instalados según corresponda.
    ''' </summary>
    Private Sub cboSistemas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSistemas.SelectedIndexChanged
        If Tipo = "Instalados" Then
            For Each proc As Proceso In Sistema.getInstancia().ObtenerProcesosAControlar()
                ' The loop does not stop at the first match, so if names repeat, the last matching
                ' path wins.
                If proc.Nombre = cboSistemas.SelectedItem Then
                    txtPath.Text = proc.Path
                End If
            Next

        ElseIf Tipo = "Carpeta" Then
            Dim lEnc As Boolean = False
            For Each proc As Proceso In LeerProcesosInstaladosRegistry()
                If proc.Nombre = cboSistemas.SelectedItem Then
                    ' The folder is the path with its file name removed. For example,
                    ' "C:\App\run.exe" gives "run.exe" from GetName, and the result is "C:\App\".
                    txtPath.Text = Replace(proc.Path, My.Computer.FileSystem.GetName(proc.Path), "")
                    lEnc = True
                End If
            Next
            ' Controlled processes are searched only when the registry had no match, mirroring the
            ' order in which Load filled the list.
            If Not lEnc Then
                For Each proc As Proceso In Sistema.getInstancia().ObtenerProcesosAControlar()
                    If proc.Nombre = cboSistemas.SelectedItem Then
                        txtPath.Text = Replace(proc.Path, My.Computer.FileSystem.GetName(proc.Path), "")
                    End If
                Next
            End If
        Else
            ' For any other Tipo, the full path of the matching registry process is used.
            For Each proc As Proceso In LeerProcesosInstaladosRegistry()
                If proc.Nombre = cboSistemas.SelectedItem Then
                    txtPath.Text = proc.Path
                End If
            Next
        End If
    End Sub
End Class
