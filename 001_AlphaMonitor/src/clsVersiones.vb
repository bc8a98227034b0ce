' Collects file names with their file versions from a folder, optionally including all its
' subfolders, and reads the version of a single file. BuscarArchivos empties the shared result
' collection and then fills it with Archivo values, which Archivos exposes. Missing folders or
' files are reported in a message box rather than raised.
Imports System.Collections.ObjectModel


Public Class clsVersiones
    Private ArchivoEncontrado As Archivo
    Private ArchivosEncontrados As New Collection()

    'Esclava
    Public ReadOnly Property Archivos() As Collection
        Get
            Return ArchivosEncontrados
        End Get
    End Property


    Public Sub BuscarArchivos(ByVal Carpeta As String, ByVal Extension As String, ByVal BuscarSubCarpetas As Boolean)
        ' Any caller holding the Archivos reference sees it emptied here, since the same
        ' collection is reused by every search.
        ArchivosEncontrados.Clear()
        If BuscarSubCarpetas = True Then
            BuscarArchivosSubCarpetas(Extension, Carpeta)
        Else
            BuscarArchivosCarpeta(Extension, Carpeta)
        End If
    End Sub

    Private Sub BuscarArchivosCarpeta(ByVal Extension As String, ByVal Path As String)

        With My.Computer.FileSystem

            If .DirectoryExists(Path) = True Then
                Dim Cantidad As Integer = .GetFiles(Path).Count
                Dim Archivos As ReadOnlyCollection(Of String) = .GetFiles(Path)
                Dim VersionArchivo As FileVersionInfo


                For I As Integer = 0 To Cantidad - 1
                    ' Extension must include the dot, such as ".dll", because FileInfo.Extension
                    ' does. Case is ignored, so ".DLL" files match too.
                    If String.Equals(.GetFileInfo(Archivos(I).ToString()).Extension, Extension, StringComparison.OrdinalIgnoreCase) Then
                        VersionArchivo = FileVersionInfo.GetVersionInfo(Archivos(I).ToString())

                        ArchivoEncontrado = New Archivo

                        ' Only the file name is kept, so files with the same name in different
                        ' subfolders give separate entries that look alike.
                        ArchivoEncontrado.Nombre = .GetFileInfo(Archivos(I).ToString()).Name
                        ArchivoEncontrado.Version = VersionArchivo.FileVersion

                        ArchivosEncontrados.Add(ArchivoEncontrado)
                    End If
                Next
            Else
                MsgBox("El directorio: " & Path & " No existe")
            End If

        End With

    End Sub

    Private Sub BuscarArchivosSubCarpetas(ByVal Extension As String, ByVal Path As String)
        With My.Computer.FileSystem
            ' The top Path must exist, because its subfolders are listed before
            ' BuscarArchivosCarpeta checks for it. Each folder's own files are added before the
            ' search descends into its subfolders.
            Dim Cantidad As Integer = .GetDirectories(Path).Count
            Dim SubCarpetas As ReadOnlyCollection(Of String) = .GetDirectories(Path)

            BuscarArchivosCarpeta(Extension, Path)
            For I As Integer = 0 To Cantidad - 1
                BuscarArchivosSubCarpetas(Extension, SubCarpetas(I))
            Next

        End With
    End Sub

    ''' <summary>
    ''' Obtiene el número de versión de un archivo
    ''' </summary>
    ''' <param name="Path">Ruta del archivo del cual se desea obtener la versión</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerVersion(ByVal Path As String) As String
        With My.Computer.FileSystem
            ' Proceso relies on this method for its Version; a missing file gives "" after the
            ' message box.
            If My.Computer.FileSystem.FileExists(Path) = True Then
                Dim Version As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path)
                Return Version.FileVersion
            Else
                MsgBox("El archivo: " & Path & " No existe")
                Return ""
            End If
        End With
    End Function

    Public Structure Archivo
        Public Nombre As String
        Public Version As String
    End Structure

End Class
