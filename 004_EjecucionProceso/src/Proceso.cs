/*
 * Describes an executable to run: its path, a display name, a version, an in-memory flag and a
 * collection of run conditions. Setting Path to a non-empty value also derives the executable's
 * base name from the file name. The constructor therefore sets every string field to empty first,
 * then assigns Path through the property so that derivation takes place.
 */
using System;
using Microsoft.VisualBasic;

namespace EjecucionProceso
{
    public class Proceso
    {
        #region "Atributos"

        private string c_Nombre;
        private string c_NombreEjecutable;
        private string c_Path;
        private string c_Version;
        private bool c_EnMemoria;
        private Collection c_CondicionesEjecucion;
        #endregion
        #region "Propiedades"

        public string Nombre
        {
            get
            {
                return c_Nombre;
            }

            set
            {
                c_Nombre = value;
            }
        }

        public string NombreEjecutable
        {
            get
            {
                return c_NombreEjecutable;
            }
        }

        public string Path
        {
            get
            {
                return c_Path;
            }

            set
            {
                c_Path = value;

                // A null or empty path leaves NombreEjecutable at its previous value, which is
                // empty right after construction.
                if (!string.IsNullOrEmpty(value))
                {
                    ObtenerNombreEjecutable();
                }
            }
        }

        public string Version
        {
            get
            {
                return c_Version;
            }
        }

        public bool EnMemoria
        {
            get
            {
                return c_EnMemoria;
            }

            set
            {
                c_EnMemoria = value;
            }
        }
        #endregion
        #region "Constructores"

        public Proceso(string Path)
        {
            c_Nombre = "";
            c_NombreEjecutable = "";
            c_Path = "";
            c_Version = "";
            c_EnMemoria = false;

            // Assigns through the property rather than the field so that ObtenerNombreEjecutable
            // runs for a non-empty path.
            this.Path = Path;
            CondicionesEjecucion = new Collection();
        }

        public Collection CondicionesEjecucion
        {
            get
            {
                return c_CondicionesEjecucion;
            }

            set
            {
                c_CondicionesEjecucion = value;
            }
        }
        #endregion

        private void ObtenerNombreEjecutable()
        {
            Microsoft.VisualBasic.MyServices.FileSystemProxy FileSystem = My.MyProject.Computer.FileSystem;
            // Removes the extension text from the file name; a path ending in tool.exe gives name
            // tool.exe and extension .exe, so the result is tool. Strings.Replace removes every
            // occurrence, so a name like a.exe.exe becomes a.
            c_NombreEjecutable = Strings.Replace(FileSystem.GetName(c_Path), FileSystem.GetFileInfo(c_Path).Extension, "");
        }
    }

}
