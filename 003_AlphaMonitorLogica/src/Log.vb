Imports log4net
Imports log4net.Config
''' <summary>
''' Clase que da el log del paquete
''' </summary>
Public Class Log
    Private Shared _log As ILog
    ''' <summary>
    ''' Retorna el componente log 4 net esta clase forza el uso de un log globla en el paquete
    ''' </summary>
    ''' <returns>retornar un ILog del paquete log 4 net</returns>
    ''' <remarks>usarda para cambiar este log por otro </remarks>
    Public Shared Function getLog() As ILog
        ' Configures log4net from the application config only on the first call; later calls
        ' return the same shared logger.
        If _log Is Nothing Then
            XmlConfigurator.Configure()
            _log = LogManager.GetLogger(GetType(Log))

        End If
        Return _log
    End Function
End Class
