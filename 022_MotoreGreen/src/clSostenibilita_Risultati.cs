/*
 * Gathers the results of a sustainability calculation. These are monthly arrays of 12 values for
 * durations, heat balances and needs; scalar surfaces and consumptions; and lists of the systems
 * (generators, solar thermal and photovoltaic, charging points, lighting, green roofs) plus
 * proposed interventions. Derived properties sum the monthly arrays, divide needs by Sutile and
 * add up CO2 from the listed systems. The whole object is saved to and loaded from a JSON file
 * with Newtonsoft.Json, and saving goes through a temporary file.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.IO;

namespace MotoreGreen
{
    public class clSostenibilita_Risultati
    {
        public double TRif;
        public double[] TComune;
        public double[] DurataH;
        public double[] DurataW;
        public double[] DurataC;
        public double UmediaOpache;
        public double UmediaFinestre;

        public double ApportiInterni;
        public double Colore;
        public double ColoreCopertura;

        public double[] QsolO;
        public double[] QsolA;
        public double[] QsolCop;
        public double[] QtrH;
        public double[] QtrC;
        public double[] Qgn;
        public double[] Qapp;

        public double[] QvH;
        public double[] QvC;

        public double[] Qhnd;
        public double[] Qwnd;
        public double[] QhndTh;
        public double[] QwndTh;

        public double[] Qcnd;

        public double[] Potenza;
        public double[] Energia;

        /// <summary>
        /// The constructor creates this dictionary empty.
        /// </summary>
        public Dictionary<string, double[]> dct_Sole_per_beta_gamma_semplificato;

        public double Sutile;
        public double Snecessaria;
        public double Sdisponibile;
        public double Volume;

        public double PareteVentilata_SMedio;
        public double PareteVentilata_RiduzioneApporti;

        public double supDisp;
        public double supIso;
        public double supVerde;
        public double supVent;
        public double supPav;
        public double supCop;
        public double supPar;
        public double supAp;
        public double LPonH;
        public double LPonV;
        public double Consumo_Metano;
        public double Consumo_GPL;
        public double Consumo_Gasolio;
        public double Consumo_Biomassa;
        public double Consumo_EnEl;
        public double Consumo_Co2Comb;
        public double Consumo_Co2Comb_gas;
        public double Consumo_Co2Comb_bio;
        public double Consumo_Co2Comb_gpl;
        public double Consumo_Co2Comb_gasoli;
        public double Consumo_Co2Enel;
        public double Consumo_Alberi;
        public double LitriACS;
        public double produzioneFoto;
        public double produzioneFoto_DetraiDaEnEl;

        /// <summary>
        /// These lists are created at declaration, so they are never null on a new instance.
        /// </summary>
        public List<clSostenibilita_Generatore> Generatori { get; set; } = new List<clSostenibilita_Generatore>();
        public List<clSostenibilita_SolareTh> PannelliTh { get; set; } = new List<clSostenibilita_SolareTh>();
        public List<clSostenibilita_Colonnina> Colonnine { get; set; } = new List<clSostenibilita_Colonnina>();
        public List<clSostenibilita_Illuminazione> Illuminazione { get; set; } = new List<clSostenibilita_Illuminazione>();
        public List<clSostenibilita_SolareFv> PannelliFv { get; set; } = new List<clSostenibilita_SolareFv>();
        public List<clSostenibilita_TettoVerde> TettiVerdi { get; set; } = new List<clSostenibilita_TettoVerde>();

        /// <summary>
        /// Unlike the lists, these dictionaries are not created here and stay null until assigned.
        /// </summary>
        public Dictionary<string, clSostenibilita_Intervento> dizioSerramenti;
        public Dictionary<string, clSostenibilita_Intervento> dizioPareti;
        public Dictionary<string, clSostenibilita_Intervento> dizioPavimenti;
        public Dictionary<string, clSostenibilita_Intervento> dizioSoffitti;
        public Dictionary<string, clSostenibilita_Intervento> dizioCoperture;
        public List<clSostenibilita_Intervento> Interventi = new List<clSostenibilita_Intervento>();
        /// <summary>
        /// Allocates 12 zeros for each monthly array and the empty dictionary.
        /// </summary>
        public clSostenibilita_Risultati()
        {
            TComune = new double[12];
            Energia = new double[12];
            DurataH = new double[12];
            DurataW = new double[12];
            DurataC = new double[12];

            QtrH = new double[12];
            QvH = new double[12];
            QtrC = new double[12];
            QvC = new double[12];
            Qgn = new double[12];

            QsolO = new double[12];
            QsolA = new double[12];
            QsolCop = new double[12];
            Qapp = new double[12];

            Qhnd = new double[12];
            Qwnd = new double[12];
            Qcnd = new double[12];

            Potenza = new double[12];

            QhndTh = new double[12];
            QwndTh = new double[12];
            dct_Sole_per_beta_gamma_semplificato = new Dictionary<string, double[]>();
        }

        /// <summary>
        /// Generators always add CO2Combustibile, and add Co2EnergiaElettricaAux only when
        /// Combustibile, ignoring case, is not "energia elettrica". Charging points and lighting
        /// add their annual energy × 0.4332. Photovoltaic energy in produzioneFoto_DetraiDaEnEl is
        /// then subtracted at the same factor. Example: lighting of 1000 gives 433.2, and
        /// subtracting 2000 × 0.4332 = 866.4 would give -433.2, so the result is floored to 0. Any
        /// null Combustibile throws.
        /// </summary>
        public double Consumo_CO2
        {
            get
            {
                double c = 0;
                foreach (clSostenibilita_Generatore g in Generatori)
                {
                    c += g.CO2Combustibile;
                    if (g.Combustibile.ToLower() != "energia elettrica")
                        c += g.Co2EnergiaElettricaAux;
                }

                foreach (clSostenibilita_Colonnina col in Colonnine)
                    c += col.EnergiaAnnuale * 0.4332;

                foreach (clSostenibilita_Illuminazione il in Illuminazione)
                    c += il.EnergiaAnnuale * 0.4332;

                // The floor at zero applies only on this branch; with no deduction, the sum is
                // returned as is.
                if (produzioneFoto_DetraiDaEnEl > 0)
                {
                    c -= produzioneFoto_DetraiDaEnEl * 0.4332;
                    if (c < 0)
                        c = 0;
                }
                return c;
            }
        }

        /// <summary>
        /// Annual totals are sums of the twelve monthly values.
        /// </summary>
        public double DurataHTot
        {
            get
            {
                double h = 0;
                for (int i = 0; i <= 11; i++)
                    h += DurataH[i];
                return h;
            }
        }

        public double DurataWTot
        {
            get
            {
                double h = 0;
                for (int i = 0; i <= 11; i++)
                    h += DurataW[i];
                return h;
            }
        }

        public double DurataCTot
        {
            get
            {
                double h = 0;
                for (int i = 0; i <= 11; i++)
                    h += DurataC[i];
                return h;
            }
        }

        /// <summary>
        /// Annual heating need per unit of Sutile, or 0 when Sutile is 0 to avoid dividing by zero.
        /// Example: monthly Qhnd summing to 12000 with Sutile 100 gives 120.
        /// </summary>
        public double Ephnd
        {
            get
            {
                if (Sutile != 0)
                    return QhndT / Sutile;
                return 0;
            }
        }

        /// <summary>
        /// Same division for cooling, with the same zero guard.
        /// </summary>
        public double Epcnd
        {
            get
            {
                if (Sutile != 0)
                    return QcndT / Sutile;
                return 0;
            }
        }
        public double QhndT
        {
            get
            {
                double E = 0;
                for (int i = 0; i <= 11; i++)
                    E += Qhnd[i];
                return E;
            }
        }

        public double QwndT
        {
            get
            {
                double W = 0;
                for (int i = 0; i <= 11; i++)
                    W += Qwnd[i];
                return W;
            }
        }

        public double QcndT
        {
            get
            {
                double C = 0;
                for (int i = 0; i <= 11; i++)
                    C += Qcnd[i];
                return C;
            }
        }

        /// <summary>
        /// True if any lighting item has relamping set; false for an empty list.
        /// </summary>
        public bool HaRelamping
        {
            get
            {
                for (int i = 0; i <= Illuminazione.Count - 1; i++)
                {
                    if (Illuminazione[i].relamping)
                        return true;
                }
                return false;
            }
        }

        /// <summary>
        /// Returns null when the file does not exist, so callers must check. Parse errors from
        /// Newtonsoft.Json are not caught here.
        /// </summary>
        public static clSostenibilita_Risultati carica(string nomeFile)
        {
            if (File.Exists(nomeFile))
            {
                string stringa = File.ReadAllText(nomeFile);
                return JsonConvert.DeserializeObject<clSostenibilita_Risultati>(stringa);
            }
            return null;
        }

        /// <summary>
        /// The JSON is built and written to a temporary file first, which then takes the place of
        /// the old file, so a failure leaves the previous file untouched.
        /// </summary>
        public void salva(string nomeFile)
        {
            string s = JsonConvert.SerializeObject(this);
            // The temporary file sits beside the target, for example "r.json.tmp", so it lies on
            // the same volume, as File.Replace requires.
            string nomeTmp = nomeFile + ".tmp";
            File.WriteAllText(nomeTmp, s);
            if (File.Exists(nomeFile))
            {
                // Passing null as the backup name means no copy of the previous file is kept.
                File.Replace(nomeTmp, nomeFile, null);
            }
            else File.Move(nomeTmp, nomeFile);
        }
    }
}
