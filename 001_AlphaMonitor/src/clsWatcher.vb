Imports System.IO
Imports System.ServiceProcess


''' <summary>
''' Clase que permite monitorear un directorio en busca de cambios. 
''' </summary>
''' <remarks></remarks>
Public Class clsWatcher
    ''' <summary>
    ''' One watcher per folder. No events are raised until IniciarWatcher is called.
    ''' </summary>
    Private WithEvents ControlWatcher As FileSystemWatcher
    Private MensajeCreacion As String, MensajeModificacion As String, MensajeEliminacion As String
    Private Ejecutable As String, Parametros As String
    Private Memoria As New clsMemoria
    Private Proceso As Proceso

    ''' <summary>
    ''' Inicia una instancia de la clase Watcher
    ''' </summary>
    ''' <param name="PathCarpeta">Ruta de la carpeta que se desea monitorear</param>
    ''' <param name="Archivos">Nombre de los archivos que se desea monitorear, utilizar en caso de monitorear todos los archivos *.*</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal PathCarpeta As String, ByVal Archivos As String)
        ' Setting Path throws ArgumentException when the folder does not exist.
        ControlWatcher = New FileSystemWatcher()
        ControlWatcher.Path = PathCarpeta
        ' Filter is a wildcard pattern; "*.*" covers every file.
        ControlWatcher.Filter = Archivos
    End Sub

    ''' <summary>
    ''' Inicia el monitoreo de los cambios en la carpeta
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub IniciarWatcher()
        ' Handlers run on thread-pool threads, not on the thread that started the watcher.
        ControlWatcher.EnableRaisingEvents = True
    End Sub

    ''' <summary>
    ''' Detiene el monitoreo de los cambios de la carpeta
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DetenerWatcher()
        ControlWatcher.EnableRaisingEvents = False
    End Sub

    ''' <summary>
    ''' Configura un mensaje que se desplegará si un archivo es creado en la carpeta vigilada
    ''' </summary>
    ''' <param name="Mensaje">Mensaje que se desea desplegar si de detecta la creación de un archivo</param>
    ''' <remarks></remarks>
    Public Sub SetCreacion(ByVal Mensaje As String)
        MensajeCreacion = Mensaje
        ' Each Set call adds another handler, so calling one twice runs its handler twice per
        ' event.
        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created
    End Sub

    ''' <summary>
    ''' Configura la ejecución de un proceso en caso de detectarse la creación de un archivo
    ''' </summary>
    ''' <param name="Ejecutable">Nombre del proceso que se desea ejecutar</param>
    ''' <param name="Parametros">Parámetros del proceso que se desea ejecutar</param>
    ''' <remarks></remarks>
    Public Sub SetCreacion(ByVal Ejecutable As String, ByVal Parametros As String)
        ' Ejecutable and Proceso are shared by all three events. The last executable overload
        ' called sets what every event starts.
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created
    End Sub

    ''' <summary>
    ''' Configura un mensaje que se desplegará si un archivo es modificado en la carpeta vigilada
    ''' </summary>
    ''' <param name="Mensaje">Mensaje que se desea desplegar si de detecta la modificación de un archivo</param>
    ''' <remarks></remarks>
    Public Sub SetModificacion(ByVal Mensaje As String)
        MensajeModificacion = Mensaje
        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed
    End Sub

    ''' <summary>
    ''' Configura la ejecución de un proceso en caso de detectarse la modificación de un archivo en la carpeta vigilada
    ''' </summary>
    ''' <param name="Ejecutable">Nombre del proceso que se desea ejecutar</param>
    ''' <param name="Parametros">Parámetros del proceso que se desea ejecutar</param>
    ''' <remarks></remarks>
    Public Sub SetModificacion(ByVal Ejecutable As String, ByVal Parametros As String)
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed
    End Sub

    ''' <summary>
    ''' Configura un mensaje que se desplegará si un archivo es eliminado en la carpeta vigilada
    ''' </summary>
    ''' <param name="Mensaje">Mensaje que se desea desplegar si de detecta la eliminación de un archivo</param>
    ''' <remarks></remarks>
    Public Sub SetEliminacion(ByVal Mensaje As String)
        MensajeEliminacion = Mensaje
        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted
    End Sub

    ''' <summary>
    ''' Configura la ejecución de un proceso en caso de detectarse la eliminación de un archivo en la carpeta vigilada
    ''' </summary>
    ''' <param name="Ejecutable">Nombre del proceso que se desea ejecutar</param>
    ''' <param name="Parametros">Parámetros del proceso que se desea ejecutar</param>
    ''' <remarks></remarks>
    Public Sub SetEliminacion(ByVal Ejecutable As String, ByVal Parametros As String)
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted
    End Sub

    ''' <summary>
    ''' Detecta que se ha creado un archivo
    ''' </summary>
    ''' <param name="sender">Nombre del directorio en que se detecto el cambio?</param>
    ''' <param name="e">Nombre del archivo donde se genero el cambio</param>
    ''' <remarks></remarks>
    Private Sub ControlWatcher_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' A non-empty message takes precedence, and the process is then never started for this
        ' event. With only the message overload used, Proceso stays Nothing.
        If MensajeCreacion <> "" Then
            MsgBox(MensajeCreacion)
        Else
            ' Skips starting when an instance is already running, which also absorbs repeated
            ' events for a single change.
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                ' This local Process shadows the Proceso field; the check above used the field.
                Dim Proceso As New Process
                Proceso.StartInfo.FileName = Ejecutable
                Proceso.StartInfo.Arguments = Parametros
                Proceso.Start()
                Proceso.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Detecta que se ha modificado un archivo
    ''' </summary>
    ''' <param name="sender">Nombre del directorio en que se detecto el cambio?</param>
    ''' <param name="e">Nombre del archivo donde se genero el cambio</param>
    ''' <remarks></remarks>
    Private Sub ControlWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' Changed may fire several times for one write; the running check keeps this to a single
        ' instance.
        If MensajeModificacion <> "" Then
            MsgBox(MensajeModificacion)
        Else
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                Dim Proceso As New Process
                Proceso.StartInfo.FileName = Ejecutable
                Proceso.StartInfo.Arguments = Parametros
                Proceso.Start()
                Proceso.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Detecta que se ha eliminado un archivo
    ''' </summary>
    ''' <param name="sender">Nombre del directorio en que se detecto el cambio?</param>
    ''' <param name="e">Nombre del archivo donde se genero el cambio</param>
    ''' <remarks></remarks>
    Private Sub ControlWatcher_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' When a message is set, only the message is shown and nothing is started.
        If MensajeEliminacion <> "" Then
            MsgBox(MensajeEliminacion)
        Else
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                Dim Proceso As New Process
                Proceso.StartInfo.FileName = Ejecutable
                Proceso.StartInfo.Arguments = Parametros
                Proceso.Start()
                Proceso.Dispose()
            End If
        End If
    End Sub

End Class
