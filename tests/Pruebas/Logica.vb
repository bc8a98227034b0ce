Imports AlphaMonitorLogica

''' <summary>Library 003 as the services and the Administrador use it.</summary>
Public Class Logica

    <Fact>
    Public Sub SistemaAgregaListaYBorraProcesosCondicionesYUsuario()
        ' Programa builds each sleeper program once under Carpeta and kills any running copy, so A
        ' and B start stopped and hold full paths such as Carpeta & "/logica_a".
        Dim A As String = Programa("logica_a"), B As String = Programa("logica_b")
        ' An empty Controlar list means the first AgregarProcesoControlar should leave exactly one
        ' entry.
        EscribirConfiguracion("")
        Dim S As AlphaMonitorLogica.Sistema = AlphaMonitorLogica.Sistema.getInstancia

        S.AgregarProcesoControlar(A)
        Dim Lista As Collection = S.ObtenerProcesosAControlar
        Assert.Equal(1, Lista.Count)
        ' Collection is 1-based and holds Object, so Lista(1) is the only entry and .Nombre is
        ' late-bound; the name is expected to be the bare file name, "logica_a" from the full path
        ' A.
        Assert.Equal("logica_a", Lista(1).Nombre)
        Assert.Equal(A, Lista(1).Path)

        ' Makes B a "Verificar" condition of A; the condition is expected back with its Proceso's
        ' Path equal to B.
        S.AgregarCondicionEjecucion(A, B, "Verificar")
        Dim Condiciones As Collection = S.ObtenerCondicionesEjecucion(A)
        Assert.Equal(1, Condiciones.Count)
        Assert.Equal(B, Condiciones(1).Proceso.Path)
        Assert.Equal("Verificar", Condiciones(1).Control)
        ' Deletion is keyed by the two paths, not by names.
        S.BorrarCondicionEjecucion(A, B)
        Assert.Equal(0, S.ObtenerCondicionesEjecucion(A).Count)

        ' Removing A should bring the list back to the empty state written at the start.
        S.BorrarProcesoControlar(A)
        Assert.Equal(0, S.ObtenerProcesosAControlar.Count)

        ' Name and domain should come back as stored, while the password must come back changed
        ' and its plain text must not appear anywhere in Configuracion.xml.
        Dim Usuario As New Usuario With {.Nombre = "operador", .Contraseña = "secreto", .Dominio = "ALPHA"}
        S.GuardarUsuario(Usuario)
        Dim Leido As Usuario = S.ObtenerUsuario
        Assert.Equal("operador", Leido.Nombre)
        Assert.Equal("ALPHA", Leido.Dominio)
        Assert.NotEqual("secreto", Leido.Contraseña)
        Assert.DoesNotContain("secreto", File.ReadAllText(RutaConfiguracion))
    End Sub

    <Fact>
    Public Sub EjecutarProcesoIniciaLaDependenciaEjecutarPrimero()
        Dim A As String = Programa("logica_a"), B As String = Programa("logica_b")
        ' logica_a's entry holds an "Ejecutar" condition on logica_b, so starting A is expected to
        ' start B as well.
        EscribirConfiguracion("<Proceso Nombre=""logica_a"" Ubicacion=""" & A & """><Condicion Nombre=""logica_b"" Ubicacion=""" & B & """ Control=""Ejecutar"" /></Proceso>")
        Dim Proceso As Proceso = AlphaMonitorLogica.Sistema.getInstancia.ObtenerProcesosAControlar(1)
        Assert.True(AlphaMonitorLogica.Sistema.getInstancia.EjecutarProceso(Proceso))
        ' And, not AndAlso, so both Corre calls run on each poll; Esperar polls every 200 ms for
        ' up to 5 seconds.
        Assert.True(Esperar(Function() Corre("logica_a") And Corre("logica_b")))
        ' The sleepers never exit on their own.
        Matar("logica_a") : Matar("logica_b")
    End Sub

    <Fact>
    Public Sub EjecutarProcesoNoIniciaNadaSiFaltaUnaDependenciaVerificar()
        Dim A As String = Programa("logica_a"), B As String = Programa("logica_b")
        ' B is stopped (Programa killed it), so the "Verificar" condition fails and A is expected
        ' not to start.
        EscribirConfiguracion("<Proceso Nombre=""logica_a"" Ubicacion=""" & A & """><Condicion Nombre=""logica_b"" Ubicacion=""" & B & """ Control=""Verificar"" /></Proceso>")
        Dim Proceso As Proceso = AlphaMonitorLogica.Sistema.getInstancia.ObtenerProcesosAControlar(1)
        Assert.False(AlphaMonitorLogica.Sistema.getInstancia.EjecutarProceso(Proceso))
        ' One second gives any start that slipped through time to show before both names are
        ' checked.
        Threading.Thread.Sleep(1000)
        Assert.False(Corre("logica_a") Or Corre("logica_b"))
    End Sub

    <Fact>
    Public Sub RegistryGuardaProcesosYCarpetasConSuAccion()
        Dim A As String = Programa("logica_a"), B As String = Programa("logica_b")
        Dim Registro As New AlphaMonitorLogica.Registry
        ' With False no exception is raised when the key is absent, so the test starts with no
        ' AlphaMonitor key, and CrearClaves then builds it.
        My.Computer.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor", False)
        Registro.CrearClaves()

        Registro.AgregarValor("logica_a", A, "Ejecutar")
        Assert.Equal(A, Registro.ObtenerAControlar(1).Path)
        ' ModificarValor keeps the name "logica_a" and swaps the path from A to B.
        Registro.ModificarValor("logica_a", B, "Ejecutar")
        Assert.Equal(B, Registro.ObtenerAControlar(1).Path)
        ' BorrarValor takes the path B, not the name, and should leave no entry.
        Registro.BorrarValor(B, "Ejecutar")
        Assert.Equal(0, Registro.ObtenerAControlar.Count)

        ' Eliminacion is never set, so it is expected back as "" (checked below).
        Registro.AgregarCarpeta("entrada", Carpeta, New AlphaMonitorLogica.Accion With {.Ejecutable = A, .Archivos = "*.txt", .Creacion = "*.txt"})
        Dim Leida As AlphaMonitorLogica.Carpeta = Registro.ObtenerCarpetasAControlar(1)
        Assert.Equal(Carpeta, Leida.Path)
        Assert.Equal(A, Leida.Acciones.Ejecutable)
        Assert.Equal("*.txt", Leida.Acciones.Creacion)
        Assert.Equal("", Leida.Acciones.Eliminacion)
        ' The rename is checked straight in the registry: "renombrada" must be the first value
        ' name under Carpetas, and the action must survive it.
        Registro.ModificarCarpeta("entrada", Carpeta, "renombrada")
        Assert.Equal("renombrada", My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\AlphaMonitor\Carpetas").GetValueNames()(0))
        Assert.Equal(A, Registro.ObtenerCarpetasAControlar(1).Acciones.Ejecutable)
        Registro.BorrarCarpeta("renombrada")
        Assert.Equal(0, Registro.ObtenerCarpetasAControlar.Count)
    End Sub

    <Fact>
    Public Sub WatcherIniciaElProgramaAlCrearseUnArchivo()
        Dim A As String = Programa("logica_a")
        ' FullName gives the absolute path; CreateDirectory also returns an existing folder.
        Dim Vigilada As String = Directory.CreateDirectory(Carpeta & "/vigilada").FullName
        Dim Vigilante As New AlphaMonitorLogica.Watcher(Vigilada, "*.*")
        Vigilante.SetCreacion(A, "")
        Vigilante.IniciarWatcher()
        ' A Guid name makes each run create a new file, even when older files remain in the
        ' folder.
        File.WriteAllText(Vigilada & "/" & Guid.NewGuid().ToString() & ".txt", "x")
        Assert.True(Esperar(Function() Corre("logica_a")))
        Vigilante.DetenerWatcher()
        Matar("logica_a")
    End Sub

    <Fact>
    Public Sub WatcherConMensajeNoIniciaElPrograma()
        Dim A As String = Programa("logica_a")
        Dim Pantalla As String = Environment.GetEnvironmentVariable("DISPLAY")
        ' DISPLAY is cleared for this test and restored in Finally, even when an assertion throws.
        Environment.SetEnvironmentVariable("DISPLAY", Nothing)
        Try
            Dim Vigilada As String = Directory.CreateDirectory(Carpeta & "/vigilada").FullName
            Dim Vigilante As New AlphaMonitorLogica.Watcher(Vigilada, "*.*")
            ' The single-argument SetCreacion sets a message instead of a program, so logica_a
            ' must not start.
            Vigilante.SetCreacion("Se creo un archivo")
            Vigilante.IniciarWatcher()
            File.WriteAllText(Vigilada & "/" & Guid.NewGuid().ToString() & ".txt", "x")
            ' Two seconds let the creation event arrive before checking that nothing ran.
            Threading.Thread.Sleep(2000)
            Vigilante.DetenerWatcher()
            Assert.False(Corre("logica_a"))
        Finally
            Environment.SetEnvironmentVariable("DISPLAY", Pantalla)
        End Try
    End Sub

    <Fact>
    Public Sub CriptografiaDevuelveElTextoConAcentos()
        ' The service, the library and the Administrador each have their own clsCriptografia;
        ' typing the loop variable as Object makes the calls late-bound, so one loop tests three
        ' unrelated types, and "contraseña" checks that the ñ survives the round trip.
        For Each Cripto As Object In {New AlphaMonitor.clsCriptografia, New AlphaMonitorLogica.clsCriptografia, New Administrador.clsCriptografia}
            Assert.Equal("contraseña", Cripto.AES_Decrypt(Cripto.AES_Encrypt("contraseña", "clave"), "clave"))
        Next
    End Sub

    <Fact>
    Public Sub LectorEscritorEscribeEnSuCodificacionYLeeDesdeUnaPosicion()
        Dim Ruta As String = Carpeta & "/lector.txt"
        Directory.CreateDirectory(Carpeta)
        For Each Clase As Type In {GetType(AlphaMonitor.clsLectorEscritorArchivoTexto), GetType(AlphaMonitorLogica.clsLectorEscritorArchivoTexto), GetType(Administrador.clsLectorEscritorArchivoTexto)}
            ' Activator passes the same five positional arguments to each class; the written file
            ' is expected in UTF-16 (Encoding.Unicode) and to start with "año".
            Dim Escritor As Object = Activator.CreateInstance(Clase, Ruta, False, True, True, Text.Encoding.Unicode)
            Escritor.EscribirLinea("año")
            Escritor.GuardarArchivo()
            Assert.StartsWith("año", File.ReadAllText(Ruta, Text.Encoding.Unicode))
            File.WriteAllText(Ruta, "abcdef")
            Dim Lector As Object = Activator.CreateInstance(Clase, Ruta, True, False)
            ' On "abcdef", Leer(2, 3) is expected to skip "ab" and return the next three
            ' characters, "cde".
            Assert.Equal("cde", Lector.Leer(2, 3))
            ' The file is released before the next class writes the same path.
            Lector.CerrarArchivo()
        Next
    End Sub

    <Fact>
    Public Sub VersionesBuscaEnSubcarpetasYLogEscribeUnArchivoPorDia()
        Dim Raiz As String = Carpeta & "/versiones"
        ' Removing the folder keeps files from earlier runs out of the counts.
        If Directory.Exists(Raiz) Then Directory.Delete(Raiz, True)
        Directory.CreateDirectory(Raiz & "/sub")
        ' The library's own assembly is copied twice, once into "sub", and tres.txt should be
        ' ignored by the ".dll" filter.
        File.Copy(GetType(Sistema).Assembly.Location, Raiz & "/uno.dll")
        File.Copy(GetType(Sistema).Assembly.Location, Raiz & "/sub/dos.dll")
        File.WriteAllText(Raiz & "/tres.txt", "")
        Dim Versiones As New clsVersiones
        ' True searches subfolders as well (uno.dll and sub/dos.dll, so 2); the second call with
        ' False must replace that list with uno.dll alone, not append to it.
        Versiones.BuscarArchivos(Raiz, ".dll", True)
        Assert.Equal(2, Versiones.Archivos.Count)
        Versiones.BuscarArchivos(Raiz, ".dll", False)
        Assert.Equal("uno.dll", Versiones.Archivos(1).Nombre)
        Assert.Equal(1, Versiones.Archivos.Count)

        Dim Log As New clsLog(Raiz)
        Log.Escribir("primera")
        Log.Escribir("segunda")
        ' Day, month and year without leading zeros, joined by "-", name the day's file.
        Dim Hoy As String = Raiz & "/" & Now.Day & "-" & Now.Month & "-" & Now.Year & ".txt"
        Dim Lineas As String() = File.ReadAllLines(Hoy)
        Assert.Equal(2, Lineas.Length)
        ' Each Escribir adds one line, with the text after " - ".
        Assert.EndsWith(" - segunda", Lineas(1))
    End Sub
End Class
