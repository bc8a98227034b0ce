Imports System.IO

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
