''' <summary>
''' Pairs a dependency Proceso with a Control string. Sistema.EjecutarProceso starts the dependency
''' on "Ejecutar", stops the launch on "Verificar" and ignores any other value.
''' </summary>
Public Class CondicionEjecucion

    Private c_Proceso As Proceso
    Private c_Control As String

    Public Property Proceso() As Proceso
        Get
            Return c_Proceso
        End Get
        Set(ByVal value As Proceso)
            c_Proceso = value
        End Set
    End Property

    Public Property Control() As String
        Get
            Return c_Control
        End Get
        Set(ByVal value As String)
            c_Control = value
        End Set
    End Property

End Class
