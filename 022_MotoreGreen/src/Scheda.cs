/*
 * Holds the inputs of one building sustainability estimate and derives from them the monthly
 * durations and the hot-water demand. Calcolo reads the shared clGlobal.clInput and picks the hour
 * factors and the regional factor. It then fills RisultatiAnte and RisultatiPost with the same
 * lookups: the monthly temperature source differs, and the post object gets its own copy of the
 * sun dictionary. Calcola_ACS turns a floor area into a daily volume, through Calcola_Qhw_ACS_2014
 * and the clShared classification check, and then into monthly arrays read by GetQwnd. Saving,
 * loading and cloning all go through Newtonsoft.Json, and clSostenibilita_Colonnina describes one
 * charging entry with monthly values.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using MotoreGreen;
using Newtonsoft.Json;

namespace MotoreGreen
{
    public class clShared
    {
        /// <summary>
        /// Decides whether a classification counts as residential. E_1_1 is residential except when
        /// legge90 is true and the subclass is E_1_1_Collegi_caserme_case_di_pena_conventi. E_1_2
        /// is always residential. E_1_3 is residential unless legge90 is true and trento is false.
        /// Every other value reaches the default and returns false. Example: Calcola_Qhw_ACS_2014
        /// passes E_1_1 with the residential subclass and legge90 true, which reaches the inner
        /// else and returns true.
        /// </summary>
        public static bool CLASSIFICAZIONE_E_Residenziale(enumeratori.E_CLASSIFICAZIONE Classificazione, enumeratori.E_SUBCLASSIFICAZIONE subClassificazione, bool legge90, bool trento)
        {
            switch ((enumeratori.E_CLASSIFICAZIONE)Classificazione)
            {
                default:
                    {
                        return false;
                    }

                case enumeratori.E_CLASSIFICAZIONE.E_1_1:
                    {
                        if (legge90 == true)
                        {
                            if (subClassificazione == enumeratori.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi)
                            {
                                return false;
                            }
                            else
                            {
                                return true;
                            }
                        }
                        else
                        {
                            return true;
                        }
                    }
                case enumeratori.E_CLASSIFICAZIONE.E_1_2:
                    {
                        return true;
                    }
                case enumeratori.E_CLASSIFICAZIONE.E_1_3:
                    {
                        if (legge90 == true)
                        {
                            if (trento == true)
                            {
                                return true;
                            }
                            else
                            {
                                return false;
                            }
                        }
                        else
                        {
                            return true;
                        }
                    }
            }
        }
        /// <summary>
        /// Maps a surface kind to a fixed factor between 0.04 and 0.75. Values without a case get
        /// 0.2, the same as Ambiente_circostante_generico.
        /// </summary>
        public static double function_Albedo(enumeratori.E_ALBEDO Albedo)
        {
            switch ((enumeratori.E_ALBEDO)Albedo)
            {
                case enumeratori.E_ALBEDO.Neve:
                    {
                        return 0.75;
                    }
                case enumeratori.E_ALBEDO.Superfici_acquose:
                    {
                        return 0.07d;
                    }
                case enumeratori.E_ALBEDO.Suolo:
                    {
                        return 0.14;
                    }
                case enumeratori.E_ALBEDO.Strade_sterrate:
                    {
                        return 0.04;
                    }
                case enumeratori.E_ALBEDO.Bosco_di_conifere_inverno:
                    {
                        return 0.07d;
                    }
                case enumeratori.E_ALBEDO.Bosco_autunno:
                    {
                        return 0.26d;
                    }
                case enumeratori.E_ALBEDO.Asfalto_invecchiato:
                    {
                        return 0.1;
                    }
                case enumeratori.E_ALBEDO.Calcestruzzo_invecchiato:
                    {
                        return 0.22d;
                    }
                case enumeratori.E_ALBEDO.Foglie_morte:
                    {
                        return 0.3;
                    }
                case enumeratori.E_ALBEDO.Erba_secca:
                    {
                        return 0.2;
                    }
                case enumeratori.E_ALBEDO.Erba_verde:
                    {
                        return 0.26d;
                    }
                case enumeratori.E_ALBEDO.Tetti_o_terrazze:
                    {
                        return 0.13d;
                    }
                case enumeratori.E_ALBEDO.Pietrisco:
                    {
                        return 0.2;
                    }
                case enumeratori.E_ALBEDO.Superfici_scure:
                    {
                        return 0.27d;
                    }
                case enumeratori.E_ALBEDO.Superfici_chiare:
                    {
                        return 0.6;
                    }
                case enumeratori.E_ALBEDO.Ambiente_circostante_generico:
                    {
                        return 0.2;
                    }
                default:
                    {
                        return 0.2;
                    }
            }
        }
    }
    /// <summary>
    /// Keeps the inputs, cost defaults and derived factors of one estimate. The constructor
    /// prepares the per-month reduction list, Calcolo fills the two results objects, and
    /// Calcola_ACS fills the private monthly arrays.
    /// </summary>
    public class clSostenibilita : System.ICloneable
    {
        /// <summary>
        /// Adds one reduction entry per month, built with the values 0 and i + 1, so that Calcolo
        /// can index Sostenibilita_RiduzioneHC_gg from 0 to 11. Sostenibilita_Albero starts at 2
        /// here rather than in an initializer.
        /// </summary>
        public clSostenibilita()
        {
            Sostenibilita_RiduzioneHC_gg = new List<clSostenibilita_Giorni>();
            for (short i = 0; i <= 11; i++) Sostenibilita_RiduzioneHC_gg.Add(new clSostenibilita_Giorni(0, i + 1));

            Sostenibilita_Albero = 2;
        }

        public bool Calcolato { set; get; }

        public string Comune { get; set; }
        /// <summary>
        /// Public field, so Newtonsoft.Json saves and clones it. Calcolo overwrites it from
        /// clGlobal.clInput.Latitudine_sessagesimale on every run.
        /// </summary>
        public double Latitudine;

        /// <summary>
        /// The XmlAttribute names only matter to XmlSerializer. salva, carica and Clone use
        /// Newtonsoft.Json, which does not read these attributes.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w1")]
        public byte Sostenibilita_TipoIntervento { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w2")]
        public byte Sostenibilita_Edificio { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w3")]
        public byte Sostenibilita_Costruzione { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w4")]
        public byte Sostenibilita_Uso { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w5")]
        public int Sostenibilita_Unita { set; get; } = 1;

        [System.Xml.Serialization.XmlAttribute("w6")]
        public byte Sostenibilita_Isolamento { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w7")]
        public double Sostenibilita_Sup { set; get; }

        [System.Xml.Serialization.XmlAttribute("w8")]
        public double Sostenibilita_Vol { set; get; }

        [System.Xml.Serialization.XmlAttribute("w9")]
        public bool Sostenibilita_SupAuto { set; get; } = true;

        [System.Xml.Serialization.XmlAttribute("w10")]
        public bool Sostenibilita_VolAuto { set; get; } = true;

        [System.Xml.Serialization.XmlAttribute("w11")]
        public byte Sostenibilita_Serramenti { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w12")]
        public byte Sostenibilita_Colore { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w13")]
        public byte Sostenibilita_Schermature { set; get; } = 0;

        [System.Xml.Serialization.XmlAttribute("w14")]
        public byte Sostenibilita_SetPointH { set; get; } = 20;

        [System.Xml.Serialization.XmlAttribute("w15")]
        public byte Sostenibilita_SetPointC { set; get; } = 26;

        /// <summary>
        /// Heating hours per day are (H1_end - H1_start) + (H2_end - H2_start). The defaults give 3
        /// + 4 = 7 before Calcolo scales them.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w16")]
        public byte Sostenibilita_H1_start { set; get; } = 6;

        [System.Xml.Serialization.XmlAttribute("w17")]
        public byte Sostenibilita_H2_start { set; get; } = 18;

        [System.Xml.Serialization.XmlAttribute("w18")]
        public byte Sostenibilita_H1_end { set; get; } = 9;

        [System.Xml.Serialization.XmlAttribute("w19")]
        public byte Sostenibilita_H2_end { set; get; } = 22;

        /// <summary>
        /// The cooling window. The defaults give 18 - 8 = 10 hours per day before scaling.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w20")]
        public byte Sostenibilita_C_start { set; get; } = 8;

        [System.Xml.Serialization.XmlAttribute("w21")]
        public byte Sostenibilita_C_end { set; get; } = 18;

        /// <summary>
        /// When set, Calcolo subtracts Sostenibilita_RiduzioneH_start from the heating count of the
        /// month of clGlobal.clInput.DataInizio. It subtracts Sostenibilita_RiduzioneH_end from the
        /// count of the month of DataFine.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w22")]
        public bool Sostenibilita_RiduzioneH { set; get; }

        [System.Xml.Serialization.XmlAttribute("w23")]
        public byte Sostenibilita_RiduzioneH_start { set; get; } = 7;

        [System.Xml.Serialization.XmlAttribute("w24")]
        public byte Sostenibilita_RiduzioneH_end { set; get; } = 7;

        /// <summary>
        /// When set, Calcolo subtracts each month's GiorniH, GiorniW and GiorniC from both results
        /// objects.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w25")]
        public bool Sostenibilita_RiduzioneHC { set; get; }

        /// <summary>
        /// Needs at least 12 entries in month order, because Calcolo reads indexes 0 to 11 whenever
        /// Sostenibilita_RiduzioneHC is true.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w26")]
        public List<clSostenibilita_Giorni> Sostenibilita_RiduzioneHC_gg { set; get; }

        /// <summary>
        /// Only a starting value. Calcolo recomputes it from OreACS1 to OreACS4 and clamps it.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w27")]
        public double Sostenibilita_OreACS { set; get; } = 7;

        /// <summary>
        /// OreACS1 to OreACS2 and OreACS3 to OreACS4 are two daily hot-water windows. With the
        /// defaults they give (9 - 6) + (22 - 18) = 7 hours.
        /// </summary>
        [System.Xml.Serialization.XmlAttribute("w27")]
        public double Sostenibilita_OreACS1 { set; get; } = 6;

        [System.Xml.Serialization.XmlAttribute("w27")]
        public double Sostenibilita_OreACS2 { set; get; } = 9;

        [System.Xml.Serialization.XmlAttribute("w27")]
        public double Sostenibilita_OreACS3 { set; get; } = 18;

        [System.Xml.Serialization.XmlAttribute("w27")]
        public double Sostenibilita_OreACS4 { set; get; } = 22;

        public double Sostenibilita_OreLuci { set; get; } = 6;
        public bool Sostenibilita_Ombre { set; get; } = true;
        public byte Sostenibilita_Luci { set; get; } = 0;
        [System.Xml.Serialization.XmlAttribute("w29")]
        public double Sostenibilita_SupUtile { set; get; }

        [System.Xml.Serialization.XmlAttribute("w30")]
        public int Sostenibilita_Albero { set; get; }

        /// <summary>
        /// Calcola_Qhw_ACS_2014 uses this as an array index. It must be 0 or 1 when
        /// Sostenibilita_Uso is 3, and 0, 1 or 2 when it is 5; otherwise the lookup throws
        /// IndexOutOfRangeException.
        /// </summary>
        public byte Sostenibilita_ACSScelta { set; get; }
        /// <summary>
        /// Multiplier for the per-unit volumes of uses 3 to 6. It has no effect on the area-based
        /// residential formula.
        /// </summary>
        public double Sostenibilita_ACSNumero { set; get; } = 1;
        /// <summary>
        /// Copy of p_vw published by Calcola_ACS. It is zeroed first, so a zero floor area leaves
        /// it at 0.
        /// </summary>
        public double Sostenibilita_pVolACS { set; get; }

        public double Costo_Generatore { set; get; } = 1200;
        public double Costo_Cappotto { set; get; } = 195;
        public double Costo_CappottoPav { set; get; } = 144;
        public double Costo_CappottoSof { set; get; } = 276;
        public double Costo_CappottoCop { set; get; } = 300;
        public double Costo_Ventilata { set; get; } = 150;
        public double Costo_Schermatura { set; get; } = 780;
        public double Costo_Fotovoltaico { set; get; } = 2400;
        public double Costo_SolareTermico { set; get; } = 1200;
        public double Costo_Colonnine { set; get; } = 2000;
        public double Costo_Relamping { set; get; } = 5;
        public double Costo_TettoVerde { set; get; } = 150;

        public double Uopache { set; get; } = 0.2;
        public double UFinestre { set; get; } = 1;
        public double UZnr { set; get; } = 0.8;

        /// <summary>
        /// Public field, so serialization includes it. Nothing in this class writes it.
        /// </summary>
        public double Sostenibilita_RAIMedio;
        /// <summary>
        /// Set by Calcolo from the region name: 1.2 or 1 for the listed names and 0.8 for any other
        /// name.
        /// </summary>
        public double Sostenibilita_NordCentroSud { set; get; }

        /// <summary>
        /// Slope and intercept of the area-based residential volume line. They are set only in the
        /// residential branch of Calcola_Qhw_ACS_2014.
        /// </summary>
        private double p_a;
        private double p_b;
        /// <summary>
        /// Daily hot-water volume derived from floor area or from units. It is reset to 0 at the
        /// start of Calcola_ACS.
        /// </summary>
        private double p_vw;
        /// <summary>
        /// Temperature rise used in the monthly energy formula, fixed at 30 by Calcola_ACS.
        /// </summary>
        private double diffTeta;

        /// <summary>
        /// Monthly arrays indexed from 0 for January to 11, filled by Calcola_ACS. Being private,
        /// they are not serialized, so objects from Clone or carica hold zeros here until
        /// Calcola_ACS runs again.
        /// </summary>
        private double[] p_QhW = new double[12];

        /// <summary>
        /// An EtaW_er of 1 makes the first loss zero, so the whole chain reduces to dividing the
        /// need by EtaW_d.
        /// </summary>
        private double p_EtaW_er;
        private double[] p_Ql_w_er = new double[12];
        private double[] p_Q_w_er_in = new double[12];
        private double p_EtaW_d;
        private double[] p_Ql_w_d = new double[12];
        private double[] p_Q_gn_w_out = new double[12];

        /// <summary>
        /// Flags paired by name with the Costo_ values above. They are serialized and cloned with
        /// them.
        /// </summary>
        public bool Costo_GeneratoreAuto { set; get; } = true;
        public bool Costo_CappottoAuto { set; get; } = true;
        public bool Costo_CappottoAutoPav { set; get; } = true;
        public bool Costo_CappottoAutoSof { set; get; } = true;
        public bool Costo_CappottoAutoCop { set; get; } = true;
        public bool Costo_VentilataAuto { set; get; } = true;
        public bool Costo_SchermaturaAuto { set; get; } = true;
        public bool Costo_FotovoltaicoAuto { set; get; } = true;
        public bool Costo_SolareTermicoAuto { set; get; } = true;
        public bool Costo_ColonnineAuto { set; get; } = true;
        public bool Costo_RelampingAuto { set; get; } = true;
        public bool Costo_TettoVerdeAuto { set; get; } = true;

        /// <summary>
        /// Calcolo sets this and RisultatiPost to the objects passed in. Later calls such as
        /// haGeneratori and haACS therefore read the same instances the caller filled.
        /// </summary>
        public clSostenibilita_Risultati RisultatiAnte { set; get; }

        public clSostenibilita_Risultati RisultatiPost { set; get; }

        public clSostenibilita_Raccomandazioni Raccomandazioni { set; get; }
        /// <summary>
        /// Fills both results objects from this object's settings and the shared clGlobal.clInput.
        /// It first turns the daily heating and cooling windows into hours per day, scaled by a
        /// construction factor, then recomputes the hot-water hours and picks the regional factor.
        /// After that it fills monthly heating, hot-water and cooling hours for each object. Both
        /// objects must have their monthly arrays allocated for indexes 0 to 11. RisultatiAnte must
        /// hold a non-null dct_Sole_per_beta_gamma_semplificato, because it is copied at the end.
        /// </summary>
        public void Calcolo(clSostenibilita_Risultati RisultatiAnte, clSostenibilita_Risultati RisultatiPost)
        {
            this.RisultatiAnte = RisultatiAnte;
            this.RisultatiPost = RisultatiPost;

            // Both are replaced by the scaled heating and cooling hours before use.
            double nOreS = 24;
            double nOreE = 24;
            // The factor comes from Sostenibilita_Costruzione + 1 over the range 1 to 14 and is
            // 1.05, 1.1 or 1.15; any other construction value gives 1. Example: construction 0
            // reaches case 1 and gives 1.15.
            double supoung = 1;
            // Byte subtraction yields an int, so an end hour before its start gives a negative
            // count instead of wrapping. The defaults give (9 - 6) + (22 - 18) = 7.
            double numeroore = Sostenibilita_H1_end - Sostenibilita_H1_start;
            numeroore += Sostenibilita_H2_end - Sostenibilita_H2_start;
            switch (Sostenibilita_Costruzione + 1)
            {
                case 1:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 2:
                    {
                        supoung = 1.05;
                        break;
                    }

                case 3:
                    {
                        supoung = 1.1;
                        break;
                    }

                case 4:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 5:
                    {
                        supoung = 1.05;
                        break;
                    }

                case 6:
                    {
                        supoung = 1.1;
                        break;
                    }

                case 7:
                    {
                        supoung = 1.1;
                        break;
                    }

                case 8:
                    {
                        supoung = 1.1;
                        break;
                    }

                case 9:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 10:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 11:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 12:
                    {
                        supoung = 1.15;
                        break;
                    }

                case 13:
                    {
                        supoung = 1.1;
                        break;
                    }

                case 14:
                    {
                        supoung = 1.1;
                        break;
                    }

                default:
                    {
                        supoung = 1;
                        break;
                    }
            }

            // Only counts below a full day are scaled, so a 24-hour schedule stays at 24. With the
            // defaults and construction 0, 7 * 1.15 = 8.05 hours.
            if (numeroore < 24d)
            {
                numeroore = numeroore * supoung;
            }

            // Cooling hours use the same scaling: the default 18 - 8 = 10 becomes 11.5 with the
            // factor 1.15.
            double numeroore1 = Sostenibilita_C_end - Sostenibilita_C_start;
            if (numeroore1 < 24d)
            {
                numeroore1 = numeroore1 * supoung;
            }

            // The two windows replace whatever Sostenibilita_OreACS held before: (9 - 6) + (22 -
            // 18) = 7 with the defaults.
            Sostenibilita_OreACS = Sostenibilita_OreACS2 - Sostenibilita_OreACS1 + Sostenibilita_OreACS4 - Sostenibilita_OreACS3;
            // The non-short-circuit | evaluates both sides. A result below 0 or above 24 falls
            // back to a full 24-hour day.
            if (Sostenibilita_OreACS < 0d | Sostenibilita_OreACS > 24d)
            {
                Sostenibilita_OreACS = 24d;
            }
            nOreS = numeroore;
            nOreE = numeroore1;
            // Read on every run, so the stored latitude follows the current shared input.
            Latitudine = clGlobal.clInput.Latitudine_sessagesimale;
            // Besides setting the factor, four region names also overwrite
            // clGlobal.clInput.Decreto and DecretoUltimoCalcolo. Running Calcolo therefore changes
            // the shared input as well as this object.
            switch (clGlobal.clInput.Regione.ToLower() ?? "")
            {
                case "veneto":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        break;
                    }

                case "marche":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        break;
                    }

                case "umbria":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        break;
                    }

                case "trentino - alto adige":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        clGlobal.clInput.Decreto = enumeratori.eDECRETO.legge90_PROVINCIA_TRENTO;
                        clGlobal.clInput.DecretoUltimoCalcolo = clGlobal.clInput.Decreto;
                        break;
                    }

                case "friuli venezia giulia":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        break;
                    }

                case "liguria":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        break;
                    }

                case "toscana":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        break;
                    }

                case "abruzzo":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        break;
                    }

                case "lombardia":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        clGlobal.clInput.Decreto = enumeratori.eDECRETO.Legge90_LOMBARDIA;
                        clGlobal.clInput.DecretoUltimoCalcolo = clGlobal.clInput.Decreto;
                        break;
                    }

                case "valle d'aosta":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        clGlobal.clInput.Decreto = enumeratori.eDECRETO.legge90_VALLE_AOSTA;
                        clGlobal.clInput.DecretoUltimoCalcolo = clGlobal.clInput.Decreto;
                        break;
                    }

                case "piemonte":
                    {
                        Sostenibilita_NordCentroSud = 1.2;
                        break;
                    }

                case "emilia romagna":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        clGlobal.clInput.Decreto = enumeratori.eDECRETO.Legge90_EMILIA_ROMAGNA;
                        clGlobal.clInput.DecretoUltimoCalcolo = clGlobal.clInput.Decreto;
                        break;
                    }

                case "lazio":
                    {
                        Sostenibilita_NordCentroSud = 1d;
                        break;
                    }

                default:
                    {
                        Sostenibilita_NordCentroSud = 0.8;
                        break;
                    }
            }
            {
                // Fills the first results object, taking its monthly temperatures from the shared
                // input's TComune.
                var withBlock = RisultatiAnte;
                withBlock.TRif = clGlobal.clInput.TRif;
                // These lookups depend only on this object's settings, so both results objects
                // receive identical values.
                withBlock.UmediaOpache = Calcolo_Umedia();
                withBlock.UmediaFinestre = Calcolo_UmediaFinestre();
                withBlock.ApportiInterni = calcolo_ApportiInterni();
                withBlock.Colore = Calcolo_Colore();
                withBlock.ColoreCopertura = 0.6;
                // For each month i from 0 to 11, DurataH starts from the shared input's count, is
                // reduced, clamped at zero and multiplied by the heating hours per day. Example: a
                // count of 17, a start-month reduction of 7 and 8.05 hours give (17 - 7) * 8.05 =
                // 80.5.
                for (short i = 0; i <= 11; i++)
                {
                    withBlock.TComune[i] = clGlobal.clInput.TComune[i];
                    withBlock.DurataH[i] = clGlobal.clInput.DurataH[i];
                    if (Sostenibilita_RiduzioneH)
                    {
                        // Month numbers are 1-based, hence i + 1. If DataInizio and DataFine fall
                        // in the same month, both reductions apply to it.
                        if (i + 1 == clGlobal.clInput.DataInizio.Month)
                            withBlock.DurataH[i] = withBlock.DurataH[i] - Sostenibilita_RiduzioneH_start;
                        if (i + 1 == clGlobal.clInput.DataFine.Month)
                            withBlock.DurataH[i] = withBlock.DurataH[i] - Sostenibilita_RiduzioneH_end;
                    }

                    if (Sostenibilita_RiduzioneHC)
                        withBlock.DurataH[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniH;
                    // Clamping before the hourly scaling keeps a negative day count from turning
                    // into negative hours.
                    if (withBlock.DurataH[i] < 0d)
                        withBlock.DurataH[i] = 0d;
                    withBlock.DurataH[i] *= nOreS;
                    // DaysInMonth uses a fixed non-leap year, so February always counts 28 days.
                    // January with 7 hot-water hours gives 31 * 7 = 217.
                    withBlock.DurataW[i] = DateTime.DaysInMonth(2010, i + 1) * Sostenibilita_OreACS;
                    withBlock.DurataC[i] = DateTime.DaysInMonth(2010, i + 1);
                    // A month with any heating hours gets no cooling hours, so the two never share
                    // a month. Otherwise cooling is days times the scaled cooling hours, e.g. 31 *
                    // 11.5 = 356.5.
                    if (withBlock.DurataH[i] > 0d)
                    {
                        withBlock.DurataC[i] = 0d;
                    }
                    else
                    {
                        withBlock.DurataC[i] *= nOreE;
                    }

                    // GiorniW and GiorniC are subtracted from the already multiplied hour totals,
                    // while GiorniH was subtracted before its multiplication. Each result is
                    // clamped at zero.
                    if (Sostenibilita_RiduzioneHC)
                    {
                        withBlock.DurataW[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniW;
                        if (withBlock.DurataW[i] < 0d)
                            withBlock.DurataW[i] = 0d;
                        withBlock.DurataC[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniC;
                        if (withBlock.DurataC[i] < 0d)
                            withBlock.DurataC[i] = 0d;
                    }
                }
            }
            {
                // Same steps as for RisultatiAnte, except that the monthly temperatures come from
                // Temperatura_MediaMensile_2013. The two blocks must be changed together to keep
                // the objects consistent.
                var withBlock1 = RisultatiPost;
                withBlock1.TRif = clGlobal.clInput.TRif;
                withBlock1.UmediaOpache = Calcolo_Umedia();
                withBlock1.UmediaFinestre = Calcolo_UmediaFinestre();
                withBlock1.ApportiInterni = calcolo_ApportiInterni();
                withBlock1.Colore = Calcolo_Colore();
                withBlock1.ColoreCopertura = 0.6;
                for (short i = 0; i <= 11; i++)
                {
                    withBlock1.TComune[i] = clGlobal.clInput.Temperatura_MediaMensile_2013[i];
                    withBlock1.DurataH[i] = clGlobal.clInput.DurataH[i];
                    if (Sostenibilita_RiduzioneH)
                    {
                        if (i + 1 == clGlobal.clInput.DataInizio.Month)
                            withBlock1.DurataH[i] = withBlock1.DurataH[i] - Sostenibilita_RiduzioneH_start;
                        if (i + 1 == clGlobal.clInput.DataFine.Month)
                            withBlock1.DurataH[i] = withBlock1.DurataH[i] - Sostenibilita_RiduzioneH_end;
                    }

                    if (Sostenibilita_RiduzioneHC)
                        withBlock1.DurataH[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniH;
                    if (withBlock1.DurataH[i] < 0d)
                        withBlock1.DurataH[i] = 0d;
                    withBlock1.DurataH[i] *= nOreS;
                    withBlock1.DurataC[i] = DateTime.DaysInMonth(2010, i + 1);
                    withBlock1.DurataW[i] = DateTime.DaysInMonth(2010, i + 1) * Sostenibilita_OreACS;
                    if (withBlock1.DurataH[i] > 0d)
                    {
                        withBlock1.DurataC[i] = 0d;
                    }
                    else
                    {
                        withBlock1.DurataC[i] *= nOreE;
                    }

                    if (Sostenibilita_RiduzioneHC)
                    {
                        withBlock1.DurataW[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniW;
                        if (withBlock1.DurataW[i] < 0d)
                            withBlock1.DurataW[i] = 0d;
                        withBlock1.DurataC[i] -= Sostenibilita_RiduzioneHC_gg[i].GiorniC;
                        if (withBlock1.DurataC[i] < 0d)
                            withBlock1.DurataC[i] = 0d;
                    }
                }
                // A new dictionary with cloned arrays lets later edits to the post object's sun
                // arrays leave RisultatiAnte unchanged; sharing the dictionary would tie the two
                // objects together.
                withBlock1.dct_Sole_per_beta_gamma_semplificato = new Dictionary<string, double[]>();
                foreach (var kvp in RisultatiAnte.dct_Sole_per_beta_gamma_semplificato)
                    withBlock1.dct_Sole_per_beta_gamma_semplificato.Add(kvp.Key, (double[])kvp.Value.Clone());
            }
        }

        /// <summary>
        /// Returns 1 for cosa 0 and otherwise the table value at cosa - 1, so valid inputs run from
        /// 0 to 7. Input 1 gives 0.7, 2 to 6 give 0.35 and 7 gives 0.65; any other value throws
        /// IndexOutOfRangeException.
        /// </summary>
        public double getCoeffSchermo(int cosa)
        {
            if (cosa == 0)
            {
                return 1d;
            }
            else
            {
                return new double[] { 0.7d, 0.35d, 0.35, 0.35, 0.35, 0.35, 0.65 }[cosa - 1];
            }
        }

        /// <summary>
        /// Maps Sostenibilita_Uso to a value: 0 and 1 give 3, 2 gives 5.25, 3 and 6 give 6, 4 gives
        /// 9 and 5 gives 8. Anything else falls back to 3. The use codes 0 to 6 are the same ones
        /// ClassificazioneE and Calcola_Qhw_ACS_2014 read.
        /// </summary>
        public double calcolo_ApportiInterni()
        {
            switch (Sostenibilita_Uso)
            {
                case 0:
                    {
                        return 3d;
                    }
                case 1:
                    {
                        return 3d;
                    }
                case 2:
                    {
                        return 5.25;
                    }
                case 3:
                    {
                        return 6d;
                    }
                case 4:
                    {
                        return 9d;
                    }
                case 5:
                    {
                        return 8d;
                    }
                case 6:
                    {
                        return 6d;
                    }
                default:
                    {
                        return 3d;
                    }
            }
        }
        /// <summary>
        /// Sostenibilita_Colore 0, 1 and 2 give 0.3, 0.6 and 0.9. Other values fall back to 0.3,
        /// the same as 0.
        /// </summary>
        public double Calcolo_Colore()
        {
            switch (Sostenibilita_Colore)
            {
                case 0:
                    {
                        return 0.3;
                    }
                case 1:
                    {
                        return 0.6;
                    }
                case 2:
                    {
                        return 0.9;
                    }
                default:
                    {
                        return 0.3;
                    }
            }
        }

        /// <summary>
        /// Sostenibilita_Isolamento 0 to 3 give 1.5, 1, 0.7 and 0.2. Other values fall back to 1.5,
        /// the same as 0.
        /// </summary>
        public double Calcolo_Umedia()
        {
            switch (Sostenibilita_Isolamento)
            {
                case 0:
                    {
                        return 1.5;
                    }
                case 1:
                    {
                        return 1d;
                    }
                case 2:
                    {
                        return 0.7;
                    }
                case 3:
                    {
                        return 0.2;
                    }
                default:
                    {
                        return 1.5;
                    }
            }
        }

        /// <summary>
        /// Sostenibilita_Serramenti 0 to 4 give 5, 3, 2, 2.5 and 1. Other values fall back to 5,
        /// the same as 0.
        /// </summary>
        public double Calcolo_UmediaFinestre()
        {
            switch (Sostenibilita_Serramenti)
            {
                case 0:
                    {
                        return 5d;
                    }
                case 1:
                    {
                        return 3d;
                    }
                case 2:
                    {
                        return 2d;
                    }
                case 3:
                    {
                        return 2.5;
                    }
                case 4:
                    {
                        return 1d;
                    }
                default:
                    {
                        return 5d;
                    }
            }
        }

        /// <summary>
        /// Returns the month's output from the last Calcola_ACS run, for nmese 0 to 11. Before any
        /// run, or on a cloned or loaded object, it returns 0. An index outside 0 to 11 throws
        /// IndexOutOfRangeException.
        /// </summary>
        public double GetQwnd(int nmese)
        {
            return p_Q_gn_w_out[nmese];
        }

        /// <summary>
        /// Computes the daily volume, then for each month the need, the two losses and the
        /// generator output. Running it again overwrites all the monthly arrays, so GetQwnd follows
        /// the latest floor area.
        /// </summary>
        public void Calcola_ACS(double supUtile)
        {
            Sostenibilita_pVolACS = 0;
            p_vw = 0;
            // With a floor area of zero the demand stays at zero, so the monthly loop sets the
            // monthly arrays to zero.
            if (supUtile != 0)
                Calcola_Qhw_ACS_2014(supUtile);
            Sostenibilita_pVolACS = p_vw;
            // Fixed parameters: a rise of 30, a first efficiency of 1 and a second of 0.926.
            diffTeta = 30d;
            p_EtaW_er = 1d;
            p_EtaW_d = 0.926;
            for (short i = 0; i <= 11; i++)
            {
                // Example for January with a volume of 100: 1.162 * 100 * 30 * 31 / 1000 =
                // 108.066.
                p_QhW[i] = 1.162d * p_vw * diffTeta * DateTime.DaysInMonth(2010, i + 1) / 1000d;

                // With EtaW_er equal to 1 this loss is 0, so p_Q_w_er_in equals p_QhW.
                p_Ql_w_er[i] = p_QhW[i] * ((1d - p_EtaW_er) / p_EtaW_er);
                p_Q_w_er_in[i] = p_QhW[i] + p_Ql_w_er[i];

                // The second loss is charged on the need plus the first loss. For 108.066 it is
                // 108.066 * 0.074 / 0.926, about 8.636, so the output is about 116.702, which is
                // the need divided by 0.926.
                p_Ql_w_d[i] = (p_Ql_w_er[i] + p_QhW[i]) * ((1d - p_EtaW_d) / p_EtaW_d);
                p_Q_gn_w_out[i] = p_Q_w_er_in[i] + p_Ql_w_d[i];
            }
        }

        /// <summary>
        /// Sets p_vw from floor area for uses that ClassificazioneE maps to E_1_1, which are
        /// Sostenibilita_Uso 0, 1 and any value above 6. Uses 2 to 6 get per-use rules instead. The
        /// three area bands are exclusive, and areas above 200 fall to the last branch.
        /// </summary>
        private void Calcola_Qhw_ACS_2014(double supUtile)
        {
            bool sup_min;
            bool sup_inter;
            bool sup_eccedente;

            // A zero or negative area also falls in the first band and gives 50.
            sup_min = supUtile <= 35;
            sup_inter = supUtile > 35 & supUtile <= 50;
            sup_eccedente = supUtile > 50 & supUtile <= 200;

            enumeratori.E_CLASSIFICAZIONE under = enumeratori.E_CLASSIFICAZIONE.E_1_1;
            under = ClassificazioneE(Sostenibilita_Uso);
            // With these fixed arguments only E_1_1 returns true here, because ClassificazioneE
            // never yields E_1_2 or E_1_3.
            if (clShared.CLASSIFICAZIONE_E_Residenziale(under, enumeratori.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali, true, false))
            {
                if (sup_min)
                {
                    p_a = 0d;
                    p_b = 50d;
                }
                else if (sup_inter)
                {
                    p_a = 2.667;
                    p_b = -43.33d;
                }
                else if (sup_eccedente)
                {
                    p_a = 1.067;
                    p_b = 36.67d;
                }
                else
                {
                    p_a = 0d;
                    p_b = 250d;
                }

                // The bands meet almost exactly: 35 gives 50, and just above it about 50.02; 50
                // gives 90.02 on both sides; 200 gives 250.07, and above it 250. Example: an area
                // of 100 gives 1.067 * 100 + 36.67 = 143.37.
                p_vw = p_a * supUtile + p_b;
            }
            else
            {
                // Every use that reaches this branch is between 2 and 6, and each of them has its
                // own case.
                switch (Sostenibilita_Uso)
                {
                    case 2:
                        {
                            p_vw = 0.2 * supUtile;
                            break;
                        }

                    case 3:
                        {
                            // Sostenibilita_ACSScelta 0 gives 8 per unit and 1 gives 0.2 per unit,
                            // each times Sostenibilita_ACSNumero.
                            p_vw = new double[] { 8d, 0.2d }[Sostenibilita_ACSScelta] * Sostenibilita_ACSNumero;
                            break;
                        }

                    case 4:
                        {
                            p_vw = 80d * Sostenibilita_ACSNumero;
                            break;
                        }

                    case 5:
                        {
                            // Choice 2 uses 65 per unit. Choice 0 yields 0, and choice 1 yields
                            // 0.2 times the area.
                            if (Sostenibilita_ACSScelta == 2)
                            {
                                p_vw = 65d * Sostenibilita_ACSNumero;
                            }
                            else
                            {
                                p_vw = new double[] { 0d, 0.2d }[Sostenibilita_ACSScelta] * supUtile;
                            }

                            break;
                        }

                    case 6:
                        {
                            p_vw = 50d * Sostenibilita_ACSNumero;
                            break;
                        }
                }
            }
        }
        /// <summary>
        /// Maps a use code to a classification: 0, 1 and any value without a case give E_1_1. Then
        /// 2 gives E_2, 3 gives E_7, 4 gives E_3, 5 gives E_5 and 6 gives E_6_1.
        /// </summary>
        public static enumeratori.E_CLASSIFICAZIONE ClassificazioneE(int _valore)
        {
            switch (_valore)
            {
                case 0:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_1_1;
                    }
                case 1:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_1_1;
                    }
                case 2:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_2;
                    }
                case 3:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_7;
                    }
                case 4:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_3;
                    }
                case 5:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_5;
                    }
                case 6:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_6_1;
                    }
                default:
                    {
                        return enumeratori.E_CLASSIFICAZIONE.E_1_1;
                    }
            }
        }

        /// <summary>
        /// True when either results object lists any generator or any lighting entry. Both
        /// RisultatiAnte and RisultatiPost must be set, since they are read without null checks;
        /// Calcolo sets them.
        /// </summary>
        public bool haGeneratori()
        {
            if (RisultatiAnte.Generatori.Count > 0)
                return true;
            else if (RisultatiPost.Generatori.Count > 0)
                return true;
            else if (RisultatiAnte.Illuminazione.Count > 0)
                return true;
            else if (RisultatiPost.Illuminazione.Count > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// True when either object has a positive heating or cooling total, or either has a
        /// positive LitriACS. The | operator evaluates both sides, so both results objects must be
        /// set.
        /// </summary>
        public bool haFabbisogni()
        {
            if (RisultatiAnte.QhndT > 0 | RisultatiAnte.QcndT > 0)
                return true;
            else if (RisultatiPost.QhndT > 0 | RisultatiPost.QcndT > 0)
                return true;
            else if (RisultatiAnte.LitriACS > 0 | RisultatiPost.LitriACS > 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// This check and the next two scan RisultatiAnte and then RisultatiPost, skipping a null
        /// one. Each returns true at the first generator with the matching flag.
        /// </summary>
        public bool haACS()
        {
            if (RisultatiAnte != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiAnte.Generatori)
                {
                    if (itm.ACS)
                        return true;
                }
            }
            if (RisultatiPost != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiPost.Generatori)
                {
                    if (itm.ACS)
                        return true;
                }
            }
            return false;
        }

        public bool haRiscaldamento()
        {
            if (RisultatiAnte != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiAnte.Generatori)
                {
                    if (itm.Riscalda)
                        return true;
                }
            }
            if (RisultatiPost != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiPost.Generatori)
                {
                    if (itm.Riscalda)
                        return true;
                }
            }
            return false;
        }

        public bool haRaffrescamento()
        {
            if (RisultatiAnte != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiAnte.Generatori)
                {
                    if (itm.Raffresca)
                        return true;
                }
            }
            if (RisultatiPost != null)
            {
                foreach (clSostenibilita_Generatore itm in RisultatiPost.Generatori)
                {
                    if (itm.Raffresca)
                        return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Deep copy through a JSON round trip. Only members that Newtonsoft.Json serializes by
        /// default are carried over: public properties and fields, not the private p_ arrays or
        /// diffTeta. ObjectCreationHandling.Replace makes the deserializer build new collections
        /// instead of appending to the 12 entries the constructor already added, which would
        /// otherwise leave 24.
        /// </summary>
        public object Clone()
        {
            string txtCopia = JsonConvert.SerializeObject(this);
            clSostenibilita copy = JsonConvert.DeserializeObject<clSostenibilita>(txtCopia, new JsonSerializerSettings { ObjectCreationHandling = ObjectCreationHandling.Replace });
            return copy;
        }

        /// <summary>
        /// Returns null when the file does not exist. Otherwise it reads the file with the same
        /// Replace setting as Clone, so the month list is not doubled.
        /// </summary>
        public static clSostenibilita carica(string nomeFile)
        {

            if (System.IO.File.Exists(nomeFile))
            {
                string txtFile = System.IO.File.ReadAllText(nomeFile);
                return JsonConvert.DeserializeObject<clSostenibilita>(txtFile, new JsonSerializerSettings { ObjectCreationHandling = ObjectCreationHandling.Replace });
            }
            else
                return null;
        }
        /// <summary>
        /// Writes the same JSON form that carica and Clone read back.
        /// </summary>
        public void salva(string nomeFile)
        {
            string txtFile = JsonConvert.SerializeObject(this);

            // The content is written to a temporary file first, which then takes the place of the
            // old file. If the write fails, the old file is kept.
            string nomeTmp = nomeFile + ".tmp";
            System.IO.File.WriteAllText(nomeTmp, txtFile);
            // File.Replace needs an existing destination, so a first save moves the temporary file
            // instead. The null argument means no backup copy is kept.
            if (System.IO.File.Exists(nomeFile))
                System.IO.File.Replace(nomeTmp, nomeFile, null);
            else
                System.IO.File.Move(nomeTmp, nomeFile);
        }
    }
    /// <summary>
    /// One charging entry. Tipo selects its power and its label, and Energia holds twelve monthly
    /// values that EnergiaAnnuale sums.
    /// </summary>
    public class clSostenibilita_Colonnina : System.ICloneable
    {
        public string GUID;
        public string Nome;
        public int Tipo;
        public double Capacita;
        public double Autonomia;
        public double Media;
        /// <summary>
        /// Monthly arrays indexed 0 to 11, allocated with zeros for each new instance.
        /// </summary>
        public double[] Q = new double[12];
        public double[] tRic = new double[12];
        public double[] Energia = new double[12];
        public int Stato;
        public double TRicarica;
        public double NumMedioRicariche;
        /// <summary>
        /// Sums the twelve entries of Energia; for example, 10 in every month gives 120.
        /// </summary>
        public double EnergiaAnnuale
        {
            get
            {
                double x = 0;
                for (short i = 0; i <= 11; i++)
                    x += Energia[i];
                return x;
            }
        }
        /// <summary>
        /// Tipo 0 to 3 give 7, 22, 150 and 350. Any other type gives 0.
        /// </summary>
        public double Potenza
        {
            get
            {
                switch (Tipo)
                {
                    case 0:
                        return 7d;
                    case 1:
                        return 22d;
                    case 2:
                        return 150d;
                    case 3:
                        return 350d;
                    default:
                        return 0d;
                }
            }
        }
        /// <summary>
        /// Gives the label for Tipo 0 to 3 and an empty string for any other type.
        /// </summary>
        public string DescrizioneVeloce
        {
            get
            {
                switch (Tipo)
                {
                    case 0:
                        return "presa elettrica casalinga";
                    case 1:
                        return "wall box";
                    case 2:
                        return "stazione di ricarica rapida";
                    case 3:
                        return "stazione di ricarica ultrarapida";

                }
                return "";
            }
        }

        public bool foto;
        /// <summary>
        /// Read-only alias of Nome.
        /// </summary>
        public string Text
        {
            get { return Nome; }
        }

        /// <summary>
        /// Builds a new instance and copies the scalar fields and the Energia values one by one, so
        /// the copy's Energia array is independent of this one. Fields not assigned here keep the
        /// defaults of a new instance.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_Colonnina x = new clSostenibilita_Colonnina();
            x.GUID = GUID;
            x.Nome = Nome;
            x.Stato = Stato;
            x.Tipo = Tipo;
            x.Capacita = Capacita;
            x.Autonomia = Autonomia;
            x.Media = Media;
            x.TRicarica = TRicarica;
            x.NumMedioRicariche = NumMedioRicariche;
            for (short i = 0; i <= 11; i++)
            {
                x.Energia[i] = Energia[i];
            }
            return x;
        }
    }


}
