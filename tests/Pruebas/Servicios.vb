''' <summary>
''' The VB services as mono-service runs them, on a Configuracion.xml that lists native programs.
''' </summary>
Public Class Servicios
    Implements IDisposable

    ''' <summary>
    ''' Tests the two service programs run under mono-service, plus the Servicio classes that start,
    ''' pause and stop them. Bin is the test output folder holding AlphaMonitor.exe,
    ''' ServicioSystem.exe and Pruebas.dll. ConfigurarPasada writes the configuration and returns
    ''' serv_e's pid, and ComprobarPasada then checks the first pass against it. Signals drive
    ''' pausing, resuming and stopping, and each step is confirmed through the log or the lock file
    ''' in /tmp. Dispose stops any service and kills every serv_ program.
    ''' </summary>
    Private ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' falta is missing; a needs b started first; c needs d running; e is already running.
    ''' </summary>
    Private Function ConfigurarPasada() As Integer
        ' Any service still running is stopped before the configuration is rewritten and serv_e is
        ' started.
        DetenerServicios()
        Dim Lista As String = "<Proceso Nombre=""falta"" Ubicacion=""" & Carpeta & "/falta"" />"
        ' Each triple is program, condition program and Control kind: serv_a depends on serv_b
        ' with Ejecutar, and serv_c on serv_d with Verificar.
        For Each Par As String() In {New String() {"serv_a", "serv_b", "Ejecutar"}, New String() {"serv_c", "serv_d", "Verificar"}}
            Lista &= "<Proceso Nombre=""" & Par(0) & """ Ubicacion=""" & Programa(Par(0)) & """><Condicion Nombre=""" & Par(1) & """ Ubicacion=""" & Programa(Par(1)) & """ Control=""" & Par(2) & """ /></Proceso>"
        Next
        Lista &= "<Proceso Nombre=""serv_e"" Ubicacion=""" & Programa("serv_e") & """ />"
        EscribirConfiguracion(Lista)
        ' serv_e is started here, before any service, so its pid can later show that the pass left
        ' it running rather than starting another.
        Return Process.Start(Carpeta & "/serv_e").Id
    End Function

    Private Sub ComprobarPasada(ByVal Registro As String, ByVal PidE As Integer)
        ' The first pass comes 10 s after the start; its log line is awaited, not its programs alone.
        Assert.True(Esperar(Function() Leer(Registro).Contains("El archivo " & Carpeta & "/falta no existe"), 25), Leer(Registro))
        ' serv_b is started because serv_a's Ejecutar condition needs it.
        Assert.True(Esperar(Function() Corre("serv_a") And Corre("serv_b"), 25), Leer(Registro))
        ' serv_d is not running and Verificar only checks it, so neither serv_c nor serv_d may
        ' start.
        Assert.False(Corre("serv_c") Or Corre("serv_d"))
        Assert.Equal(PidE, Process.GetProcessesByName("serv_e")(0).Id)
    End Sub

    <Fact>
    Public Sub AlphaMonitorMantieneLosProgramasYSePausa()
        Dim PidE As Integer = ConfigurarPasada()
        Dim Registro As String = IniciarServicio(Path.Combine(Bin, "AlphaMonitor.exe"), "AlphaMonitor")
        ComprobarPasada(Registro, PidE)

        Senal("AlphaMonitor", "USR1")
        Assert.True(Esperar(Function() Leer(Registro).Contains("Servicio Pausado")))
        Matar("serv_a")
        ' This waits longer than the 10 s before the first pass, so an unpaused service would have
        ' had time to restart serv_a.
        Threading.Thread.Sleep(12000)
        Assert.False(Corre("serv_a"))
        Senal("AlphaMonitor", "USR2")
        Assert.True(Esperar(Function() Corre("serv_a"), 15))

        Senal("AlphaMonitor", "TERM")
        ' The lock file's removal marks the end of the stop.
        Assert.True(Esperar(Function() Not File.Exists("/tmp/AlphaMonitor.lock")))
        Assert.Contains("Servicio Detenido", Leer(Registro))
        Assert.NotEqual(0, EntradasDeOtroPrograma())
    End Sub

    <Fact>
    Public Sub ServicioSystemMantieneLosProgramas()
        Dim PidE As Integer = ConfigurarPasada()
        Dim Registro As String = IniciarServicio(Path.Combine(Bin, "ServicioSystem.exe"), "Service1")
        ComprobarPasada(Registro, PidE)
        Matar("serv_a")
        Assert.True(Esperar(Function() Corre("serv_a"), 15))
        Senal("Service1", "TERM")
        Assert.True(Esperar(Function() Not File.Exists("/tmp/Service1.lock")))
        Assert.NotEqual(0, EntradasDeOtroPrograma())
    End Sub

    <Fact>
    Public Sub ServicioManejaElServicioQueCorreMonoService()
        EscribirConfiguracion("")
        Dim Servicio As New AlphaMonitor.Servicio("AlphaMonitor", "")
        Assert.Equal("Detenido", Servicio.Estado)
        Servicio.IniciarServicio()
        Assert.Equal("Iniciado", Servicio.Estado)
        Assert.True(File.Exists("/tmp/AlphaMonitor.lock"))
        Servicio.PausarServicio()
        ' A second, new Servicio also reports Pausado, so the state is not only held in the first
        ' object.
        Assert.Equal("Pausado", New AlphaMonitor.Servicio("AlphaMonitor", "").Estado)
        Servicio.IniciarServicio()
        Assert.Equal("Iniciado", Servicio.Estado)
        Servicio.DetenerServicio()
        Assert.Equal("Detenido", Servicio.Estado)
        Assert.False(File.Exists("/tmp/AlphaMonitor.lock"))
    End Sub

    <Fact>
    Public Sub ServicioDejaDeEsperarAUnServicioQueNoLlegaAIniciarse()
        ' Falla.exe is only a copy of the test library, a service that never comes up. Overwriting
        ' lets reruns copy again.
        File.Copy(Path.Combine(Bin, "Pruebas.dll"), Path.Combine(Bin, "Falla.exe"), True)
        Dim Servicios As Object() = {New AlphaMonitor.Servicio("Falla", ""), New ServicioSystem.Servicio("Falla", "")}
        ' Each start runs on a background thread so that a hung start cannot keep the test process
        ' alive. Join(60000) bounds the wait to 60 s per start.
        Dim Inicios As List(Of Threading.Thread) = Servicios.Select(Function(S) New Threading.Thread(Sub() S.IniciarServicio()) With {.IsBackground = True}).ToList()
        Inicios.ForEach(Sub(Inicio) Inicio.Start())
        Assert.All(Inicios, Sub(Inicio) Assert.True(Inicio.Join(60000)))
        Assert.All(Servicios, Sub(S) Assert.Equal("Detenido", S.Estado))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DetenerServicios()
        For Each Nombre As String In {"serv_a", "serv_b", "serv_c", "serv_d", "serv_e"}
            Matar(Nombre)
        Next
    End Sub
End Class
