''' <summary>
''' Holds, as plain strings stored without checks, the executable to run, its parameters and a file
''' pattern. It also holds one condition value each for creation, modification and deletion. Carpeta
''' keeps one of these in its Acciones property, and nothing here reads or interprets the values.
''' </summary>
Public Class Accion
    Private c_Ejecutable As String
    Private c_Parametros As String
    Private c_Archivos As String

    'Condiciones
    Private c_Creacion As String
    Private c_Eliminacion As String
    Private c_Modificacion As String


    Public Property Ejecutable() As String
        Get
            Return c_Ejecutable
        End Get
        Set(ByVal value As String)
            c_Ejecutable = value
        End Set
    End Property

    Public Property Parametros() As String
        Get
            Return c_Parametros
        End Get
        Set(ByVal value As String)
            c_Parametros = value
        End Set
    End Property

    Public Property Archivos() As String
        Get
            Return c_Archivos
        End Get
        Set(ByVal value As String)
            c_Archivos = value
        End Set
    End Property

    'Condiciones 
    Public Property Creacion() As String
        Get
            Return c_Creacion
        End Get
        Set(ByVal value As String)
            c_Creacion = value
        End Set
    End Property

    Public Property Modificacion() As String
        Get
            Return c_Modificacion
        End Get
        Set(ByVal value As String)
            c_Modificacion = value
        End Set
    End Property

    Public Property Eliminacion() As String
        Get
            Return c_Eliminacion
        End Get
        Set(ByVal value As String)
            c_Eliminacion = value
        End Set
    End Property

End Class
