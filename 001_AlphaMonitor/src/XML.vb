' Keeps three things in the XML file at RutaXML: the processes to control
' (/doc/Procesos/Controlar/Proceso), their run conditions (Condicion children), and one
' administrator user (/doc/Permiso). Every method loads the file fresh, works on the DOM and, if
' it changes anything, saves it back; no document is kept between calls. Each method that writes
' wraps its work between Sistema.getInstancia.DetenerServicio and IniciarServicio, while the
' readers do not stop the service. Processes and conditions are identified by their Ubicacion
' attribute. When an entry is added, its Nombre is the file name without its extension and its
' Version comes from the file's version resource.
Imports System.Xml

Public Class XML

    ''' <summary>
    ''' Must be set before any method is called, since every call loads and writes this path.
    ''' </summary>
    Public Property RutaXML As String

    '-------------------------------------Procesos Controlar---------------------------------
    Public Function ObtenerProcesosAControlarXML() As Microsoft.VisualBasic.Collection
        Dim ListaDeNodos As XmlNodeList
        Dim XML As New XmlDocument
        Dim Procesos As Collection
        XML.Load(RutaXML)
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

    ''' <summary>
    ''' If the file exists, a Proceso element with Nombre, Version and Ubicacion is appended under
    ''' Controlar. For example, C:\Apps\editor.exe is stored with Nombre "editor". No duplicate
    ''' check is made, so adding the same path twice gives two elements. If the file is missing, a
    ''' message is shown, the XML is left untouched, and the service is still restarted.
    ''' </summary>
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
            NombreProceso = Replace(Archivo.GetName(Path), Archivo.GetFileInfo(Path).Extension, "")
            Dim XML As New XmlDocument
            ' The element is created before Load. It still belongs to this XmlDocument, so it can
            ' be appended after Load has replaced the content.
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
            Nodo = XML.SelectSingleNode("/doc/Procesos/Controlar")
            Nodo.AppendChild(Elemento)
            XML.Save(RutaXML)
        Else
            MsgBox("El Archivo : " & Path & "no existe")
        End If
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
        ' Ubicacion is compared as an exact, case-sensitive string, so the path must be passed
        ' exactly as stored. The path has no leading slash here, but it is evaluated from the
        ' document node and so selects the same elements as the rooted form.
        Nodo = XML.SelectSingleNode("doc/Procesos/Controlar/Proceso[@Ubicacion=""" & Path & """]")
        If Not (Nodo Is Nothing) Then
            Nodo.ParentNode.RemoveChild(Nodo)
        End If
        XML.Save(RutaXML)
        Sistema.getInstancia.IniciarServicio()
    End Sub

    ''' <summary>
    ''' Only Ubicacion changes; Nombre and Version keep the values of the old executable. If no
    ''' element matches, the file is saved unchanged.
    ''' </summary>
    Public Sub ModificarProcesoXML(ByVal Path As String, ByVal NuevoPath As String)
        Sistema.getInstancia.DetenerServicio()
        Dim Nodo As XmlNode
        Dim XML As New XmlDocument
        XML.Load(RutaXML)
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

    ''' <summary>
    ''' The condition is checked on disk and described the same way as a process (Nombre, Version,
    ''' Ubicacion), with its Control value added, and then appended under the Proceso whose
    ''' Ubicacion equals Path. If no such Proceso exists, AppendChild on Nothing throws.
    ''' </summary>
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

        If Archivo.FileExists(CondicionEjecucion.Proceso.Path) Then
            Version = System.Diagnostics.FileVersionInfo.GetVersionInfo(CondicionEjecucion.Proceso.Path)
            versionFile = Version.FileVersion
            NombreProceso = Replace(Archivo.GetName(CondicionEjecucion.Proceso.Path), Archivo.GetFileInfo(CondicionEjecucion.Proceso.Path).Extension, "")
            XML = New XmlDocument
            XML.Load(RutaXML)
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
        Sistema.getInstancia.IniciarServicio()
    End Sub

    ''' <summary>
    ''' Every condition whose Ubicacion equals PathCondicion is removed, so duplicates are all
    ''' deleted. An unknown Path leaves the file as it was.
    ''' </summary>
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
        Dim Node As XmlNode = NodoEjecutar.ChildNodes.Item(0)
        If Not (Node Is Nothing) Then
            Node.Attributes("Nombre").Value = Usuario.Nombre
            Node.Attributes("Contraseña").Value = Criptografia.AES_Encrypt(Usuario.Contraseña, "CLAVE_CIFRADO_PLACEHOLDER")
            Node.Attributes("Dominio").Value = Usuario.Dominio
        End If
        XML.Save(RutaXML)
        Sistema.getInstancia.IniciarServicio()
    End Sub

    ''' <summary>
    ''' Reads the first child of Permiso and throws if it is absent. Contraseña is returned exactly
    ''' as stored, which is the encrypted text written by GuardarUsuario. The service is not stopped
    ''' because nothing is written.
    ''' </summary>
    Public Function ObtenerUsuario() As Usuario
        Dim NodoPermiso As XmlNode
        Dim XML As New XmlDocument
        Dim UsuarioAdministrador As Usuario
        XML.Load(RutaXML)
        NodoPermiso = XML.SelectSingleNode("/doc/Permiso")
        UsuarioAdministrador = New Usuario
        Dim Node As XmlNode = NodoPermiso.ChildNodes.Item(0)
        UsuarioAdministrador.Nombre = Node.Attributes("Nombre").Value
        UsuarioAdministrador.Contraseña = Node.Attributes("Contraseña").Value
        UsuarioAdministrador.Dominio = Node.Attributes("Dominio").Value
        Return UsuarioAdministrador
    End Function
End Class
