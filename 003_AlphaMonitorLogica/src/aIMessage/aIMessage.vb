Imports AlphaMonitorLogica
#Region "ADMINISTRACION DE MODULOS DE HABILITACION"
#Region "MODULOS INSTALADOS EN SERVICIOS"
Namespace Global.aIMessage
    Namespace Monitoreo
        Namespace Procesos
            Namespace AMS
                Namespace Response
                    Namespace OK
                    End Namespace
                    Namespace Fail
                        Namespace [Error]
                            Namespace Connection
                            End Namespace
                            Namespace ProcessAlreadyRunning
                            End Namespace
                            Namespace ProcessAlreadyStopped
                            End Namespace
                            Namespace FailedTostartProcess
                            End Namespace
                            Namespace FailedTostopProcess
                            End Namespace
                        End Namespace
                    End Namespace

                End Namespace

            End Namespace
            Namespace HA
            End Namespace
            Namespace FTS
            End Namespace
            Namespace BBS
            End Namespace
            Namespace BCP
            End Namespace
            Namespace PB
            End Namespace
        End Namespace

    End Namespace
End Namespace
#End Region
#End Region
