Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The Administrador's main window and the screens it opens, on the programs of Configuracion.xml.
''' </summary>
Public Class Principal
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so these initializers run before every test and
    ''' leave adm_a and adm_b built and stopped.
    ''' </summary>
    Private ReadOnly A As String = Programa("adm_a")
    Private ReadOnly B As String = Programa("adm_b")

    ''' <summary>
    ''' Before each test: both programs listed in the file, no captured message texts, and every
    ''' message box answered Yes.
    ''' </summary>
    Public Sub New()
        EscribirConfiguracion(Entrada(A) & Entrada(B))
        Mensajes.Clear()
        Respuesta = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' For ".../adm_a" this gives Nombre="adm_a", an empty Version and Ubicacion set to the full
    ''' path.
    ''' </summary>
    Private Shared Function Entrada(ByVal Ruta As String) As String
        Return "<Proceso Nombre=""" & Path.GetFileNameWithoutExtension(Ruta) & """ Version="""" Ubicacion=""" & Ruta & """ />"
    End Function

    ''' <summary>
    ''' Looked up anew on each use, so it follows whichever frmPrincipal Formas returns at that
    ''' moment.
    ''' </summary>
    Private ReadOnly Property Grilla As DataGridView
        Get
            Return Formas.frmPrincipal.dtaGridExe
        End Get
    End Property

    <Fact>
    Public Sub ListaLosProgramasConSuVersionYSuEstado()
        ' The library's assembly has a file version, unlike the native sleepers, so the version
        ' cell of its row can be checked.
        Dim ConVersion As String = GetType(AlphaMonitorLogica.Sistema).Assembly.Location
        EscribirConfiguracion(Entrada(A) & Entrada(B) & Entrada(ConVersion))
        ' Only A runs: row 0 should be green and row 1 salmon, with rows in file order.
        Process.Start(A)
        EnPantalla(Sub()
                       Abrir()
                       Assert.Equal({"adm_a", "adm_b", "AlphaMonitorLogica"}, Nombres(Grilla))
                       Assert.Equal(Diagnostics.FileVersionInfo.GetVersionInfo(ConVersion).FileVersion, Grilla.Rows(2).Cells(1).Value)
                       Assert.Equal(Color.LightGreen, Grilla.Rows(0).DefaultCellStyle.BackColor)
                       Assert.Equal(Color.LightSalmon, Grilla.Rows(1).DefaultCellStyle.BackColor)
                       Seleccionar(Grilla, "adm_b")
                       ' Pumping lets the selection update the status label.
                       Pausa(300)
                       Assert.Equal("El proceso adm_b no se esta ejecutando", Formas.frmPrincipal.lblEstadoProceso.Text)
                   End Sub)
        ' B is started outside the forms' thread; a second of pumping should repaint row 1 green
        ' and update the label.
        Process.Start(B)
        EnPantalla(Sub()
                       Pausa(1000)
                       Assert.Equal(Color.LightGreen, Grilla.Rows(1).DefaultCellStyle.BackColor)
                       Assert.Equal("El proceso adm_b se esta ejecutando", Formas.frmPrincipal.lblEstadoProceso.Text)
                   End Sub)
        ' No message box may have been shown during the whole test.
        Assert.Empty(Mensajes)
    End Sub

    <Fact>
    Public Sub AgregaUnProgramaConInsertYConSuIcono()
        Dim C As String = Programa("adm_c")
        EscribirConfiguracion("")
        EnPantalla(Sub()
                       Abrir()
                       ' Insert on the grid and the pictAgregar icon should both open frmNuevo;
                       ' each added program is expected saved as an Ubicacion attribute.
                       Tecla(Grilla, Keys.Insert)
                       Formas.frmNuevo.txtPath.Text = A
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       ' PictureBox has no PerformClick, so Clic calls its protected OnClick
                       ' through reflection.
                       Clic(Formas.frmPrincipal.pictAgregar)
                       Formas.frmNuevo.txtPath.Text = C
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       Assert.Equal({"adm_a", "adm_c"}, Nombres(Grilla))
                   End Sub)
        Assert.Contains("Ubicacion=""" & C & """", File.ReadAllText(RutaConfiguracion))
        Assert.Contains("Ubicacion=""" & A & """", File.ReadAllText(RutaConfiguracion))
    End Sub

    <Fact>
    Public Sub BorraUnProgramaConSuprYConSuIconoQueLoDetiene()
        ' The third entry points to adm_borrado, which no Programa call builds; Respuesta is Yes,
        ' so any confirmation is accepted.
        EscribirConfiguracion(Entrada(A) & Entrada(B) & Entrada(Carpeta & "/adm_borrado"))
        Process.Start(B)
        EnPantalla(Sub()
                       Abrir()
                       Seleccionar(Grilla, "adm_borrado")
                       Tecla(Grilla, Keys.Delete)
                       Assert.Equal({"adm_a", "adm_b"}, Nombres(Grilla))
                       Seleccionar(Grilla, "adm_a")
                       Tecla(Grilla, Keys.Delete)
                       Assert.Equal({"adm_b"}, Nombres(Grilla))
                       Seleccionar(Grilla, "adm_b")
                       ' Deleting running adm_b through the icon should also stop it.
                       Clic(Formas.frmPrincipal.pictBorrar)
                       Assert.Empty(Nombres(Grilla))
                   End Sub)
        ' No Proceso element may remain in the file.
        Assert.DoesNotContain("<Proceso ", File.ReadAllText(RutaConfiguracion))
        Assert.False(Corre("adm_b"))
    End Sub

    <Fact>
    Public Sub DetieneLosSeleccionadosYTodos()
        Process.Start(A) : Process.Start(B)
        EnPantalla(Sub()
                       Abrir()
                       Seleccionar(Grilla, "adm_a")
                       ' F10 should stop only the selected program and leave adm_b running.
                       Tecla(Grilla, Keys.F10)
                   End Sub)
        Assert.False(Corre("adm_a"))
        Assert.True(Corre("adm_b"))
        ' Two copies of A plus the running B check that pictKillAll stops every process of every
        ' listed name.
        Process.Start(A) : Process.Start(A)
        EnPantalla(Sub() Clic(Formas.frmPrincipal.pictKillAll))
        Assert.False(Corre("adm_a") Or Corre("adm_b"))
    End Sub

    <Fact>
    Public Sub BuscaPorElComienzoDelNombreSinMirarMayusculas()
        EnPantalla(Sub()
                       Abrir()
                       ' "ADM_B" should match adm_b by the start of its name whatever the case;
                       ' Nombres counts visible rows only, so rows are expected hidden, not
                       ' removed.
                       Formas.frmPrincipal.txtBusquedaExe.Text = "ADM_B"
                       Assert.Equal({"adm_b"}, Nombres(Grilla))
                       Formas.frmPrincipal.txtBusquedaExe.Text = ""
                       Assert.Equal({"adm_a", "adm_b"}, Nombres(Grilla))
                   End Sub)
    End Sub

    <Fact>
    Public Sub MuestraLaRutaYLaAyuda()
        EnPantalla(Sub()
                       Abrir()
                       Seleccionar(Grilla, "adm_b")
                       ' F8 should open frmRuta with the selected program's full path.
                       Tecla(Grilla, Keys.F8)
                       Assert.Equal(B, Formas.frmRuta.txtRuta.Text)
                       Clic(Formas.frmPrincipal.pictAyuda)
                       Dim Ayuda As DataGridView = Formas.frmAyuda.dtaGridAyuda
                       ' The first help row holds the key "[INSERT]" and pictAgregar's Tag as its
                       ' text, out of 15 rows.
                       Assert.Equal("[INSERT]", Ayuda.Rows(0).Cells(1).Value)
                       Assert.Equal(Formas.frmPrincipal.pictAgregar.Tag, Ayuda.Rows(0).Cells(2).Value)
                       Assert.Equal(15, Ayuda.Rows.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SigueAbiertoTrasAbrirYCerrarLaAyudaVariasVeces()
        EnPantalla(Sub()
                       Abrir()
                       Dim Icono As PictureBox = Formas.frmPrincipal.pictAyuda
                       ' The window moves so that the pointer rests on the help icon, as when a person clicks it.
                       Dim Sobre As Point = Icono.PointToScreen(New Point(5, 5))
                       ' Moves the window by the gap between the pointer and the point (5, 5)
                       ' inside the icon.
                       Formas.frmPrincipal.Location += New Size(Control.MousePosition.X - Sobre.X, Control.MousePosition.Y - Sobre.Y)
                       Pausa(500)
                       For Vez As Integer = 1 To 6
                           GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Icono, {New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)})
                           Pausa(300)
                           ' The handle must stay the same while the pointer rests on the icon; a
                           ' new handle would mean its window was recreated.
                           Dim Ventana As IntPtr = Icono.Handle
                           Pausa(500)
                           Assert.Equal(Ventana, Icono.Handle)
                           Clic(Icono)
                           ' Escape in the help grid is expected to close the help before the next
                           ' round.
                           Tecla(Formas.frmAyuda.dtaGridAyuda, Keys.Escape)
                       Next
                   End Sub)
        ' Collecting and running finalizers first lets anything tied to the closed help windows
        ' happen before the main window is checked.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        EnPantalla(Sub() Assert.True(Formas.frmPrincipal.Visible))
    End Sub

    <Fact>
    Public Sub IniciaPausaYDetieneElServicio()
        EscribirConfiguracion("")
        EnPantalla(Sub()
                       Abrir()
                       Assert.Equal("Servicio Detenido", Formas.frmPrincipal.lblEstadoServicio.Text)
                       Clic(Formas.frmPrincipal.pictPlay)
                       ' Each check asks a new Servicio object, so it reads the service's current
                       ' state rather than the form's.
                       Assert.Equal("Iniciado", New AlphaMonitor.Servicio("AlphaMonitor", "").Estado)
                       Assert.False(Formas.frmPrincipal.pictPlay.Visible)
                       Clic(Formas.frmPrincipal.pictPause)
                       Assert.Equal("Pausado", New AlphaMonitor.Servicio("AlphaMonitor", "").Estado)
                       Assert.Equal("Servicio Pausado", Formas.frmPrincipal.lblEstadoServicio.Text)
                       Formas.frmPrincipal.Close()
                       ' After closing and reopening, the paused state must be read back and the
                       ' pause icon hidden.
                       Abrir()
                       Assert.Equal("Servicio Pausado", Formas.frmPrincipal.lblEstadoServicio.Text)
                       Assert.False(Formas.frmPrincipal.pictPause.Visible)
                       Clic(Formas.frmPrincipal.pictStop)
                       Assert.Equal("Detenido", New AlphaMonitor.Servicio("AlphaMonitor", "").Estado)
                       Assert.False(Formas.frmPrincipal.pictStop.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AgregaModificaYBorraCondicionesDeEjecucion()
        Dim C As String = Programa("adm_c")
        EnPantalla(Sub()
                       Abrir()
                       Seleccionar(Grilla, "adm_a")
                       Clic(Formas.frmPrincipal.pictCondicionesEjecucion)
                       Dim Condiciones As DataGridView = Formas.frmCondicionesEjecucion.dtagridCondiciones
                       Tecla(Condiciones, Keys.Insert)
                       Formas.frmNuevo.txtPath.Text = B
                       ' Enter in txtPath should accept like btnAgregar; the new condition
                       ' defaults to "Ejecutar", and the main grid must not gain a row.
                       Tecla(Formas.frmNuevo.txtPath, Keys.Enter)
                       Assert.Equal({"adm_b"}, Nombres(Condiciones))
                       Assert.Equal({"adm_a", "adm_b"}, Nombres(Grilla))
                       Assert.Equal("Ejecutar", Condiciones.Rows(0).Cells(1).Value)

                       Seleccionar(Condiciones, "adm_b")
                       ' F6 should open frmNuevo on the selected condition with its path; changing
                       ' it to C with Verificar must replace the row, not add one.
                       Tecla(Condiciones, Keys.F6)
                       Assert.Equal(B, Formas.frmNuevo.txtPath.Text)
                       Formas.frmNuevo.txtPath.Text = C
                       Formas.frmNuevo.rdioVerificar.Checked = True
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       Assert.Equal({"adm_c"}, Nombres(Condiciones))
                       Assert.Equal("Verificar", Condiciones.Rows(0).Cells(1).Value)

                       Seleccionar(Condiciones, "adm_c")
                       Clic(Formas.frmCondicionesEjecucion.pictEliminar)
                       Assert.Empty(Nombres(Condiciones))
                   End Sub)
        ' No Condicion element may remain in the file after the removal.
        Assert.DoesNotContain("<Condicion", File.ReadAllText(RutaConfiguracion))
    End Sub

    <Fact>
    Public Sub MuestraLosLogsDeUnPrograma()
        Directory.CreateDirectory(Carpeta & "/Logs")
        ' One log file named day-month-year, with a timestamped line and a continuation line.
        File.WriteAllText(Carpeta & "/Logs/14-12-2026.txt", "12/14/2026 10:00:00 - uno" & vbLf & "detalle" & vbLf)
        EnPantalla(Sub()
                       Abrir()
                       Clic(Formas.frmPrincipal.pictLogs)
                       ' adm_a lives in Carpeta, so its log folder is expected at Carpeta &
                       ' "/Logs".
                       Formas.frmLogs.cmbSistemas.SelectedItem = "adm_a"
                       Assert.Equal(Carpeta & "/Logs", Formas.frmLogs.txtRuta.Text)
                       ' Searching should list and select the only date present; chkTodo then
                       ' shows the whole file.
                       Clic(Formas.frmLogs.pictBuscar)
                       Assert.Equal("14-12-2026", Formas.frmLogs.cmbFechas.SelectedItem)
                       Formas.frmLogs.chkTodo.Checked = True
                       Assert.Contains("10:00:00 - uno", Formas.frmLogs.txtLog.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub GuardaElUsuarioConLaContraseñaCifrada()
        EnPantalla(Sub()
                       Abrir()
                       Clic(Formas.frmPrincipal.pictUsuario)
                       Formas.frmUsuario.txtNombre.Text = "operador"
                       Formas.frmUsuario.txtContraseña.Text = "secreto"
                       Formas.frmUsuario.txtDominio.Text = "ALPHA"
                       ' The reopened form shows the stored name and domain; the file holds the
                       ' name but never the plain password.
                       Formas.frmUsuario.btnAceptar.PerformClick()
                       Clic(Formas.frmPrincipal.pictUsuario)
                       Assert.Equal("operador", Formas.frmUsuario.txtNombre.Text)
                       Assert.Equal("ALPHA", Formas.frmUsuario.txtDominio.Text)
                   End Sub)
        Assert.Contains("Nombre=""operador""", File.ReadAllText(RutaConfiguracion))
        Assert.DoesNotContain("secreto", File.ReadAllText(RutaConfiguracion))
    End Sub

    ''' <summary>
    ''' Runs after every test: closes all windows on the forms' thread, stops the services started
    ''' from the tests' folder and kills the three sleepers.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        EnPantalla(AddressOf Cerrar)
        DetenerServicios()
        For Each Nombre As String In {"adm_a", "adm_b", "adm_c"}
            Matar(Nombre)
        Next
    End Sub
End Class
