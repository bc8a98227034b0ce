/*
 * Appends timestamped lines to a per-day text file inside the directory held in Ruta, opening and
 * closing the file on each write.
 */
using System.IO;
using Microsoft.VisualBasic.CompilerServices;

namespace EjecucionProceso
{
    public class clsLog
    {
        #region "Atributos"
        private string c_Ruta;
        private string c_Fecha;
        private StreamWriter Writer;
        #endregion
        #region "Propiedades"

        public string Ruta
        {
            get
            {
                return c_Ruta;
            }

            set
            {
                c_Ruta = value;
            }
        }

        public string Fecha
        {
            get
            {
                return c_Fecha;
            }

            set
            {
                c_Fecha = value;
            }
        }
        #endregion
        #region "Constructores"

        public clsLog(string Ruta)
        {
            c_Ruta = Ruta;
        }
        #endregion
        #region "Métodos"
        public void Escribir(string Linea)
        {
            Microsoft.VisualBasic.Devices.Clock Clock = My.MyProject.Computer.Clock;
            // The file name joins the local day, month and year without zero padding, so day 5 of
            // month 3 gives a name starting 5-3-; append mode adds to an existing file or creates
            // a new one.
            Writer = new StreamWriter(Ruta + @"\" + Clock.LocalTime.Day + "-" + Clock.LocalTime.Month + "-" + Clock.LocalTime.Year + ".txt", true);
            Writer.WriteLine(Conversions.ToString(Clock.LocalTime) + " - " + Linea);
            // Closing after every line flushes and releases the file, which is why each call opens
            // a new writer.
            Writer.Close();
        }
        #endregion

    }

}
