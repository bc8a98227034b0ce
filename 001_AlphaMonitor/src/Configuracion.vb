''' <summary>
''' Routes reads and writes of the monitor's process lists, folder list, run conditions and user to
''' one of three stores, chosen by three flags: the ArchivoTexto text files, a Registry object or an
''' XML object. The flag setters keep at most one flag true, because turning one on switches the
''' other two off. The registry and XML setters also create a fresh store object, while the text
''' store has to be assigned through ArchivoTexto beforehand. Every method checks text, then
''' registry, then XML, and returns Nothing or does nothing when no flag is set.
''' </summary>
Public Class Configuracion

    Private c_GuardarRegistry As Boolean
    Private c_GuardarTexto As Boolean
    Private c_GuardarXML As Boolean
    Private c_ArchivoTexto As ArchivoTexto
    Private c_Registry As Registry
    Private c_XML As XML

    ''' <summary>
    ''' Turning this on clears the other two flags through their setters. With False those setters
    ''' only store the value, so the calls do not loop back here. Every True assignment replaces
    ''' Registry with a new instance.
    ''' </summary>
    Public Property GuardarRegistry() As Boolean
        Get
            Return c_GuardarRegistry
        End Get
        Set(ByVal Value As Boolean)
            c_GuardarRegistry = Value
            If c_GuardarRegistry Then
                GuardarTexto = False
                GuardarXML = False
                Registry = New Registry
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other two setters, this one creates no store. ArchivoTexto must already be set,
    ''' or every text branch below throws NullReferenceException.
    ''' </summary>
    Public Property GuardarTexto() As Boolean
        Get
            Return c_GuardarTexto
        End Get
        Set(ByVal Value As Boolean)
            c_GuardarTexto = Value
            If c_GuardarTexto Then
                GuardarRegistry = False
                GuardarXML = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' The new XML object takes its file path from RutaXML at this moment. Setting the flag to True
    ''' again discards the old XML object and builds another.
    ''' </summary>
    Public Property GuardarXML() As Boolean
        Get
            Return c_GuardarXML
        End Get
        Set(ByVal Value As Boolean)
            c_GuardarXML = Value
            If c_GuardarXML Then
                GuardarTexto = False
                GuardarRegistry = False
                XML = New XML
                XML.RutaXML = RutaXML
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt on each read from the program-files folder, ending in "\Alpha
    ''' 2000\AlphaMonitor\Configuracion.xml", next to the text lists.
    ''' </summary>
    Public ReadOnly Property RutaXML() As String
        Get
            Return (Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Alpha 2000\AlphaMonitor\Configuracion.xml")
        End Get
    End Property

    Public Property ArchivoTexto() As ArchivoTexto
        Get
            Return c_ArchivoTexto
        End Get
        Set(ByVal Value As ArchivoTexto)
            c_ArchivoTexto = Value
        End Set
    End Property

    Public Property Registry() As Registry
        Get
            Return c_Registry
        End Get
        Set(ByVal Value As Registry)
            c_Registry = Value
        End Set
    End Property

    Public Property XML() As XML
        Get
            Return c_XML
        End Get
        Set(ByVal Value As XML)
            c_XML = Value
        End Set
    End Property

    'Metodos

    Public Function ObtenerProcesosAControlar() As Collection
        ' Because the setters leave at most one flag true, the first true flag in this check order
        ' picks the store. With no flag set, the function falls through to Return Nothing.
        If GuardarTexto Then
            Return ArchivoTexto.ObtenerProcesosAControlar
        ElseIf GuardarRegistry Then
            ' The registry store is read through ObtenerAControlar, a different name from the
            ' calls used for the text and XML stores.
            Return Registry.ObtenerAControlar
        ElseIf GuardarXML Then
            Return XML.ObtenerProcesosAControlarXML
        End If
        Return Nothing
    End Function

    Public Sub AgregarProcesoControlar(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.AgregarProcesoControlar(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
            XML.AgregarProcesoXML(Path)
        End If
    End Sub

    Public Sub BorrarProcesoControlar(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.BorrarProcesoControlar(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
            XML.BorrarProcesoAControlarXML(Path)
        End If
    End Sub

    ''' <summary>
    ''' Installed processes are read only from the text files; registry and XML modes return
    ''' Nothing, so callers must allow for it.
    ''' </summary>
    Public Function ObtenerProcesosInstalados() As Collection
        If GuardarTexto Then
            Return ArchivoTexto.ObtenerProcesosInstalados
        ElseIf GuardarRegistry Then
            Return Nothing
        ElseIf GuardarXML Then
            Return Nothing
        End If
        Return Nothing
    End Function

    Public Sub AgregarProcesoInstalado(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.AgregarProcesoInstalado(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
        End If
    End Sub

    Public Sub BorrarProcesoInstalado(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.BorrarProcesoInstalado(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
        End If
    End Sub

    ''' <summary>
    ''' Folders to watch likewise come only from the text store; the other modes return Nothing.
    ''' </summary>
    Public Function ObtenerCarpetasControlar() As Collection
        If GuardarTexto Then
            Return ArchivoTexto.ObtenerCarpetasControlar
        ElseIf GuardarRegistry Then
            Return Nothing
        ElseIf GuardarXML Then
            Return Nothing
        End If
        Return Nothing
    End Function

    Public Sub AgregarCarpetaControlar(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.AgregarCarpetaControlar(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
        End If
    End Sub

    Public Sub BorrarCarpetaControlar(ByVal Path As String)
        If GuardarTexto Then
            ArchivoTexto.BorrarCarpetaControlar(Path)
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
        End If
    End Sub

    ''' <summary>
    ''' Run conditions are looked up by the process path and come only from the XML store. Text and
    ''' registry modes return Nothing.
    ''' </summary>
    Public Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection
        If GuardarTexto Then
            Return Nothing
        ElseIf GuardarRegistry Then
            Return Nothing
        ElseIf GuardarXML Then
            Return XML.ObtenerCondicionesEjecucion(Path)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Conditions are stored under the process path; BorrarCondicionEjecucion later picks one by
    ''' its own path, PathCondicion.
    ''' </summary>
    Public Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal CondicionEjecucion As CondicionEjecucion)
        If GuardarTexto Then
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
            XML.AgregarCondicionEjecucion(Path, CondicionEjecucion)
        End If
    End Sub

    Public Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)
        If GuardarTexto Then
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
            XML.BorrarCondicionEjecucion(Path, PathCondicion)
        End If
    End Sub

    ''' <summary>
    ''' The user is written only in XML mode, and ObtenerUsuario likewise returns Nothing outside
    ''' XML mode.
    ''' </summary>
    Public Sub GuardarUsuario(ByVal Usuario As Usuario)
        If GuardarTexto Then
        ElseIf GuardarRegistry Then
        ElseIf GuardarXML Then
            XML.GuardarUsuario(Usuario)
        End If
    End Sub

    Public Function ObtenerUsuario() As Usuario
        If GuardarTexto Then
            Return Nothing
        ElseIf GuardarRegistry Then
            Return Nothing
        ElseIf GuardarXML Then
            Return XML.ObtenerUsuario
        End If
        Return Nothing
    End Function

End Class
