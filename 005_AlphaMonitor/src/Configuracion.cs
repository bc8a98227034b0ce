/*
 * Selects one of three storage modes (text files, registry or XML) and forwards each list
 * operation to that mode's object. The three Guardar flags exclude each other: setting one to true
 * makes its setter set the other two to false. The registry and XML setters also create a new
 * back-end object. Each operation tests the flags in the order text, registry, XML. A mode with no
 * handler for an operation returns null or does nothing, and with every flag false all reads
 * return null.
 */
using System;
using System.IO;
using Microsoft.VisualBasic;

namespace AlphaMonitor{
    public class Configuracion {
        private bool c_GuardarRegistry;
        private bool c_GuardarTexto;
        private bool c_GuardarXML;


        public string RutaXML {
            get { return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) + "\\Velvanor\\AlphaMonitor\\Configuracion.xml"; }
        }

        public bool GuardarRegistry {
            get {
                return c_GuardarRegistry;
            }

            // Setting the other flags to false cannot loop back, because their setters only act on
            // true. Each true assignment replaces the Registry object with a new one.
            set {
                c_GuardarRegistry = value;
                if (c_GuardarRegistry) {
                    GuardarTexto = false;
                    GuardarXML = false;
                    Registry = new Registry();
                }
            }
        }

        public bool GuardarTexto {
            get {
                return c_GuardarTexto;
            }

            // Text mode creates no back-end object. ArchivoTexto must be assigned before any
            // text-mode call, otherwise the forwarded call finds it null.
            set {
                c_GuardarTexto = value;
                if (c_GuardarTexto) {
                    GuardarRegistry = false;
                    GuardarXML = false;
                }
            }
        }

        public bool GuardarXML {
            get {
                return c_GuardarXML;
            }

            set {
                c_GuardarXML = value;
                if (c_GuardarXML) {
                    GuardarTexto = false;
                    GuardarRegistry = false;
                    XML = new XML();
                    // The new XML object receives its file path here, so it points at
                    // Configuracion.xml under Program Files from the start.
                    XML.RutaXML = RutaXML;
                }
            }
        }

        private ArchivoTexto c_ArchivoTexto;
        public ArchivoTexto ArchivoTexto {
            get {
                return c_ArchivoTexto;
            }
            set {
                c_ArchivoTexto = value;
            }
        }

        private Registry c_Registry;
        public Registry Registry {
            get {
                return c_Registry;
            }
            set {
                c_Registry = value;
            }
        }


        private XML c_XML;
        public XML XML {
            get {
                return c_XML;
            }
            set {
                c_XML = value;
            }
        }


        /// <summary>
        /// Every mode has a reader for this list; null comes back only when no flag is set.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerProcesosAControlar() {
            if (GuardarTexto) {
                return ArchivoTexto.ObtenerProcesosAControlar();
            } else if (GuardarRegistry) {
                return Registry.ObtenerAControlar();
            } else if (GuardarXML) {
                return XML.ObtenerProcesosAControlarXML();
            } else {
                return null;
            }
        }

        /// <summary>
        /// In registry mode nothing is stored; only text and XML modes persist the path.
        /// </summary>
        public void AgregarProcesoControlar(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.AgregarProcesoControlar(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                XML.AgregarProcesoXML(Path);
            }
        }

        public void BorrarProcesoControlar(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.BorrarProcesoControlar(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                XML.BorrarProcesoAControlarXML(Path);
            }
        }

        /// <summary>
        /// Only text mode reads installed processes; registry mode, XML mode and no mode all return
        /// null.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerProcesosInstalados() {
            if (GuardarTexto) {
                return ArchivoTexto.ObtenerProcesosInstalados();
            } else if (GuardarRegistry) {
                return null;
            } else if (GuardarXML) {
                return null;
            } else {
                return null;
            }
        }

        public void AgregarProcesoInstalado(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.AgregarProcesoInstalado(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                
            }
        }

        public void BorrarProcesoInstalado(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.BorrarProcesoInstalado(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                
            }
        }

        /// <summary>
        /// Folder lists are read only in text mode; every other case returns null.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerCarpetasControlar() {
            if (GuardarTexto) {
                return ArchivoTexto.ObtenerCarpetasControlar();
            } else if (GuardarRegistry) {
                return null;
            } else if (GuardarXML) {
                return null;
            } else {
                return null;
            }
        }

        public void AgregarCarpetaControlar(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.AgregarCarpetaControlar(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                
            }
        }

        public void BorrarCarpetaControlar(string Path) {
            if (GuardarTexto) {
                ArchivoTexto.BorrarCarpetaControlar(Path);
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                
            }
        }

        /// <summary>
        /// Execution conditions are kept only by the XML store. Other modes return null here, and
        /// the add and remove methods below do nothing outside XML mode.
        /// </summary>
        public Microsoft.VisualBasic.Collection ObtenerCondicionesEjecucion(string Path) {
            if (GuardarTexto) {
                return null;
            } else if (GuardarRegistry) {
                return null;
            } else if (GuardarXML) {
                return XML.ObtenerCondicionesEjecucion(Path);
            } else {
                return null;
            }
        }

        public void AgregarCondicionEjecucion(string Path, CondicionEjecucion CondicionEjecucion) {
            if (GuardarTexto) {

            } else if (GuardarRegistry) {

            } else if (GuardarXML) {
                XML.AgregarCondicionEjecucion(Path, CondicionEjecucion);
            }
        }

        public void BorrarCondicionEjecucion(String Path, String PathCondicion) {
            if (GuardarTexto) {
                
            } else if (GuardarRegistry) {
                
            } else if (GuardarXML) {
                XML.BorrarCondicionEjecucion(Path, PathCondicion);
            }
        }
    }
}
