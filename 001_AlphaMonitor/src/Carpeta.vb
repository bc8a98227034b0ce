''' <summary>
''' Describes one folder to watch: its path, a display name derived from that path, the Accion to
''' apply and the clsWatcher attached to it. The name is recomputed on every Path assignment,
''' including the one in the constructor. The Accion and the watcher are only stored and must be
''' assigned by the caller.
''' </summary>
Public Class Carpeta
    Private c_Nombre As String
    Private c_Path As String
    Private c_Accion As Accion
    Private c_Watcher As clsWatcher

    'Esclavos 
    Public Sub New(ByVal Path As String)
        Me.Path = Path
    End Sub

    ''' <summary>
    ''' Propiedad nombre
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Nombre() As String
        Get
            Return c_Nombre
        End Get
        Set(ByVal value As String)
            c_Nombre = value
        End Set
    End Property

    ''' <summary>
    ''' Ruta del directorio que debe monitorearse
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Path() As String
        Get
            Return c_Path
        End Get
        Set(ByVal value As String)
            c_Path = value

            ' When GetName yields an empty string, as for a drive root such as "C:\", Nombre falls
            ' back to the first two characters, here "C:". For "C:\Datos\Entrada" it becomes
            ' "Entrada".
            Dim Nombre As String = My.Computer.FileSystem.GetName(value)

            If Nombre = "" Then
                Me.Nombre = Left(value, 2)
            Else
                Me.Nombre = Nombre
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


End Class
