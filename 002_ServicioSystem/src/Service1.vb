' Runs as a Windows service that periodically restarts monitored processes and a companion
' service. Main hands a single Service1 to the Service Control Manager, which then calls OnStart,
' OnPause, OnContinue and OnStop. Start and continue create a System.Threading.Timer that calls
' EjecutarProcesos every 10 seconds, while pause and stop dispose it so the ticks cease. Each tick
' reads the monitored processes from the Sistema singleton, relaunches those not in memory, and
' asks Servicio to start the MonitorArchivosOFTP service on this computer.
Imports System.ServiceProcess
Imports System.Threading
Imports System.IO
Imports AlphaMonitorLogica.Log
Imports AlphaMonitorLogica.Sistema
Imports AlphaMonitorLogica

Public Class Service1

#Region "Declaraciones"

    ''' <summary>
    ''' Created by OnStart and OnContinue and disposed by OnStop and OnPause, which rely on it
    ''' having been created first.
    ''' </summary>
    Private Timer As Timer
    Private intervalo As Integer = 50000
    Private aplicacion As String
    Private comprobar As String
    Private Writer As StreamWriter
    Private writeFile As FileStream
    Private Inicio As Boolean = True

#End Region

#Region "Objeto Xml"
    Public RutaConfiguracionXML As String
#End Region


#Region "Main"

    <System.Diagnostics.DebuggerNonUserCode()> _
    <MTAThread()> _
    Public Shared Sub Main()

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, add a second service object
        ' to the array below.
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1()}
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)

    End Sub

#End Region


#Region "Inicio y Fin de Servicio"
    Protected Overrides Sub OnStart(ByVal args() As String)

        Dim timerDelegate As New TimerCallback(AddressOf EjecutarProcesos)
        ' The first tick comes 10000 ms after start and then every 10000 ms; ticks run on
        ' thread-pool threads, so a tick slower than the period can overlap the next one.
        Timer = New Timer(timerDelegate, Nothing, 10000, 10000)
        getLog.Info("------------ Servicio Iniciado ------------")

    End Sub

    Protected Overrides Sub OnStop()

        Timer.Dispose()
        getLog.Info("------------ Servicio Detenido ------------")

    End Sub
#End Region

#Region "Pausa y Continuar Servicio"

    Protected Overrides Sub OnPause()
        Timer.Dispose()
        getLog.Info("------------ Servicio Pausado ------------")

    End Sub

    Protected Overrides Sub OnContinue()
        Dim timerDelegate As New TimerCallback(AddressOf EjecutarProcesos)
        ' Pause disposed the previous timer, so a new one is built here with the same 10-second
        ' schedule.
        Timer = New Timer(timerDelegate, Nothing, 10000, 10000)
        getLog.Info("------------ Servicio Iniciado ------------")
    End Sub

#End Region

#Region "Funciones del Servicio"

    ''' <summary>
    ''' Este método se ejecuta cada 10 segundos por el thread Timer. Está diseñado para ejecutar
    ''' cada proceso del sistema que se desea monitorear constantemente
    ''' </summary>
    ''' <param name="objeto">Variable Auxiliar necesaria para definir el delegado Timer</param>
    Private Sub EjecutarProcesos(ByVal objeto As Object)

        Try
            Dim procesos As Collection = Sistema.getInstancia.ObtenerProcesosAControlar()
            Dim carpetas As Collection = Sistema.getInstancia.ObtenerCarpetasControlar()
            Dim archivos As Microsoft.VisualBasic.MyServices.FileSystemProxy
            archivos = My.Computer.FileSystem

            getLog.Info("------------ Ejecución de Procesos ------------")


            For Each proc As Proceso In procesos
                getLog.Info("Comienza recorrido de procesos a controlar")
                ' A process is relaunched only when it is absent from memory and its file still
                ' exists; a False result from EjecutarProceso is logged as an unmet run condition.
                If Not Sistema.getInstancia.EstaEnMemoria(proc.Nombre) Then
                    getLog.Info("El proceso " & proc.Nombre & " no esta en memoria")
                    If archivos.FileExists(proc.Path) Then
                        getLog.Info("El path del proceso es correcto")
                        If Sistema.getInstancia.EjecutarProceso(proc) Then
                            getLog.Info("Ejecutando Proceso: " & proc.Nombre & ": " & proc.Path)
                        Else
                            getLog.Info("No se pudo ejecutar el proceso " & proc.Nombre & " debido a que no se cumple alguna de sus condiciones de ejecucion")
                        End If


                    Else
                        getLog.Info("El archivo " & proc.Path & " no existe")
                    End If

                Else
                    getLog.Info("El Proceso " & proc.Nombre & " se esta ejecutando")
                End If
            Next
            getLog.Info("-----------------------------------------------")

            Try
                ' An empty machine name makes Servicio target the local computer; any error here
                ' is dropped so it cannot reach the outer handler.
                Dim serv As New Servicio("MonitorArchivosOFTP", "")
                serv.IniciarServicio()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Every failure in a tick is caught and logged here, so the exception never escapes
            ' the timer callback and the timer keeps firing.
            Dim traza As New StackTrace(ex)
            getLog.Info(ex.Message & " - Linea: " & traza.GetFrame(0).GetFileLineNumber())
        End Try

    End Sub


#End Region


End Class
