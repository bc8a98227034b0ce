namespace EjecucionProceso
{
    /// <summary>
    /// Launcher that AlphaMonitor runs as EjecucionProceso.exe "program path": it starts that
    /// program and logs it in the folder that holds this launcher.
    /// </summary>
    public static class Programa
    {
        public static void Main(string[] args)
        {
            Proceso Proceso = new Proceso(args[0]);
            System.Diagnostics.Process.Start(Proceso.Path);
            clsLog Log = new clsLog(System.IO.Path.GetDirectoryName(typeof(Programa).Assembly.Location));
            Log.Escribir("Proceso ejecutado: " + Proceso.NombreEjecutable + " (" + Proceso.Path + ")");
        }
    }
}
