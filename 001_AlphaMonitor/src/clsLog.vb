Imports System.Environment
Imports System.IO


''' <summary>
''' Appends timestamped lines to one text file per day inside Ruta.
''' </summary>
Public Class clsLog

    Private c_Ruta As String
    Private c_Fecha As String

    Private Writer As StreamWriter

    ''' <summary>
    ''' Ruta del archivo de log
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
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


    Public Sub New(ByVal Ruta As String)
        c_Ruta = Ruta
    End Sub

    ''' <summary>
    ''' Escribe una linea en el archivo
    ''' </summary>
    ''' <param name="Linea">Linea de texto que se desea escribir en el archivo</param>
    ''' <remarks></remarks>
    Public Sub Escribir(ByVal Linea As String)
        With My.Computer
            ' Ruta takes no trailing backslash. The file name is day-month-year without zero
            ' padding. The file is opened in append mode and closed after each line, so nothing
            ' stays locked between calls.
            Writer = New StreamWriter(Me.Ruta & "\" & .Clock.LocalTime.Day & "-" & .Clock.LocalTime.Month & "-" & .Clock.LocalTime.Year & ".txt", True)

            Writer.WriteLine(.Clock.LocalTime & " - " & Linea)
            Writer.Close()
        End With
    End Sub

End Class
