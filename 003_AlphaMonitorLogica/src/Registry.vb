' Stores and reads the monitor's configuration as registry values under
' HKEY_LOCAL_MACHINE\SOFTWARE\AlphaMonitor, split across three subkeys. Instalados and Ejecutar
' map a value name to a program path. Carpetas maps a folder name to a folder path, and keeps a
' subkey of the same name that holds that folder's action settings. CrearClaves builds this tree.
' It must have run before the readers, ModificarValor and BorrarValor, because they open each
' level with chained OpenSubKey calls, and OpenSubKey yields Nothing for a missing key. The
' Obtener* readers turn each value into a Proceso or Carpeta object in a 1-based Collection, and
' BorrarValor walks those objects to find which value names to delete.
Imports Microsoft.Win32

Public Class Registry
    ''' <summary>
    ''' Scratch fields reused by the Obtener* loops. Each pass assigns a fresh object, so the items
    ''' in a collection are distinct, and the field keeps only the last object built.
    ''' </summary>
    Dim Proceso As Proceso
    Dim Carpeta As Carpeta

    ''' <summary>
    ''' This is the full key path including the hive name, which is the form the shared
    ''' My.Computer.Registry.GetValue and SetValue need. It names the same key that the
    ''' LocalMachine.OpenSubKey chains reach.
    ''' </summary>
    ReadOnly Property RaizRegistry() As String
        Get
            Return "HKEY_LOCAL_MACHINE\SOFTWARE\AlphaMonitor"
        End Get
    End Property

    Public Function ObtenerInstalados() As Collection

        Dim Instalados As New Collection
        Dim Claves() As String
        ' Only value names are listed and nested subkeys are ignored. Each name becomes
        ' Proceso.Nombre, and its data, read again through ObtenerValor, becomes the path passed
        ' to the Proceso constructor.
        Claves = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Instalados", True).GetValueNames

        Dim i As Integer

        For i = 0 To Claves.Length - 1
            Proceso = New Proceso(ObtenerValor(Claves(i), "Instalados"))
            Proceso.Nombre = Claves(i)
            Instalados.Add(Proceso)
        Next

        Return Instalados
    End Function

    Public Function ObtenerAControlar() As Collection

        Dim Controlar As New Collection
        Dim Claves() As String

        ' This is the same walk as ObtenerInstalados, over the Ejecutar subkey. A subkey with no
        ' values gives an empty Collection.
        Claves = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Ejecutar", True).GetValueNames

        Dim i As Integer

        For i = 0 To Claves.Length - 1
            Proceso = New Proceso(ObtenerValor(Claves(i), "Ejecutar"))
            Proceso.Nombre = Claves(i)
            Controlar.Add(Proceso)
        Next

        Return Controlar

    End Function

    Public Function ObtenerCarpetasAControlar() As Collection

        Dim Controlar As New Collection
        Dim Claves() As String
        ' The per-folder action subkeys under Carpetas are not listed here; each one is read by
        ' name through ObtenerAccion. The value name is used only to find the actions and is not
        ' stored on the Carpeta object.
        Claves = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).GetValueNames

        Dim i As Integer

        For i = 0 To Claves.Length - 1
            Carpeta = New Carpeta(ObtenerValor(Claves(i), "Carpetas"))
            Carpeta.Acciones = ObtenerAccion(Claves(i))
            Controlar.Add(Carpeta)
        Next

        Return Controlar

    End Function

    Public Function ObtenerValor(ByVal Nombre As String, ByVal Clave As String) As String

        ' A missing value yields the "" default. A missing key makes the shared GetValue return
        ' Nothing instead.
        Return My.Computer.Registry.GetValue(RaizRegistry & "\" & Clave, Nombre, "")

    End Function

    Sub AgregarValor(ByVal Nombre As String, ByVal Valor As String, ByVal Clave As String)
        ' The shared SetValue creates the subkey if it does not exist, and overwrites any value of
        ' the same name.
        My.Computer.Registry.SetValue(RaizRegistry & "\" & Clave, Nombre, Valor)
    End Sub

    Sub ModificarValor(ByVal Nombre As String, ByVal NuevoValor As String, ByVal Clave As String)
        ' Unlike AgregarValor, this opens an existing subkey, so Clave must already exist.
        ' SetValue still adds the value if the name is new.
        My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey(Clave, True).SetValue(Nombre, NuevoValor)
    End Sub

    Sub BorrarValor(ByVal Path As String, ByVal Clave As String)


        With My.Computer.Registry
            Dim Procesos As Collection
            ' Any Clave other than Ejecutar or Instalados is matched against the folder list.
            Select Case Clave
                Case "Ejecutar"
                    Procesos = Me.ObtenerAControlar

                Case "Instalados"
                    Procesos = Me.ObtenerInstalados
                Case Else
                    Procesos = Me.ObtenerCarpetasAControlar
            End Select

            ' The collection is read in full before any deletion, so deleting registry values does
            ' not disturb this 1-based loop. Every entry whose Path equals the argument is
            ' removed, duplicates included. Path and Nombre are resolved at run time on whatever
            ' object the collection holds.
            For i = 1 To Procesos.Count

                If Path = Procesos(i).Path Then
                    My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey(Clave, True).DeleteValue(Procesos(i).Nombre)
                End If

            Next

        End With

    End Sub

    Sub AgregarCarpeta(ByVal NombreCarpeta As String, ByVal Path As String, ByVal Accion As Accion)

        ' The folder path goes into the Carpetas value first. AgregarAccion then writes the
        ' actions into a subkey of the same name, which SetValue creates.
        My.Computer.Registry.SetValue(RaizRegistry & "\Carpetas", NombreCarpeta, Path)
        AgregarAccion(NombreCarpeta, Accion)

    End Sub

    Sub BorrarCarpeta(ByVal NombreCarpeta As String)
        With My.Computer.Registry

            Try
                ' The value is deleted first, so if it is missing, DeleteValue throws and the
                ' action subkey is left in place. Every exception in this block is swallowed,
                ' including one for a missing subkey.
                My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\AlphaMonitor\Carpetas", True).DeleteValue(NombreCarpeta)
                ' The count tested here is that of the HKEY_LOCAL_MACHINE root key, not of the
                ' folder's subkey.
                If My.Computer.Registry.LocalMachine.SubKeyCount > 0 Then
                    My.Computer.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor\Carpetas\" & NombreCarpeta)
                End If
            Catch ex As Exception
            End Try

        End With

    End Sub

    Sub ModificarCarpeta(ByVal NombreCarpeta As String, ByVal NuevoValor As String, ByVal NuevoNombre As String)
        With My.Computer.Registry

            ' The delete runs before the set, so passing the same name for both just replaces the
            ' path. DeleteValue throws if NombreCarpeta has no value. A new name takes the action
            ' subkey with it.
            Dim Accion As Accion = ObtenerAccion(NombreCarpeta)
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).DeleteValue(NombreCarpeta)
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).SetValue(NuevoNombre, NuevoValor)
            If NuevoNombre <> NombreCarpeta Then
                ' The False argument makes a missing action subkey no error. The actions read
                ' before the delete are then written under the new name, but only their non-empty
                ' fields.
                .LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor\Carpetas\" & NombreCarpeta, False)
                AgregarAccion(NuevoNombre, Accion)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes one value per non-empty field. An empty or Nothing field is skipped, so any value
    ''' already stored under that name is kept rather than cleared. For example, a field that
    ''' ObtenerAccion returned as Nothing compares equal to "" in VB and is not written.
    ''' </summary>
    Sub AgregarAccion(ByVal NombreCarpeta As String, ByVal Accion As Accion)

        With My.Computer.Registry

            If Accion.Ejecutable <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Ejecutable", Accion.Ejecutable)
            End If
            If Accion.Parametros <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Parametros", Accion.Parametros)
            End If
            If Accion.Archivos <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Archivos", Accion.Archivos)
            End If
            If Accion.Creacion <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Creacion", Accion.Creacion)
            End If
            If Accion.Eliminacion <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Eliminacion", Accion.Eliminacion)
            End If
            If Accion.Modificacion <> "" Then
                .SetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Modificacion", Accion.Modificacion)
            End If

        End With


    End Sub

    Function ObtenerAccion(ByVal NombreCarpeta As String) As Accion

        Dim NuevaAccion As New Accion
        With My.Computer.Registry

            ' Each missing value gives "". If the folder's subkey itself is missing, the shared
            ' GetValue returns Nothing, so all six fields become Nothing.
            NuevaAccion.Ejecutable = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Ejecutable", "")
            NuevaAccion.Parametros = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Parametros", "")
            NuevaAccion.Archivos = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Archivos", "")
            NuevaAccion.Creacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Creacion", "")
            NuevaAccion.Eliminacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Eliminacion", "")
            NuevaAccion.Modificacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Modificacion", "")

        End With

        Return NuevaAccion

    End Function

    Function ObtenerValorInstalado(ByVal Nombre As String) As String

        ' Returns Nothing when the name has no value in Instalados.
        Return My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Instalados", True).GetValue(Nombre)

    End Function

    Sub CrearClaves()

        With My.Computer.Registry


            ' CreateSubKey opens a key that already exists, so calling this again keeps the stored
            ' values. AlphaMonitor is created first because the next three lines open it.
            .LocalMachine.OpenSubKey("SOFTWARE", True).CreateSubKey("AlphaMonitor")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Instalados")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Ejecutar")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Carpetas")

        End With


    End Sub

    Function Obtener(ByVal path As String) As Object
        With My.Computer.Registry
            ' The whole path string is taken as one value name on the HKEY_LOCAL_MACHINE root key
            ' and is not split into subkeys. A missing value gives Nothing.
            Return .LocalMachine.GetValue(path)
        End With
    End Function

End Class
