/*
 * Compiles small C programs that sleep forever, runs the launcher under mono and the service under
 * mono-service, then checks process lists, the daily log, the service log and Mono's event log to
 * see which programs were started, left alone or restarted. The helpers share fixed paths: the
 * folder of compiled programs and the lock file holding the service's process id, which Senal and
 * Dispose read to send signals. Tests run one at a time because they share these paths and process
 * names, and Dispose stops the service and kills every test program after each test.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace PruebasCS
{
    /// <summary>The C# parts: the launcher 004 and the service 005 as mono-service runs it.</summary>
    public class Pruebas : IDisposable
    {
        const string Carpeta = "/tmp/alphamonitor-pruebas";
        static readonly string Bin = AppDomain.CurrentDomain.BaseDirectory;

        /// <summary>
        /// Compiles the program only when its file is missing, and kills running copies so each
        /// test starts with none of them running.
        /// </summary>
        static string Programa(string Nombre)
        {
            string Ruta = Carpeta + "/" + Nombre;
            if (!File.Exists(Ruta))
            {
                Directory.CreateDirectory(Carpeta);
                // The endless sleep loop keeps the process alive until it is killed.
                File.WriteAllText(Ruta + ".c", "#include <unistd.h>\nint main(){for(;;)sleep(1);}\n");
                Process.Start("cc", "-o " + Ruta + " " + Ruta + ".c").WaitForExit();
            }
            Matar(Nombre);
            return Ruta;
        }

        /// <summary>
        /// Matches by process name, which is the program's file name.
        /// </summary>
        static bool Corre(string Nombre) => Process.GetProcessesByName(Nombre).Length > 0;

        static void Matar(string Nombre)
        {
            foreach (Process P in Process.GetProcessesByName(Nombre)) { P.Kill(); P.WaitForExit(); }
        }

        /// <summary>
        /// Polls every 200 ms until the condition holds or the deadline passes; with 5 seconds that
        /// is about 25 checks.
        /// </summary>
        static bool Esperar(Func<bool> Condicion, int Segundos = 5)
        {
            DateTime Fin = DateTime.Now.AddSeconds(Segundos);
            while (!Condicion()) { if (DateTime.Now > Fin) return false; Thread.Sleep(200); }
            return true;
        }

        static string Leer(string Ruta)
        {
            if (!File.Exists(Ruta)) return "";
            // FileShare.ReadWrite allows reading while the service still has the log open for
            // writing.
            using (var Lector = new StreamReader(new FileStream(Ruta, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))) return Lector.ReadToEnd();
        }

        static void Senal(string Cual)
        {
            // With no lock file there is no process to signal, so nothing is sent.
            if (File.Exists("/tmp/AlphaMonitorCS.lock")) Process.Start("kill", "-" + Cual + " " + File.ReadAllText("/tmp/AlphaMonitorCS.lock").Trim()).WaitForExit();
        }

        [Fact]
        public void EjecucionProcesoIniciaElProgramaYLoRegistra()
        {
            string Reloj = Programa("cs_reloj");
            // Day and month are not padded, so day 5 of month 3 gives "5-3-<year>.txt".
            string Hoy = Path.Combine(Bin, DateTime.Now.Day + "-" + DateTime.Now.Month + "-" + DateTime.Now.Year + ".txt");
            File.Delete(Hoy);
            Process.Start("mono", Path.Combine(Bin, "EjecucionProceso.exe") + " \"" + Reloj + "\"").WaitForExit();
            Assert.True(Esperar(() => Corre("cs_reloj")));
            Assert.Contains("cs_reloj", File.ReadAllText(Hoy));
        }

        [Fact]
        public void AlphaMonitorMantieneLosProgramasYSePausa()
        {
            // The assertions expect the missing "falta" to be logged, cs_a and its Ejecutar
            // condition cs_b to be started, cs_c and its Verificar condition cs_d to stay stopped,
            // and cs_e to be left alone.
            string Lista = "<Proceso Nombre=\"falta\" Ubicacion=\"" + Carpeta + "/falta\" />"
                + "<Proceso Nombre=\"cs_a\" Ubicacion=\"" + Programa("cs_a") + "\"><Condicion Nombre=\"cs_b\" Ubicacion=\"" + Programa("cs_b") + "\" Control=\"Ejecutar\" /></Proceso>"
                + "<Proceso Nombre=\"cs_c\" Ubicacion=\"" + Programa("cs_c") + "\"><Condicion Nombre=\"cs_d\" Ubicacion=\"" + Programa("cs_d") + "\" Control=\"Verificar\" /></Proceso>"
                + "<Proceso Nombre=\"cs_e\" Ubicacion=\"" + Programa("cs_e") + "\" />";
            Directory.CreateDirectory("/Alpha 2000/AlphaMonitor");
            File.WriteAllText("/Alpha 2000/AlphaMonitor/Configuracion.xml", "<?xml version=\"1.0\" encoding=\"utf-8\"?><doc><Procesos><Controlar>" + Lista
                + "</Controlar></Procesos><Permiso><Usuario Nombre=\"\" Contraseña=\"\" Dominio=\"\" /></Permiso></doc>");
            // cs_e runs before the service so its process id can show it was not restarted.
            int PidE = Process.Start(Carpeta + "/cs_e").Id;
            string Registro = Path.Combine(Bin, "AlphaMonitor.log");
            File.Delete(Registro);
            // Mono's event log is kept in files under the tests' folder, and another program has left an entry there.
            Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" + Carpeta + "/eventos");
            if (!EventLog.SourceExists("OtroPrograma")) EventLog.CreateEventSource("OtroPrograma", "Application");
            EventLog.WriteEntry("OtroPrograma", "Entrada de otro programa");
            var Inicio = new ProcessStartInfo("mono-service", "-l:/tmp/AlphaMonitorCS.lock -n:AlphaMonitor " + Path.Combine(Bin, "AlphaMonitor.exe")) { UseShellExecute = false };
            Inicio.EnvironmentVariables.Remove("DISPLAY");
            Process.Start(Inicio).WaitForExit();

            Assert.True(Esperar(() => Corre("cs_a") && Corre("cs_b"), 25), Leer(Registro));
            Assert.Contains("El archivo " + Carpeta + "/falta no existe", Leer(Registro));
            Assert.False(Corre("cs_c") || Corre("cs_d"));
            Assert.Equal(PidE, Process.GetProcessesByName("cs_e")[0].Id);

            // USR1 pauses the service; cs_a is then killed and must stay down for 12 seconds, and
            // after USR2 it must come back within 15.
            Senal("USR1");
            Assert.True(Esperar(() => Leer(Registro).Contains("Servicio Pausado")));
            Matar("cs_a");
            Thread.Sleep(12000);
            Assert.False(Corre("cs_a"));
            Senal("USR2");
            Assert.True(Esperar(() => Corre("cs_a"), 15));

            // TERM stops the service, which removes the lock file; the other program's event log
            // entry must still be there.
            Senal("TERM");
            Assert.True(Esperar(() => !File.Exists("/tmp/AlphaMonitorCS.lock")));
            Assert.Contains("Servicio Detenido", Leer(Registro));
            Assert.Contains(new EventLog("Application").Entries.Cast<EventLogEntry>(), Entrada => Entrada.Source == "OtroPrograma");
        }

        public void Dispose()
        {
            // The process id is read before signalling because the lock file goes away as the
            // service stops.
            string Pid = File.Exists("/tmp/AlphaMonitorCS.lock") ? File.ReadAllText("/tmp/AlphaMonitorCS.lock").Trim() : "";
            Senal("TERM");
            Esperar(() => Pid == "" || !Directory.Exists("/proc/" + Pid), 15);
            foreach (string Nombre in new[] { "cs_reloj", "cs_a", "cs_b", "cs_c", "cs_d", "cs_e" }) Matar(Nombre);
        }
    }
}
