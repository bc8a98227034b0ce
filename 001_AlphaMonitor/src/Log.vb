' Hands out one shared log4net logger, reading the log4net configuration only on the first call.
Imports log4net
Imports log4net.Config

Public Class Log
    Private Shared _log As ILog

    Public Shared Function getLog() As ILog
        If _log Is Nothing Then
            XmlConfigurator.Configure()

            _log = LogManager.GetLogger(GetType(Log))
        End If
        Return _log
    End Function

End Class
