' Watches one folder for files matching a filter and, for each enabled event kind (created,
' changed, deleted), either shows a fixed message box or starts an external program. The
' constructor sets the folder and filter, the Set methods attach one handler per event kind, and
' IniciarWatcher must then be called before any event is raised. The executable, its arguments and
' the Proceso object are shared by all three event kinds, so the last executable overload called
' decides what every launching event runs.
Imports System.IO
Public Class clsWatcher
    Private WithEvents ControlWatcher As FileSystemWatcher
    Private MensajeCreacion, MensajeModificacion, MensajeEliminacion As String
    Private Ejecutable, Parametros As String
    ''' <summary>
    ''' Used only to check whether the target program is already running before another copy is
    ''' launched.
    ''' </summary>
    Private Memoria As New clsMemoria
    Private Proceso As Proceso

    ''' <summary>
    ''' PathCarpeta is the watched folder and Archivos a FileSystemWatcher filter such as "*.txt";
    ''' nothing is watched until IniciarWatcher.
    ''' </summary>
    Public Sub New(PathCarpeta As String, Archivos As String)
        ControlWatcher = New FileSystemWatcher
        ControlWatcher.Path = PathCarpeta
        ControlWatcher.Filter = Archivos
    End Sub

    Public Sub IniciarWatcher()
        ControlWatcher.EnableRaisingEvents = True
    End Sub

    Public Sub DetenerWatcher()
        ControlWatcher.EnableRaisingEvents = False
    End Sub

    ''' <summary>
    ''' A non-empty message set here makes the handler show it and skip any launch for this event
    ''' kind.
    ''' </summary>
    Public Sub SetCreacion(Mensaje As String)
        MensajeCreacion = Mensaje
        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created
    End Sub
    Public Sub SetCreacion(Ejecutable As String, Parametros As String)
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created
    End Sub
    Public Sub SetModificacion(Mensaje As String)
        MensajeModificacion = Mensaje
        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed
    End Sub
    Public Sub SetModificacion(Ejecutable As String, Parametros As String)
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed
    End Sub
    Public Sub SetEliminacion(Mensaje As String)
        MensajeEliminacion = Mensaje
        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted
    End Sub
    Public Sub SetEliminacion(Ejecutable As String, Parametros As String)
        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)
        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted
    End Sub

    Private Sub ControlWatcher_Created(ByVal sender As Object, _
                                       ByVal e As System.IO.FileSystemEventArgs)
        ' In VB an unset (Nothing) string compares equal to "", so with no message the handler
        ' goes on to launch Ejecutable.
        If MensajeCreacion <> "" Then
            MsgBox(MensajeCreacion)
        Else
            ' No new copy is started while EstaEnMemoria reports Proceso.NombreEjecutable as
            ' present.
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                Dim Procss As New Diagnostics.Process
                Procss.StartInfo.FileName = Ejecutable
                Procss.StartInfo.Arguments = Parametros
                Procss.Start()
                ' Dispose frees only this Process object; the started program keeps running.
                Procss.Dispose()
            End If
        End If
    End Sub
    Private Sub ControlWatcher_Changed(ByVal sender As Object, _
                                       ByVal e As System.IO.FileSystemEventArgs)
        If MensajeModificacion <> "" Then
            MsgBox(MensajeModificacion)
        Else
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                Dim Procss As New Diagnostics.Process
                Procss.StartInfo.FileName = Ejecutable
                Procss.StartInfo.Arguments = Parametros
                Procss.Start()
                Procss.Dispose()
            End If
        End If
    End Sub
    Private Sub ControlWatcher_Deleted(ByVal sender As Object, _
                                       ByVal e As System.IO.FileSystemEventArgs)
        If MensajeEliminacion <> "" Then
            MsgBox(MensajeEliminacion)
        Else
            If Not Memoria.EstaEnMemoria(Proceso.NombreEjecutable) Then
                Dim Procss As New Diagnostics.Process
                Procss.StartInfo.FileName = Ejecutable
                Procss.StartInfo.Arguments = Parametros
                Procss.Start()
                Procss.Dispose()
            End If
        End If
    End Sub
End Class
