''' <summary>
''' Finds and terminates running processes by executable name. EstaEnMemoria and
''' ObtenerProcesosMemoria both overwrite the shared Procesos array with their latest query.
''' SacarProcesosMemoria calls EstadoServicio and stops the service when frmPrincipal.EstadoServicio
''' reads "Iniciado". It then kills every instance of each item's NombreEjecutable in the 1-based
''' collection and sets that item's EnMemoria to False. Finally it restarts the service under the
''' same condition and calls modFuncionesForm.ActualizarGrillaProcesosControlar.
''' </summary>
Public Class clsMemoria
    Dim Procesos() As Process

    Sub ObtenerProcesosMemoria()
        Procesos = Process.GetProcesses
    End Sub

    Function EstaEnMemoria(ByVal Nombre As String) As Boolean
        Procesos = Process.GetProcessesByName(Nombre)
        If Procesos.Length = 0 OrElse Procesos Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    Sub SacarProcesosMemoria(ByRef ProcesosABorrar As Collection)
        Dim cant As Integer
        Dim Mem As New clsMemoria
        Sistema.getInstancia.Servicio.EstadoServicio()
        If frmPrincipal.EstadoServicio = "Iniciado" Then
            Sistema.getInstancia.Servicio.DetenerServicio()
        End If

        Dim PE() As Process
        cant = ProcesosABorrar.Count

        For x As Integer = 1 To cant
            PE = Process.GetProcessesByName(ProcesosABorrar(x).NombreEjecutable)
            If Mem.EstaEnMemoria(ProcesosABorrar(x).NombreEjecutable) = True Then
                For Each Instancia As Process In PE
                    Instancia.Kill()
                Next
                ProcesosABorrar(x).EnMemoria = False
            End If

        Next
        If frmPrincipal.EstadoServicio = "Iniciado" Then
            Sistema.getInstancia.Servicio.IniciarServicio()
        End If
        modFuncionesForm.ActualizarGrillaProcesosControlar()

    End Sub

End Class
