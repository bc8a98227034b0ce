''' <summary>
''' Pairs a Proceso with a Boolean Ejecutar flag. Both properties only store what they are given.
''' Ejecutar defaults to False and Proceso to Nothing.
''' </summary>
Public Class Nodo

    Private c_Proceso As Proceso
    Private c_Ejecutar As Boolean

    Public Property Proceso() As Proceso
        Get
            Return c_Proceso
        End Get
        Set(ByVal value As Proceso)
            c_Proceso = value
        End Set
    End Property

    Public Property Ejecutar() As Boolean
        Get
            Return c_Ejecutar
        End Get
        Set(ByVal value As Boolean)
            c_Ejecutar = value
        End Set
    End Property

End Class
