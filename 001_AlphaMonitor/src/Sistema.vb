''' <summary>
''' Shared entry point to the configuration and the service. Callers use getInstancia so that the
''' XML and registry code shares one Configuracion and one Servicio.
''' </summary>
Public Class Sistema

    Private Shared Instancia As Sistema = Nothing
    Private c_Configuracion As Configuracion
    Private c_EstadoServicio As String
    Private c_Servicio As Servicio

    Public Sub New()    'Constructor
    End Sub

    ''' <summary>
    ''' Builds the instance on the first call only. Servicio is bound to the "AlphaMonitor" service,
    ''' and GuardarXML is set on the new Configuracion before it is handed out.
    ''' </summary>
    Shared Function getInstancia() As Sistema    'Implementacion del Singleton
        If (Instancia Is Nothing) Then
            Instancia = New Sistema
            Instancia.Servicio = New Servicio("AlphaMonitor", "") 'Servicio
            Instancia.Configuracion = New Configuracion
            Instancia.Configuracion.GuardarXML = True
        End If
        Return Instancia
    End Function

    Public Property Configuracion() As Configuracion
        Get
            Return c_Configuracion
        End Get
        Set(ByVal Value As Configuracion)
            c_Configuracion = Value
        End Set
    End Property

    Public Property EstadoServicio() As String
        Get
            Return c_EstadoServicio
        End Get

        Set(ByVal Value As String)
            c_EstadoServicio = Value
        End Set
    End Property

    Public Property Servicio() As Servicio
        Get
            Return c_Servicio
        End Get

        Set(ByVal Value As Servicio)
            c_Servicio = Value
        End Set
    End Property

    '----------------------------------Procesos Controlados------------------------------------------------
    Public Function ObtenerProcesosAControlar() As Microsoft.VisualBasic.Collection
        Return Configuracion.ObtenerProcesosAControlar
    End Function

    Public Sub AgregarProcesoControlar(ByVal Path As String)
        Configuracion.AgregarProcesoControlar(Path)
    End Sub

    Public Sub BorrarProcesoControlar(ByVal Path As String)
        Configuracion.BorrarProcesoControlar(Path)
    End Sub

    '-----------------------------------Condiciones de Ejecucion------------------------------------------------
    Public Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection
        Return Configuracion.ObtenerCondicionesEjecucion(Path)
    End Function

    Public Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String, ByVal Control As String)
        Dim CondicionEjecucion As CondicionEjecucion
        Dim Proceso As New Proceso(PathCondicion)
        CondicionEjecucion = New CondicionEjecucion
        CondicionEjecucion.Proceso = Proceso
        CondicionEjecucion.Control = Control
        Configuracion.AgregarCondicionEjecucion(Path, CondicionEjecucion)
    End Sub

    Public Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)
        Configuracion.BorrarCondicionEjecucion(Path, PathCondicion)
    End Sub

    '-----------------------------------Procesos Instalados------------------------------------------------
    Public Function ObtenerProcesosInstalados() As Microsoft.VisualBasic.Collection
        Return Configuracion.ObtenerProcesosInstalados
    End Function

    Public Sub AgregarProcesoInstalado(ByVal Path As String)
        Configuracion.AgregarProcesoInstalado(Path)
    End Sub

    Public Sub BorrarProcesoInstalado(ByVal Path As String)
        Configuracion.BorrarProcesoInstalado(Path)
    End Sub

    '--------------------------------------Carpetas Controlar------------------------------------
    Public Function ObtenerCarpetasControlar() As Microsoft.VisualBasic.Collection
        Return Configuracion.ObtenerCarpetasControlar
    End Function

    Public Sub AgregarCarpetaControlar(ByVal Path As String)
        Configuracion.AgregarCarpetaControlar(Path)
    End Sub

    Public Sub BorrarCarpetaControlar(ByVal Path As String)
        Configuracion.BorrarCarpetaControlar(Path)
    End Sub

    '--------------------------------------Funciones----------------------------------------------------------------------
    Public Function SeEstaControlando(ByVal Path As String) As Boolean
        Dim ProcesosControlados As Collection
        Dim i As Integer
        ProcesosControlados = Configuracion.ObtenerProcesosAControlar
        If ProcesosControlados IsNot Nothing Then
            For i = 1 To ProcesosControlados.Count
                If ProcesosControlados(i).Path = Path Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rule as SeEstaControlando, applied to the installed list. It yields False when that
    ''' list is Nothing.
    ''' </summary>
    Public Function EstaInstalado(ByVal Path As String) As Boolean
        Dim ProcesosInstalados As Collection
        Dim i As Integer
        ProcesosInstalados = Configuracion.ObtenerProcesosInstalados
        If ProcesosInstalados IsNot Nothing Then
            For i = 1 To ProcesosInstalados.Count
                If ProcesosInstalados(i).Path = Path Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    Public Function EstaEnMemoria(ByVal Nombre As String) As Boolean
        Dim clsMemoria As New clsMemoria
        Return clsMemoria.EstaEnMemoria(Nombre)
    End Function

    ''' <summary>
    ''' Returns True when the process is already running or was launched. It returns False only when
    ''' a dependency blocked the launch. A dependency marked "Ejecutar" that is not running is
    ''' started first through a recursive call, so its own conditions are applied too. A dependency
    ''' marked "Verificar" that is not running stops the launch. Any other Control value is ignored.
    ''' </summary>
    Public Function EjecutarProceso(ByVal Proceso As Proceso)
        Dim Usuario As Usuario
        ' The account comes from the configuration, and the process is launched under it.
        Usuario = Configuracion.ObtenerUsuario
        If Not EstaEnMemoria(Proceso.Nombre) Then
            EscribirLog(Proceso.Nombre & " no esta en memoria")
            Dim ClaseMemoria As New clsMemoria
            ' CondicionesEjecucion stays Nothing when the XML entry has no child conditions, so
            ' both checks are needed before the loop.
            If Proceso.CondicionesEjecucion IsNot Nothing Then
                EscribirLog("Tiene condiciones de ejecucion")
                If Proceso.CondicionesEjecucion.Count > 0 Then
                    For Each CondicionE As CondicionEjecucion In Proceso.CondicionesEjecucion
                        EscribirLog("Primer condicion de ejecucion")
                        If Not EstaEnMemoria(CondicionE.Proceso.Nombre) Then
                            If CondicionE.Control = "Ejecutar" Then
                                ' A failed dependency aborts the launch right away. Later
                                ' conditions in the list are not evaluated.
                                If Not EjecutarProceso(CondicionE.Proceso) Then
                                    Return False
                                End If
                            ElseIf CondicionE.Control = "Verificar" Then
                                Return False
                            End If
                        End If
                    Next
                End If
            End If
            EscribirLog("Proceso de Ejecucion - Ejecucion: " & Proceso.Nombre)
            ' The return value does not depend on this call. True only means that no condition
            ' blocked the launch.
            ClaseMemoria.EjecutarProceso(Proceso.Path, Usuario)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each of these three methods builds its own Servicio for "AlphaMonitor" and discards any
    ''' exception. The XML edits that wrap their changes in DetenerServicio/IniciarServicio
    ''' therefore go on even when the service is already stopped or cannot be reached.
    ''' </summary>
    Public Sub IniciarServicio()
        Dim Servicio As New Servicio("AlphaMonitor", "")    'Servicio
        Try
            Servicio.IniciarServicio()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub PausarServicio()
        Dim Servicio As New Servicio("AlphaMonitor", "")    'Servicio
        Try
            Servicio.PausarServicio()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub DetenerServicio()
        Dim Servicio As New Servicio("AlphaMonitor", "")    'Servicio
        Try
            Servicio.DetenerServicio()
        Catch ex As Exception

        End Try
    End Sub

    '------------------------------------------Log--------------------------------------------
    Public Sub EscribirLog(ByVal Texto As String)
        Log.getLog().Info(Texto)
    End Sub
End Class
