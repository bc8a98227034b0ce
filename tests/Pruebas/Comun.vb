<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the Configuracion.xml that the code reads, native programs to keep
''' running, waiting, and running a service under mono-service.
''' </summary>
Public Module Comun
    Public Const RutaConfiguracion As String = "/Alpha 2000/AlphaMonitor/Configuracion.xml"
    Public ReadOnly Carpeta As String = "/tmp/alphamonitor-pruebas"

    ''' <summary>Writes Configuracion.xml with the given Proceso elements and an empty account.</summary>
    Public Sub EscribirConfiguracion(ByVal Procesos As String)
        Directory.CreateDirectory("/Alpha 2000/AlphaMonitor")
        File.WriteAllText(RutaConfiguracion, "<?xml version=""1.0"" encoding=""utf-8""?><doc><Procesos><Controlar>" & Procesos &
            "</Controlar></Procesos><Permiso><Usuario Nombre="""" Contraseña="""" Dominio="""" /></Permiso></doc>")
    End Sub

    ''' <summary>A native program that sleeps until it is killed, built once with cc.</summary>
    Public Function Programa(ByVal Nombre As String) As String
        Dim Ruta As String = Carpeta & "/" & Nombre
        If Not File.Exists(Ruta) Then
            Directory.CreateDirectory(Carpeta)
            File.WriteAllText(Ruta & ".c", "#include <unistd.h>" & vbLf & "int main(){for(;;)sleep(1);}" & vbLf)
            Process.Start("cc", "-o " & Ruta & " " & Ruta & ".c").WaitForExit()
        End If
        Matar(Nombre)
        Return Ruta
    End Function

    Public Function Corre(ByVal Nombre As String) As Boolean
        Return Process.GetProcessesByName(Nombre).Length > 0
    End Function

    Public Sub Matar(ByVal Nombre As String)
        For Each P As Process In Process.GetProcessesByName(Nombre)
            P.Kill()
            P.WaitForExit()
        Next
    End Sub

    Public Function Esperar(ByVal Condicion As Func(Of Boolean), Optional ByVal Segundos As Integer = 5) As Boolean
        Dim Fin As DateTime = DateTime.Now.AddSeconds(Segundos)
        Do Until Condicion()
            If DateTime.Now > Fin Then Return False
            Threading.Thread.Sleep(200)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Runs a service as the README does; returns its log file, emptied first. Mono's event log is
    ''' kept in files under the tests' folder, and another program has left an entry there.
    ''' </summary>
    Public Function IniciarServicio(ByVal Programa As String, ByVal Nombre As String) As String
        Dim Registro As String = Path.ChangeExtension(Programa, ".log")
        File.Delete(Registro)
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Carpeta & "/eventos")
        If Not EventLog.SourceExists("OtroPrograma") Then EventLog.CreateEventSource("OtroPrograma", "Application")
        EventLog.WriteEntry("OtroPrograma", "Entrada de otro programa")
        Dim Inicio As New ProcessStartInfo("mono-service", "-l:/tmp/" & Nombre & ".lock -n:" & Nombre & " " & Programa)
        Inicio.UseShellExecute = False
        Inicio.EnvironmentVariables.Remove("DISPLAY")
        Process.Start(Inicio).WaitForExit()
        Assert.True(Esperar(Function() File.Exists("/tmp/" & Nombre & ".lock")))
        Return Registro
    End Function

    ''' <summary>Stops every service that mono-service runs from the tests' folder, and waits for it.</summary>
    Public Sub DetenerServicios()
        For Each Proceso As String In Directory.GetDirectories("/proc")
            Dim Linea As String = ""
            Try
                Linea = File.ReadAllText(Proceso & "/cmdline")
            Catch ex As Exception
            End Try
            If Linea.Contains("mono-service") AndAlso Linea.Contains(AppDomain.CurrentDomain.BaseDirectory) Then
                Process.Start("kill", "-TERM " & Path.GetFileName(Proceso)).WaitForExit()
                Esperar(Function() Not Directory.Exists(Proceso), 15)
            End If
        Next
    End Sub

    Public Function EntradasDeOtroPrograma() As Integer
        Return New EventLog("Application").Entries.Cast(Of EventLogEntry).Count(Function(Entrada) Entrada.Source = "OtroPrograma")
    End Function

    Public Sub Senal(ByVal Nombre As String, ByVal Cual As String)
        If File.Exists("/tmp/" & Nombre & ".lock") Then Process.Start("kill", "-" & Cual & " " & File.ReadAllText("/tmp/" & Nombre & ".lock").Trim()).WaitForExit()
    End Sub

    Public Function Leer(ByVal Ruta As String) As String
        If Not File.Exists(Ruta) Then Return ""
        Using Lector As New FileStream(Ruta, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Texto As New StreamReader(Lector)
            Return Texto.ReadToEnd()
        End Using
    End Function
End Module
