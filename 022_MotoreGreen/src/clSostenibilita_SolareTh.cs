/*
 * Describes one solar thermal installation: collector type, storage and service codes, regulation
 * settings, geometry, volumes, power and flow. It also holds monthly arrays for energy, solar
 * energy, required energy and the hot-water and heating fractions. Tipo selects the collector text
 * shown in DescrizioneVeloce, and Clone copies the scalar settings.
 */
using System;

namespace MotoreGreen
{
    public class clSostenibilita_SolareTh : ICloneable
    {
        public string GUID;
        public string Nome;
        public int Tipo;
        public int Accumulo;
        public int Servizi;
        public int Stato;
        public int RegCir;
        public int RegACS;
        public double numFile;
        public double inclinazione;
        public double azimut;
        public double altezza;
        public double fabbisogno;
        public double Superficie;
        public double SuperficieDisponibile;
        public double VolAccumulo;
        public double distanzaEstiva;
        public double distanzaAnnuale;
        public double potenza;
        public double potenzascambiatore;
        public double portata;
        /// <summary>
        /// Monthly arrays of 12 values each, created at declaration.
        /// </summary>
        public double[] Energia = new double[12];
        public double[] EnergiaSol = new double[12];
        public double[] frazioneW = new double[12];
        public double[] EnergiaRichiesta = new double[12];
        public double[] frazioneH = new double[12];


        public string Text
        {
            get
            {
                return Nome;
            }
        }

        /// <summary>
        /// An unknown Tipo leaves the sentence ending right after "con".
        /// </summary>
        public string DescrizioneVeloce
        {
            get
            {
                return string.Format("Impianto solare termico con {0}", TipoInStringa);
            }
        }

        /// <summary>
        /// Codes 0 to 3 have a label; any other code gives an empty string.
        /// </summary>
        public string TipoInStringa
        {
            get
            {
                switch(Tipo)
                {
                    case 0: return  "collettore piano vetrato";
                    case 1: return  "collettore a tubi sottovuoto con assorbitore piano";
                    case 2: return  "collettore a tubi sottovuoto con assorbitore circolare";
                    case 3: return  "collettore piano non vetrato";
                }
                return "";
            }
        }

        /// <summary>
        /// Copies only scalar fields. Every monthly array of the clone is a fresh zero array from
        /// its initializer, so monthly results must be recomputed or copied separately.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_SolareTh g = new clSostenibilita_SolareTh();
            g.GUID = GUID;
            g.Nome = Nome;
            g.Tipo = Tipo;
            g.Accumulo = Accumulo;
            g.Servizi = Servizi;
            g.RegCir = RegCir;
            g.RegACS = RegACS;
            g.Stato = Stato;
            g.numFile = numFile;
            g.inclinazione = inclinazione;
            g.altezza = altezza;
            g.fabbisogno = fabbisogno;
            g.Superficie = Superficie;
            g.VolAccumulo = VolAccumulo;
            g.distanzaEstiva = distanzaEstiva;
            g.distanzaAnnuale = distanzaAnnuale;
            g.SuperficieDisponibile = SuperficieDisponibile;
            g.potenza = potenza;
            g.potenzascambiatore = potenzascambiatore;
            g.portata = portata;
            g.azimut = azimut;

            return g;
        }
    }
}
