Imports System.IO

''' <summary>
''' Wraps one StreamReader and/or StreamWriter on a single path. The streams stay open until
''' GuardarArchivo or CerrarArchivo closes them.
''' </summary>
Public Class clsLectorEscritorArchivoTexto

#Region "Propiedades"
    Private c_RutaArchivo As String
    Private c_Lector As StreamReader
    Private c_Escritor As StreamWriter

    ''' <summary>
    ''' Propiedad donde se almacena la ruta del archivo que se esta leyendo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RutaArchivo() As String
        Get
            Return c_RutaArchivo
        End Get
        Set(ByVal value As String)
            c_RutaArchivo = value
        End Set
    End Property

    ''' <summary>
    ''' Propiedad donde se almacena el lector o StreamReader del archivo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Lector() As StreamReader
        Get
            Return c_Lector
        End Get
        Set(ByVal value As StreamReader)
            c_Lector = value
        End Set
    End Property

    ''' <summary>
    ''' Propiedad que almacena el escritor o StreamWriter del archivo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Escritor() As StreamWriter
        Get
            Return c_Escritor
        End Get
        Set(ByVal value As StreamWriter)
            c_Escritor = value
        End Set
    End Property
#End Region

#Region "Constructores"
    ''' <summary>
    ''' Constructor nuevo para crear o leer un archivo de texto
    ''' </summary>
    ''' <param name="RutaArchivo"></param>
    ''' <param name="Lectura">Si se va a leer el archivo o no</param>
    ''' <param name="Escritura">Si se va a escribir o no en el archivo</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean)
        Me.RutaArchivo = RutaArchivo

        If Escritura = True Then
            ' StreamWriter(path) creates the file or truncates an existing one.
            Escritor = New StreamWriter(RutaArchivo)
        End If

        If Lectura = True Then
            ' Throws FileNotFoundException if the file does not exist.
            Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If

    End Sub

    ''' <summary>
    ''' Constructor nuevo para crear o leer un archivo de texto
    ''' </summary>
    ''' <param name="RutaArchivo">Ruta del archivo que se desea leer</param>
    ''' <param name="Lectura">False o True</param>
    ''' <param name="Escritura">False o True</param>
    ''' <param name="Codificacion">Tipo de codificación del archivo</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Codificacion As System.Text.Encoding)
        Me.RutaArchivo = RutaArchivo

        If Escritura = True Then
            ' False means truncate rather than append. Codificacion is also used for the reader
            ' below.
            Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
        End If

        If Lectura = True Then
            Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If

    End Sub

    ''' <summary>
    ''' Constructor para crear o leer un archivo de texto
    ''' </summary>
    ''' <param name="RutaArchivo">Ruta del archivo que se desea leer</param>
    ''' <param name="Lectura">TRUE o FALSE</param>
    ''' <param name="Escritura">TRUE o FALSE</param>
    ''' <param name="Sobreescribir">TRUE o FALSE</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean)
        Me.RutaArchivo = RutaArchivo

        If Escritura = True Then
            ' Sobreescribir True truncates the file. False appends, creating the file if it is
            ' missing.
            If Sobreescribir = True Then
                Escritor = New StreamWriter(RutaArchivo)
            Else
                Escritor = New StreamWriter(RutaArchivo, True)
            End If
        End If

        If Lectura = True Then
            Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If

    End Sub

    ''' <summary>
    ''' Constructor para crear o leer un archivo de texto
    ''' </summary>
    ''' <param name="RutaArchivo">Ruta del archivo que se desea leer</param>
    ''' <param name="Lectura">TRUE o FALSE</param>
    ''' <param name="Escritura">TRUE o FALSE</param>
    ''' <param name="Sobreescribir">TRUE o FALSE</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean, ByVal Codificacion As System.Text.Encoding)
        Me.RutaArchivo = RutaArchivo

        If Escritura = True Then
            If Sobreescribir = True Then
                Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
            Else
                Escritor = New StreamWriter(RutaArchivo, True, Codificacion)
            End If
        End If

        If Lectura = True Then
            Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If

    End Sub
#End Region

#Region "Lectura"
    ''' <summary>
    ''' Lee X cantidad de caracteres desde cierta posición
    ''' </summary>
    ''' <param name="Desde"></param>
    ''' <param name="CantCaracteres"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Leer(ByVal Desde As Integer, ByVal CantCaracteres As Integer) As String
        Dim Buffer(CantCaracteres - 1) As Char

        ' Desde is a byte position in the file; the reader's buffer is dropped after moving.
        Lector.BaseStream.Position = Desde
        Lector.DiscardBufferedData()
        Return New String(Buffer, 0, Lector.Read(Buffer, 0, CantCaracteres))
    End Function

    ''' <summary>
    ''' Lee todo el archivo desde donde esta el cursor
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LeerTodo() As String
        ' Returns the rest of the stream from the current position, or an empty string once at the
        ' end.
        Return Lector.ReadToEnd

    End Function

    ''' <summary>
    ''' Lee una linea completa del archivo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LeerLinea() As String
        ' Returns Nothing once the end of the file has been reached.
        Return Lector.ReadLine
    End Function

#End Region


#Region "Escritura"

    ''' <summary>
    ''' Escribe un texto al archivo con un salto se linea al final
    ''' </summary>
    ''' <param name="Texto">Texto que se desea escribir en el archivo</param>
    ''' <remarks></remarks>
    Public Sub EscribirLinea(ByVal Texto As String)
        ' Requires construction with Escritura True; otherwise Escritor is Nothing.
        Escritor.WriteLine(Texto)
    End Sub

    ''' <summary>
    ''' Escribe en el archivo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GuardarArchivo()
        ' Closing flushes pending text to disk, and the writer cannot be used again afterwards.
        Escritor.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Cierra el archivo que se este leyendo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CerrarArchivo()
        ' Only the streams that were opened exist, so each is checked for Nothing. Calling this
        ' after GuardarArchivo is allowed, since closing a writer twice has no effect.
        If Lector IsNot Nothing Then
            Lector.Close()
        End If

        If Escritor IsNot Nothing Then
            Escritor.Close()
        End If


    End Sub

    ''' <summary>
    ''' Indica que si ya llegó al fin del archivo
    ''' </summary>
    ''' <returns>True o False</returns>
    ''' <remarks></remarks>
    Public Function FinArchivo() As Boolean
        ' Needs a reader. Returns True once no characters remain to be read.
        If Lector.EndOfStream Then
            Return True
        End If
        Return False
    End Function



End Class
