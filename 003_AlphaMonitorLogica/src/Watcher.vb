''' <summary>
''' Watches one folder for files matching a filter, and reacts to creation, change and deletion by
''' showing a message or starting a program. Each Set* call attaches the handler for its event.
''' IniciarWatcher then turns events on, and DetenerWatcher turns them off without removing
''' handlers. All three events share the executable, its parameters and the Proceso used to test
''' whether it is running. So the last Set* call given an executable decides what any event
''' launches.
''' </summary>
Public Class Watcher

    Private WithEvents ControlWatcher As System.IO.FileSystemWatcher
    Dim MensajeCreacion As String
    Dim MensajeModificacion As String
    Dim MensajeEliminacion As String
    Dim Ejecutable As String
    Dim Parametros As String
    Dim Memoria As New clsMemoria
    Dim Proceso As Proceso

    ''' <summary>
    ''' FileSystemWatcher throws if PathCarpeta is not an existing directory. No events are raised
    ''' until IniciarWatcher runs.
    ''' </summary>
    Sub New(ByVal PathCarpeta As String, ByVal Archivos As String)

        ControlWatcher = New IO.FileSystemWatcher
        ControlWatcher.Path = PathCarpeta
        ControlWatcher.Filter = Archivos

    End Sub

    Sub IniciarWatcher()

        ControlWatcher.EnableRaisingEvents = True

    End Sub

    Sub DetenerWatcher()

        ControlWatcher.EnableRaisingEvents = False

    End Sub

    Sub SetCreacion(ByVal Mensaje As String)

        MensajeCreacion = Mensaje
        ' AddHandler adds another subscription on each call, so calling a Set* method twice runs
        ' that event's handler twice.
        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created

    End Sub

    Sub SetCreacion(ByVal Ejecutable As String, ByVal Parametros As String)

        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        ' Proceso is built from the executable path so that the handlers can ask, through
        ' NombreEjecutable, whether the program is already running.
        Me.Proceso = New Proceso(Ejecutable)


        AddHandler ControlWatcher.Created, AddressOf ControlWatcher_Created

    End Sub

    Sub SetModificacion(ByVal Mensaje As String)

        MensajeModificacion = Mensaje
        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed
    End Sub

    Sub SetModificacion(ByVal Ejecutable As String, ByVal Parametros As String)

        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)

        AddHandler ControlWatcher.Changed, AddressOf ControlWatcher_Changed

    End Sub

    Sub SetEliminacion(ByVal Mensaje As String)

        MensajeEliminacion = Mensaje
        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted
    End Sub


    Sub SetEliminacion(ByVal Ejecutable As String, ByVal Parametros As String)

        Me.Ejecutable = Ejecutable
        Me.Parametros = Parametros
        Me.Proceso = New Proceso(Ejecutable)

        AddHandler ControlWatcher.Deleted, AddressOf ControlWatcher_Deleted

    End Sub

    Private Sub ControlWatcher_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)

        ' A non-empty message takes priority over launching; otherwise the program starts only if
        ' it is not in memory. Disposing right after Start releases the Process object but leaves
        ' the started program running.
        If MensajeCreacion <> "" Then
            MsgBox(MensajeCreacion)
        ElseIf Not Memoria.EstaEnMemoria(Me.Proceso.NombreEjecutable) Then
            Dim p As New System.Diagnostics.Process
            p.StartInfo.FileName = Ejecutable
            p.StartInfo.Arguments = Parametros
            p.Start()
            p.Dispose()
        End If


    End Sub
    Private Sub ControlWatcher_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' Follows the same rule as the creation handler, using the modification message.
        If MensajeModificacion <> "" Then
            MsgBox(MensajeModificacion)
        ElseIf Not Memoria.EstaEnMemoria(Me.Proceso.NombreEjecutable) Then
            Dim p As New System.Diagnostics.Process
            p.StartInfo.FileName = Ejecutable
            p.StartInfo.Arguments = Parametros
            p.Start()
            p.Dispose()
        End If


    End Sub
    Private Sub ControlWatcher_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)

        ' Follows the same rule as the creation handler, using the deletion message.
        If MensajeEliminacion <> "" Then
            MsgBox(MensajeEliminacion)
        ElseIf Not Memoria.EstaEnMemoria(Me.Proceso.NombreEjecutable) Then
            Dim p As New System.Diagnostics.Process
            p.StartInfo.FileName = Ejecutable
            p.StartInfo.Arguments = Parametros
            p.Start()
            p.Dispose()
        End If


    End Sub


End Class
