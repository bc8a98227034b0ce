''' <summary>
''' Describes a program by its executable path. Assigning a non-empty Path, which the constructor
''' does, fills in the file version, the file name without extension and whether a process with that
''' name is running. Version is re-read from the file on each get. EnMemoria keeps the value from
''' the last Path assignment unless it is set directly.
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

    ''' <summary>
    ''' Ruta del ejecutable del proceso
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
            ' An empty path leaves the version, the executable name and EnMemoria at their
            ' defaults of "" and False.
            If value <> "" Then
                ObtenerVersion()
                ' This must run before VerificarEstaEnMemoria, which looks up processes by
                ' c_NombreEjecutable.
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
        c_EnMemoria = Sistema.getInstancia.EstaEnMemoria(c_NombreEjecutable)
    End Sub

    Private Sub ObtenerNombreEjecutable()
        With My.Computer.FileSystem
            ' For "C:\Apps\notepad.exe", GetName gives "notepad.exe" and the extension is ".exe",
            ' so the result is "notepad".
            c_NombreEjecutable = Replace(.GetName(c_Path), .GetFileInfo(c_Path).Extension, "")
        End With
    End Sub

End Class
