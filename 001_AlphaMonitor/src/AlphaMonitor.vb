''' <summary>
''' Windows service that, on a timer, starts each watched program that is not running and whose file
''' exists.
''' </summary>
Public Class AlphaMonitor
    Inherits System.ServiceProcess.ServiceBase

    'UserService overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed last, after the designer components.
        MyBase.Dispose(disposing)
    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New AlphaMonitor}

        ' Run blocks until every service in the array has stopped.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ServiceName = "AlphaMonitor"
    End Sub

    Private Timer As System.Threading.Timer
    Private intervalo As Integer = 50000
    Private aplicacion As String
    Private comprobar As String
    Private Writer As IO.StreamWriter
    Private writeFile As IO.FileStream
    Private Inicio As Boolean = True
    Public RutaConfiguracionXML As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add initialization code after the call to InitializeComponent
        Me.CanPauseAndContinue = True
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        'Add code here to start your service. Returns control to the OS after 
        'setting up.

        Dim objTimerCallback As New System.Threading.TimerCallback(AddressOf EjecutarProcesos)
        ' First tick comes after 10000 ms, then every 10000 ms; the field keeps the timer
        ' referenced so it is not collected.
        Timer = New System.Threading.Timer(objTimerCallback, Nothing, 10000, 10000)
        Log.getLog.Info("------------ Servicio Iniciado ------------")
    End Sub

    Protected Overrides Sub OnStop()
        'Add code here to perform any tear-down necessary to stop your service.

        Timer.Dispose()

        Log.getLog.Info("------------ Servicio Detenido ------------")
    End Sub

    Protected Overrides Sub OnPause()
        ' Pausing disposes the timer instead of changing its period, so OnContinue must build a
        ' new one; a tick already running still finishes.
        Timer.Dispose()
        Log.getLog.Info("------------ Servicio Pausado ------------")
    End Sub

    Protected Overrides Sub OnContinue()
        ' Same delay and period as OnStart; keep both in step.
        Dim objTimerCallback As New System.Threading.TimerCallback(AddressOf EjecutarProcesos)
        Timer = New System.Threading.Timer(objTimerCallback, Nothing, 10000, 10000)
        Log.getLog.Info("------------ Servicio Iniciado ------------")
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, and a pass longer than 10 s can overlap the next one.
    ''' </summary>
    Private Sub EjecutarProcesos(ByVal objeto As Object)

        Try

            Dim Procesos As Collection = Sistema.getInstancia.ObtenerProcesosAControlar
            Dim Carpetas As Collection = Sistema.getInstancia.ObtenerCarpetasControlar

            Dim Ficheros As Microsoft.VisualBasic.MyServices.FileSystemProxy = My.Computer.FileSystem

            Log.getLog.Info("------------ Ejecución de Procesos ------------")

            Dim Proceso As Proceso

            For Each Proceso In Procesos

                Log.getLog.Info("Comienza recorrido de procesos a controlar")
                ' A program counts as running by its Nombre, not by its Path.
                If Not Sistema.getInstancia.EstaEnMemoria(Proceso.Nombre) Then
                    Log.getLog.Info("El proceso " & Proceso.Nombre & " no esta en memoria")
                    If Ficheros.FileExists(Proceso.Path) Then
                        Log.getLog.Info("El path del proceso es correcto")
                        If Sistema.getInstancia.EjecutarProceso(Proceso) Then
                            Log.getLog.Info("Ejecutando Proceso: " & Proceso.Nombre & ": " & Proceso.Path)
                        Else
                            Log.getLog.Info("No se pudo ejecutar el proceso " & Proceso.Nombre & " debido a que no se cumple alguna de sus condiciones de ejecucion")
                        End If
                    Else
                        Log.getLog.Info("El archivo " & Proceso.Path & " no existe")
                    End If
                Else
                    Log.getLog.Info("El Proceso " & Proceso.Nombre & " se esta ejecutando")
                End If

            Next

            Log.getLog.Info("-----------------------------------------------")

        Catch ex As Exception

            ' Every exception is caught and only logged, so a failing pass neither stops the timer
            ' nor ends the process.
            Dim Traza As New System.Diagnostics.StackTrace(ex)
            Log.getLog.Info(ex.Message & " - Linea: " & Traza.GetFrame(0).GetFileLineNumber)

        End Try

    End Sub

End Class
