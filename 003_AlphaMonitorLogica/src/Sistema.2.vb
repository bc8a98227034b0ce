Imports System.IO

Public Class clsCriptografia


    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash _
                                (System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Call Array.Copy(temp, 0, hash, 0, 16)
            Call Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            Dim Buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(input)
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return encrypted
        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' A Function that decrypt the input using AES Algorithm
    ''' </summary>
    ''' <param name="input">The string to Decrypt</param>
    ''' <param name="pass">The key to Decrypt from input text</param>
    ''' <returns>Decrypted String</returns>
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.Encoding.UTF8.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class

''' <summary>
''' Clase que se utiliza para leer archivos de texto
''' </summary>
Public Class clsLectorEscritorArchivoTexto
    Private c_RutaArchivo As String
    Private c_Lector As StreamReader
    Private c_Escritor As StreamWriter
    Public Property RutaArchivo() As String
        Get
            Return c_RutaArchivo
        End Get
        Set(ByVal value As String)
            c_RutaArchivo = value
        End Set
    End Property

    Public Property Lector() As StreamReader
        Get
            Return c_Lector
        End Get
        Set(ByVal value As StreamReader)
            c_Lector = value
        End Set
    End Property

    Public Property Escritor() As StreamWriter
        Get
            Return c_Escritor
        End Get
        Set(ByVal value As StreamWriter)
            c_Escritor = value
        End Set
    End Property


    ''' <summary>
    ''' Inicializa una clase que permite la lectura de un archivo de texto
    ''' </summary>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean)
        Me.RutaArchivo = RutaArchivo
        If Escritura Then
            Me.Escritor = New StreamWriter(RutaArchivo)
        End If
        If Lectura Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If
    End Sub

    ''' <summary>
    ''' Constructor de la clase clsLectura
    ''' </summary>
    ''' <param name="Codificacion">Tipo de codificacion del archivo de Texto</param>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Codificacion As System.Text.Encoding)
        Me.RutaArchivo = RutaArchivo
        If Escritura Then
            Me.Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
        End If
        If Lectura Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If
    End Sub

    ''' <summary>
    ''' Inicializa una clase que permite la lectura de un archivo de texto
    ''' </summary>
    ''' <param name="Sobreescribir">Si es True entonces sobreescribe el archivo</param>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean)
        Me.RutaArchivo = RutaArchivo
        If Escritura Then
            If Sobreescribir Then
                Me.Escritor = New StreamWriter(RutaArchivo)
            Else
                Me.Escritor = New StreamWriter(RutaArchivo, True)
            End If

        End If
        If Lectura Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If

    End Sub

    ''' <summary>
    ''' Constructor de la clase clsLectura
    ''' </summary>
    ''' <param name="Sobreescribir">Si es True entonces sobreescribe el archivo</param>
    ''' <param name="Codificacion">Tipo de codificacion del archivo de Texto</param>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean, ByVal Codificacion As System.Text.Encoding)
        Me.RutaArchivo = RutaArchivo
        If Escritura Then
            If Sobreescribir Then
                Me.Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
            Else
                Me.Escritor = New StreamWriter(RutaArchivo, True, Codificacion)
            End If
        End If
        If Lectura Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If

    End Sub

    'Publico un metodo que lea desde un byte y cantidad de caracateres
    ''' <summary>
    ''' Lee el archivo de texto desde un byte y una cantidad determinada de caracteres
    ''' </summary>
    ''' <param name="Desde">Desde que posicion en el archivo</param>
    ''' <param name="CantCaracteres">Cuantos caracteres se desean leer</param>
    ''' <returns>Los primeros CantCaracteres de la linea </returns>
    Public Function Leer(ByVal Desde As Integer, ByVal CantCaracteres As Integer) As String
        Dim str As String = ""
        Dim Buffer(CantCaracteres - 1) As Char
        Lector.BaseStream.Position = Desde
        Lector.DiscardBufferedData()
        Dim Leidos As Integer = Lector.Read(Buffer, 0, CantCaracteres)
        str = New String(Buffer, 0, Leidos)
        Return str
    End Function


    Public Function LeerTodo() As String
        Dim str As String = ""
        Return Lector.ReadToEnd
    End Function

    Public Function LeerLinea() As String
        Return Lector.ReadLine()
    End Function


    Public Sub EscribirLinea(ByVal Texto As String)
        Escritor.WriteLine(Texto)
    End Sub


    ''' <summary>
    ''' Graba el Archivo
    ''' </summary>
    Public Sub GuardarArchivo()
        Escritor.Close()
    End Sub

    ''' <summary>
    ''' Cierra el archivo
    ''' </summary>
    Public Sub CerrarArchivo()
        If Lector IsNot Nothing Then Lector.Close()
        If Escritor IsNot Nothing Then Escritor.Close()
    End Sub

    ''' <summary>
    ''' Retorna un Valor Boolean (Verdadero) cuando el archivo se terminó de leer
    ''' </summary>
    Public Function FinArchivo() As Boolean

        If Me.Lector.EndOfStream Then
            Return True
        End If

        Return False

    End Function
End Class
Public Class clsLog

    Private c_Ruta As String
    Private c_Fecha As String
    Private Writer As StreamWriter
    Public Property Ruta() As String
        Get
            Return c_Ruta
        End Get
        Set(ByVal value As String)
            c_Ruta = value
        End Set
    End Property


    Public Property Fecha() As String
        Get
            Return c_Fecha
        End Get

        Set(ByVal value As String)
            c_Fecha = value
        End Set
    End Property


    Sub New(ByVal Ruta As String)
        c_Ruta = Ruta
    End Sub

    Public Sub Escribir(ByVal Linea As String)

        With My.Computer
            Writer = New StreamWriter(Ruta & "\" & .Clock.LocalTime.Day & "-" & .Clock.LocalTime.Month & "-" & .Clock.LocalTime.Year & ".txt", True)
            Writer.WriteLine(.Clock.LocalTime & " - " & Linea)
            Writer.Close()
        End With
    End Sub

End Class
Public Class clsMemoria
    ''' <summary>
    ''' Lista de Procesos en Memoria
    ''' </summary>
    Dim Procesos() As Process

    ''' <summary>
    ''' Obtiene la lista de procesos en Memoria
    ''' </summary>
    Public Sub ObtenerProcesosMemoria()
        Procesos = Process.GetProcesses()

    End Sub

    ''' <summary>
    '''     Indica si se encuentra el proceso en Memoria o no
    ''' </summary>
    ''' <param name="Nombre">Cadena que contiene el nombre del proceso</param>
    ''' <returns>True si encontro, o False si no encontro el proceso en memoria</returns>
    Public Function EstaEnMemoria(ByVal Nombre As String)
        Procesos = Process.GetProcessesByName(Nombre)
        If Procesos.Length = 0 OrElse Procesos Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Public Sub EjecutarProceso(ByVal Path As String)
        System.Diagnostics.Process.Start(Path)
    End Sub

    Public Sub EjecutarProceso(ByVal Path As String, ByVal Usuario As Usuario)

        Dim Cripto As New clsCriptografia
        Dim sPassword As New System.Security.SecureString
        Dim Desencriptado As String = Cripto.AES_Decrypt(Usuario.Contraseña, "CLAVE_SECRETA_PLACEHOLDER")
        For Each c As Char In Desencriptado.ToCharArray
            sPassword.AppendChar(c)
        Next
        System.Diagnostics.Process.Start(Path, Usuario.Nombre, sPassword, Usuario.Dominio)

    End Sub
End Class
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
        FS = Nothing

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
        FS = Nothing
    End Sub

    ''' <summary>
    ''' Obtiene la versión del archivo especificado
    ''' </summary>
    ''' <returns>Versión del Archivo</returns>
    Public Function ObtenerVersion(ByVal Path As String) As String
        Dim FS = My.Computer.FileSystem
        If My.Computer.FileSystem.FileExists(Path) Then
            Dim VinfProceso As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path)
            Return VinfProceso.FileVersion
        Else
            MsgBox("El archivo: " & Path & " No existe")
            Return ""
        End If
    End Function

End Class
