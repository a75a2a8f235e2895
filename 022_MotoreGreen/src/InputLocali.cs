/*
 * Rooms list read from and written to JSON; Calcola sums each room's SUtile and Volume into the
 * useful area and the default volume.
 */
using System.Collections.Generic;
namespace MotoreGreen
{
    public class clLocali : List<clLocale>
    {

        /// <summary>
        /// Returns null when the file does not exist, so callers check for null.
        /// </summary>
        public static clLocali carica(string nomeFile)
        {

            if (System.IO.File.Exists(nomeFile))
            {


                string lettura = System.IO.File.ReadAllText(nomeFile);
                return Newtonsoft.Json.JsonConvert.DeserializeObject<clLocali>(lettura);
            }
            else return null;

        }
        public void salva(string nomeFile)
        {
            string lettura = Newtonsoft.Json.JsonConvert.SerializeObject(this);
            // The text goes to a .tmp file first and only then replaces or becomes the target, so
            // a failed write leaves the previous file in place.
            string nomeTmp = nomeFile + ".tmp";
            System.IO.File.WriteAllText(nomeTmp, lettura);
            if (System.IO.File.Exists(nomeFile)) System.IO.File.Replace(nomeTmp, nomeFile, null);
            else System.IO.File.Move(nomeTmp, nomeFile);

        }
    }


    public class clLocale
    {

        public string Nome
        {
            get;
            set;
        }
        public double SUtile
        {
            get;
            set;
        }
        public double Volume
        {
            get;
            set;
        }
        /// <summary>
        /// The six entries start as null; the array only reserves the slots.
        /// </summary>
        public scheduleGiorno[] scheduleSettimana=new scheduleGiorno[6];       // generato dall'utente  shedule
    }
    public class scheduleGiorno
    {
        double[] tSet = new double[23];	   // temperatura di setpoint
    }


}
