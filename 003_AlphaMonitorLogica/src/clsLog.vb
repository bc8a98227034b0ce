Imports System.IO

Public Class clsLog

    Private c_Ruta As String
    Private c_Fecha As String
    ''' <summary>
    ''' The writer is kept in a field, but each Escribir call opens it and closes it again.
    ''' </summary>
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
            ' There is one file per local day in Ruta, named day-month-year with no zero padding.
            ' It is opened for append and created if it is missing.
            Writer = New StreamWriter(Ruta & "\" & .Clock.LocalTime.Day & "-" & .Clock.LocalTime.Month & "-" & .Clock.LocalTime.Year & ".txt", True)
            ' Each entry starts with the local time and " - ".
            Writer.WriteLine(.Clock.LocalTime & " - " & Linea)
            Writer.Close()
        End With
    End Sub

End Class
