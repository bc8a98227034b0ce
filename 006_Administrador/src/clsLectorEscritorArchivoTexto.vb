Imports System.IO
Imports System.Text

''' <summary>
''' Wraps an optional StreamWriter and an optional StreamReader on the same path; either may be
''' Nothing depending on the constructor flags, so only the members matching the opened mode can be
''' used.
''' </summary>
Public Class clsLectorEscritorArchivoTexto
    Private c_RutaArchivo As String
    Private c_Lector As StreamReader
    Private c_Escritor As StreamWriter

    Property RutaArchivo() As String
        Get
            Return c_RutaArchivo
        End Get
        Set(ByVal value As String)
            c_RutaArchivo = value
        End Set
    End Property


    Property Lector() As StreamReader
        Get
            Return c_Lector
        End Get
        Set(ByVal value As StreamReader)
            c_Lector = value
        End Set
    End Property

    Property Escritor() As StreamWriter
        Get
            Return c_Escritor
        End Get
        Set(ByVal value As StreamWriter)
            c_Escritor = value
        End Set
    End Property

    Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean)
        Me.RutaArchivo = RutaArchivo
        If Escritura = True Then
            ' The writer is created before the reader so that, when both flags are set,
            ' StreamWriter creates the file first and the reader's FileMode.Open does not fail on
            ' a missing file; this overload truncates any existing content.
            Me.Escritor = New StreamWriter(RutaArchivo)
        End If

        If Lectura = True Then
            ' FileShare.ReadWrite lets the reader open the file while this instance's writer or
            ' another process still holds it.
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If
    End Sub

    Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Codificacion As Encoding)
        Me.RutaArchivo = RutaArchivo
        If Escritura = True Then
            Me.Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
        End If

        If Lectura = True Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If
    End Sub

    Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean)
        Me.RutaArchivo = RutaArchivo
        If Escritura = True Then
            If Sobreescribir Then
                Me.Escritor = New StreamWriter(RutaArchivo)
            Else
                ' Sobreescribir False appends to the existing file instead of truncating it.
                Me.Escritor = New StreamWriter(RutaArchivo, True)
            End If

        End If

        If Lectura = True Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        End If
    End Sub

    Sub New(ByVal RutaArchivo As String, ByVal Lectura As Boolean, ByVal Escritura As Boolean, ByVal Sobreescribir As Boolean, ByVal Codificacion As Encoding)
        Me.RutaArchivo = RutaArchivo
        If Escritura = True Then
            If Sobreescribir Then
                Me.Escritor = New StreamWriter(RutaArchivo, False, Codificacion)
            Else
                Me.Escritor = New StreamWriter(RutaArchivo, True, Codificacion)
            End If

        End If

        If Lectura = True Then
            Me.Lector = New StreamReader(New FileStream(RutaArchivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Codificacion)
        End If
    End Sub

    Function Leer(ByVal Desde As Integer, ByVal CantCaracteres As Integer) As String
        Dim buffer(CantCaracteres - 1) As Char
        ' Desde is a byte offset into the file, not a character index, so with multi-byte
        ' encodings it must fall on a character boundary. The buffered data is discarded so the
        ' read starts at the new position. The result holds only the characters actually read,
        ' which can be fewer than CantCaracteres near the end.
        Me.Lector.BaseStream.Position = Desde
        Me.Lector.DiscardBufferedData()
        Return New String(buffer, 0, Me.Lector.Read(buffer, 0, CantCaracteres))
    End Function


    Function LeerTodo() As String
        Return Me.Lector.ReadToEnd
    End Function


    Function LeerLinea() As String
        ' Returns Nothing once the end of the file is reached.
        Return Me.Lector.ReadLine()
    End Function

    Sub EscribirLinea(ByVal Texto As String)
        Me.Escritor.WriteLine(Texto)
    End Sub

    Sub GuardarArchivo()
        ' Closing flushes the pending text to disk, and the writer cannot be used afterwards; a
        ' later CerrarArchivo closes it again without effect.
        Me.Escritor.Close()
    End Sub

    Sub CerrarArchivo()
        If Me.Lector IsNot Nothing Then
            Me.Lector.Close()
        End If

        If Me.Escritor IsNot Nothing Then
            Me.Escritor.Close()
        End If

    End Sub


    Function FinArchivo() As Boolean
        If Me.Lector.EndOfStream = True Then
            FinArchivo = True
        Else
            FinArchivo = False
        End If
    End Function

End Class
