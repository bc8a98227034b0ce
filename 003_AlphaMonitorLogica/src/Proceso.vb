''' <summary>
''' Describes an executable and its launch conditions. Setting a non-empty Path runs three steps in
''' order: it refreshes Version through clsVersiones, derives NombreEjecutable by removing the
''' extension from the file name, and then asks the Sistema singleton whether that name is in
''' memory. The memory check uses the derived name, so that order must stay. For example,
''' "C:\App\mon.exe" gives "mon". An empty Path leaves all of these at their defaults. Version is
''' also refreshed on every read. Nombre is not derived from the path and has to be set separately.
''' The constructor creates an empty CondicionesEjecucion after setting Path.
''' </summary>
Public Class Proceso

    Private c_Nombre As String = ""
    Private c_NombreEjecutable As String = ""
    Private c_Path As String = ""
    Private c_Version As String = ""
    Private c_EnMemoria As Boolean = False
    Private c_CondicionesEjecucion As Collection

    Public Property Nombre() As String
        Get
            Return c_Nombre
        End Get
        Set(ByVal value As String)
            c_Nombre = value
        End Set
    End Property

    Public ReadOnly Property NombreEjecutable() As String
        Get
            Return c_NombreEjecutable
        End Get
    End Property

    Public Property Path() As String
        Get
            Return c_Path
        End Get
        Set(ByVal value As String)
            c_Path = value
            If value <> "" Then
                ObtenerVersion()
                ObtenerNombreEjecutable()
                VerificarEstaEnMemoria()
            End If
        End Set
    End Property

    Public ReadOnly Property Version() As String
        Get
            ObtenerVersion()
            Return c_Version
        End Get
    End Property

    Public Property EnMemoria() As Boolean
        Get
            Return c_EnMemoria
        End Get
        Set(ByVal value As Boolean)
            c_EnMemoria = value
        End Set
    End Property

    Public Sub New(ByVal Path As String)
        Me.Path = Path
        CondicionesEjecucion = New Collection
    End Sub

    Public Property CondicionesEjecucion() As Collection
        Get
            Return c_CondicionesEjecucion
        End Get
        Set(ByVal value As Collection)
            c_CondicionesEjecucion = value
        End Set
    End Property

    Private Sub ObtenerVersion()
        Dim Versiones As New clsVersiones
        c_Version = Versiones.ObtenerVersion(c_Path)
    End Sub

    Private Sub VerificarEstaEnMemoria()
        c_EnMemoria = Sistema.getInstancia().EstaEnMemoria(c_NombreEjecutable)
    End Sub

    Private Sub ObtenerNombreEjecutable()
        Dim FS = My.Computer.FileSystem
        c_NombreEjecutable = Replace(FS.GetName(c_Path), FS.GetFileInfo(c_Path).Extension, "")
    End Sub

End Class
