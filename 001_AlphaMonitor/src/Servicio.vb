' Wraps a ServiceController for one Windows service on the local or a named computer, and keeps a
' Spanish status text in Estado. Each start, pause or stop command refreshes the controller and
' skips the request if the service is already in, or moving to, the target state. It then waits up
' to 30 seconds for the matching text by calling EstadoServicio repeatedly. Exceptions are shown
' in a message box instead of being raised, so callers learn the outcome only by reading Estado
' afterward.
Imports System.ServiceProcess

Public Class Servicio
    Private cls_Servicio As New ServiceController
    Private cls_Nombre As String
    Private cls_Estado As String

    'Esclavas 
    Public Sub New(ByVal Nombre As String, ByVal Equipo As String)
        cls_Nombre = Nombre
        cls_Servicio.ServiceName = Nombre
        ' An empty computer name becomes ".", the local machine.
        If Equipo = "" Then
            cls_Servicio.MachineName = "."
        Else
            cls_Servicio.MachineName = Equipo
        End If
        ' Fills Estado at construction, from the chosen computer.
        EstadoServicio()

    End Sub

    ''' <summary>
    ''' Inicia el servicio
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub IniciarServicio()
        Try
            cls_Servicio.Refresh()
            ' Running and StartPending both count as already started, so a second call during
            ' startup sends nothing.
            If Not cls_Servicio.Status = ServiceControllerStatus.Running And Not cls_Servicio.Status = ServiceControllerStatus.StartPending Then
                ' A paused service is resumed with Continue, and the method doesn't wait for it to
                ' reach Running.
                If cls_Servicio.Status = ServiceControllerStatus.Paused Then
                    cls_Servicio.Continue()
                Else
                    cls_Servicio.Start()
                    ' Returns once the service reports Running, or after 30 s, as when it fails
                    ' and stops again.
                    Dim Limite As Date = Now.AddSeconds(30)
                    While cls_Estado <> "Iniciado" And Now < Limite
                        EstadoServicio()
                    End While
                End If
            End If
            ' Refreshes Estado even when no command was sent, so it reflects the service as it was
            ' found.
            EstadoServicio()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Pausa el servicio.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PausarServicio()
        Try
            cls_Servicio.Refresh()
            ' Calling Pause on a service that doesn't accept pausing raises an exception, which
            ' the Catch below turns into a message box.
            If Not cls_Servicio.Status = ServiceControllerStatus.Paused And Not cls_Servicio.Status = ServiceControllerStatus.PausePending Then
                cls_Servicio.Pause()
                Dim Limite As Date = Now.AddSeconds(30)
                While cls_Estado <> "Pausado" And Now < Limite
                    EstadoServicio()
                End While
            End If
            EstadoServicio()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Detiene el servicio. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DetenerServicio()
        Try
            cls_Servicio.Refresh()
            If Not cls_Servicio.Status = ServiceControllerStatus.Stopped And Not cls_Servicio.Status = ServiceControllerStatus.StopPending Then
                cls_Servicio.Stop()
                Dim Limite As Date = Now.AddSeconds(30)
                While cls_Estado <> "Detenido" And Now < Limite
                    EstadoServicio()
                End While
            End If
            EstadoServicio()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Consulta el estado del servicio
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Estado() As String
        Get
            ' Returns the text stored by the last EstadoServicio call, without querying the
            ' service.
            Return cls_Estado
        End Get
    End Property

    ''' <summary>
    ''' Consulta el estado del servicio
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EstadoServicio()
        Try
            ' Refresh is needed because ServiceController caches Status; without it the wait loops
            ' would never see the state change.
            cls_Servicio.Refresh()
            ' Covers all seven ServiceControllerStatus values. The loops above compare against
            ' these exact texts, so changing one of them breaks their waits.
            Select Case cls_Servicio.Status
                Case ServiceControllerStatus.ContinuePending
                    cls_Estado = "ContinuacionPendiente"
                Case ServiceControllerStatus.Paused
                    cls_Estado = "Pausado"
                Case ServiceControllerStatus.PausePending
                    cls_Estado = "PausaPendiente"
                Case ServiceControllerStatus.Running
                    cls_Estado = "Iniciado"
                Case ServiceControllerStatus.StartPending
                    cls_Estado = "Iniciandose"
                Case ServiceControllerStatus.Stopped
                    cls_Estado = "Detenido"
                Case ServiceControllerStatus.StopPending
                    cls_Estado = "Deteniendose"
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
