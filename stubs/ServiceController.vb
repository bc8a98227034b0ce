' Stand-in for the Windows Service Control Manager, compiled in only where the OS is not Windows,
' where every call of System.ServiceProcess.ServiceController throws. It drives services that
' mono-service runs: the service named N is N.exe in the folder of the program that asks, with the
' lock file /tmp/N.lock that holds its pid. A name with no N.exe there is not installed.
Imports System.ServiceProcess

Public Class ServiceController
    Public Property ServiceName As String
    Public Property MachineName As String

    Private ReadOnly Property Programa As String
        Get
            Dim Ruta As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ServiceName & ".exe")
            If Not IO.File.Exists(Ruta) Then Throw New InvalidOperationException("El servicio " & ServiceName & " no esta instalado")
            Return Ruta
        End Get
    End Property

    Private ReadOnly Property Bloqueo As String
        Get
            Return "/tmp/" & ServiceName & ".lock"
        End Get
    End Property

    Private ReadOnly Property MarcaPausa As String
        Get
            Return "/tmp/" & ServiceName & ".paused"
        End Get
    End Property

    Private Function Pid() As String
        Dim Texto As String = Programa ' throws when the service is not installed
        If Not IO.File.Exists(Bloqueo) Then Return ""
        Texto = IO.File.ReadAllText(Bloqueo).Trim()
        If Texto = "" OrElse Not IO.Directory.Exists("/proc/" & Texto) Then Return ""
        Return Texto
    End Function

    Public Sub Refresh()
    End Sub

    Public ReadOnly Property Status As ServiceControllerStatus
        Get
            Dim Proceso As String = Pid()
            If Proceso = "" Then Return ServiceControllerStatus.Stopped
            ' mono-service catches SIGUSR1 once the service has started; a signal sent before that
            ' would end the process, so until then the service is starting.
            Dim Atrapadas As String = IO.File.ReadAllLines("/proc/" & Proceso & "/status").First(Function(L) L.StartsWith("SigCgt:")).Substring(7).Trim()
            If (Convert.ToUInt64(Atrapadas, 16) And &H200UL) = 0 Then Return ServiceControllerStatus.StartPending
            If IO.File.Exists(MarcaPausa) Then Return ServiceControllerStatus.Paused
            Return ServiceControllerStatus.Running
        End Get
    End Property

    Public Sub Start()
        IO.File.Delete(MarcaPausa)
        ' A service has no desktop, so it does not inherit the asking program's X display.
        Dim Inicio As New ProcessStartInfo("mono-service", "-l:" & Bloqueo & " -n:" & ServiceName & " """ & Programa & """")
        Inicio.UseShellExecute = False
        Inicio.EnvironmentVariables.Remove("DISPLAY")
        Process.Start(Inicio).WaitForExit()
    End Sub

    Public Sub [Stop]()
        Senal("TERM")
        IO.File.Delete(MarcaPausa)
    End Sub

    Public Sub Pause()
        Senal("USR1")
        IO.File.WriteAllText(MarcaPausa, "")
    End Sub

    Public Sub [Continue]()
        Senal("USR2")
        IO.File.Delete(MarcaPausa)
    End Sub

    Private Sub Senal(ByVal Nombre As String)
        Dim Proceso As String = Pid()
        If Proceso = "" Then Throw New InvalidOperationException("El servicio " & ServiceName & " no se esta ejecutando")
        Process.Start("kill", "-" & Nombre & " " & Proceso).WaitForExit()
    End Sub
End Class
