' Controls one named Windows service on the local or a remote computer through a
' ServiceController, keeping its last read status as a Spanish state string in cls_Estado, which
' Estado exposes. The constructor reads the status once. IniciarServicio, PausarServicio and
' DetenerServicio each refresh, do nothing if the service is already in the target state or its
' pending state, send the command, then call EstadoServicio repeatedly until cls_Estado reaches
' the target string or 30 seconds pass. Errors are shown in a message box instead of being thrown
' to the caller.
Imports System.ServiceProcess

Public Class Servicio
    Private cls_Servicio As New ServiceController
    Private cls_Nombre As String
    ''' <summary>
    ''' Set only by EstadoServicio; it stays Nothing until a status read succeeds and keeps its old
    ''' value when a later read fails.
    ''' </summary>
    Private cls_Estado As String

    Public ReadOnly Property Estado() As String
        Get
            Return cls_Estado
        End Get
    End Property


    Public Sub New(ByVal Nombre As String, ByVal Equipo As String)

        cls_Nombre = Nombre
        cls_Servicio.ServiceName = Nombre
        ' "." is the local computer; the status is read from the chosen one.
        If Equipo = "" Then
            cls_Servicio.MachineName = "."
        Else
            cls_Servicio.MachineName = Equipo
        End If
        EstadoServicio()

    End Sub

    Public Sub IniciarServicio()
        Try
            cls_Servicio.Refresh()
            ' Example: Stopped sends Start and waits; Paused sends Continue without waiting;
            ' Running or StartPending sends nothing.
            If Not cls_Servicio.Status = ServiceControllerStatus.Running And Not cls_Servicio.Status = ServiceControllerStatus.StartPending Then
                If cls_Servicio.Status = ServiceControllerStatus.Paused Then
                    cls_Servicio.[Continue]()
                Else
                    cls_Servicio.Start()
                    ' Polls with no delay until the service reports Running, or for 30 s at most,
                    ' as when it fails and stops again.
                    Dim Limite As Date = Now.AddSeconds(30)
                    Do While cls_Estado <> "Iniciado" And Now < Limite
                        EstadoServicio()
                    Loop
                End If
            End If
            EstadoServicio()
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub PausarServicio()
        Try
            cls_Servicio.Refresh()
            If Not cls_Servicio.Status = ServiceControllerStatus.Paused And Not cls_Servicio.Status = ServiceControllerStatus.PausePending Then
                cls_Servicio.Pause()
                Dim Limite As Date = Now.AddSeconds(30)
                ' Same bounded polling as IniciarServicio, ending at Pausado or after 30 seconds.
                Do While cls_Estado <> "Pausado" And Now < Limite
                    EstadoServicio()
                Loop
            End If
            EstadoServicio()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub DetenerServicio()
        Try
            cls_Servicio.Refresh()
            If Not cls_Servicio.Status = ServiceControllerStatus.Stopped And Not cls_Servicio.Status = ServiceControllerStatus.StopPending Then
                cls_Servicio.[Stop]()
                Dim Limite As Date = Now.AddSeconds(30)
                Do While cls_Estado <> "Detenido" And Now < Limite
                    EstadoServicio()
                Loop
            End If
            EstadoServicio()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes before reading because ServiceController caches Status; if the refresh throws,
    ''' cls_Estado keeps its old value, so a polling loop simply runs on until its deadline.
    ''' </summary>
    Public Sub EstadoServicio()
        Try
            cls_Servicio.Refresh()
            Select Case cls_Servicio.Status
                Case ServiceControllerStatus.ContinuePending : cls_Estado = "ContinuacionPendiente"

                Case ServiceControllerStatus.Paused : cls_Estado = "Pausado"

                Case ServiceControllerStatus.PausePending : cls_Estado = "PausaPendiente"

                Case ServiceControllerStatus.Running : cls_Estado = "Iniciado"

                Case ServiceControllerStatus.StartPending : cls_Estado = "Iniciandose"

                Case ServiceControllerStatus.Stopped : cls_Estado = "Detenido"

                Case ServiceControllerStatus.StopPending : cls_Estado = "Deteniendose"

            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
