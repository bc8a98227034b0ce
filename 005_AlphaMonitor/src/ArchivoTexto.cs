/*
 * Stores three lists as plain text files, one record per line: a name, the separator "----" and a
 * path. Each read method opens its file and splits every line. It wraps the path in a Proceso or
 * Carpeta, sets Nombre, and returns them in a one-based Visual Basic Collection. Each add method
 * writes one line whose name is the file name without its extension. Each remove method rewrites
 * the file in two passes through a sibling file ending in 2.txt, then deletes that sibling.
 */
using System;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace AlphaMonitor {
    /// <summary>
    /// Text-file store. Every record is one line of the form "Nombre----Path", kept in three files
    /// under Program Files\Velvanor\AlphaMonitor.
    /// </summary>
    public class ArchivoTexto {
        public ArchivoTexto() {
        }

        /// <summary>
        /// Each path is recomputed from the Program Files folder on every access. Nothing is
        /// cached.
        /// </summary>
        public string RutaArchivoEjecutar {
            get { return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\\Velvanor\\AlphaMonitor\\ProcesosEjecutar.txt"; }
        }
        public string RutaArchivoInstalados {
            get { return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\\Velvanor\\AlphaMonitor\\ProcesosInstalados.txt"; }
        }
        public string RutaArchivoCarpetas {
            get { return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\\Velvanor\\AlphaMonitor\\CarpetasControlar.txt"; }
        }

        public Microsoft.VisualBasic.Collection ObtenerProcesosAControlar() {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, true,false,false);
            string Registro;
            string[] Datos;
            Microsoft.VisualBasic.Collection P = new Microsoft.VisualBasic.Collection();
            try {
                // Every line must contain "----". Without it, Split returns a single element and
                // Datos[1] throws, which ends the read, and the finally still closes the file.
                while (!(Archivo.FinArchivo())) {
                    Registro = Archivo.LeerLinea();
                    // Only the first two pieces are used. "tool----C:\Apps\tool.exe" gives Nombre
                    // "tool" and a Proceso built from "C:\Apps\tool.exe". A path that itself
                    // contains "----" would be cut at that point.
                    Datos = Strings.Split(Registro, "----");
                    Proceso Proceso;
                    Proceso = new Proceso(Datos[1]);
                    Proceso.Nombre = Datos[0];
                    P.Add(Proceso);
                }
            } finally {
                Archivo.CerrarArchivo();
            }
            return P;
        }

        public void AgregarProcesoControlar(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, false,true,false);
            string Nombre;
            Microsoft.VisualBasic.MyServices.FileSystemProxy FileIO = My.MyProject.Computer.FileSystem;
            // The name is the file name with its extension removed: "C:\Apps\tool.exe" gives
            // "tool.exe" minus ".exe", which is "tool". Replace removes every occurrence, so
            // "a.exe.exe" becomes "a".
            Nombre = Strings.Replace(FileIO.GetName(Path), FileIO.GetFileInfo(Path).Extension, "");
            Archivo.EscribirLinea(Nombre + "----" + Path);
            Archivo.CerrarArchivo();
        }

        public void BorrarProcesoControlar(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, true,false,false);
            clsLectorEscritorArchivoTexto Archivo2;
            // The temporary file is the list path with ".txt" replaced by "2.txt", so
            // ProcesosEjecutar.txt becomes ProcesosEjecutar2.txt.
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoEjecutar, ".txt", "2.txt"), false,true);
            string Registro;
            string[] Datos;
            try {
                while (!(Archivo.FinArchivo())) {
                    Registro = Archivo.LeerLinea();
                    Datos = Strings.Split(Registro, "----");
                    // This is a binary, case-sensitive comparison. Every line whose path matches
                    // exactly is dropped, so repeated entries for the same path all go. A path
                    // that is absent leaves the records unchanged.
                    if ((Operators.CompareString(Datos[1], Path, false) != 0)) {
                        Archivo2.EscribirLinea(Datos[0] + "----" + Datos[1]);
                    }
                }
            } finally {
                // Both files must be closed before they are reopened in reverse roles below,
                // because the same two paths are used again, and also when a line without "----"
                // ends the first pass.
                Archivo.CerrarArchivo();
                Archivo2.CerrarArchivo();
            }
            // In the second pass the original path is the write target and the temporary file is
            // the source. Surviving lines are copied back one by one, so afterwards the list holds
            // only the kept records.
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoEjecutar, false,true,true);
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoEjecutar, ".txt", "2.txt"), true,false);
            while (!(Archivo2.FinArchivo())) {
                Archivo.EscribirLinea(Archivo2.LeerLinea());
            }
            Archivo.CerrarArchivo();
            Archivo2.CerrarArchivo();
            // The copy is deleted only after both files are closed, because File.Delete fails on a
            // file that is still open.
            System.IO.File.Delete(Strings.Replace(RutaArchivoEjecutar, ".txt", "2.txt"));
        }

        /// <summary>
        /// Same line format and parsing as the list of processes to control, read from the
        /// installed-process file.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerProcesosInstalados() {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoInstalados, true,false,false);
            string Registro;
            string[] Datos;
            Microsoft.VisualBasic.Collection P = new Microsoft.VisualBasic.Collection();
            while (!(Archivo.FinArchivo())) {
                Registro = Archivo.LeerLinea();
                Datos = Strings.Split(Registro, "----");
                Proceso Proceso;
                Proceso = new Proceso(Datos[1]);
                Proceso.Nombre = Datos[0];
                P.Add(Proceso);
            }
            Archivo.CerrarArchivo();
            return P;
        }

        public void AgregarProcesoInstalado(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoInstalados, false,true,false);
            string Nombre;
            Microsoft.VisualBasic.MyServices.FileSystemProxy FileIO = My.MyProject.Computer.FileSystem;
            Nombre = Strings.Replace(FileIO.GetName(Path), FileIO.GetFileInfo(Path).Extension, "");
            Archivo.EscribirLinea(Nombre + "----" + Path);
            Archivo.CerrarArchivo();
        }

        /// <summary>
        /// Same two-pass removal as BorrarProcesoControlar, with ProcesosInstalados2.txt as the
        /// temporary copy.
        /// </summary>
        public void BorrarProcesoInstalado(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoInstalados, true,false,false);
            clsLectorEscritorArchivoTexto Archivo2;
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoInstalados, ".txt", "2.txt"), false,true);
            string Registro;
            string[] Datos;
            while (!(Archivo.FinArchivo())) {
                Registro = Archivo.LeerLinea();
                Datos = Strings.Split(Registro, "----");
                if ((Operators.CompareString(Datos[1], Path, false) != 0)) {
                    Archivo2.EscribirLinea(Datos[0] + "----" + Datos[1]);
                }
            }
            Archivo.CerrarArchivo();
            Archivo2.CerrarArchivo();
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoInstalados, false,true,true);
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoInstalados, ".txt", "2.txt"), true,false);
            while (!(Archivo2.FinArchivo())) {
                Archivo.EscribirLinea(Archivo2.LeerLinea());
            }
            Archivo.CerrarArchivo();
            Archivo2.CerrarArchivo();
            System.IO.File.Delete(Strings.Replace(RutaArchivoInstalados, ".txt", "2.txt"));
        }

        /// <summary>
        /// Folder records share the same line format; each path becomes a Carpeta instead of a
        /// Proceso.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerCarpetasControlar() {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, true,false,false);
            string Registro;
            string[] Datos;
            Microsoft.VisualBasic.Collection C = new Microsoft.VisualBasic.Collection();
            while (!(Archivo.FinArchivo())) {
                Registro = Archivo.LeerLinea();
                Datos = Strings.Split(Registro, "----");
                Carpeta Carpeta;
                Carpeta = new Carpeta(Datos[1]);
                Carpeta.Nombre = Datos[0];
                C.Add(Carpeta);
            }
            Archivo.CerrarArchivo();
            return C;
        }

        public void AgregarCarpetaControlar(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, false,true,false);
            string Nombre;
            Microsoft.VisualBasic.MyServices.FileSystemProxy FileIO = My.MyProject.Computer.FileSystem;
            // The same name rule applies to folders. A folder name with no dot is kept whole,
            // while "Logs.old" gives ".old" as its extension and becomes "Logs".
            Nombre = Strings.Replace(FileIO.GetName(Path), FileIO.GetFileInfo(Path).Extension, "");
            Archivo.EscribirLinea(Nombre + "----" + Path);
            Archivo.CerrarArchivo();
        }

        /// <summary>
        /// Same two-pass removal, with CarpetasControlar2.txt as the temporary copy.
        /// </summary>
        public void BorrarCarpetaControlar(string Path) {
            clsLectorEscritorArchivoTexto Archivo;
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, true,false,false);
            clsLectorEscritorArchivoTexto Archivo2;
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoCarpetas, ".txt", "2.txt"), false,true);
            string Registro;
            string[] Datos;
            while (!(Archivo.FinArchivo())) {
                Registro = Archivo.LeerLinea();
                Datos = Strings.Split(Registro, "----");
                if ((Operators.CompareString(Datos[1], Path, false) != 0)) {
                    Archivo2.EscribirLinea(Datos[0] + "----" + Datos[1]);
                }
            }
            Archivo.CerrarArchivo();
            Archivo2.CerrarArchivo();
            Archivo = new clsLectorEscritorArchivoTexto(RutaArchivoCarpetas, false,true,true);
            Archivo2 = new clsLectorEscritorArchivoTexto(Strings.Replace(RutaArchivoCarpetas, ".txt", "2.txt"), true,false);
            while (!(Archivo2.FinArchivo())) {
                Archivo.EscribirLinea(Archivo2.LeerLinea());
            }
            Archivo.CerrarArchivo();
            Archivo2.CerrarArchivo();
            System.IO.File.Delete(Strings.Replace(RutaArchivoCarpetas, ".txt", "2.txt"));
        }
    }
}
