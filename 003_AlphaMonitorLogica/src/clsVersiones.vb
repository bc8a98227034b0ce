Public Class clsVersiones
    ''' <summary>
    ''' Estructura que almacenara los archivos 
    ''' </summary>
    Public Structure Archivo
        ''' <summary>
        ''' Nombre del Archivo Encontrado
        ''' </summary>
        Public Nombre As String

        ''' <summary>
        ''' Version del archivo encontrado
        ''' </summary>
        Public Version As String
    End Structure


    Dim ArchivoEncontrado As Archivo
    Dim ArchivosEncontrados As New Collection


    ''' <summary>
    ''' colleccion de archivos que se vuelca cuando se ha ejecutado el método BuscarArchivos
    ''' </summary>
    Public ReadOnly Property Archivos() As Collection
        Get
            Return ArchivosEncontrados
        End Get

    End Property
    ''' <summary>
    ''' Devuelve los archivos encontrados en una carpeta
    ''' </summary>
    ''' <param name="Carpeta">Carpeta</param>
    ''' <param name="Extension">Extension del Archivo</param>
    ''' <param name="BuscarSubCarpetas">Si es True realiza la búsqueda en Subcarpetas</param>
    Public Sub BuscarArchivos(ByVal Carpeta As String, ByVal Extension As String, ByVal BuscarSubCarpetas As Boolean)
        ArchivosEncontrados.Clear()
        If BuscarSubCarpetas = True Then
            Call BuscarArchivosSubCarpetas(Extension, Carpeta)
        Else
            Call BuscarArchivosCarpeta(Extension, Carpeta)
        End If
    End Sub

    ''' <summary>
    ''' Busca los archivos de Extensión definida por el usuario en un directorio
    ''' </summary>
    ''' <param name="Extension">Extensión del archivos (Ej. ".exe", ".bat")</param>
    ''' <param name="Path">Carpeta en la cual se desea realizar la búsqueda de los archivos</param>
    Private Sub BuscarArchivosCarpeta(ByVal Extension As String, ByVal Path As String)

        Dim FS = My.Computer.FileSystem
        If FS.DirectoryExists(Path) Then
            Dim I As Integer
            I = FS.GetFiles(Path).Count
            Dim Archivos As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = FS.GetFiles(Path)
            Dim VInfProceso As FileVersionInfo
            For J As Integer = 0 To (I - 1)
                If String.Equals(FS.GetFileInfo(Archivos(J).ToString).Extension, Extension, StringComparison.OrdinalIgnoreCase) Then
                    VInfProceso = FileVersionInfo.GetVersionInfo(Archivos(J).ToString)
                    ArchivoEncontrado = New Archivo()
                    ArchivoEncontrado.Nombre = FS.GetFileInfo(Archivos(J).ToString).Name
                    ArchivoEncontrado.Version = VInfProceso.FileVersion
                    ArchivosEncontrados.Add(ArchivoEncontrado)
                End If
            Next
        Else
            MsgBox("El directorio: " & Path & " No existe")
        End If

    End Sub

    ''' <summary>
    ''' Busca los archivos con la extension Ext en una carpeta y todas sus subcarpetas
    ''' </summary>
    ''' <param name="Extension">Extensión a Buscar</param>
    ''' <param name="Path">Carpeta en donde se comenzará a realizar la búsqueda</param>
    Private Sub BuscarArchivosSubCarpetas(ByVal Extension As String, ByVal Path As String)
        Dim FS = My.Computer.FileSystem
        Dim I As Integer
        I = FS.GetDirectories(Path).Count
        Dim Carpetas As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = FS.GetDirectories(Path)
        Call BuscarArchivosCarpeta(Extension, Path)

        For J As Integer = 0 To (I - 1)
            Call BuscarArchivosSubCarpetas(Extension, Carpetas(J))
        Next
    End Sub

    ''' <summary>
    ''' Obtiene la versión del archivo especificado
    ''' </summary>
    ''' <returns>Versión del Archivo</returns>
    Public Function ObtenerVersion(ByVal Path As String) As String
        If My.Computer.FileSystem.FileExists(Path) Then
            Dim VinfProceso As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path)
            Return VinfProceso.FileVersion
        Else
            MsgBox("El archivo: " & Path & " No existe")
            Return ""
        End If
    End Function

End Class
