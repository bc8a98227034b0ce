''' <summary>
''' Reads and writes configuration under HKLM\SOFTWARE\AlphaMonitor, where the subkeys Instalados,
''' Ejecutar and Carpetas each map a value name (a process or folder name) to a path. Each folder
''' also has a subkey of its own name that holds its action fields, written by AgregarAccion and
''' read back by ObtenerAccion. Most methods open keys with chained OpenSubKey calls, so CrearClaves
''' must have run first; otherwise a missing key yields Nothing and the next call in the chain
''' throws. The fields Proceso and Carpeta are scratch slots reused by the listing functions, and
''' BorrarValor relies on those listings to find values by path.
''' </summary>
Public Class Registry

    ''' <summary>
    ''' Overwritten on every loop pass in ObtenerInstalados and ObtenerAControlar, so after a call
    ''' it holds the last process built.
    ''' </summary>
    Dim Proceso As Proceso
    Dim Carpeta As Carpeta

    ''' <summary>
    ''' Full key path with the hive name, the form that My.Computer.Registry.GetValue and SetValue
    ''' require; the other methods instead navigate from LocalMachine using the relative names
    ''' SOFTWARE and AlphaMonitor.
    ''' </summary>
    ReadOnly Property RaizRegistry() As String
        Get
            Return "HKEY_LOCAL_MACHINE\SOFTWARE\AlphaMonitor"
        End Get
    End Property

#Region "Valores"
    ''' <summary>
    ''' For each value under Instalados, the value data (the path, read back through ObtenerValor)
    ''' goes to the Proceso constructor and the value name becomes Nombre. A key with no values
    ''' gives an empty collection.
    ''' </summary>
    Public Function ObtenerInstalados() As Microsoft.VisualBasic.Collection
        Dim i As Integer
        Dim Instalados As New Microsoft.VisualBasic.Collection
        Dim ValueNames() As String
        With My.Computer.Registry
            ValueNames = .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Instalados", True).GetValueNames()
            For i = 0 To ValueNames.Length - 1
                Proceso = New Proceso(ObtenerValor(ValueNames(i), "Instalados"))
                Proceso.Nombre = ValueNames(i)
                Instalados.Add(Proceso)
            Next
        End With
        Return Instalados
    End Function

    ''' <summary>
    ''' Same walk as ObtenerInstalados, but over the Ejecutar key.
    ''' </summary>
    Public Function ObtenerAControlar() As Microsoft.VisualBasic.Collection
        Dim i As Integer
        Dim ProcesosAControlar As New Microsoft.VisualBasic.Collection
        Dim ValueNames() As String
        With My.Computer.Registry
            ValueNames = .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Ejecutar", True).GetValueNames()
            For i = 0 To ValueNames.Length - 1
                Proceso = New Proceso(ObtenerValor(ValueNames(i), "Ejecutar"))
                Proceso.Nombre = ValueNames(i)
                ProcesosAControlar.Add(Proceso)
            Next
        End With
        Return ProcesosAControlar
    End Function

    ''' <summary>
    ''' GetValueNames lists only the values of Carpetas, not the per-folder subkeys. Each value name
    ''' is used only to look up its actions through ObtenerAccion and is not stored on the Carpeta
    ''' here.
    ''' </summary>
    Public Function ObtenerCarpetasAControlar() As Microsoft.VisualBasic.Collection
        Dim CarpetasAControlar As New Microsoft.VisualBasic.Collection
        Dim i As Integer
        Dim ValueNames() As String

        With My.Computer.Registry
            ValueNames = .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).GetValueNames()
            For i = 0 To ValueNames.Length - 1
                Carpeta = New Carpeta(ObtenerValor(ValueNames(i), "Carpetas"))
                Carpeta.Acciones = ObtenerAccion(ValueNames(i))
                CarpetasAControlar.Add(Carpeta)
            Next
        End With
        Return CarpetasAControlar
    End Function

    Public Function ObtenerValor(ByVal Nombre As String, ByVal Clave As String) As String
        With My.Computer.Registry
            ' Returns "" when the value name is absent; when the key itself is absent, GetValue
            ' returns Nothing instead.
            Return .GetValue(RaizRegistry & "\" & Clave, Nombre, "")
        End With
    End Function

    Public Sub AgregarValor(ByVal Nombre As String, ByVal Valor As String, ByVal Clave As String)
        With My.Computer.Registry
            ' SetValue creates the key when it does not exist, so this works even on a subkey that
            ' CrearClaves never made.
            .SetValue(RaizRegistry & "\" & Clave, Nombre, Valor)
        End With
    End Sub

    ''' <summary>
    ''' Unlike AgregarValor, this opens an existing key and does not create it.
    ''' </summary>
    Public Sub ModificarValor(ByVal Nombre As String, ByVal NuevoValor As String, ByVal Clave As String)
        With My.Computer.Registry
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey(Clave, True).SetValue(Nombre, NuevoValor)
        End With
    End Sub

    ''' <summary>
    ''' Values are matched by path, not by name. The whole list for Clave is rebuilt and every entry
    ''' whose Path equals the argument is deleted, so duplicates all go. For example,
    ''' BorrarValor("C:\x\editor.exe", "Instalados") deletes the value "editor" if that is its data.
    ''' Any Clave other than "Ejecutar" or "Instalados" is treated as Carpetas.
    ''' </summary>
    Public Sub BorrarValor(ByVal Path As String, ByVal Clave As String)
        With My.Computer.Registry
            Dim Valores As Collection
            Select Case Clave
                Case "Ejecutar"
                    Valores = ObtenerAControlar()
                Case "Instalados"
                    Valores = ObtenerInstalados()
                Case Else
                    Valores = ObtenerCarpetasAControlar()
            End Select
            ' The VB Collection is 1-based, and its items are late-bound, so Path and Nombre are
            ' resolved at run time.
            For i = 1 To Valores.Count
                If Path = Valores(i).Path Then
                    .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey(Clave, True).DeleteValue(Valores(i).Nombre)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' The folder path is stored as a value of Carpetas, then the action fields go to the subkey
    ''' Carpetas\NombreCarpeta, which SetValue creates.
    ''' </summary>
    Public Sub AgregarCarpeta(ByVal NombreCarpeta As String, ByVal Path As String, ByVal Accion As Accion)
        With My.Computer.Registry
            .SetValue(RaizRegistry & "\Carpetas", NombreCarpeta, Path)
            AgregarAccion(NombreCarpeta, Accion)
        End With
    End Sub

    Public Sub BorrarCarpeta(ByVal NombreCarpeta As String)
        With My.Computer.Registry
            ' Any exception, such as a value that does not exist, is swallowed, so the call
            ' returns silently.
            Try
                .LocalMachine.OpenSubKey("SOFTWARE\AlphaMonitor\Carpetas", True).DeleteValue(NombreCarpeta)
                If .LocalMachine.SubKeyCount > 0 Then
                    .LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor\Carpetas\" & NombreCarpeta)
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub

    Public Sub ModificarCarpeta(ByVal NombreCarpeta As String, ByVal NuevoValor As String, ByVal NuevoNombre As String)
        With My.Computer.Registry
            ' A rename is a delete followed by a write under the new name, and the actions move to
            ' the subkey of the new name. If the old name is missing, DeleteValue throws before
            ' anything is written.
            Dim Accion As Accion = ObtenerAccion(NombreCarpeta)
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).DeleteValue(NombreCarpeta)
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Carpetas", True).SetValue(NuevoNombre, NuevoValor)
            ' When the name is unchanged, only the path is rewritten and the existing actions
            ' subkey is left as is.
            If NuevoNombre <> NombreCarpeta Then
                ' With False, DeleteSubKeyTree does not throw when the subkey is absent.
                .LocalMachine.DeleteSubKeyTree("SOFTWARE\AlphaMonitor\Carpetas\" & NombreCarpeta, False)
                AgregarAccion(NuevoNombre, Accion)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only non-empty fields are written. An empty field leaves any value already stored under that
    ''' name in place rather than removing it.
    ''' </summary>
    Public Sub AgregarAccion(ByVal NombreCarpeta As String, ByVal Accion As Accion)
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

    ''' <summary>
    ''' Each field falls back to "" when its value is missing. If the folder has no subkey at all,
    ''' GetValue returns Nothing for every field.
    ''' </summary>
    Public Function ObtenerAccion(ByVal NombreCarpeta As String) As Accion
        Dim Accion As New Accion
        With My.Computer.Registry
            Accion.Ejecutable = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Ejecutable", "")
            Accion.Parametros = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Parametros", "")
            Accion.Archivos = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Archivos", "")
            Accion.Creacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Creacion", "")
            Accion.Eliminacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Eliminacion", "")
            Accion.Modificacion = .GetValue(RaizRegistry & "\Carpetas\" & NombreCarpeta, "Modificacion", "")
        End With
        Return Accion
    End Function

    Public Function ObtenerValorInstalado(ByVal Nombre As String) As String
        Dim Path As String
        With My.Computer.Registry
            ' RegistryKey.GetValue returns Nothing when no value has that name.
            Path = .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).OpenSubKey("Instalados", True).GetValue(Nombre)
        End With
        Return Path
    End Function

    'Crea las claves AlphaMonitor, con AlphaMonitor, Instalados, Ejecutar, Carpetas
    Public Sub CrearClaves()
        With My.Computer.Registry
            ' CreateSubKey opens a key that already exists instead of failing, so running this
            ' again keeps the stored values. Writing here needs write access to HKLM\SOFTWARE.
            .LocalMachine.OpenSubKey("SOFTWARE", True).CreateSubKey("AlphaMonitor")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Instalados")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Ejecutar")
            .LocalMachine.OpenSubKey("SOFTWARE", True).OpenSubKey("AlphaMonitor", True).CreateSubKey("Carpetas")
        End With

    End Sub

    'Obtiene el valor del Registry del path especificado
    Public Function Obtener(ByVal path As String)
        With My.Computer.Registry
            ' The argument is read as a value name directly on the HKLM root key; backslashes in
            ' it are not treated as a key path.
            Return .LocalMachine.GetValue(path)
        End With
    End Function
#End Region

End Class
