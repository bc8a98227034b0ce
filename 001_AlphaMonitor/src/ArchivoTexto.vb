''' <summary>
''' Keeps three plain-text lists beside each other under the program-files folder: processes to run,
''' installed processes and folders to watch, one entry per line as a name and a path joined by
''' "----". Readers split each line on that separator and build Proceso or Carpeta objects, and
''' adders append one line. Deleters copy every line whose path differs into a sibling file ending
''' in "2.txt", copy those lines back into the original list, then delete the sibling. Each call
''' opens and closes its own clsLectorEscritorArchivoTexto objects, so nothing is held between
''' calls.
''' </summary>
Public Class ArchivoTexto

    ''' <summary>
    ''' Declared without a type, so it returns Object. The path is rebuilt on each read from the
    ''' machine's program-files folder, e.g. "C:\Program Files\Alpha
    ''' 2000\AlphaMonitor\ProcesosEjecutar.txt".
    ''' </summary>
    Public ReadOnly Property RutaArchivoEjecutar()
        Get
            Return (Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Alpha 2000\AlphaMonitor\ProcesosEjecutar.txt")
        End Get
    End Property

    ''' <summary>
    ''' Same folder as RutaArchivoEjecutar; holds the installed-process list.
    ''' </summary>
    Public ReadOnly Property RutaArchivoInstalados()
        Get
            Return (Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Alpha 2000\AlphaMonitor\ProcesosInstalados.txt")
        End Get
    End Property

    ''' <summary>
    ''' Same folder again; holds the folder list that ObtenerCarpetasControlar reads.
    ''' </summary>
    Public ReadOnly Property RutaArchivoCarpetas()
        Get
            Return (Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Alpha 2000\AlphaMonitor\CarpetasControlar.txt")
        End Get
    End Property

    ''' <summary>
    ''' Each line needs at least one "----". The text before it becomes Nombre and the text after it
    ''' becomes the path given to Proceso; further "----" fields are ignored. For example,
    ''' "Backup----C:\bk.exe" gives Nombre "Backup" with path "C:\bk.exe". A line without the
    ''' separator makes Datos(1) throw, and the Finally still closes the file.
    ''' </summary>
    Public Function ObtenerProcesosAControlar() As Collection
        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, True, False, False)
        Dim Colection As New Collection
        Try
            Do Until Lector.FinArchivo
                Dim Linea As String = Lector.LeerLinea
                Dim Proceso As Proceso
                Dim Datos() As String = Split(Linea, "----")
                Proceso = New Proceso(Datos(1))
                Proceso.Nombre = Datos(0)
                Colection.Add(Proceso)
            Loop
        Finally
            Lector.CerrarArchivo()
        End Try
        Return Colection
    End Function

    ''' <summary>
    ''' Appends in the same "name----path" form that the readers split. No check for an existing
    ''' entry is made, so adding the same path twice leaves two lines.
    ''' </summary>
    Public Sub AgregarProcesoControlar(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, False, True, False)
        ' Name is the file name without its last extension: "x.exe.tool.exe" gives "x.exe.tool".
        Dim Nombre As String = System.IO.Path.GetFileNameWithoutExtension(Path)
        Lector.EscribirLinea(Nombre & "----" & Path)
        Lector.CerrarArchivo()

    End Sub

    Public Sub BorrarProcesoControlar(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, True, False, False)
        ' The temporary file sits beside the list, e.g. "ProcesosEjecutar.txt" becomes
        ' "ProcesosEjecutar2.txt".
        Dim LectorTemporal As New clsLectorEscritorArchivoTexto(Replace(RutaArchivoEjecutar, ".txt", "2.txt"), False, True)
        Try
            Do Until Lector.FinArchivo
                Dim Linea As String = Lector.LeerLinea
                Dim Datos() As String = Split(Linea, "----")
                ' Exact string comparison against the stored path, so every line with that path is
                ' dropped, duplicates included. Kept lines are rewritten from only their first two
                ' fields.
                If Datos(1) <> Path Then
                    LectorTemporal.EscribirLinea(Datos(0) & "----" & Datos(1))
                End If
            Loop
        Finally
            ' Both files are closed before the second pass reopens them with their roles swapped,
            ' and also when a line without "----" ends the first pass.
            Lector.CerrarArchivo()
            LectorTemporal.CerrarArchivo()
        End Try

        ' Second pass: the original list is reopened with its last flag set and refilled line by
        ' line from the temporary file, which is read from start to end.
        Lector = New clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, False, True, True)
        LectorTemporal = New clsLectorEscritorArchivoTexto(Replace(RutaArchivoEjecutar, ".txt", "2.txt"), True, False)
        Do Until LectorTemporal.FinArchivo
            Lector.EscribirLinea((LectorTemporal.LeerLinea))
        Loop
        Lector.CerrarArchivo()
        LectorTemporal.CerrarArchivo()

        ' Reached only if both passes finished; if any earlier step throws, the "2.txt" file stays
        ' on disk.
        IO.File.Delete(Replace(RutaArchivoEjecutar, ".txt", "2.txt"))

    End Sub

    ''' <summary>
    ''' Same parsing as ObtenerProcesosAControlar: "name----path" lines become Proceso objects. A
    ''' line lacking "----" throws to the caller from inside the loop.
    ''' </summary>
    Public Function ObtenerProcesosInstalados() As Collection
        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoInstalados, True, False, False)
        Dim Colection As New Collection
        Do Until Lector.FinArchivo
            Dim Linea As String = Lector.LeerLinea
            Dim Proceso As Proceso
            Dim Datos() As String = Split(Linea, "----")
            Proceso = New Proceso(Datos(1))
            Proceso.Nombre = Datos(0)
            Colection.Add(Proceso)
        Loop
        Lector.CerrarArchivo()
        Return Colection
    End Function

    ''' <summary>
    ''' Here the name is built by removing every occurrence of the file's extension from its file
    ''' name. For example, "C:\app.exe" gives "app", and "C:\a.exe.b.exe" gives "a.b".
    ''' </summary>
    Public Sub AgregarProcesoInstalado(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoInstalados, False, True, False)
        Dim sysFichero As Microsoft.VisualBasic.MyServices.FileSystemProxy = My.Computer.FileSystem
        Dim Nombre As String = Replace(sysFichero.GetName(Path), sysFichero.GetFileInfo(Path).Extension, "")
        Lector.EscribirLinea(Nombre & "----" & Path)
        Lector.CerrarArchivo()

    End Sub

    ''' <summary>
    ''' Same two-pass rewrite as BorrarProcesoControlar, applied to ProcesosInstalados.txt through
    ''' ProcesosInstalados2.txt.
    ''' </summary>
    Public Sub BorrarProcesoInstalado(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoInstalados, True, False, False)
        Dim LectorTemporal As New clsLectorEscritorArchivoTexto(Replace(RutaArchivoInstalados, ".txt", "2.txt"), False, True)
        Do Until Lector.FinArchivo
            Dim Linea As String = Lector.LeerLinea
            Dim Datos() As String = Split(Linea, "----")
            If Datos(1) <> Path Then
                LectorTemporal.EscribirLinea(Datos(0) & "----" & Datos(1))
            End If
        Loop
        Lector.CerrarArchivo()
        LectorTemporal.CerrarArchivo()

        Lector = New clsLectorEscritorArchivoTexto(RutaArchivoInstalados, False, True, True)
        LectorTemporal = New clsLectorEscritorArchivoTexto(Replace(RutaArchivoInstalados, ".txt", "2.txt"), True, False)
        Do Until LectorTemporal.FinArchivo
            Lector.EscribirLinea((LectorTemporal.LeerLinea))
        Loop
        Lector.CerrarArchivo()
        LectorTemporal.CerrarArchivo()

        IO.File.Delete(Replace(RutaArchivoInstalados, ".txt", "2.txt"))

    End Sub

    ''' <summary>
    ''' Builds Carpeta objects from "name----path" lines: the path goes to the Carpeta constructor
    ''' and the part before the separator to Nombre.
    ''' </summary>
    Public Function ObtenerCarpetasControlar() As Collection
        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, True, False, False)
        Dim Colection As New Collection
        Do Until Lector.FinArchivo
            Dim Carpeta As Carpeta
            Dim Linea As String = Lector.LeerLinea
            Dim Datos() As String = Split(Linea, "----")
            Carpeta = New Carpeta(Datos(1))
            Carpeta.Nombre = Datos(0)
            Colection.Add(Carpeta)
        Loop
        Lector.CerrarArchivo()
        Return Colection
    End Function

    ''' <summary>
    ''' Applies the extension-removing rule to a folder path, so "C:\Logs.old" is stored as
    ''' "Logs----C:\Logs.old".
    ''' </summary>
    Public Sub AgregarCarpetaControlar(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, False, True, False)
        Dim sysFichero As Microsoft.VisualBasic.MyServices.FileSystemProxy = My.Computer.FileSystem
        Dim Nombre As String = Replace(sysFichero.GetName(Path), sysFichero.GetFileInfo(Path).Extension, "")
        Lector.EscribirLinea(Nombre & "----" & Path)
        Lector.CerrarArchivo()

    End Sub

    ''' <summary>
    ''' Same rewrite through CarpetasControlar2.txt, dropping every line whose folder path equals
    ''' Path exactly.
    ''' </summary>
    Public Sub BorrarCarpetaControlar(ByVal Path As String)

        Dim Lector As New clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, True, False, False)
        Dim LectorTemporal As New clsLectorEscritorArchivoTexto(Replace(RutaArchivoCarpetas, ".txt", "2.txt"), False, True)
        Do Until Lector.FinArchivo
            Dim Linea As String = Lector.LeerLinea
            Dim Datos() As String = Split(Linea, "----")
            If Datos(1) <> Path Then
                LectorTemporal.EscribirLinea(Datos(0) & "----" & Datos(1))
            End If
        Loop
        Lector.CerrarArchivo()
        LectorTemporal.CerrarArchivo()

        Lector = New clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, False, True, True)
        LectorTemporal = New clsLectorEscritorArchivoTexto(Replace(RutaArchivoCarpetas, ".txt", "2.txt"), True, False)
        Do Until LectorTemporal.FinArchivo
            Lector.EscribirLinea((LectorTemporal.LeerLinea))
        Loop
        Lector.CerrarArchivo()
        LectorTemporal.CerrarArchivo()

        IO.File.Delete(Replace(RutaArchivoCarpetas, ".txt", "2.txt"))

    End Sub

End Class
