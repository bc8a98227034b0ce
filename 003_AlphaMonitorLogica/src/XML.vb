Imports System
Imports System.IO
Imports System.Xml


Public Class XML

    ''' <summary>
    ''' Path of the XML file. Every method loads the file afresh, and the methods that write save
    ''' back to it, so no document is kept between calls. This must be set before any other member
    ''' is used.
    ''' </summary>
    Private c_RutaXML As String

    Public Property RutaXML() As String
        Get
            Return c_RutaXML
        End Get
        Set(ByVal value As String)
            c_RutaXML = value
        End Set
    End Property

    ''' <summary>
    ''' Builds one Proceso for each /doc/Procesos/Controlar/Proceso element, using its Ubicacion and
    ''' Nombre attributes. Each child element becomes a CondicionEjecucion read from its Ubicacion,
    ''' Nombre and Control attributes. A missing attribute makes Attributes(...) return Nothing, so
    ''' reading .Value throws.
    ''' </summary>
    Public Function ObtenerProcesosAControlarXML() As Collection

        Dim Doc As New XmlDocument
        Doc.Load(RutaXML)
        Dim NodosProceso As XmlNodeList
        NodosProceso = Doc.SelectNodes("/doc/Procesos/Controlar/Proceso")

        Dim ListaProcesos As New Collection
        Dim Proceso As Proceso
        Dim Condiciones As CondicionEjecucion

        For Each N As XmlNode In NodosProceso
            ' Building a Proceso from a path reads that file's version and checks memory right
            ' away, once per entry and once per condition.
            Proceso = New Proceso(N.Attributes("Ubicacion").Value)
            Proceso.Nombre = N.Attributes("Nombre").Value
            ' An entry with no children ends up with an empty CondicionesEjecucion, not Nothing,
            ' because the Proceso constructor creates the collection.
            If N.ChildNodes IsNot Nothing Then
                For Each Nodo As XmlNode In N.ChildNodes
                    Condiciones = New CondicionEjecucion
                    Condiciones.Proceso = New Proceso(Nodo.Attributes("Ubicacion").Value)
                    Condiciones.Proceso.Nombre = Nodo.Attributes("Nombre").Value
                    Condiciones.Control = Nodo.Attributes("Control").Value
                    Proceso.CondicionesEjecucion.Add(Condiciones)
                Next
            End If

            ListaProcesos.Add(Proceso)
        Next

        Return ListaProcesos

    End Function

    ''' <summary>
    ''' Appends a Proceso element with Nombre, Version and Ubicacion under /doc/Procesos/Controlar.
    ''' Nombre is the file name without its extension, and Version comes from
    ''' FileVersionInfo.FileVersion, so "C:\App\mon.exe" is stored with Nombre "mon". Existing
    ''' entries are not checked, so calling this twice with one path adds two elements.
    ''' </summary>
    Public Sub AgregarProcesoXML(ByVal Path As String)

        Dim FS = My.Computer.FileSystem

        Dim Nombre As String
        Dim Version As String

        If FS.FileExists(Path) Then

            Dim VinfProceso As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path)
            Version = VinfProceso.FileVersion
            Nombre = Replace(FS.GetName(Path), FS.GetFileInfo(Path).Extension, "")

            Dim Documento As New XmlDocument
            ' The element is created before Load. Load replaces the content, but the element still
            ' belongs to Documento, so AppendChild accepts it later.
            Dim NewElem As XmlElement = Documento.CreateElement("Proceso")

            Dim cpath As XmlAttribute
            Dim cver As XmlAttribute
            Dim cnombre As XmlAttribute

            Documento.Load(RutaXML)
            cnombre = Documento.CreateAttribute("Nombre")
            cnombre.Value = Nombre
            NewElem.Attributes.Append(cnombre)
            cver = Documento.CreateAttribute("Version")
            cver.Value = Version
            NewElem.Attributes.Append(cver)
            cpath = Documento.CreateAttribute("Ubicacion")
            cpath.Value = Path
            NewElem.Attributes.Append(cpath)

            Dim Nodo As XmlNode
            Nodo = Documento.SelectSingleNode("/doc/Procesos/Controlar")
            Nodo.AppendChild(NewElem)

            Documento.Save(RutaXML)

        Else
            ' When the file does not exist, only a message box is shown and the XML file is left
            ' untouched.
            MsgBox("El Archivo : " & Path & "no existe")
        End If


    End Sub

    Public Sub BorrarProcesoAControlarXML(ByVal Path As String)

        Dim FS = My.Computer.FileSystem
        ' A missing executable is named in a message, and its entry is removed all the same.
        If Not FS.FileExists(Path) Then
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Dim Documento As New XmlDocument
        Documento.Load(RutaXML)
        Dim Nodo As XmlNode
        ' The path is wrapped in double quotes inside the XPath, so only an exact Ubicacion match
        ' is found, and only the first such element is removed.
        Nodo = Documento.SelectSingleNode("doc/Procesos/Controlar/Proceso[@Ubicacion=" & Chr(34) & Path & Chr(34) & "]")

        ' An unknown path changes nothing, but the file is still saved.
        If Nodo IsNot Nothing Then
            Nodo.ParentNode.RemoveChild(Nodo)
        End If

        Documento.Save(RutaXML)


    End Sub

    ''' <summary>
    ''' Changes only the Ubicacion of the first matching entry. Nombre, Version and the entry's
    ''' conditions keep their old values.
    ''' </summary>
    Public Sub ModificarProcesoXML(ByVal Path As String, ByVal NuevoPath As String)

        Dim Documento As New XmlDocument
        Documento.Load(RutaXML)

        Dim Nodo As XmlNode
        Nodo = Documento.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=" & Chr(34) & Path & Chr(34) & "]")

        If Nodo IsNot Nothing Then
            Nodo.Attributes("Ubicacion").Value = NuevoPath
        End If

        Documento.Save(RutaXML)

    End Sub

    ''' <summary>
    ''' Returns the conditions stored under the entry whose Ubicacion equals Path, built the same
    ''' way as in ObtenerProcesosAControlarXML.
    ''' </summary>
    Public Function ObtenerCondicionesEjecucion(ByVal Path As String) As Collection
        Dim Documento As New XmlDocument
        Dim ListaCondiciones As New Collection
        Dim Condicion As CondicionEjecucion
        Dim Proceso As Proceso

        Documento.Load(RutaXML)
        Dim Nodo As XmlNode
        Nodo = Documento.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=" & Chr(34) & Path & Chr(34) & "]")

        ' When no entry matches, Nodo is Nothing and this loop throws instead of returning an
        ' empty collection.
        For Each N As XmlNode In Nodo.ChildNodes
            Condicion = New CondicionEjecucion
            Proceso = New Proceso(N.Attributes("Ubicacion").Value)
            Proceso.Nombre = N.Attributes("Nombre").Value
            Condicion.Proceso = Proceso
            Condicion.Control = N.Attributes("Control").Value
            ListaCondiciones.Add(Condicion)
        Next

        Return ListaCondiciones

    End Function

    ''' <summary>
    ''' Adds a Condicion element with Nombre, Version, Ubicacion and Control under the entry for
    ''' Path. The existence check and the version both come from the dependency's own path, not from
    ''' Path.
    ''' </summary>
    Public Sub AgregarCondicionEjecucion(ByVal Path As String, ByVal CondicionEjecucion As CondicionEjecucion)
        Dim FS = My.Computer.FileSystem

        Dim Nombre As String
        Dim Version As String

        If FS.FileExists(CondicionEjecucion.Proceso.Path) Then

            Dim VinfProceso As FileVersionInfo = FileVersionInfo.GetVersionInfo(CondicionEjecucion.Proceso.Path)
            Version = VinfProceso.FileVersion
            Nombre = Replace(FS.GetName(CondicionEjecucion.Proceso.Path), FS.GetFileInfo(CondicionEjecucion.Proceso.Path).Extension, "")

            Dim Documento As New XmlDocument
            Dim NewElem As XmlElement = Documento.CreateElement("Condicion")

            Documento.Load(RutaXML)
            Dim Nodo As XmlNode
            Nodo = Documento.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=" & Chr(34) & Path & Chr(34) & "]")

            Dim cpath As XmlAttribute
            Dim cver As XmlAttribute
            Dim cnombre As XmlAttribute
            Dim cElementoControl As XmlAttribute


            cnombre = Documento.CreateAttribute("Nombre")
            cnombre.Value = Nombre
            NewElem.Attributes.Append(cnombre)
            cver = Documento.CreateAttribute("Version")
            cver.Value = Version
            NewElem.Attributes.Append(cver)
            cpath = Documento.CreateAttribute("Ubicacion")
            cpath.Value = CondicionEjecucion.Proceso.Path
            NewElem.Attributes.Append(cpath)
            cElementoControl = Documento.CreateAttribute("Control")
            cElementoControl.Value = CondicionEjecucion.Control
            NewElem.Attributes.Append(cElementoControl)

            ' When no entry has Ubicacion equal to Path, Nodo is Nothing and this call throws
            ' before anything is saved.
            Nodo.AppendChild(NewElem)

            Documento.Save(RutaXML)

        Else
            MsgBox("El Archivo : " & Path & "no existe")
        End If


    End Sub

    ''' <summary>
    ''' Removes every condition under the matching entry whose Ubicacion equals PathCondicion, so
    ''' duplicates are all removed in one call.
    ''' </summary>
    Public Sub BorrarCondicionEjecucion(ByVal Path As String, ByVal PathCondicion As String)
        Dim FS = My.Computer.FileSystem
        ' A missing executable is named in a message, and its conditions are removed all the same.
        If Not FS.FileExists(Path) Then
            MsgBox("El Archivo : " & Path & "no existe")
        End If
        Dim Documento As New XmlDocument
        Documento.Load(RutaXML)
        Dim Nodo As XmlNode
        Dim Condiciones As XmlNode
        Nodo = Documento.SelectSingleNode("/doc/Procesos/Controlar/Proceso[@Ubicacion=" & Chr(34) & Path & Chr(34) & "]")

        If Nodo IsNot Nothing Then
            ' A copy of the list is walked, so removing one condition does not end the loop.
            For Each Condiciones In Nodo.ChildNodes.Cast(Of XmlNode).ToList()
                If Condiciones.Attributes("Ubicacion").Value = PathCondicion Then
                    Nodo.RemoveChild(Condiciones)
                End If
            Next

        End If

        Documento.Save(RutaXML)

    End Sub

    ''' <summary>
    ''' Overwrites the three attributes of the first child of /doc/Permiso. If that element has no
    ''' children, nothing changes but the file is still saved. A missing /doc/Permiso makes Nodo
    ''' Nothing, and reading ChildNodes then throws.
    ''' </summary>
    Public Sub GuardarUsuario(ByVal Usuario As Usuario)
        Dim Documento As New XmlDocument
        Dim Nodo As XmlNode
        Dim UsuarioNodo As XmlNode

        Documento.Load(RutaXML)
        Nodo = Documento.SelectSingleNode("/doc/Permiso")


        Dim crip As New clsCriptografia

        UsuarioNodo = Nodo.ChildNodes.Item(0)
        If UsuarioNodo IsNot Nothing Then
            UsuarioNodo.Attributes("Nombre").Value = Usuario.Nombre
            ' Contraseña is written in the form returned by clsCriptografia.AES_Encrypt, not as
            ' given.
            UsuarioNodo.Attributes("Contraseña").Value = crip.AES_Encrypt(Usuario.Contraseña, "CLAVE_SECRETA_PLACEHOLDER")
            UsuarioNodo.Attributes("Dominio").Value = Usuario.Dominio
        End If

        Documento.Save(RutaXML)
    End Sub

    ''' <summary>
    ''' Reads Nombre, Contraseña and Dominio from the first child of /doc/Permiso and returns them
    ''' as they appear in the file. If that element has no child, the attribute reads throw.
    ''' </summary>
    Public Function ObtenerUsuario() As Usuario
        Dim Documento As New XmlDocument
        Dim NodoUsuario As XmlNode
        Documento.Load(RutaXML)
        Dim Nodo As XmlNode
        Nodo = Documento.SelectSingleNode("/doc/Permiso")

        Dim Usuario As New Usuario

        NodoUsuario = Nodo.ChildNodes.Item(0)

        Usuario.Nombre = NodoUsuario.Attributes("Nombre").Value
        Usuario.Contraseña = NodoUsuario.Attributes("Contraseña").Value
        Usuario.Dominio = NodoUsuario.Attributes("Dominio").Value

        Return Usuario
    End Function
End Class
