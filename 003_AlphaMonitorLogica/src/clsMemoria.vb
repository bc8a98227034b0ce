Public Class clsMemoria
    ''' <summary>
    ''' Lista de Procesos en Memoria
    ''' </summary>
    Dim Procesos() As Process

    ''' <summary>
    ''' Obtiene la lista de procesos en Memoria
    ''' </summary>
    Public Sub ObtenerProcesosMemoria()
        Procesos = Process.GetProcesses()

    End Sub

    ''' <summary>
    '''     Indica si se encuentra el proceso en Memoria o no
    ''' </summary>
    ''' <param name="Nombre">Cadena que contiene el nombre del proceso</param>
    ''' <returns>True si encontro, o False si no encontro el proceso en memoria</returns>
    Public Function EstaEnMemoria(ByVal Nombre As String)
        Procesos = Process.GetProcessesByName(Nombre)
        If Procesos.Length = 0 OrElse Procesos Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Public Sub EjecutarProceso(ByVal Path As String)
        System.Diagnostics.Process.Start(Path)
    End Sub

    Public Sub EjecutarProceso(ByVal Path As String, ByVal Usuario As Usuario)

        Dim Cripto As New clsCriptografia
        Dim sPassword As New System.Security.SecureString
        Dim Desencriptado As String = Cripto.AES_Decrypt(Usuario.Contraseña, "CLAVE_SECRETA_PLACEHOLDER")
        For Each c As Char In Desencriptado.ToCharArray
            sPassword.AppendChar(c)
        Next
        System.Diagnostics.Process.Start(Path, Usuario.Nombre, sPassword, Usuario.Dominio)

    End Sub
End Class
