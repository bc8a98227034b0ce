''' <summary>
''' Wraps a Registry object so forms can read, add, change and delete three kinds of entries:
''' processes to control (under "Ejecutar"), installed processes (under "Instalados") and watched
''' folders with their actions. Each method builds a fresh Registry, so no state is kept between
''' calls. The readers turn a NullReferenceException into a message and an empty Collection, and the
''' write subs show any exception's message. Changes to the "Ejecutar" entries then rebuild the main
''' processes grid through ActualizarGrillaProcesosControlar.
''' </summary>
Module modAdministracionProcesosRegistry

    Public Function LeerProcesosAControlarRegistry() As Collection
        Dim Registro As New Registry
        Try
            ' Missing keys surface as a NullReferenceException, and the empty Collection returned
            ' then lets callers loop over Count with no Nothing check; other exceptions reach the
            ' caller. The two readers below do the same.
            Return Registro.ObtenerAControlar
        Catch ex As NullReferenceException
            MsgBox("No se encuentran las claves del registro")
            Return New Collection
        End Try
    End Function
    '
    Public Function LeerProcesosInstaladosRegistry() As Collection
        Dim Registro As New Registry
        Try
            Return Registro.ObtenerInstalados()
        Catch ex As NullReferenceException
            MsgBox("No se encuentran las claves del registro")
            Return New Collection
        End Try
    End Function
    '
    Public Function LeerCarpetasAControlar() As Collection
        Dim Registro As New Registry

        Try
            Return Registro.ObtenerCarpetasAControlar()
        Catch ex As NullReferenceException
            MsgBox("No se encuentran las claves del registro")
            Return New Collection
        End Try
    End Function
    '
    Public Function ObtenerAccion(ByVal NombreCarpeta As String)
        Dim Registro As New Registry
        Return Registro.ObtenerAccion(NombreCarpeta)
    End Function
    '
    Public Sub AgregarProcesoAControlarRegistry(ByVal Path As String)
        Dim NombreProceso As String
        Try
            Dim Registro As New Registry
            With My.Computer.Registry
                ' The value name is the file name without its extension, e.g. "C:\Apps\prog.exe"
                ' gives "prog", and the full path is stored as its data.
                NombreProceso = System.IO.Path.GetFileNameWithoutExtension(Path)
                Registro.AgregarValor(NombreProceso, Path, "Ejecutar")
            End With
            ' Inside the Try, so the grid is rebuilt only when the write did not throw.
            ActualizarGrillaProcesosControlar()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '
    Public Sub AgregarProcesoInstaladoRegistry(ByVal Path As String)
        Dim NombreProceso As String
        Try
            Dim Registro As New Registry
            With My.Computer.FileSystem
                ' Replace strips the extension text from the file name, e.g. "prog.exe" gives
                ' "prog"; unlike the "Ejecutar" add, no grid refresh follows.
                NombreProceso = Replace(.GetName(Path), .GetFileInfo(Path).Extension, "")
            End With
            Registro.AgregarValor(NombreProceso, Path, "Instalados")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub AgregarCarpetaAControlarRegistry(ByVal Path As String, ByVal Accion As Accion)
        Dim NombreProceso As String
        Try
            ' Folder entries are keyed by the folder's last path segment, and deleting before
            ' adding means a second folder with the same segment replaces the first.
            Dim Registro As New Registry

            With My.Computer.FileSystem
                NombreProceso = .GetName(Path)
                ' GetName yields an empty string for a path ending in a separator, such as a drive
                ' root, so the first two characters name it instead, e.g. "D:\" gives "D:".
                If NombreProceso = "" Then NombreProceso = Microsoft.VisualBasic.Left(Path, 2)
            End With
            'borro cualquier carpeta anterior
            Registro.BorrarCarpeta(NombreProceso)
            'agrego la carpeta
            Registro.AgregarCarpeta(NombreProceso, Path, Accion)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ModificarProcesoAControlarRegistry(ByVal Path As String, ByVal NuevoPath As String)
        Dim Registro As Registry
        Dim Item As Integer
        Dim Lista As Collection

        Try
            Registro = New Registry
            Lista = New Collection

            With My.Computer.Registry
                'obtengo la coleccion de los procesos a controlar
                Lista = Registro.ObtenerAControlar
                'recorro por item
                For Item = 1 To Lista.Count
                    ' Every entry whose stored path equals the old path is updated, but its value
                    ' name is kept, so after a move to a differently named file the name still
                    ' comes from the old file.
                    If Path = Lista(Item).Path Then
                        Registro.ModificarValor(CStr(Lista(Item).Nombre), NuevoPath, "Ejecutar")
                    End If
                Next
            End With
            ActualizarGrillaProcesosControlar()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ModificarProcesoInstaladoRegistry(ByVal Path As String, ByVal NuevoPath As String)
        Dim Item As Integer
        Dim Registro As Registry
        Dim Lista As Collection

        Try
            Registro = New Registry
            Lista = New Collection
            Lista = Registro.ObtenerInstalados
            For Item = 1 To Lista.Count
                ' Same matching as for processes to control, with no grid refresh afterwards.
                If Path = Lista(Item).Path Then
                    Registro.ModificarValor(CStr(Lista(Item).Nombre), NuevoPath, "Instalados")
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ModificarCarpetaAControlarRegistry(ByVal Path As String, ByVal NuevoPath As String)
        Dim NombreEjecutable As String
        Dim Item As Integer
        Dim Registro As Registry
        Dim Lista As Collection

        Try
            Registro = New Registry
            Lista = New Collection

            With My.Computer.FileSystem
                NombreEjecutable = .GetName(NuevoPath)
                ' The new name is derived as when adding, and ModificarCarpeta gets both the
                ' entry's current name and this one, so the entry can change name along with its
                ' path.
                If NombreEjecutable = "" Then NombreEjecutable = Microsoft.VisualBasic.Left(NuevoPath, 2)
            End With

            'obtengo la coleccion de los procesos a controlar
            Lista = Registro.ObtenerCarpetasAControlar
            'recorro por item

            For Item = 1 To Lista.Count
                If Path = Lista(Item).Path Then
                    Registro.ModificarCarpeta(CStr(Lista(Item).nombre), NuevoPath, NombreEjecutable)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub BorrarProcesoAControlarRegistry(ByVal Path As String)
        Try
            Dim Registro As New Registry
            ' The argument goes to BorrarValor as it is, without the name derivation used when
            ' adding.
            Registro.BorrarValor(Path, "Ejecutar")
            ActualizarGrillaProcesosControlar()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub BorrarProcesoInstaladoRegistry(ByVal Path As String)
        Try
            Dim Registro As New Registry
            Registro.BorrarValor(Path, "Instalados")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub BorrarCarpetaAControlarRegistry(ByVal Path As String)
        Dim NombreEjecutable As String
        Try
            Dim Registro As New Registry

            With My.Computer.FileSystem
                NombreEjecutable = .GetName(Path)
                If NombreEjecutable = "" Then NombreEjecutable = Microsoft.VisualBasic.Left(Path, 2)
            End With
            ' The name is derived exactly as in AgregarCarpetaAControlarRegistry, so this finds
            ' the entry that method wrote.
            Registro.BorrarCarpeta(NombreEjecutable)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
