Imports System.Windows.Forms

''' <summary>
''' The Administrador's screens for installed systems and watched folders, which live in the
''' registry, starting from a registry with no AlphaMonitor keys.
''' </summary>
Public Class Registro
    Implements IDisposable

    ''' <summary>
    ''' Tests the Administrador screens that keep installed systems and watched folders in the
    ''' registry, and the folder watch that starts a program. xUnit builds a new instance for each
    ''' test, so the constructor resets every test to the same start: no AlphaMonitor keys, a
    ''' configuration naming only reg_a at A, and empty entrada and salida folders. Each test drives
    ''' the forms inside EnPantalla, beginning with Abrir. The registry and the configuration file
    ''' are checked after the EnPantalla block as well as inside it. Dispose closes the screens,
    ''' stops the services and kills the reg_ programs.
    ''' </summary>
    Private ReadOnly A As String = Programa("reg_a")
    Private ReadOnly B As String = Programa("reg_b")
    Private ReadOnly C As String = Programa("reg_c")
    Private ReadOnly Entrada As String = Carpeta & "/entrada"
    Private ReadOnly Salida As String = Carpeta & "/salida"

    Public Sub New()
        ' With False as the second argument, DeleteSubKeyTree does not throw when the key is
        ' absent, so a first run starts the same way as later runs.
        My.Computer.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor", False)
        ' Only reg_a is in the configuration, which is why AgregaVariosSistemasInstaladosAlControl
        ' expects reg_a left out of the new-process grid. It is also why
        ' ModificaLaRutaDeUnProgramaControlado can read row 0 as reg_a.
        EscribirConfiguracion("<Proceso Nombre=""reg_a"" Version="""" Ubicacion=""" & A & """ />")
        For Each Ruta As String In {Entrada, Salida}
            ' The recursive delete clears files left by an earlier run, such as nuevo.txt, before
            ' the folder is made again.
            If Directory.Exists(Ruta) Then Directory.Delete(Ruta, True)
            Directory.CreateDirectory(Ruta)
        Next
        Mensajes.Clear()
        ' Every test starts with Respuesta set to Yes, including the deletions done with the
        ' Delete key.
        Respuesta = DialogResult.Yes
    End Sub

    ''' <summary>
    ''' GetValue returns Nothing both when the key is missing and when the value is missing, so
    ''' Assert.Null can check removal either way.
    ''' </summary>
    Private Shared Function Valor(ByVal Clave As String, ByVal Nombre As String) As Object
        Return My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\AlphaMonitor\" & Clave, Nombre, Nothing)
    End Function

    <Fact>
    Public Sub SistemasInstalados()
        EnPantalla(Sub()
                       Abrir()
                       Clic(Formas.frmPrincipal.pictInstalados)
                       Dim Grilla As DataGridView = Formas.frmSistemas.dtagridSistemas
                       Clic(Formas.frmSistemas.pictAgregar)
                       ' Picking reg_a in the combo fills txtPath with its path, as the next
                       ' assertion shows. For reg_b the path is typed instead.
                       Formas.frmNuevo.cboSistemas.SelectedItem = "reg_a"
                       Assert.Equal(A, Formas.frmNuevo.txtPath.Text)
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       Clic(Formas.frmSistemas.pictAgregar)
                       Formas.frmNuevo.txtPath.Text = B
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       ' The grid's row order is not part of the check, so the names are sorted
                       ' before comparing.
                       Assert.Equal({"reg_a", "reg_b"}, Nombres(Grilla).OrderBy(Function(N) N))

                       Seleccionar(Grilla, "reg_b")
                       Clic(Formas.frmSistemas.pictModificar)
                       Assert.Equal(B, Formas.frmModificar.txtPath.Text)
                       Formas.frmModificar.txtPath.Text = C
                       Formas.frmModificar.btnModificar.PerformClick()
                       ' After the edit the value keeps the name reg_b but now holds C, the reg_c
                       ' program's path.
                       Assert.Equal(C, Valor("Instalados", "reg_b"))

                       Seleccionar(Grilla, "reg_a")
                       Clic(Formas.frmSistemas.pictRuta)
                       Assert.Equal(A, Formas.frmRuta.txtRuta.Text)
                       Grilla.ClearSelection()
                       ' With two rows, 1 minus the current index picks the other row: 0 gives 1
                       ' and 1 gives 0. This moves the current row away from reg_a while the Ruta
                       ' form stays open.
                       Grilla.CurrentCell = Grilla.Rows(1 - Grilla.CurrentRow.Index).Cells(0)
                       ' The Ruta form follows the grid's current row and shows that row's Tag,
                       ' which holds the path.
                       Assert.Equal(Grilla.CurrentRow.Tag, Formas.frmRuta.txtRuta.Text)
                       Seleccionar(Grilla, "reg_a")
                       Tecla(Formas.frmRuta.txtRuta, Keys.Escape)
                       ' reg_a was selected again just before, so the deletion removes reg_a and
                       ' leaves reg_b.
                       Tecla(Grilla, Keys.Delete)
                       Assert.Equal({"reg_b"}, Nombres(Grilla))
                   End Sub)
        Assert.Null(Valor("Instalados", "reg_a"))
    End Sub

    <Fact>
    Public Sub AgregaVariosSistemasInstaladosAlControl()
        EnPantalla(Sub()
                       Abrir()
                       Administrador.modAdministracionProcesosRegistry.AgregarProcesoInstaladoRegistry(A)
                       Administrador.modAdministracionProcesosRegistry.AgregarProcesoInstaladoRegistry(B)
                       Administrador.modAdministracionProcesosRegistry.AgregarProcesoInstaladoRegistry(C)
                       Tecla(Formas.frmPrincipal.dtaGridExe, Keys.F7)
                       Dim Procesos As DataGridView = Formas.frmNuevosProcesos.dtagridProcesos
                       ' All three programs are installed, but reg_a is already in the
                       ' configuration, and the grid is expected to hold only reg_b and reg_c.
                       Assert.Equal({"reg_b", "reg_c"}, Nombres(Procesos).OrderBy(Function(N) N))
                       ' reg_c's box is unchecked with the space bar, and the focus then moves to Agregar.
                       Procesos.Focus()
                       ' The row is found by name because the order is not fixed. Column 1 is the
                       ' check box.
                       Procesos.CurrentCell = Procesos.Rows(Nombres(Procesos).IndexOf("reg_c")).Cells(1)
                       For Each Evento As String In {"OnKeyDown", "OnKeyUp"}
                           ' OnKeyDown and OnKeyUp are protected, so they are reached by
                           ' reflection. Invoking Control's virtual method on the grid runs
                           ' DataGridView's override, which toggles the current check box cell.
                           GetType(Control).GetMethod(Evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Procesos, {New KeyEventArgs(Keys.Space)})
                       Next
                       Formas.frmNuevosProcesos.btnAgregar.Focus()
                       Formas.frmNuevosProcesos.btnAgregar.PerformClick()
                       ' Only the checked reg_b was added, so the unchecked reg_c stays in the
                       ' list.
                       Assert.Equal({"reg_c"}, Nombres(Procesos))
                       Assert.Equal({"reg_a", "reg_b"}, Nombres(Formas.frmPrincipal.dtaGridExe).OrderBy(Function(N) N))
                   End Sub)
        Assert.Contains("Ubicacion=""" & B & """", File.ReadAllText(RutaConfiguracion))
        Assert.DoesNotContain("Ubicacion=""" & C & """", File.ReadAllText(RutaConfiguracion))
    End Sub

    <Fact>
    Public Sub ModificaLaRutaDeUnProgramaControlado()
        EnPantalla(Sub()
                       Abrir()
                       Seleccionar(Formas.frmPrincipal.dtaGridExe, "reg_a")
                       Tecla(Formas.frmPrincipal.dtaGridExe, Keys.F6)
                       Assert.Equal(A, Formas.frmModificar.txtPath.Text)
                       Formas.frmModificar.txtPath.Text = B
                       Formas.frmModificar.btnModificar.PerformClick()
                       Assert.Equal(B, Formas.frmPrincipal.dtaGridExe.Rows(0).Tag)
                   End Sub)
        Assert.Contains("Ubicacion=""" & B & """", File.ReadAllText(RutaConfiguracion))
        Assert.DoesNotContain("Ubicacion=""" & A & """", File.ReadAllText(RutaConfiguracion))
    End Sub

    <Fact>
    Public Sub CarpetasControladasConSuAccion()
        EnPantalla(Sub()
                       Abrir()
                       Clic(Formas.frmPrincipal.pictControlCarpetas)
                       Dim Grilla As DataGridView = Formas.frmControlCarpetas.dtagridCarpetas
                       Clic(Formas.frmControlCarpetas.pictAgregar)
                       Formas.frmNuevo.txtPath.Text = Entrada
                       Formas.frmNuevo.btnAgregar.PerformClick()
                       ' Only creation stays checked, which is stored below as Creacion with the
                       ' pattern *.*.
                       Formas.frmAcciones.chkModificacion.Checked = False
                       Formas.frmAcciones.chkEliminacion.Checked = False
                       Formas.frmAcciones.txtEjecutable.Text = A
                       Formas.frmAcciones.btnAceptar.PerformClick()
                       Assert.Equal({"entrada"}, Nombres(Grilla))
                       ' The value under Carpetas is named after the folder's last segment and
                       ' holds the full path. The action lives in a subkey of the same name.
                       Assert.Equal(Entrada, Valor("Carpetas", "entrada"))
                       Assert.Equal(A, Valor("Carpetas\entrada", "Ejecutable"))
                       Assert.Equal("*.*", Valor("Carpetas\entrada", "Creacion"))

                       Seleccionar(Grilla, "entrada")
                       Clic(Formas.frmControlCarpetas.pictRuta)
                       Assert.Equal(Entrada, Formas.frmRuta.txtRuta.Text)
                       Clic(Formas.frmControlCarpetas.pictAcciones)
                       Assert.True(Formas.frmAcciones.chkCreacion.Checked)
                       Assert.False(Formas.frmAcciones.chkEliminacion.Checked)
                       Formas.frmAcciones.chkEliminacion.Checked = True
                       Formas.frmAcciones.btnAceptar.PerformClick()
                       ' Checking Eliminacion stores the same *.* pattern under its own value
                       ' name.
                       Assert.Equal("*.*", Valor("Carpetas\entrada", "Eliminacion"))

                       Seleccionar(Grilla, "entrada")
                       Clic(Formas.frmControlCarpetas.pictModificar)
                       Assert.Equal(Entrada, Formas.frmModificar.txtPath.Text)
                       Formas.frmModificar.txtPath.Text = Salida
                       Formas.frmModificar.btnModificar.PerformClick()
                       Assert.Equal({"salida"}, Nombres(Grilla))
                       ' Changing the path renames the entry. The action moves to the salida
                       ' subkey, as its Ejecutable shows, and the entrada values disappear.
                       Assert.Equal(Salida, Valor("Carpetas", "salida"))
                       Assert.Equal(A, Valor("Carpetas\salida", "Ejecutable"))
                       Assert.Null(Valor("Carpetas\entrada", "Ejecutable"))

                       Seleccionar(Grilla, "salida")
                       Tecla(Grilla, Keys.Delete)
                       Assert.Empty(Nombres(Grilla))
                   End Sub)
        Assert.Null(Valor("Carpetas", "salida"))
    End Sub

    <Fact>
    Public Sub UnaCarpetaControladaIniciaElProgramaDeSuAccion()
        EnPantalla(Sub()
                       Abrir()
                       ' The action has Eliminacion but no Creacion, so only deletions should
                       ' start A, with --entrada as its parameter.
                       Administrador.modAdministracionProcesosRegistry.AgregarCarpetaAControlarRegistry(Entrada, New AlphaMonitor.Accion With {.Ejecutable = A, .Parametros = "--entrada", .Archivos = "*.*", .Eliminacion = "*.*"})
                       Clic(Formas.frmPrincipal.pictControlCarpetas)
                   End Sub)
        File.WriteAllText(Entrada & "/nuevo.txt", "x")
        Threading.Thread.Sleep(2000)
        ' Creating a file is not a watched event for this action, so after 2 s reg_a must still
        ' not be running.
        Assert.False(Corre("reg_a"))
        File.Delete(Entrada & "/nuevo.txt")
        Assert.True(Esperar(Function() Corre("reg_a")))
        ' On Linux, /proc/<pid>/cmdline holds the started process's arguments, showing that
        ' Parametros was passed.
        Assert.Contains("--entrada", File.ReadAllText("/proc/" & Process.GetProcessesByName("reg_a")(0).Id & "/cmdline"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cerrar runs on the screen thread through EnPantalla before the services are stopped and
        ' the programs killed.
        EnPantalla(AddressOf Cerrar)
        DetenerServicios()
        For Each Nombre As String In {"reg_a", "reg_b", "reg_c"}
            Matar(Nombre)
        Next
    End Sub
End Class
