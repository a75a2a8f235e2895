/*
 * Groups a building's dispersing elements by orientation: eight compass lists and one horizontal
 * list, each passed to calcolaPerOrientamento under its own key. The whole set is read from and
 * written to JSON, using the same temporary-file pattern as the other inputs.
 */
using System.Collections.Generic;

namespace MotoreGreen
{
    public class clStruttureInput
    {
        public List<clStrutturaInput> N;
        public List<clStrutturaInput> S;
        public List<clStrutturaInput> E;
        public List<clStrutturaInput> W;
        public List<clStrutturaInput> NE;
        public List<clStrutturaInput> NW;
        public List<clStrutturaInput> SE;
        public List<clStrutturaInput> SW;


        public List<clStrutturaInput> Orizzontali;


        /// <summary>
        /// Starting with empty lists lets a new object be saved or computed without null checks.
        /// Json.NET builds objects through this constructor, so lists absent from the file stay
        /// empty, while an explicit null is kept and then skipped by calcolaPerOrientamento.
        /// </summary>
        public clStruttureInput()
		{
            N = new List<clStrutturaInput>();
            S = new List<clStrutturaInput>();
            E = new List<clStrutturaInput>();
            W = new List<clStrutturaInput>();
            NE = new List<clStrutturaInput>();
            NW = new List<clStrutturaInput>();
            SE = new List<clStrutturaInput>();
            SW = new List<clStrutturaInput>();
            Orizzontali = new List<clStrutturaInput>();

        }
        public static clStruttureInput carica(string nomeFile)
        {

            // Returns null when the file does not exist.
            if (System.IO.File.Exists(nomeFile))
            {


                string lettura = System.IO.File.ReadAllText(nomeFile);
                return Newtonsoft.Json.JsonConvert.DeserializeObject<clStruttureInput>(lettura);
            }
            else return null;

        }
        /// <summary>
        /// Writes all orientation lists to a temporary file, which then replaces any existing file.
        /// </summary>
        public void salva(string nomeFile)
        {
            string lettura = Newtonsoft.Json.JsonConvert.SerializeObject(this);
            string nomeTmp = nomeFile + ".tmp";
            System.IO.File.WriteAllText(nomeTmp, lettura);
            if (System.IO.File.Exists(nomeFile)) System.IO.File.Replace(nomeTmp, nomeFile, null);
            else System.IO.File.Move(nomeTmp, nomeFile);

        }

    }

    /// <summary>
    /// One dispersing element. tipo decides which total it joins, and vsEsterno picks the external
    /// or non-external total. fshob_d scales wall and window area in the solar sums, and colore is
    /// weighted by area into the orientation's mean colour.
    /// </summary>
    public class clStrutturaInput
    {
        public double area;                                // mq anche se oggetti lineari
        public double colore;
        public double U;
        public string locale;
        public bool vsEsterno; 

        public double fshob_d;
        public enumeratori.E_TIPO_OGGETTO_DISPERSIONI tipo;                       // E_PARETE, E_PORTA, E_FINESTRA, E_PAVIMENTO, E_COPERTURA, E_SOFFITTO, ...
    }
}
