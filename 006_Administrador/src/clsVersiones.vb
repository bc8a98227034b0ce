Imports System.IO

''' <summary>
''' Collects the name and file version of files with a given extension. Each Archivo is a structure,
''' so every Add stores its own copy, and reusing the ArchivoEncontrado field does not alter earlier
''' entries.
''' </summary>
Public Class clsVersiones
    Private ArchivoEncontrado As Archivo
    Private ArchivosEncontrados As New Collection

    Structure Archivo
        Dim Nombre As String
        Dim Version As String
    End Structure


    ReadOnly Property Archivos() As Collection
        Get
            Return Me.ArchivosEncontrados
        End Get
    End Property

    Sub BuscarArchivos(ByVal Carpeta As String, ByVal Extension As String, ByVal BuscarSubCarpetas As Boolean)
        ' Results of earlier searches are discarded before each new one.
        Me.ArchivosEncontrados.Clear()
        If BuscarSubCarpetas = True Then
            BuscarArchivosSubCarpetas(Extension, Carpeta)
        Else
            BuscarArchivosCarpeta(Extension, Carpeta)
        End If

    End Sub

    Private Sub BuscarArchivosCarpeta(ByVal Extension As String, ByVal Path As String)
        Dim x, cant As Integer
        Dim versionInfo As System.Diagnostics.FileVersionInfo
        Dim ArchivosLog As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim FSys As Microsoft.VisualBasic.MyServices.FileSystemProxy
        FSys = My.Computer.FileSystem

        If FSys.DirectoryExists(Path) Then
            cant = FSys.GetFiles(Path).Count

            ArchivosLog = FSys.GetFiles(Path)
            For x = 0 To cant - 1
                ' FileInfo.Extension includes the leading dot, so Extension must too: .dll matches
                ' A.DLL, but dll matches nothing.
                If String.Equals(FSys.GetFileInfo(ArchivosLog(x).ToString).Extension, Extension, StringComparison.OrdinalIgnoreCase) Then
                    versionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(ArchivosLog(x).ToString)
                    ArchivoEncontrado = New Archivo
                    ArchivoEncontrado.Nombre = FSys.GetFileInfo(ArchivosLog(x).ToString).Name
                    ' FileVersion is Nothing for files without a version resource.
                    ArchivoEncontrado.Version = versionInfo.FileVersion
                    Me.ArchivosEncontrados.Add(ArchivoEncontrado)
                End If
            Next
        Else
            ' A missing folder only shows this message and adds nothing to the collection.
            MsgBox("El directorio: " & Path & " No existe")
        End If

    End Sub

    Private Sub BuscarArchivosSubCarpetas(ByVal Extension As String, ByVal Path As String)
        Dim cant, x As Integer
        Dim Directorios As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim FSys As Microsoft.VisualBasic.MyServices.FileSystemProxy
        FSys = My.Computer.FileSystem

        cant = FSys.GetDirectories(Path).Count
        Directorios = FSys.GetDirectories(Path)
        ' Searches depth-first: the current folder's files are added before each subfolder is
        ' searched recursively. A missing Path throws from GetDirectories before
        ' BuscarArchivosCarpeta can show its message.
        BuscarArchivosCarpeta(Extension, Path)
        For x = 0 To cant - 1
            BuscarArchivosSubCarpetas(Extension, Directorios(x))
        Next

    End Sub


    Function ObtenerVersion(ByVal Path As String) As String
        Dim versionInfo As System.Diagnostics.FileVersionInfo

        If My.Computer.FileSystem.FileExists(Path) Then
            versionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Path)
            ObtenerVersion = versionInfo.FileVersion
        Else
            ' A missing file gives an empty string, while an existing file without version
            ' information gives Nothing.
            ObtenerVersion = ""
        End If
    End Function

End Class
