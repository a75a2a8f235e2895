/*
 * Describes one heating, hot-water or cooling generator and turns its settings into derived
 * figures. Monthly needs in Qhnd, Qwnd and QCnd feed the annual totals. Monthly shortfalls in the
 * DisAvanzo arrays feed the undersizing check and the backup power. CalcolaCOP and CalcolaPotenza
 * adjust nominal values to a temperature and to the terminal type, and both overwrite the shared
 * CorreggiCOP field, so it reflects whichever ran last. Integer codes in Tipo, Terminali and
 * TipoSonda select display strings, and with Tipoterreno they select a value from the Get_Qter
 * table. Every loop reads indices 0 to 11, so any array assigned from outside must hold at least
 * 12 values.
 */
using MotoreCTE;
using Newtonsoft.Json;
using System;

namespace MotoreGreen
{
    public  class clSostenibilita_Generatore : ICloneable
    {
        /// <summary>
        /// Each new instance gets a fresh GUID string. Clone overwrites it with the source's value,
        /// so a clone carries the same identity as its original.
        /// </summary>
        public string GUID = Guid.NewGuid().ToString();
        public string Nome;
        public double Potenza;
        public double PotenzaFreddo;
        public double COP;
        /// <summary>
        /// Not an input: CalcolaCOP and CalcolaPotenza set it to 1, 0.25 or 0.35 according to
        /// Terminali.
        /// </summary>
        public double CorreggiCOP;
        public double EER;
        public bool Condensazione;
        public int Terminali;
        public string Combustibile;
        public bool ACS;
        public bool Riscalda;
        public bool Raffresca;
        public int TipoSonda;
        public int Tipoterreno;
        public bool Valvola;
        public int Tipo;
        public int Stato;

        /// <summary>
        /// Monthly arrays indexed 0 to 11; the constructor allocates each with 12 zeros.
        /// </summary>
        public double[] Qhnd;
        public double[] Qwnd;
        public double[] QCnd;

        /// <summary>
        /// Monthly shortfalls. PDCSottoDimensionata and PotenzaBackup read PhDisAvanzo and
        /// PwDisAvanzo, each gated by Riscalda and ACS respectively.
        /// </summary>
        public double[] QhndDisAvanzo;
        public double[] QwndDisAvanzo;
        public double[] PhDisAvanzo;
        public double[] PwDisAvanzo;


        public double RendimentoCaldaia;
        public double RendimentoTerminali;
        public double RendimentoGenerazione;
        public double RendimentoGenerazioneFreddo;
        public double RendimentoDistribuzione;
        public double RendimentoComplessivo;
        public double PCI;
        public double Consumo;
        public double CO2Combustibile;
        public double Wpompe;
        public double Waux;
        public double EnergiaElettricaAux;
        public double Co2EnergiaElettricaAux;

        public double fattoreco2EnergiaElettrica;
        public double fattoreco2Combustibile;
        public double Alberi;
        public bool pdc;
        public double wel;
        public double qpdc;
        public double qTerm;

        public double Snecessaria;
        public double Sdisponibile;
        
        public double[] EnEl_H = new double[12];
        public double[] EnEl_W = new double[12];
        public double[] EnEl_C = new double[12];

        /// <summary>
        /// Returns true as soon as any month has a shortfall above PotenzaCutOff for an enabled
        /// service: heating when Riscalda is set, hot water when ACS is set. The extra "&gt; 0"
        /// test means a zero or negative shortfall never counts, even with a negative cutoff.
        /// Example: with cutoff 2 and PhDisAvanzo[3] = 2.5, the result is true if Riscalda is set;
        /// if Riscalda is false, that month is ignored.
        /// </summary>
        public bool PDCSottoDimensionata(double PotenzaCutOff)
        {
            for(int i=0; i<=11; i++)
            {
                if (Riscalda && PhDisAvanzo[i] > 0 && PhDisAvanzo[i] > PotenzaCutOff)
                    return true;
                if (ACS && PwDisAvanzo[i] > 0 && PwDisAvanzo[i] > PotenzaCutOff)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Largest positive monthly shortfall across heating and hot water, each counted only when
        /// its service flag is set. Returns 0 when no month qualifies. Example: PhDisAvanzo peaking
        /// at 3.1 and PwDisAvanzo at 1.4, with both flags set, gives 3.1.
        /// </summary>
        public double PotenzaBackup
        {
            get
            {
                double p = 0;
                for (int i = 0; i <= 11; i++)
                {
                    if (Riscalda && PhDisAvanzo[i] > 0)
                        p = Math.Max(PhDisAvanzo[i], p);
                    if (ACS && PwDisAvanzo[i] > 0)
                        p = Math.Max(PwDisAvanzo[i], p);
                }
                return p;
            }
        }

        public clSostenibilita_Generatore()
        {
            Qhnd = new double[12];
            Qwnd = new double[12];
            QCnd = new double[12];

            QhndDisAvanzo = new double[12];
            QwndDisAvanzo = new double[12];
            PhDisAvanzo = new double[12];
            PwDisAvanzo = new double[12];
        }

        public string Text { 
            get {
                return Nome;
            } 
        }

        /// <summary>
        /// Label for the enabled combination of services. Cooling with hot water but no heating,
        /// and no service at all, match none of the tests and give an empty string.
        /// </summary>
        public string Servizio_str
        {
            get
            {
                if ( Riscalda && !Raffresca && !ACS) return "Riscaldamento";
                if ( !Riscalda && Raffresca && !ACS) return "Raffrescamento";
                if ( !Riscalda && !Raffresca && ACS) return "ACS";
                if ( Riscalda && !Raffresca && ACS) return "Riscaldamento e ACS";
                if ( Riscalda && Raffresca && ACS) return "Riscaldamento, raffrescamento e ACS";
                if ( Riscalda && Raffresca && !ACS) return "Riscaldamento e raffrescamento";
                return "";
            }
        }

        /// <summary>
        /// Codes 0 and 1 insert Combustibile into the text; any code outside 0 to 7 gives an empty
        /// string.
        /// </summary>
        public string DescrizioneVeloce
        {
            get
            {
                switch(Tipo)
                {
                    case 0: return string.Format("Caldaia tradievlarix a {0}", Combustibile);
                    case 1: return string.Format("Caldaia a {0} a condensazione", Combustibile);
                    case 2: return "Caldaia a biomassa";
                    case 3: return "Pompa di calore Split";
                    case 4: return "Pompa di calore Aria-Acqua";
                    case 5: return "Pompa di calore geotermica";
                    case 6: return "Scaldaacqua in pompa di calore";
                    case 7: return "Bolire elettrico";
                }
                return "";
            }
        }

        /// <summary>
        /// Codes outside 0 to 3 give an empty string.
        /// </summary>
        public string Terminali_str
        {
            get
            {
                switch(Terminali)
                {
                    case 0: return "Pannelli radianti";
                    case 1: return "Radiatori";
                    case 2: return "Pannelli radianti e radiatori nei bagni";
                    case 3: return "Ventilconvettori - Fancoil";
                }
                return "";
            }
        }

        /// <summary>
        /// Each property returns Consumo only when Combustibile matches its fuel name, ignoring
        /// case, and 0 otherwise, so at most one of the four is non-zero for a generator. ToLower
        /// is called on Combustibile, so it must not be null.
        /// </summary>
        public double Consumo_Metano => Combustibile.ToLower() == "metano" ? Consumo : 0;
        public double Consumo_GPL => Combustibile.ToLower() == "gpl" ? Consumo : 0;
        public double Consumo_Gasolio => Combustibile.ToLower() == "gasolio" ? Consumo : 0;
        public double Consumo_Biomassa => Combustibile.ToLower() == "biomassa" ? Consumo : 0;

        /// <summary>
        /// Annual totals are plain sums of the 12 monthly entries.
        /// </summary>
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
                    C += QCnd[i];

                return C;
            }
        }
        /// <summary>
        /// Recomputed on every read from TipoSonda and Tipoterreno; nothing is cached.
        /// </summary>
        public double Qter => Get_Qter();

        /// <summary>
        /// Table lookup. TipoSonda 0 to 6 each have five values for Tipoterreno 0 to 4, and any
        /// other Tipoterreno leaves Q at 0. Codes 0 and 6 hold identical rows.
        /// </summary>
        private double Get_Qter()
        {
            double Q = 0;
            switch (TipoSonda)
            {
                case 0: 
                    switch (Tipoterreno)
                    {
                        case 0: Q = 12.5; break;
                        case 1: Q = 17.5; break;
                        case 2: Q = 22.5; break;
                        case 3: Q = 27.5; break;
                        case 4: Q = 35;   break;
                    }
                    break;
                case 1: 
                    switch (Tipoterreno)
                    {
                        case 0: Q = 5; break;
                        case 1: Q = 7; break;
                        case 2: Q = 9; break;
                        case 3: Q = 11; break;
                        case 4: Q = 14; break;
                    }
                    break;
                case 2:
                    switch (Tipoterreno)
                    {
                        case 0: Q = 4.5; break;
                        case 1: Q = 6.3; break;
                        case 2: Q = 8.1; break;
                        case 3: Q = 9.9; break;
                        case 4: Q = 12.6; break;
                    }
                    break;
                case 3:
                    switch (Tipoterreno)
                    {
                        case 0: Q = 4; break;
                        case 1: Q = 5.6; break;
                        case 2: Q = 7.2; break;
                        case 3: Q = 8.8; break;
                        case 4: Q = 11.2; break;
                    }
                    break;
                case 4:
                    switch (Tipoterreno)
                    {
                        case 0: Q = 8.5; break;
                        case 1: Q = 11.5; break;
                        case 2: Q = 14.5; break;
                        case 3: Q = 18; break;
                        case 4: Q = 23; break;
                    }
                    break;
                case 5:
                    switch (Tipoterreno)
                    {
                        case 0: Q = 11; break;
                        case 1: Q = 15; break;
                        case 2: Q = 19; break;
                        case 3: Q = 23.5; break;
                        case 4: Q = 30; break;
                    }
                    break;
                case 6:
                    switch (Tipoterreno)
                    {
                        case 0: Q = 12.5; break;
                        case 1: Q = 17.5; break;
                        case 2: Q = 22.5; break;
                        case 3: Q = 27.5; break;
                        case 4: Q = 35; break;
                    }
                    break;
                default:
                    // TipoSonda 7 gives w = 1 and picks the first value of each pair; TipoSonda 8
                    // gives w = 2 and picks the second. Here Tipoterreno runs 0 to 7. Example:
                    // TipoSonda 7 with Tipoterreno 2 gives index 0 and Q = 42.5. Any other
                    // TipoSonda reaching this branch puts w - 1 outside the two-element array,
                    // which throws IndexOutOfRangeException when Tipoterreno is 0 to 7.
                    int w = TipoSonda - 6;
                    switch (Tipoterreno)
                    {
                        case 0:
                            Q = new double[] { 25, 20 }[w - 1];
                            break;
                        case 1:
                            Q = new double[] { 72.5, 60 }[w - 1];
                            break;
                        case 2:
                            Q = new double[] { 42.5, 35 }[w - 1];
                            break;
                        case 3:
                            Q = new double[] { 62.5, 52.5 }[w - 1];
                            break;
                        case 4:
                            Q = new double[] { 72.5, 60 }[w - 1];
                            break;
                        case 5:
                            Q = new double[] { 75, 62.5 }[w - 1];
                            break;
                        case 6:
                            Q = new double[] { 52.5, 45 }[w - 1];
                            break;
                        case 7:
                            Q = new double[] { 77.5, 65 }[w - 1];
                            break;
                    }
                    break;
            }
            return Q;
        }

        /// <summary>
        /// Copies GUID and the configuration fields into a new instance. The clone's monthly arrays
        /// are the fresh zero arrays from the constructor, and fields not assigned here keep their
        /// defaults.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_Generatore g = new clSostenibilita_Generatore();
            g.GUID = GUID;
            g.Nome = Nome;
            g.Potenza = Potenza;
            g.PotenzaFreddo = PotenzaFreddo;
            g.COP = COP;
            g.EER = EER;
            g.Condensazione = Condensazione;
            g.Terminali = Terminali;
            g.Combustibile = Combustibile;
            g.ACS = ACS;
            g.Riscalda = Riscalda;
            g.Raffresca = Raffresca;
            g.TipoSonda = TipoSonda;
            g.Tipoterreno = Tipoterreno;
            g.Tipo = Tipo;
            g.Stato = Stato;
            g.Sdisponibile = Sdisponibile;
            g.Snecessaria = Snecessaria;
            g.RendimentoCaldaia = RendimentoCaldaia;
            g.Valvola = Valvola;
            g.pdc = pdc;
            return g;
        }

        /// <summary>
        /// Shifts the nominal COP by 1/11 per degree away from a reference of 7: d = COP + (T -
        /// 7)/11. Radiators (Terminali 1) then scale it by 0.75 and fan coils (3) by 0.65; codes 0,
        /// 2 and any other leave it unscaled. Example: COP 4 at T = -4 gives 4 - 1 = 3, which
        /// becomes 2.25 with radiators, and CorreggiCOP is set to 0.25.
        /// </summary>
        public double CalcolaCOP(double T)
        {
            double DeltaCOP = 1/11.0;
            double d = COP + DeltaCOP * (T - 7);
            
            
            // Reset first so a previous call with another Terminali cannot leave a stale factor.
            // Radiators and fan coils then set it to 0.25 and 0.35, one minus their scale factor;
            // all other codes leave it at 1.
            CorreggiCOP = 1;
            switch (Terminali)
            {
                case 0: break; // Pannelli radianti
                case 1: 
                    d *= 0.75;  // Radiatori
                    CorreggiCOP = 0.25;
                    break; 
                case 2: break; // Pannelli e radiatori nei bagni
                case 3: 
                    d *= 0.65; // Ventilconvettori
                    CorreggiCOP = 0.35;
                    break;
            }
            return d;
        }

        /// <summary>
        /// Applies the same temperature shift and terminal scaling as CalcolaCOP, but to Potenza,
        /// and also overwrites CorreggiCOP. Example: Potenza 10 at T = 18 gives 10 + 1 = 11, which
        /// becomes 11 × 0.65 = 7.15 with fan coils (Terminali 3).
        /// </summary>
        public double CalcolaPotenza(double T)
        {
            double DeltaCOP = 1 / 11.0;
            double d = Potenza + DeltaCOP * (T - 7);


            CorreggiCOP = 1;
            switch (Terminali)
            {
                case 0: break; // Pannelli radianti
                case 1:
                    d *= 0.75;  // Radiatori
                    CorreggiCOP = 0.25;
                    break;
                case 2: break; // Pannelli e radiatori nei bagni
                case 3:
                    d *= 0.65; // Ventilconvettori
                    CorreggiCOP = 0.35;
                    break;
            }
            return d;
        }

        /// <summary>
        /// Label for TipoSonda codes 0 to 7; any other code gives an empty string.
        /// </summary>
        public string Sonda
        {
            get
            {
                if (TipoSonda == 0) return "Scambiatori a serpentini e chiocciola";
                else if (TipoSonda == 1) return "Scambiatori 1 anello";
                else if (TipoSonda == 2) return "Scambiatori 2 anelli";
                else if (TipoSonda == 3) return "Scambiatori 3 anelli";
                else if (TipoSonda == 4) return "Spirale con passo grande";
                else if (TipoSonda == 5) return "Spirale con passo medio";
                else if (TipoSonda == 6) return "Spirale con passo stretto";
                else if (TipoSonda == 7) return "Sonde geotermiche";
                return "";
            }
        }
    }
}
