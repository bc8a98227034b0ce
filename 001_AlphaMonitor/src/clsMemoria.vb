Imports System.Diagnostics

Public Class clsMemoria
    Private Procesos() As Process

    ''' <summary>
    ''' Obtiene todos los procesos que están cargados en la memoria
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ObtenerProcesosMemoria()
        ' Only a snapshot; the next EstaEnMemoria call overwrites it.
        Procesos = Process.GetProcesses()
    End Sub

    ''' <summary>
    ''' Indica si un proceso esta ejecutándose o no
    ''' </summary>
    ''' <param name="Nombre">Nombre del proceso sin la extensión, por ejemplo "Notepad"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EstaEnMemoria(ByVal Nombre As String)
        ' Matches the process name without path or extension, and any running instance counts.
        Procesos = Process.GetProcessesByName(Nombre)
        If Procesos.Length = 0 OrElse Procesos Is Nothing Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Ejecuta un proceso
    ''' </summary>
    ''' <param name="Path">Ruta del proceso que se desea ejecutar</param>
    ''' <remarks></remarks>
    Public Sub EjecutarProceso(ByVal Path As String, ByVal Usuario As Usuario)
        Dim Ejecutor As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Velvanor\AlphaMonitor\EjecucionProceso.exe"
        Sistema.getInstancia.EscribirLog("Ejecutar proceso a traves de : " & Ejecutor)
        Sistema.getInstancia.EscribirLog("Ejecutando proceso: " & Path)
        ' Path is quoted so spaces survive as one argument. Shell returns once the launcher starts
        ' and does not wait for it.
        Shell(Ejecutor & " " & Chr(34) & Path & Chr(34))
        ' Logged after launching, not after the target finishes.
        Sistema.getInstancia.EscribirLog("Proceso ejecutado")
    End Sub

End Class
