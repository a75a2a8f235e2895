/*
 * Root input document read from JSON. It carries climate data, the sun table, the per-orientation
 * structures, the rooms and the project object that Calcola reads through clGlobal.clInput. The
 * constructor creates the three sub-objects, so a new input has no null parts.
 */
using MotoreGreen;
using System;
using System.Collections.Generic;
namespace MotoreGreen
{
    public class clInput
    {
        public enumeratori.eDECRETO Decreto = enumeratori.eDECRETO.Legge90_NORMATIVA_NAEVLARIX;
        public enumeratori.eDECRETO DecretoUltimoCalcolo = enumeratori.eDECRETO.Legge90_NORMATIVA_NAEVLARIX;

        public string Folder_Archivi = "";
        public double[] DurataH = new double[12];
        public double Latitudine_sessagesimale = 0.0;
        public string Regione = "Lombardia";
        public double TRif = 0.0;
        public double[] TComune = new double[12];

        public DateTime DataInizio = DateTime.Now;
        public DateTime DataFine = DateTime.Now;

        public double[] Temperatura_MediaMensile_2013 = new double[12];
        public double[] Irradiazione_Diffusa_H_2013 = new double[12];
        public double[] Irradiazione_Diretta_H_2013 = new double[12];
        /// <summary>
        /// Keyed by the angle strings Calcola builds, such as "90.00*0.00". Each array is read at
        /// month indices 0 to 11, so it needs at least twelve values.
        /// </summary>
        public Dictionary<string, double[]> dct_Sole_per_beta_gamma_semplificato = new Dictionary<string, double[]>();
        public clStruttureInput paretiInput;
        public clLocali localiInput;
        public clSostenibilita ilProgetto;

        public static clInput carica(string nomeFile)
        {

            // A file that does not exist yields null, which makes Calcola return false.
            if (System.IO.File.Exists(nomeFile))
            {


                string lettura = System.IO.File.ReadAllText(nomeFile);
                return Newtonsoft.Json.JsonConvert.DeserializeObject<clInput>(lettura);
            }
            else return null;

        }
        /// <summary>
        /// Writes the whole object as JSON to a temporary file, which then replaces any existing file.
        /// </summary>
        public void salva(string nomeFile)
        {
            string lettura = Newtonsoft.Json.JsonConvert.SerializeObject(this);
            string nomeTmp = nomeFile + ".tmp";
            System.IO.File.WriteAllText(nomeTmp, lettura);
            if (System.IO.File.Exists(nomeFile)) System.IO.File.Replace(nomeTmp, nomeFile, null);
            else System.IO.File.Move(nomeTmp, nomeFile);

        }
		public clInput()
		{
            paretiInput = new clStruttureInput();
            localiInput = new clLocali();
            ilProgetto = new clSostenibilita();
        }
	}

}
