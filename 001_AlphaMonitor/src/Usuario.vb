''' <summary>
''' Holds a user name, password and domain as plain strings, stored and returned unchanged;
''' clsMemoria.EjecutarProceso takes one as a parameter.
''' </summary>
Public Class Usuario
    Private c_Nombre As String
    Private c_Contraseña As String
    Private c_Dominio As String

    Public Property Nombre() As String
        Get
            Return c_Nombre
        End Get
        Set(ByVal value As String)
            c_Nombre = value
        End Set
    End Property

    Public Property Contraseña() As String
        Get
            Return c_Contraseña
        End Get
        Set(ByVal value As String)
            c_Contraseña = value
        End Set
    End Property

    ''' <summary>
    ''' The domain is kept apart from Nombre and is not combined into one account string here.
    ''' </summary>
    Public Property Dominio() As String
        Get
            Return c_Dominio
        End Get
        Set(ByVal value As String)
            c_Dominio = value
        End Set
    End Property

End Class
