''' <summary>
''' Forwards Sistema's list operations to the XML store. Operations that the XML store lacks return
''' Nothing or do nothing.
''' </summary>
Public Class Configuracion

    ''' <summary>
    ''' Starts as False, so until GuardarXML is set to True every forwarding method below returns
    ''' Nothing or does nothing.
    ''' </summary>
    Private c_GuardarXML As Boolean
    Private c_XML As XML

    Public Property GuardarXML() As Boolean
        Get
            Return c_GuardarXML
        End Get
        Set(ByVal Value As Boolean)
            c_GuardarXML = Value
            ' Setting True always builds a new XML store aimed at RutaXML. Setting False keeps the
            ' old store, but the methods stop using it.
            If c_GuardarXML Then
                XML = New XML
                XML.RutaXML = RutaXML
            End If
        End Set
    End Property

    Public ReadOnly Property RutaXML() As String
        Get
            ' This is computed on each read from the Program Files folder plus a fixed tail, so
            ' with Program Files at C:\Program Files it gives C:\Program Files\Alpha
            ' 2000\AlphaMonitor\Configuracion.xml.
            Return (Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Alpha 2000\AlphaMonitor\Configuracion.xml")
        End Get
    End Property

    Public Property XML() As XML
        Get
            Return c_XML
        End Get
        Set(ByVal Value As XML)
            c_XML = Value
        End Set
    End Property

    Public Function ObtenerProcesosAControlar() As Collection
        If GuardarXML Then Return XML.ObtenerProcesosAControlarXML
        ' Nothing here means storage is off, not an empty list, so callers must tell the two apart
        ' before iterating.
        Return Nothing
    End Function

    Public Sub AgregarProcesoControlar(ByVal Path As String)
        If GuardarXML Then XML.AgregarProcesoXML(Path)
    End Sub

    Public Sub BorrarProcesoControlar(ByVal Path As String)
        If GuardarXML Then XML.BorrarProcesoAControlarXML(Path)
    End Sub

    ''' <summary>
    ''' Installed processes and folders have no store behind them, so these members return Nothing
    ''' or do nothing whatever GuardarXML holds.
    ''' </summary>
    Public Function ObtenerProcesosInstalados() As Collection
        Return Nothing
    End Function

    Public Sub AgregarProcesoInstalado(ByVal Path As String)
    End Sub

    Public Sub BorrarProcesoInstalado(ByVal Path As String)
    End Sub

    Public Function ObtenerCarpetasControlar() As Collection
        Return Nothing
    End Function

    Public Sub AgregarCarpetaControlar(ByVal Path As String)
    End Sub

    Public Sub BorrarCarpetaControlar(ByVal Path As String)
    End Sub

    Public Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection
        If GuardarXML Then Return XML.ObtenerCondicionesEjecucion(Path)
        Return Nothing
    End Function

    Public Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal CondicionEjecucion As CondicionEjecucion)
        If GuardarXML Then XML.AgregarCondicionEjecucion(Path, CondicionEjecucion)
    End Sub

    Public Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)
        If GuardarXML Then XML.BorrarCondicionEjecucion(Path, PathCondicion)
    End Sub

    Public Sub GuardarUsuario(ByVal Usuario As Usuario)
        If GuardarXML Then XML.GuardarUsuario(Usuario)
    End Sub

    Public Function ObtenerUsuario() As Usuario
        ' When storage is off the result is Nothing, not an empty Usuario.
        If GuardarXML Then Return XML.ObtenerUsuario
        Return Nothing
    End Function

End Class
