/*
 * Windows service that, on a repeating timer, starts each listed process that is not already
 * running. Start and Continue each build a new timer that fires after 10 seconds and then every 10
 * seconds. Stop and Pause dispose that timer, so a paused service does no work. On each tick the
 * shared Sistema instance supplies the process list, checks and launches processes, and writes the
 * log lines, with one line logged for every entry.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Microsoft.VisualBasic;
using System.ServiceProcess;

namespace AlphaMonitor {
    public partial class AlphaMonitor : System.ServiceProcess.ServiceBase {
        System.Threading.Timer Timer;
        int intervalo = 50000;
        string aplicacion;
        string comprobar;
        StreamWriter Writer;
        FileStream writeFile;
        bool Inicio;
        public string RutaConfiguracionXML;

        public AlphaMonitor() {
            Inicio = true;
            InitializeComponent();
            // Without this flag the service control manager offers no pause or continue, so
            // OnPause and OnContinue would never run.
            this.CanPauseAndContinue = true;
        }

        [MTAThread()]
        public static void Main() {
            System.ServiceProcess.ServiceBase[] ServicesToRun;
            ServicesToRun = new System.ServiceProcess.ServiceBase[] { new AlphaMonitor() };
            // Run blocks and hands the thread to the service control manager until the listed
            // service stops.
            System.ServiceProcess.ServiceBase.Run(ServicesToRun);
        }

        protected override void OnStart(string[] args) {
            System.Threading.TimerCallback TimerDelegate;
            TimerDelegate = new System.Threading.TimerCallback(EjecutarProcesos);
            // Due time and period are both 10000 ms. The timer does not wait for a running
            // callback, so a pass that takes longer than 10 seconds overlaps the next pass on
            // another thread-pool thread.
            Timer = new System.Threading.Timer(TimerDelegate, null, 10000, 10000);
            Sistema.getInstancia().EscribirLog("------------ Servicio Iniciado ------------");
        }

        protected override void OnStop() {
            Timer.Dispose();
            Sistema.getInstancia().EscribirLog("------------ Servicio Detenido ------------");
        }

        protected override void OnPause() {
            // A disposed timer cannot be restarted, which is why OnContinue creates a new Timer
            // instead of reusing this one.
            Timer.Dispose();
            Sistema.getInstancia().EscribirLog("------------ Servicio Pausado ------------");
        }

        protected override void OnContinue() {
            System.Threading.TimerCallback TimerDelegate;
            TimerDelegate = new System.Threading.TimerCallback(EjecutarProcesos);
            Timer = new System.Threading.Timer(TimerDelegate, null, 10000, 10000);
            Sistema.getInstancia().EscribirLog("------------ Servicio Iniciado ------------");
        }

        private void EjecutarProcesos(object objeto) {
            Microsoft.VisualBasic.Collection Procesos;
            Microsoft.VisualBasic.Collection Carpetas;
            Procesos = Sistema.getInstancia().ObtenerProcesosAControlar();
            Carpetas = Sistema.getInstancia().ObtenerCarpetasControlar();
            Microsoft.VisualBasic.MyServices.FileSystemProxy FileIO = My.MyProject.Computer.FileSystem;
            Sistema.getInstancia().EscribirLog("------------ Ejecución de Procesos ------------");
            foreach (Proceso P in Procesos) {
                // A process found in memory is skipped before the disk is checked or anything is
                // launched.
                if (!Sistema.getInstancia().EstaEnMemoria(P.Nombre)) {
                    if (FileIO.FileExists(P.Path)) {
                        // The launcher's result is converted with Visual Basic rules. A false
                        // value is logged as an unmet execution condition, not as a missing file.
                        if (Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(Sistema.getInstancia().EjecutarProceso(P))) {
                            Sistema.getInstancia().EscribirLog("Ejecutando Proceso: " + P.Nombre + ": " + P.Path);
                        } else {
                            Sistema.getInstancia().EscribirLog("No se pudo ejecutar el proceso " + P.Nombre + " debido a que no se cumple alguna de sus condiciones de ejecucion");
                        }
                    } else {
                        Sistema.getInstancia().EscribirLog("El archivo " + P.Path + " no existe");
                    }
                } else {
                    Sistema.getInstancia().EscribirLog("El Proceso " + P.Nombre + " se esta ejecutando");
                }
            }
            Sistema.getInstancia().EscribirLog("-----------------------------------------------");
        }
    }
}
