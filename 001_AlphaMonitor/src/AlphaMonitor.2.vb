Imports System.Xml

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


''' <summary>
''' Reads and writes the file at RutaXML. Each method that changes the file stops the service, loads
''' the file, edits it, saves it and starts the service again, so the service is not running while
''' the file changes.
''' </summary>
Public Class XML

    Public Property RutaXML As String

    '-------------------------------------Procesos Controlar---------------------------------
    Public Function ObtenerProcesosAControlarXML() As Microsoft.VisualBasic.Collection
        Dim ListaDeNodos As XmlNodeList
        Dim XML As New XmlDocument
        Dim Procesos As Collection
        XML.Load(RutaXML)
        ' Expected layout: /doc/Procesos/Controlar holds Proceso elements with Ubicacion and
        ' Nombre attributes. Each child of a Proceso is a condition with Ubicacion, Nombre and
        ' Control. If any of these attributes is missing, Item returns Nothing and reading .Value
        ' throws.
        ListaDeNodos = XML.SelectNodes("/doc/Procesos/Controlar/Proceso")
        Procesos = New Collection
        For Each nodo As XmlNode In ListaDeNodos
            Dim Proceso As New Proceso(nodo.Attributes("Ubicacion").Value)
            Proceso.Nombre = nodo.Attributes("Nombre").Value
            If nodo.ChildNodes IsNot Nothing Then
                For Each nodo2 As XmlNode In nodo.ChildNodes
                    Dim CondicionEjecucion As New CondicionEjecucion
                    CondicionEjecucion.Proceso = New Proceso(nodo2.Attributes("Ubicacion").Value)
                    CondicionEjecucion.Proceso.Nombre = nodo2.Attributes("Nombre").Value
                    CondicionEjecucion.Control = nodo2.Attributes("Control").Value
                    ' The collection is created only on the first condition. A process without
                    ' conditions keeps Nothing, which EjecutarProceso checks.
                    If Proceso.CondicionesEjecucion Is Nothing Then
                        Proceso.CondicionesEjecucion = New Collection
                    End If
                    Proceso.CondicionesEjecucion.Add(CondicionEjecucion)
                Next
            End If
            Procesos.Add(Proceso)
        Next
        Return Procesos
    End Function

    Public Sub AgregarProcesoXML(ByVal Path As String)
        Sistema.getInstancia.DetenerServicio()
        Dim Version As System.Diagnostics.FileVersionInfo
        Dim versionFile As String
        Dim NombreProceso As String
        Dim AtribName As XmlAttribute
        Dim AtribUbicacion As XmlAttribute
        Dim AtribVersion As XmlAttribute
        Dim Nodo As XmlNode
        Dim Elemento As XmlElement
        Dim Archivo As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Archivo = My.Computer.FileSystem

        If Archivo.FileExists(Path) Then
            Version = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path)
            versionFile = Version.FileVersion
            ' The name is the file name with its extension removed. For example,
            ' "C:\Apps\report.exe" gives "report".
            NombreProceso = Replace(Archivo.GetName(Path), Archivo.GetFileInfo(Path).Extension, "")
            Dim XML As New XmlDocument
            Elemento = XML.CreateElement("Proceso")
            XML.Load(RutaXML)
            AtribName = XML.CreateAttribute("Nombre")
            AtribName.Value = NombreProceso
            Elemento.Attributes.Append(AtribName)
            AtribVersion = XML.CreateAttribute("Version")
            AtribVersion.Value = versionFile
            Elemento.Attributes.Append(AtribVersion)
            AtribUbicacion = XML.CreateAttribute("Ubicacion")
            AtribUbicacion.Value = Path
            Elemento.Attributes.Append(AtribUbicacion)
            ' The file must already contain /doc/Procesos/Controlar. Otherwise Nodo is Nothing,
            ' AppendChild throws, and the service is not started again.
            Nodo = XML.SelectSingleNode("/doc/Procesos/Controlar")
            Nodo.AppendChild(Elemento)
            XML.Save(RutaXML)
        Else
            ' When the file is missing, only the message is shown and the XML is untouched. The
            ' service is still started again.
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Archivo = Nothing
        Sistema.getInstancia.IniciarServicio()
    End Sub

    Public Sub BorrarProcesoAControlarXML(ByVal Path As String)
        Sistema.getInstancia.DetenerServicio()
        Dim Nodo As XmlNode
        Dim Archivo As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Archivo = My.Computer.FileSystem
        ' An executable that no longer exists on disk is named in a message, and its entry is
        ' removed all the same.
        If Not Archivo.FileExists(Path) Then
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Dim XML As New XmlDocument
        XML.Load(RutaXML)
        ' This path is relative, but it is evaluated from the document node, so it selects the
        ' same nodes as "/doc/...".
        Nodo = XML.SelectSingleNode("doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
        If Not (Nodo Is Nothing) Then
            Nodo.ParentNode.RemoveChild(Nodo)
        End If
        XML.Save(RutaXML)
        Archivo = Nothing
        Sistema.getInstancia.IniciarServicio()
    End Sub

    Public Sub ModificarProcesoXML(ByVal Path As String, ByVal NuevoPath As String)
        Sistema.getInstancia.DetenerServicio()
        Dim Nodo As XmlNode
        Dim XML As New XmlDocument
        XML.Load(RutaXML)
        ' Only Ubicacion is replaced. Nombre and Version keep the values read from the old file.
        ' If Path is not listed, the file is saved unchanged.
        Nodo = XML.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
        If Not (Nodo Is Nothing) Then
            Nodo.Attributes("Ubicacion").Value = NuevoPath
        End If
        XML.Save(RutaXML)
        Sistema.getInstancia.IniciarServicio()
    End Sub

    '-------------------------------CondicionesEjecucion---------------------------------------
    Public Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection
        Dim Nodo As XmlNode
        Dim Condiciones As New Collection
        Dim XML As New XmlDocument
        XML.Load(RutaXML)
        ' Path must be a listed process. If it is not, Nodo is Nothing and reading ChildNodes
        ' throws.
        Nodo = XML.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
        For Each nodohijo As XmlNode In Nodo.ChildNodes
            Dim CondicionEjecucion As New CondicionEjecucion
            Dim Proceso As New Proceso(nodohijo.Attributes("Ubicacion").Value)
            Proceso.Nombre = nodohijo.Attributes("Nombre").Value
            CondicionEjecucion.Proceso = Proceso
            CondicionEjecucion.Control = nodohijo.Attributes("Control").Value
            Condiciones.Add(CondicionEjecucion)
        Next
        Return Condiciones
    End Function

    Public Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal CondicionEjecucion As CondicionEjecucion)
        Sistema.getInstancia.DetenerServicio()
        Dim Version As System.Diagnostics.FileVersionInfo
        Dim versionFile As String
        Dim NombreProceso As String
        Dim AtribName As XmlAttribute
        Dim AtribUbicacion As XmlAttribute
        Dim AtribVersion As XmlAttribute
        Dim AtribControl As XmlAttribute
        Dim NodoProcesoControlar As XmlNode
        Dim Elemento As XmlElement
        Dim Archivo As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Dim XML As XmlDocument
        Archivo = My.Computer.FileSystem

        ' The existence check uses the dependency's path, not the path of the controlled process.
        If Archivo.FileExists(CondicionEjecucion.Proceso.Path) Then
            Version = System.Diagnostics.FileVersionInfo.GetVersionInfo(CondicionEjecucion.Proceso.Path)
            versionFile = Version.FileVersion
            NombreProceso = Replace(Archivo.GetName(CondicionEjecucion.Proceso.Path), Archivo.GetFileInfo(CondicionEjecucion.Proceso.Path).Extension, "")
            XML = New XmlDocument
            XML.Load(RutaXML)
            ' Path must already be listed under Controlar. Otherwise AppendChild is called on
            ' Nothing and throws.
            NodoProcesoControlar = XML.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
            Elemento = XML.CreateElement("Condicion")
            AtribName = XML.CreateAttribute("Nombre")
            AtribName.Value = NombreProceso
            Elemento.Attributes.Append(AtribName)
            AtribVersion = XML.CreateAttribute("Version")
            AtribVersion.Value = versionFile
            Elemento.Attributes.Append(AtribVersion)
            AtribUbicacion = XML.CreateAttribute("Ubicacion")
            AtribUbicacion.Value = CondicionEjecucion.Proceso.Path
            Elemento.Attributes.Append(AtribUbicacion)
            AtribControl = XML.CreateAttribute("Control")
            AtribControl.Value = CondicionEjecucion.Control
            Elemento.Attributes.Append(AtribControl)
            NodoProcesoControlar.AppendChild(Elemento)
            XML.Save(RutaXML)
        Else
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Archivo = Nothing
        Sistema.getInstancia.IniciarServicio()
    End Sub

    Public Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)
        Sistema.getInstancia.DetenerServicio()
        Dim Nodo As XmlNode
        Dim Archivo As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Archivo = My.Computer.FileSystem
        ' The existence check uses the controlled process path, not PathCondicion; a missing
        ' file is named in a message and its conditions are removed all the same.
        If Not Archivo.FileExists(Path) Then
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Dim XML As New XmlDocument
        XML.Load(RutaXML)
        Nodo = XML.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
        If Not (Nodo Is Nothing) Then
            ' A copy of the list is walked, so removing one condition does not end the loop.
            For Each nodohijo As XmlNode In Nodo.ChildNodes.Cast(Of XmlNode).ToList()
                If nodohijo.Attributes("Ubicacion").Value = PathCondicion Then
                    Nodo.RemoveChild(nodohijo)
                End If
            Next
        End If
        XML.Save(RutaXML)
        Archivo = Nothing
        Sistema.getInstancia.IniciarServicio()
    End Sub

    '-------------------------------------Usuario-------------------------------
    Public Sub GuardarUsuario(ByVal Usuario As Usuario)
        Sistema.getInstancia.DetenerServicio()
        Dim NodoEjecutar As XmlNode
        Dim XML As New XmlDocument
        Dim Criptografia As clsCriptografia
        XML.Load(RutaXML)
        NodoEjecutar = XML.SelectSingleNode("/doc/Permiso")
        Criptografia = New clsCriptografia
        ' The account is the first child of /doc/Permiso. If that child is missing, nothing
        ' changes, but the file is still saved and the service is started again.
        Dim Node As XmlNode = NodoEjecutar.ChildNodes.Item(0)
        If Not (Node Is Nothing) Then
            Node.Attributes("Nombre").Value = Usuario.Nombre
            ' The password is written as AES_Encrypt output and never as plain text.
            Node.Attributes("Contraseña").Value = Criptografia.AES_Encrypt(Usuario.Contraseña, "CLAVE_CIFRADO_PLACEHOLDER")
            Node.Attributes("Dominio").Value = Usuario.Dominio
        End If
        XML.Save(RutaXML)
        Sistema.getInstancia.IniciarServicio()
    End Sub

    ''' <summary>
    ''' Returns the attributes as stored, so Contraseña holds the AES_Encrypt text written by
    ''' GuardarUsuario. /doc/Permiso must have a first child, otherwise reading its attributes
    ''' throws.
    ''' </summary>
    Public Function ObtenerUsuario() As Usuario
        Dim ListaInstalados As XmlNode
        Dim XML As New XmlDocument
        Dim Instalados As Collection
        Dim UsuarioAdministrador As Usuario
        Instalados = New Collection
        XML.Load(RutaXML)
        ListaInstalados = XML.SelectSingleNode("/doc/Permiso")
        UsuarioAdministrador = New Usuario
        Dim Node As XmlNode = ListaInstalados.ChildNodes.Item(0)
        UsuarioAdministrador.Nombre = Node.Attributes("Nombre").Value
        UsuarioAdministrador.Contraseña = Node.Attributes("Contraseña").Value
        UsuarioAdministrador.Dominio = Node.Attributes("Dominio").Value
        Return UsuarioAdministrador
    End Function
End Class
