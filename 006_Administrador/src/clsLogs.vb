Imports System.IO
''' <summary>
''' Lists the files of the folder in Ruta and reads them as logs; Fechas and RutasLogs are parallel
''' 1-based collections in which the same index refers to the same file.
''' </summary>
Public Class clsLogs
    Private c_Path As String
    Private c_FechasLogs As New Collection
    Private c_RutasLogs As New Collection

    ReadOnly Property Fechas() As Collection
        Get
            Return Me.c_FechasLogs
        End Get
    End Property

    Property Ruta() As String
        Get
            Return Me.c_Path
        End Get
        Set(ByVal value As String)
            Me.c_Path = value
        End Set
    End Property

    ReadOnly Property RutasLogs() As Collection
        Get
            Return Me.c_RutasLogs
        End Get
    End Property

    Sub New(ByVal Ruta As String)
        c_Path = Ruta
        ' The folder is scanned only here and in explicit BuscarLogs calls, so after changing
        ' Ruta, BuscarLogs must be called again to refresh both collections.
        Me.BuscarLogs()
    End Sub

    Sub BuscarLogs()
        c_FechasLogs.Clear()
        c_RutasLogs.Clear()

        Dim FSys As Microsoft.VisualBasic.MyServices.FileSystemProxy
        FSys = My.Computer.FileSystem
        Dim ArchivosLog As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

        ' A missing folder leaves both collections empty rather than raising an error.
        If FSys.DirectoryExists(Me.c_Path) Then
            ArchivosLog = FSys.GetFiles(Me.c_Path)
            For x As Integer = 0 To ArchivosLog.Count - 1
                c_RutasLogs.Add(ArchivosLog(x).ToString)
                ' Stores the file name without its extension, e.g. server.log becomes server.
                ' Replace removes every occurrence of the extension text, so x.log.log becomes x.
                Me.c_FechasLogs.Add(Replace(FSys.GetName(ArchivosLog(x).ToString), FSys.GetFileInfo(ArchivosLog(x).ToString).Extension, ""))
            Next
        End If

    End Sub


    Function LeerLog(ByVal RutaArchivoLog As String, ByVal Todo As Boolean) As String
        Dim ArchivoLOG As New StreamReader(RutaArchivoLog)
        If Todo = True Then
            Dim Contenido As String = ArchivoLOG.ReadToEnd()
            ArchivoLOG.Close()
            Return Contenido
        Else
            Dim PrimerDosPuntos, SegundoDosPuntos As Integer
            Dim Buffer As String = ""
            Dim Buffer2 As String = ""
            Do While ArchivoLOG.EndOfStream = False
                Buffer = ArchivoLOG.ReadLine()
                ' A line qualifies when its second colon sits exactly three characters after the
                ' first; e.g. 12:34:56 has colons at positions 3 and 6, since InStr is 1-based.
                ' The line that follows it is then appended, preceded by a newline, so a non-empty
                ' result starts with a newline and no match returns an empty string.
                PrimerDosPuntos = InStr(Buffer, ":")
                If PrimerDosPuntos <> 0 Then
                    SegundoDosPuntos = InStr(PrimerDosPuntos + 1, Buffer, ":")
                    If PrimerDosPuntos + 3 = SegundoDosPuntos Then
                        Buffer2 &= vbNewLine & ArchivoLOG.ReadLine()
                    End If
                End If
            Loop
            ArchivoLOG.Close()
            LeerLog = Buffer2
        End If

    End Function

    Sub EncontrarIntervaloTiempo(ByVal RutaArchivoLog As String)
        Dim ArchivoLOG As New StreamReader(RutaArchivoLog)
        Dim Buffer As String = ""
        Dim Buffer2 As String = LeerLog(RutaArchivoLog, False)
        Dim Texto(Buffer2.Length) As Char
        Texto = Buffer2.ToCharArray()
        Dim Puntero As Integer
        Dim Tiempo As String

        Do While Puntero < Texto.Length And Tiempo <> ""
            If Texto(Puntero) = ":" Then
                Tiempo = EsHora(Texto, Puntero)
            End If
        Loop

        If Puntero < Texto.Length Then

        End If
        ArchivoLOG.Close()

    End Sub


    ''' <summary>
    ''' Applies the same colon-three-characters-later test as LeerLog to the character array, but
    ''' both branches return an empty string.
    ''' </summary>
    Function EsHora(ByVal Texto() As Char, ByVal PosicionDosPuntos As Integer) As String
        Dim x As Integer

        x = PosicionDosPuntos
        If Texto(x + 3) = ":" Then
            Dim Tiempo As String = ""

            Return ""
        Else
            Return ""
        End If

    End Function

End Class
