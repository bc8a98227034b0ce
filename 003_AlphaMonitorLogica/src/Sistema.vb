''' <summary>
''' Keeps one process-wide instance that passes most configuration work straight to its
''' Configuracion object and adds launch logic on top. Reads and edits of watched processes, run
''' conditions, installed processes, folders and the user go through unchanged. EjecutarProceso and
''' EjecutarProcesoUsuario start a process only when it is not already in memory and its run
''' conditions hold. Missing prerequisites are launched first through a recursive call. A Sistema
''' created with New has no Configuracion, so the delegating methods need the instance returned by
''' getInstancia.
''' </summary>
Public Class Sistema

    'Variables
    Private c_Configuracion As Configuracion
    Private c_EstadoServicio As String


    Private Shared Instancia As Sistema = Nothing

    Public Shared Function getInstancia() As Sistema
        ' The first call builds the instance and its Configuracion, with GuardarXML set to True.
        ' Later calls return that same object and never rebuild it.
        If Instancia Is Nothing Then
            Instancia = New Sistema
            Instancia.Configuracion = New Configuracion
            Instancia.Configuracion.GuardarXML = True
        End If
        Return Instancia
    End Function

    Public Property Configuracion() As Configuracion
        Get
            Return c_Configuracion
        End Get
        Set(ByVal value As Configuracion)
            c_Configuracion = value
        End Set
    End Property
    Public Property EstadoServicio() As String
        Get
            Return c_EstadoServicio
        End Get
        Set(ByVal value As String)
            c_EstadoServicio = value
        End Set
    End Property

    'Funciones para los procesos
    Function ObtenerProcesosAControlar() As Collection

        Return Configuracion.ObtenerProcesosAControlar()

    End Function
    Sub AgregarProcesoControlar(ByVal Path As String)

        Configuracion.AgregarProcesoControlar(Path)

    End Sub
    Sub BorrarProcesoControlar(ByVal Path As String)

        Configuracion.BorrarProcesoControlar(Path)

    End Sub

    'Funciones para las condiciones de ejecucion
    Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection

        Return Configuracion.ObtenerCondicionesEjecucion(Path)

    End Function

    ''' <summary>
    ''' PathCondicion becomes a new Proceso, and Control is stored exactly as given. EjecutarProceso
    ''' later compares Control with "Ejecutar" and "Verificar"; any other value makes the condition
    ''' have no effect there.
    ''' </summary>
    Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String, ByVal Control As String)


        Dim Condicion As Proceso
        Dim CondicionEjecutar As CondicionEjecucion

        'Creamos el proceso de la condicion
        Condicion = New Proceso(PathCondicion)
        CondicionEjecutar = New CondicionEjecucion

        'Seteamos las propiedades del proceso
        CondicionEjecutar.Proceso = Condicion
        CondicionEjecutar.Control = Control

        'Agregamos al SISTEMA
        Configuracion.AgregarCondicionEjecucion(Path, CondicionEjecutar)

    End Sub

    Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)

        Configuracion.BorrarCondicionEjecucion(Path, PathCondicion)

    End Sub


    'Funciones para los procesos instalados

    Function ObtenerProcesosInstalados() As Collection

        Return Configuracion.ObtenerProcesosInstalados()

    End Function

    Sub AgregarProcesoInstalado(ByVal Path As String)

        Configuracion.AgregarProcesoInstalado(Path)

    End Sub
    Sub BorrarProcesoInstalado(ByVal Path As String)

        Configuracion.BorrarProcesoInstalado(Path)

    End Sub

    'Funciones para las carpetas

    Function ObtenerCarpetasControlar() As Collection
        Return Configuracion.ObtenerCarpetasControlar()
    End Function
    Sub AgregarCarpetaControlar(ByVal Path As String)
        Configuracion.AgregarCarpetaControlar(Path)
    End Sub
    Sub BorrarCarpetaControlar(ByVal Path As String)
        Configuracion.BorrarCarpetaControlar(Path)
    End Sub

    'Funciones generales

    Function SeEstaControlando(ByVal Path As String) As Boolean

        Dim ProcesosAControlar As Collection
        ProcesosAControlar = Configuracion.ObtenerProcesosAControlar


        ' This is a linear search by exact Path equality over the 1-based collection, with Path
        ' read late-bound from each item. A Nothing collection or no match gives False.
        If Not ProcesosAControlar Is Nothing Then

            For i = 1 To ProcesosAControlar.Count

                If ProcesosAControlar(i).Path = Path Then
                    Return True
                End If

            Next

            Return False

        Else
            Return False

        End If

    End Function

    Function EstaInstalado(ByVal Path As String) As Boolean

        Dim ProcesosInstalados As Collection
        ProcesosInstalados = Configuracion.ObtenerProcesosInstalados


        ' Uses the same scan as SeEstaControlando, over the installed list.
        If Not ProcesosInstalados Is Nothing Then

            For i = 1 To ProcesosInstalados.Count

                If ProcesosInstalados(i).Path = Path Then
                    Return True
                End If

            Next

            Return False

        Else
            Return False

        End If
    End Function

    Function EstaEnMemoria(ByVal Nombre As String) As Boolean


        ' A new clsMemoria is made on each call, so no state is kept between checks.
        Dim Memoria As New clsMemoria


        Return Memoria.EstaEnMemoria(Nombre)


    End Function

    ''' <summary>
    ''' Returns True both when the process was already in memory and when it was launched. It
    ''' returns False only when a condition stops the launch. The result is Boolean though typed
    ''' Object, and the recursive Not call below relies on that.
    ''' </summary>
    Function EjecutarProceso(ByVal Proceso As Proceso) As Object


        If Not EstaEnMemoria(Proceso.Nombre) Then

            EscribirLog(Proceso.Nombre & " no esta en memoria")

            Dim Memoria As New clsMemoria

            If Not Proceso.CondicionesEjecucion Is Nothing Then

                EscribirLog("Tiene condiciones de ejecucion")

                If Proceso.CondicionesEjecucion.Count > 0 Then


                    'Aca entra a comprobar si esta en memoria sino = false
                    For Each ProcesoAControlar As CondicionEjecucion In Proceso.CondicionesEjecucion

                        EscribirLog("Primer condicion de ejecucion")

                        ' Conditions are checked in order, and the first failure returns at once.
                        ' A condition counts only if its process is not in memory. In that case,
                        ' Ejecutar launches it through this same method, so its own conditions
                        ' apply, and Verificar fails. Example: with conditions B (Ejecutar) and C
                        ' (Verificar) and neither running, B is launched, then C fails and False
                        ' is returned. B is left running and the process itself is not started.
                        If Not EstaEnMemoria(ProcesoAControlar.Proceso.Nombre) Then
                            If ProcesoAControlar.Control = "Ejecutar" Then
                                If Not EjecutarProceso(ProcesoAControlar.Proceso) Then
                                    Return False
                                End If
                            ElseIf ProcesoAControlar.Control = "Verificar" Then
                                Return False
                            End If

                        End If

                    Next

                End If

            End If

            EscribirLog("Proceso de Ejecucion - Ejecucion: " & Proceso.Nombre)

            ' The launch happens only after every condition has passed or been ignored.
            Memoria.EjecutarProceso(Proceso.Path)

        End If

        Return True

    End Function

    ''' <summary>
    ''' Runs the same checks as EjecutarProceso, but the final launch passes the user from
    ''' Configuracion. Prerequisite processes are still started through EjecutarProceso, without
    ''' that user.
    ''' </summary>
    Function EjecutarProcesoUsuario(ByVal Proceso As Proceso) As Object
        Dim Usuario As Usuario
        ' The user is read before the memory check, so it is fetched even when nothing is
        ' launched.
        Usuario = Configuracion.ObtenerUsuario


        If Not EstaEnMemoria(Proceso.Nombre) Then

            EscribirLog(Proceso.Nombre & " no esta en memoria")

            Dim Memoria As New clsMemoria

            If Not Proceso.CondicionesEjecucion Is Nothing Then

                EscribirLog("Tiene condiciones de ejecucion")

                If Proceso.CondicionesEjecucion.Count > 0 Then

                    'Aca entra a comprobar si esta en memoria sino = false
                    For Each ProcesoAControlar As CondicionEjecucion In Proceso.CondicionesEjecucion

                        EscribirLog("Primer condicion de ejecucion")

                        If Not EstaEnMemoria(ProcesoAControlar.Proceso.Nombre) Then
                            If ProcesoAControlar.Control = "Ejecutar" Then
                                If Not EjecutarProceso(ProcesoAControlar.Proceso) Then
                                    Return False
                                End If
                            ElseIf ProcesoAControlar.Control = "Verificar" Then
                                Return False
                            End If
                        End If

                    Next

                End If

            End If

            EscribirLog("Proceso de Ejecucion - Ejecucion: " & Proceso.Nombre)

            Memoria.EjecutarProceso(Proceso.Path, Usuario)

        End If

        Return True

    End Function

    Sub EscribirLog(ByVal Texto As String)

        ' Every message goes to the shared Log instance at Info level.
        Log.getLog.Info(Texto)

    End Sub

    Public Sub GuardarUsuario(ByVal Usuario As Usuario)

        Configuracion.GuardarUsuario(Usuario)

    End Sub

    Public Function ObtenerUsuario() As Usuario

        Return Configuracion.ObtenerUsuario

    End Function

End Class
