/*
 * Describes one photovoltaic installation: technology and connection codes, geometry, surface,
 * power and storage settings, and monthly arrays for energy, storable, required and stored energy
 * and coverage. Tipo selects the technology text used by DescrizioneVeloce. Clone duplicates the
 * settings and two of the monthly arrays.
 */
using System;

namespace MotoreGreen
{
    public class clSostenibilita_SolareFv : ICloneable
    {
        public string GUID;
        public string Nome;
        public string Tecnologia;
        public int Tipo;
        public int Connessione;
        public int Stato;

        public float numFile;
        public float inclinazione;
        public float azimut;
        public float altezza;
        public float fabbisogno;
        public float Superficie;
        public float SuperficieDisponibile;
        public float Potenza;
        public float Accumulo;
        public float distanzaEstiva;
        public float distanzaAnnuale;
        public float numbatterie;

        public int ventilazione;
        public float efficienza;

        /// <summary>
        /// Five monthly arrays of 12 floats each, created at declaration.
        /// </summary>
        public float[] Energia = new float[12];
        public float[] EnergiaAccumulabile = new float[12];
        public float[] EnergiaRichiesta = new float[12];
        public float[] EnergiaAccumulata = new float[12];
        public float[] Copertura = new float[12];

        public clSostenibilita_SolareFv()
        {
            
        }

        /// <summary>
        /// An unknown Tipo leaves the sentence ending right after "in".
        /// </summary>
        public string DescrizioneVeloce
        {
            get
            {
                return string.Format("Impianto fotovoltaico in {0}", TipoInStringa);
            }
        }

        /// <summary>
        /// Codes 0 to 5 have a label; any other code gives an empty string.
        /// </summary>
        public string TipoInStringa
        {
            get
            {
                switch(Tipo)
                {
                    case 0: return "silicio monocristallino";
                    case 1: return "silicio policristallino";
                    case 2: return "film sottile di silicio amorfo";
                    case 3: return "altri strati di film sottile";
                    case 4: return "film sottile di diseleniuro di indio-rame-gallio (CIGS)";
                    case 5: return "film sottile di telluro di cadmio (CdTe)";
                }
                return "";
            }
        }
        public string Text
        {
            get
            {
                return Nome;
            }
        }

        /// <summary>
        /// Copies the assigned settings. Copertura and Energia are copied element by element into
        /// the clone's own arrays. The clone's other monthly arrays stay at the zeros from their
        /// initializers, and fields not assigned here keep their defaults.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_SolareFv g = new clSostenibilita_SolareFv();
            g.GUID              = GUID;
            g.Nome              = Nome;
            g.Tipo              = Tipo;
            g.Connessione       = Connessione;
            g.efficienza        = efficienza;
            g.ventilazione      = ventilazione;
            g.Stato             = Stato;
            g.numFile           = numFile;
            g.inclinazione      = inclinazione;
            g.altezza           = altezza;
            g.fabbisogno        = fabbisogno;
            g.Superficie        = Superficie;
            g.Accumulo          = Accumulo;
            g.numbatterie       = numbatterie;
            g.distanzaEstiva    = distanzaEstiva;
            g.distanzaAnnuale   = distanzaAnnuale;
            g.SuperficieDisponibile = SuperficieDisponibile;
            g.azimut = azimut;

            for(int i=0; i<=11; i++)
            {
                g.Copertura[i] = Copertura[i];
                g.Energia  [i] = Energia  [i];
            }
            return g;
        }
    }
}
