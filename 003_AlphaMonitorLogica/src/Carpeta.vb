''' <summary>
''' Describes a folder by its path, with one Accion and one clsWatcher attached to it. Setting Path
''' also sets Nombre to the last segment returned by FileSystem.GetName. When GetName yields an
''' empty string, Nombre takes the first two characters instead, so "C:\" would be named "C:". The
''' constructor goes through the Path property, so a new Carpeta always has a derived Nombre.
''' Setting Nombre directly overrides it until Path is set again.
''' </summary>
Public Class Carpeta

    Private c_Nombre As String
    Private c_Path As String
    Private c_Accion As Accion
    Private c_Watcher As clsWatcher

    Public Property Nombre() As String
        Get
            Return c_Nombre
        End Get
        Set(ByVal value As String)
            c_Nombre = value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return c_Path
        End Get
        Set(ByVal value As String)
            c_Path = value
            Dim NombreCarpeta As String = My.Computer.FileSystem.GetName(value)
            If NombreCarpeta = "" Then
                Nombre = Left(value, 2)
            Else
                Nombre = NombreCarpeta
            End If
        End Set
    End Property

    Public Property Acciones() As Accion
        Get
            Return c_Accion
        End Get
        Set(ByVal value As Accion)
            c_Accion = value
        End Set
    End Property

    Public Property Watcher() As clsWatcher
        Get
            Return c_Watcher
        End Get
        Set(ByVal value As clsWatcher)
            c_Watcher = value
        End Set
    End Property

    Public Sub New(ByVal Path As String)
        Me.Path = Path
    End Sub

End Class
